' Records cash payments note by note in dollars, euros or pesos against the balance shown in
' txt_aPagar, txt_Pagado and txt_Restan. Pressing Enter in Txt_Montous validates the amount,
' stores it in MontoTemp and enables the denomination set for the checked currency. Calculamonto
' then applies the chosen note value ValorUsd to MontoTemp, adds a row to the EfectivoOM "LINE"
' table and adds the note's value to the running total in totalD and Globales.MontoDom.
' Btn_Eliminar reverses one recorded row, and closing the form resets the shared totals. Caso "1"
' takes the balance and collection number from Frm_Pago; any other value takes them from
' Frm_PagoCred.
Imports DevComponents.DotNetBar.Controls

Partial Public Class Frm_EfectivoOM
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Applies one selected note to the pending amount after checking, in order: denomination,
    ''' serial, amount, serial uniqueness and a positive amount. The recording part runs only while
    ''' MontoTemp &gt; 0, and MontoTemp is set by Txt_Montous_KeyDown.
    ''' </summary>
    Private Sub Calculamonto()
        ' When a dollar or euro note is checked, the other currency button is disabled, so one
        ' payment cannot mix those two currencies.
        If Btn_DolarM.Checked = True Then
            Btn_EuroM.Enabled = False
        End If

        If Btn_EuroM.Checked = True Then
            Btn_DolarM.Enabled = False
        End If

        ' A ValorUsd of zero means no denomination has been picked yet.
        If ValorUsd = 0 Then
            FrmMensaje_SoloAceptar.Show("Debe seleccionar una demoninación", "Información del Sistema")
            Return
        End If

        If RequiereSerial Then

            'Si requiere Serial
            If Txt_serial.Text = "" Then
                FrmMensaje_SoloAceptar.Show("Debe ingresar un serial", "Información del Sistema")
                Txt_serial.Focus()
                Return
            End If
        End If

        If Txt_Montous.TextLength = 0 Then
            FrmMensaje_SoloAceptar.Show("¡Debe ingresar un monto!", "Información del Sistema")
            Txt_serial.Focus()
            Return
        End If
        If RequiereSerial Then
            If (Me.Existe(Txt_serial.Text) = True) Then
                FrmMensaje_SoloAceptar.Show("Serial ya existe", "Información del Sistema")
                Txt_serial.Focus()
                Return
            End If
        End If

        ' Compares the text with a number through implicit conversion. The check at 32 has already
        ' ruled out empty text.
        If Txt_Montous.Text <= 0 Then
            FrmMensaje_SoloAceptar.Show("Debe agregar un monto", "Información del Sistema")
            Txt_serial.Focus()
            Return
        End If

        If MontoTemp > 0 Then 'Entra si aun hay monto pendiente
            Dim monto As Decimal = 0
            Dim MontoVuleto As Decimal = 0

            ' Example: MontoTemp 30 with a 20 note gives MontoVuleto 10, so monto is 20 and 10
            ' stays pending. A second 20 note then gives -10, so monto is 10 and MontoTemp becomes
            ' 0.
            MontoVuleto = MontoTemp - ValorUsd

            ' The note is larger than what is pending, so only the pending part counts as paid.
            If MontoVuleto < 0 Then 'Entra cuando se requiere vuelto
                monto = MontoTemp
                MontoTemp = 0
            Else
                monto = MontoTemp - MontoVuleto

                'Esto es para calcular si la denominaciones tiene vuelto
                MontoTemp = MontoVuleto

            End If

            If Btn_DolarM.Checked Then
                ' If the typed amount equals the invoice's whole USD total, the note's applied
                ' value goes straight into MontoDom.
                If CDec(RemCurSymbol(Frm_Main.Txt_TotalUSD.Text)) = CDec(Txt_Montous.Text) Then
                    Globales.MontoDom = monto
                Else
                    Dim Montobss As Decimal
                    Dim MontoTotschen As Decimal
                    ' The remaining balance comes from the parent payment form chosen by Caso and
                    ' is divided by TasaUsd.
                    If Caso = "1" Then
                        MontoTotschen = CDec(Frm_Pago.Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                    Else
                        MontoTotschen = CDec(Frm_PagoCred.Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                    End If

                    Dim MontoInt As Decimal = monto

                    Dim enteroU = Math.Truncate(monto)
                    Dim enteroT = Math.Truncate(MontoTotschen)

                    Dim MontoFrac As Decimal

                    MontoFrac = MontoTotschen - monto

                    Dim MontoCambio As Decimal = txt_Restan.Text

                    ' Both branches compute monto * TasaUsd / TasaUsd, so MontoDom ends up as
                    ' monto, subject to Decimal rounding, whatever the whole-part and fraction
                    ' comparison decides.
                    If ((enteroU <> enteroT Or MontoFrac > 0.01) And MontoCambio <> 0) Then
                        Montobss = monto * ConfigPOS.TasaCambio.TasaUsd
                        Globales.MontoDom = Montobss / ConfigPOS.TasaCambio.TasaUsd
                    Else

                        Montobss = monto * ConfigPOS.TasaCambio.TasaUsd
                        Globales.MontoDom = Montobss / ConfigPOS.TasaCambio.TasaUsd
                    End If


                End If

            ElseIf Btn_EuroM.Checked Then

                ' Converts the USD total through TasaUsd and then TasaEuro and tests it for exact
                ' Decimal equality. Example: total 10, TasaUsd 40, TasaEuro 44 gives 9.0909..., so
                ' a typed 9.09 does not match and the Else branch runs.
                If CDec(CDec(RemCurSymbol(Frm_Main.Txt_TotalUSD.Text)) * ConfigPOS.TasaCambio.TasaUsd) / ConfigPOS.TasaCambio.TasaEuro = CDec(Txt_Montous.Text) Then

                    If Caso = "1" Then
                        Globales.MontoDom = CDec(Frm_Pago.Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                    Else
                        Globales.MontoDom = CDec(Frm_PagoCred.Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                    End If
                Else
                    Dim TotEnBs As Decimal
                    Dim EnUsd As Decimal

                    If Caso = "1" Then
                        TotEnBs = CDec(Frm_Pago.Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaEuro
                    Else
                        TotEnBs = CDec(Frm_PagoCred.Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaEuro
                    End If

                    Dim MontoDolEntr As Decimal = monto
                    Dim enteroEn = Math.Truncate(monto)
                    Dim enteroCal = Math.Truncate(TotEnBs)
                    Dim MontoFrac As Decimal = TotEnBs - monto

                    Dim MontoCambio As Decimal = txt_Restan.Text

                    ' As in the dollar case, either branch sets MontoDom to monto * TasaEuro /
                    ' TasaEuro.
                    If ((enteroEn <> enteroCal Or MontoFrac > 0.01) And MontoCambio <> 0) Then
                        EnUsd = monto * ConfigPOS.TasaCambio.TasaEuro
                        Globales.MontoDom = EnUsd / ConfigPOS.TasaCambio.TasaEuro
                    Else

                        EnUsd = monto * ConfigPOS.TasaCambio.TasaEuro
                        Globales.MontoDom = EnUsd / ConfigPOS.TasaCambio.TasaEuro
                    End If


                End If
            ElseIf Btn_PesoM.Checked Then

                ' Tests whether the USD total divided by TasaPesos equals the typed amount. On a
                ' match, MontoDom becomes the parent form's balance * TasaPesos / TasaUsd.
                If CDec(CDec(RemCurSymbol(Frm_Main.Txt_TotalUSD.Text)) / ConfigPOS.TasaCambio.TasaPesos) = CDec(Txt_Montous.Text) Then

                    If Caso = "1" Then
                        Globales.MontoDom = (CDec(Frm_Pago.Txt_Restan.Text) * ConfigPOS.TasaCambio.TasaPesos) / ConfigPOS.TasaCambio.TasaUsd
                    Else
                        Globales.MontoDom = (CDec(Frm_PagoCred.Txt_Restan.Text) * ConfigPOS.TasaCambio.TasaPesos) / ConfigPOS.TasaCambio.TasaUsd
                    End If
                Else

                    Dim TotEnBs As Decimal
                    Dim EnUsd As Decimal

                    If Caso = "1" Then
                        TotEnBs = (CDec(Frm_Pago.Txt_Restan.Text) * ConfigPOS.TasaCambio.TasaPesos) / ConfigPOS.TasaCambio.TasaUsd
                    Else
                        TotEnBs = (CDec(Frm_PagoCred.Txt_Restan.Text) * ConfigPOS.TasaCambio.TasaPesos) / ConfigPOS.TasaCambio.TasaUsd
                    End If

                    Dim MontoDolEntr As Decimal = monto
                    Dim enteroEn = Math.Truncate(monto)
                    Dim enteroCal = Math.Truncate(TotEnBs)
                    Dim MontoFrac As Decimal = TotEnBs - monto

                    Dim MontoCambio As Decimal = txt_Restan.Text

                    ' Both branches convert monto and then convert it back. Example: monto 5000,
                    ' TasaUsd 40, TasaPesos 4 gives EnUsd 50000, and 50000 * 4 / 40 returns 5000.
                    If ((enteroEn <> enteroCal Or MontoFrac > 0.01) And MontoCambio <> 0) Then
                        EnUsd = (ConfigPOS.TasaCambio.TasaUsd * monto) / ConfigPOS.TasaCambio.TasaPesos
                        Globales.MontoDom = (EnUsd * ConfigPOS.TasaCambio.TasaPesos) / ConfigPOS.TasaCambio.TasaUsd
                    Else

                        EnUsd = (ConfigPOS.TasaCambio.TasaUsd * monto) / ConfigPOS.TasaCambio.TasaPesos
                        Globales.MontoDom = (EnUsd * ConfigPOS.TasaCambio.TasaPesos) / ConfigPOS.TasaCambio.TasaUsd
                    End If


                End If

            End If


            ' txt_Pagado accumulates monto, not the converted MontoDom value. txt_Restan is
            ' recomputed from it, and both are formatted to two decimals.
            txt_Pagado.Text = FormatNumber(monto + CDec(txt_Pagado.Text), 2)
            Me.txt_Restan.Text = FormatNumber(CDec(txt_aPagar.Text) - CDec(Me.txt_Pagado.Text), 2)
            Dim Denominacion As Integer = 0

            If Caso = "1" Then
                ' Uses the IDPagoOM of the first denomination row whose TipoMoneda matches
                ' CodMoneda. If no row matches, it falls back to the parent form's IDPagoOM.
                Dim Row() As DataRow = DenominacionEfectivoOM.Tables("LINE").Select(String.Format("TipoMoneda='{0}'", CodMoneda))
                If Row.Length > 0 Then
                    Denominacion = Row.First()("IDPagoOM")
                Else
                    Denominacion = Frm_Pago.IDPagoOM
                End If
                ' Values are added positionally in the LINE table's column order: collection
                ' number, invoice, date, note value, serial, cash register, an empty field,
                ' applied amount, currency, "COBRO", denomination id.
                EfectivoOM.Tables("LINE").Rows.Add(Frm_Pago.NroCobro, Frm_Main.Lbl_NroFactura.Text, Today.Date, ValorUsd, Me.Txt_serial.Text, ConfigCaja.CodCaja, "", monto, CodMoneda, "COBRO", Denominacion)
            Else

                Dim Row() As DataRow = DenominacionEfectivoOM.Tables("LINE").Select(String.Format("TipoMoneda='{0}'", CodMoneda))
                If Row.Length > 0 Then
                    Denominacion = Row.First()("IDPagoOM")
                Else
                    Denominacion = Frm_PagoCred.IDPagoOM
                End If

                EfectivoOM.Tables("LINE").Rows.Add(Frm_PagoCred.NroCobro, Frm_Main.Lbl_NroFactura.Text, Today.Date, ValorUsd, Me.Txt_serial.Text, ConfigCaja.CodCaja, "", monto, CodMoneda, "COBRO", Denominacion)
            End If

            ' totalD carries the running sum, so MontoDom afterwards holds the total of all notes,
            ' not just this one. Btn_Eliminar subtracts from it, and closing the form zeroes both.
            totalD = Globales.MontoDom + totalD
            Globales.MontoDom = totalD

            ' A positive MontoTemp means another note is needed. Otherwise the amount is covered,
            ' and Txt_Montous is prefilled with the balance so a next amount can be entered, or
            ' disabled when nothing remains.
            If MontoTemp > 0 Then
                Return
            Else
                DeshabilitarBotonera()
                Btn_Eliminar.Enabled = True
                ' A digits argument of -1 makes FormatNumber use the regional default number of
                ' decimals.
                Me.Txt_Montous.Text = FormatNumber(CDec(txt_Restan.Text), -1)
                Txt_Montous.Enabled = True
                If CDec(txt_Restan.Text) > 0 Then
                    Return
                Else
                    Txt_Montous.Enabled = False
                End If


            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears only the serial box.
    ''' </summary>
    Private Sub LimpiarControles()
        Txt_serial.Text = ""
    End Sub

    Private Sub Btn_Eliminar_Click(sender As Object, e As EventArgs) Handles Btn_Eliminar.Click
        ' With no rows in the grid, every total goes back to zero and the currency choice is
        ' reopened.
        If Grd_Pagos2.Rows.Count = 0 Then
            FrmMensaje_SoloAceptar.Show("No existe información para eliminar", "Información de sistema")
            txt_Pagado.Text = FormatNumber(0, 2)
            Me.txt_Restan.Text = FormatNumber(0, 2)
            totalD = 0
            Globales.MontoDom = 0
            Me.Txt_Montous.Enabled = True
            HabilitarFormaPago()
        Else
            If CDec(txt_Restan.Text) = 0 Then 'En el caso que ya toda la deuda se haya cancelado
                Me.Txt_Montous.Enabled = True
            Else
                Me.Txt_Montous.Enabled = False
            End If

            Try
                Dim seleccionado As Integer = Me.Grd_Pagos2.CurrentRow.Index
                ' Walks backward so RemoveAt does not shift rows still to be visited. A row is
                ' removed only if its Ncobro matches the grid's current row and its table index
                ' equals the grid's CurrentRow.Index.
                For i As Integer = EfectivoOM.Tables("LINE").Rows.Count - 1 To 0 Step -1
                    If Not Me.EfectivoOM.Tables("LINE").Rows(i).RowState = DataRowState.Deleted Then
                        If Me.EfectivoOM.Tables("LINE").Rows(i)("Ncobro") = Me.Grd_Pagos2.CurrentRow.Cells("Ncobro").Value Then
                            If i = seleccionado Then
                                txt_Pagado.Text = FormatNumber(txt_Pagado.Text - EfectivoOM.Tables("LINE").Rows(i)("MontoPago"), 2)
                                txt_Restan.Text = FormatNumber(txt_aPagar.Text - txt_Pagado.Text, 2)
                                ' The removed amount is added back to MontoTemp, so Calculamonto
                                ' can apply it again, and it is subtracted from the
                                ' totalD/MontoDom running total.
                                MontoTemp += EfectivoOM.Tables("LINE").Rows(i)("MontoPago")
                                totalD = Globales.MontoDom - EfectivoOM.Tables("LINE").Rows(i)("MontoPago")
                                Globales.MontoDom = totalD
                                ' RemoveAt takes the row out of the collection instead of marking
                                ' it Deleted.
                                EfectivoOM.Tables("LINE").Rows.RemoveAt(i)
                                EfectivoOM.GetChanges()

                            End If

                        End If
                    End If
                    ' These run on every iteration, whether or not a row matched.
                    Btn_Agregar.Enabled = True
                    Btn_Eliminar.Enabled = True

                Next

            Catch ex As Exception
                ' Any failure in the loop, such as a missing current row, is shown to the user,
                ' and the method then carries on.
                FrmMensaje_SoloAceptar.Show(Err.Description, "Información de sistema")
            End Try

            If Txt_Montous.Enabled = True Then
                Me.Txt_Montous.Text = FormatNumber(CDec(txt_Restan.Text), -1)
            End If

            HabilitarBotonera()

            ' Relies on implicit conversion of the text. When nothing is paid, the form returns to
            ' its starting state with the currency choice open again.
            If txt_Pagado.Text = 0 Then
                HabilitarFormaPago()
                Me.Txt_Montous.Text = FormatNumber(CDec(txt_Restan.Text), -1)
                Txt_Montous.Enabled = True
                DeshabilitarBotonera()

                Me.Txt_serial.Text = ""

            Else 'Validacion que no permite seleccionar dos monedas diferentes

                ' Keeps only the currency already in use enabled, so the remaining notes stay in
                ' one currency.
                If Btn_DolarM.Checked = True Then
                    Btn_DolarM.Enabled = True
                    Btn_EuroM.Enabled = False
                    Btn_PesoM.Enabled = False

                ElseIf Btn_EuroM.Checked = True Then
                    Btn_DolarM.Enabled = False
                    Btn_EuroM.Enabled = True
                    Btn_PesoM.Enabled = False

                ElseIf Btn_PesoM.Checked = True Then
                    Btn_DolarM.Enabled = False
                    Btn_EuroM.Enabled = False
                    Btn_PesoM.Enabled = True

                End If

                Me.Txt_serial.Text = ""

            End If

        End If
    End Sub

    ''' <summary>
    ''' Starts a payment. SoloNum filters the key first, and Enter validates the amount against the
    ''' totals before it becomes MontoTemp.
    ''' </summary>
    Private Sub Txt_Montous_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Montous.KeyDown
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            If Txt_Montous.TextLength = 0 Then
                FrmMensaje_SoloAceptar.Show("Debe ingresar el monto", "Información del sistema")
                Txt_Montous.Focus()
                Return
            End If

            Dim TotalaPa As Decimal
            TotalaPa = txt_Pagado.Text

            If CDec(Txt_Montous.Text) = 0 Then
                FrmMensaje_SoloAceptar.Show("El monto a pagar debe ser mayor a cero", "Información de sistema")
                Return
            ElseIf CDec(Txt_Montous.Text) > CDec(txt_aPagar.Text) Then
                FrmMensaje_SoloAceptar.Show("El monto a pagar no puede ser mayor que el total", "Información de sistema")
                Return
            ElseIf (CDec(txt_Pagado.Text) + CDec(Txt_Montous.Text)) > CDec(txt_aPagar.Text) Then
                FrmMensaje_SoloAceptar.Show("El monto a pagar no puede ser mayor que el total", "Información de sistema")
                Return
            End If

            ' The key is marked handled only after every check has passed.
            e.Handled = True

            If Btn_DolarM.Checked = True Then
                Btn_DolarM.Enabled = True
                Btn_EuroM.Enabled = False
                Btn_PesoM.Enabled = False

            ElseIf Btn_EuroM.Checked = True Then
                Btn_DolarM.Enabled = False
                Btn_EuroM.Enabled = True
                Btn_PesoM.Enabled = False

            ElseIf Btn_PesoM.Checked = True Then
                Btn_DolarM.Enabled = False
                Btn_EuroM.Enabled = False
                Btn_PesoM.Enabled = True

            Else

                FrmMensaje_SoloAceptar.Show("No se ha seleccionado una Moneda", "Información de sistema")

                Return

            End If

            ' The text converts implicitly into MontoTemp, which Calculamonto consumes note by
            ' note.
            Me.MontoTemp = Me.Txt_Montous.Text
            Me.Txt_Montous.Enabled = False

            HabilitarBotonera()

            ' The letter picks the denomination set that matches the checked currency.
            If Btn_DolarM.Checked = True Then
                HabilitarDenomiacion("D", True)

            ElseIf Btn_EuroM.Checked = True Then
                HabilitarDenomiacion("E", True)

            ElseIf Btn_PesoM.Checked = True Then
                HabilitarDenomiacion("P", True)

            Else
                Return

            End If
        End If
    End Sub

    ''' <summary>
    ''' Scans every LINE row in order and returns True at the first SERIAL cell equal to the given
    ''' text. The cell is compared with the string through late binding.
    ''' </summary>
    Public Function Existe(ByVal SERIAL As String) As Boolean
        For i As Integer = 0 To EfectivoOM.Tables("LINE").Rows.Count - 1
            If EfectivoOM.Tables("LINE").Rows(i)("SERIAL") = SERIAL Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Unchecks Btn_EfectivoOM on both payment forms, whatever Caso is. It also zeroes MontoDom,
    ''' totalD and DecimalesOM, so the next opening starts from a clean total.
    ''' </summary>
    Private Sub Frm_Efectivo2_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        Frm_Pago.Btn_EfectivoOM.Checked = False
        Frm_PagoCred.Btn_EfectivoOM.Checked = False
        Btn_DolarM.Enabled = True
        Btn_EuroM.Enabled = True
        Btn_PesoM.Enabled = True
        Globales.MontoDom = 0
        totalD = 0
        DecimalesOM = 0
        ComboBox1.SelectedIndex = 0
        Call FormatoPantalla()

        'Deshabilita las denominaciones
        Call HabilitarDenomiacion("D", False)

        'Deseleccionar radios de moneda
        Call DeseleccionarDenominacion()

        Close()
        Dispose()

    End Sub

    ''' <summary>
    ''' OrElse stops the numeric comparison from running on empty text.
    ''' </summary>
    Private Sub Txt_serial_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_serial.KeyDown
        If e.KeyCode = Keys.Enter Then
            If Txt_Montous.TextLength = 0 OrElse Txt_Montous.Text < 0 Then
                FrmMensaje_SoloAceptar.Show("Debe agregar un monto", "Información del Sistema")
                Txt_serial.Focus()
                Return
            End If
            ' Runs Btn_Agregar's Click handler, then clears the denomination selection for the
            ' next note.
            Btn_Agregar.PerformClick()
            DeseleccionarDenominacion()
        End If
    End Sub

    ''' <summary>
    ''' Enter moves focus to the amount box and is marked handled so no further key processing
    ''' occurs.
    ''' </summary>
    Private Sub ComboBox1_KeyDown(sender As Object, e As KeyEventArgs) Handles ComboBox1.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_Montous.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter moves focus to the serial box and is marked handled.
    ''' </summary>
    Private Sub Cbo_denominacion_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_serial.Focus()
        End If
    End Sub


End Class
