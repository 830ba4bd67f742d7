' Lets the cashier settle a cash-back amount in another currency by recording banknotes one at a
' time, then passes the result to Frm_CashBackFidelizacion. Loading computes the amount from the
' parent's USD balance and total, keeps the sub-cent residue in DecimalesOM and binds the LINE
' table of DsBilletsOM to the grid. Adding a denomination appends a LINE row and raises
' txt_Pagado, typing an amount in Txt_Montous raises it without a row, and deleting a row takes
' its amount back off. Accepting requires the rows' denominations to cover txt_Pagado, writes the
' converted amounts into the parent, clicks its add button and copies the rows into
' DenominacionEfectivoOM. Closing the form by any path unchecks the parent's Btn_EfectivoOM.
Partial Public Class Frm_CashBackFidelEfectivoOM
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Unchecks the parent's toggle and resets DecimalesOM to its default, so the residue computed
    ''' at load is dropped when nothing is accepted.
    ''' </summary>
    Private Sub Btn_Cancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancelar.Click
        Frm_CashBackFidelizacion.Btn_EfectivoOM.Checked = False
        DecimalesOM = Nothing
        Me.Close()
        Me.Dispose()
    End Sub
    Private Sub Frm_CashBackFidelEfectivoOM_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)
        Me.TopMost = False
        Timer1.Start()
        Btn_DolarM.Checked = True
        Btn_EuroM.Checked = False
        Btn_PesoM.Checked = False


        Btn_DolarM.Enabled = True
        Btn_EuroM.Enabled = True

        ' The COP button can be used only when VisibleCOP is set; otherwise it is both hidden and
        ' disabled.
        If Globales.ConfigPOS.Interfaces.VisibleCOP Then
            Btn_PesoM.Enabled = True
        Else
            Btn_PesoM.Visible = False
            Btn_PesoM.Enabled = False
        End If

        AsignarTag()
        Formatopantalla()
        HabilitarDenomiacion("D")

        Try
            ' The parent's text boxes are converted to numbers implicitly; if either fails to
            ' convert, the empty Catch leaves montousc and Txt_Montous as they were.
            montousc = Frm_CashBackFidelizacion.Txt_SaldoUSD.Text - Frm_CashBackFidelizacion.Txt_TotalUsd.Text
            montousc = Picardecimales(montousc, 2)
            Txt_Montous.Text = FormatNumber(montousc, 2)

        Catch
        End Try


        ' FormatNumber rounds, so this difference is what showing two decimals drops; with 12.3456
        ' the display is 12.35 and the difference is -0.0044, which the block below replaces with
        ' the truncated tail.
        DecimalesOM = montousc - FormatNumber(montousc, 2)
        If DecimalesOM < 0 Then
            ' A negative residue is rebuilt from the digits past the second decimal; for example
            ' 12.3456 gives 0.0056. The invariant form has "." as the decimal separator, whatever
            ' the machine's culture, and it needs a fractional part for Arr_Str(1).
            Dim Str_Montous As String = Convert.ToString(montousc, Globalization.CultureInfo.InvariantCulture)
            Str_Montous = Replace(Str_Montous, ",", "")
            Str_Montous = Trim(Str_Montous)
            Dim Arr_Str = Str_Montous.Split(".")
            Dim Entero As String = Arr_Str(0)
            Dim Decimales As String = Arr_Str(1)
            DecimalesOM = Decimal.Parse("0.00" & Decimales.Substring(2), Globalization.CultureInfo.InvariantCulture)
        End If
        Txt_serial.Text = ""
        ' Fetches the denomination table from the web service; its LINE table backs the grid and
        ' receives each banknote that Btn_Agregar_Click adds.
        DsBilletsOM = Ws.GetTablasCobrosDenominacionUsByCodigo("")
        DsBilletsOM.GetChanges()
        Grd_Pagos2.DataSource = DsBilletsOM.Tables("LINE")
        FormatearGrid(Grd_Pagos2)
        DarformatoDenominacion()
        Dim Monto As Decimal


        Monto = Txt_Montous.Text
        ' A digits argument of -1 uses the regional default number of decimals; aPagar is the
        ' ceiling every add is checked against, and Restan starts equal to it.
        txt_aPagar.Text = FormatNumber(Monto, -1)
        txt_Restan.Text = FormatNumber(CDec(txt_aPagar.Text), -1)
        Txt_Montous.Text = FormatNumber(Monto, -1)
        Txt_Montous.Focus() : Txt_Montous.SelectAll()
        txt_Pagado.Text = FormatNumber(0, 2)
        HabilitarBotonera()
        HabilitarFormaPago()

        Txt_Montous.Enabled = True
        ' Clicking the dollar button runs its own Click handler, so the form starts in dollar mode
        ' as if the user had chosen it.
        Btn_DolarM.PerformClick()
    End Sub

    Private Sub Btn_Aceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Aceptar.Click

        Dim acumulador As Decimal
        ' Any exception in this handler is swallowed and leaves the form open with nothing written
        ' to the parent.
        Try
            ' Sums Denominacion over the rows of the first table; amounts typed into Txt_Montous
            ' raise txt_Pagado without adding rows, so this rejects a payment the recorded notes
            ' do not cover, e.g. rows of 20 and 5 against 30 paid.
            If DsBilletsOM.Tables(0).Rows.Count > 0 Then
                For Fila As Integer = 0 To DsBilletsOM.Tables(0).Rows.Count - 1
                    acumulador += (DsBilletsOM.Tables(0).Rows(Fila)("Denominacion"))
                Next
            End If
            If acumulador < txt_Pagado.Text Then
                FrmMensaje_SoloAceptar.Show("Falta por incluir denominación de billetes", "Información del Sistema")
                Exit Sub
            End If
            If Grd_Pagos2.Rows.Count = 0 Then
                FrmMensaje_SoloAceptar.Show("Falta por incluir denominación de billetes", "Información del Sistema")

                Exit Sub
            End If


            If Btn_DolarM.Checked = True Then
                ' Only a full dollar payment gets DecimalesOM added back before multiplying by
                ' TasaUsd; with 10.00 paid, residue 0.0056 and TasaUsd 40, MontoBs becomes 400.224
                ' and MontoUsd 10.0056.
                If CDec(txt_Pagado.Text) = CDec(txt_aPagar.Text) Then
                    Frm_CashBackFidelizacion.Txt_MontoBs.Text = (CDec(txt_Pagado.Text) + DecimalesOM) * Globales.ConfigPOS.TasaCambio.TasaUsd
                Else
                    Frm_CashBackFidelizacion.Txt_MontoBs.Text = CDec(txt_Pagado.Text) * Globales.ConfigPOS.TasaCambio.TasaUsd
                End If

                Frm_CashBackFidelizacion.Txt_MontoUsd.Text = CDec(Frm_CashBackFidelizacion.Txt_MontoBs.Text) / Globales.ConfigPOS.TasaCambio.TasaUsd
                Frm_CashBackFidelizacion.Txt_MontoBs.Focus() : Frm_CashBackFidelizacion.Txt_MontoBs.SelectAll()
                DenominacionEfectivoOM.GetChanges()
                ' The parent's Btn_Agregar is clicked before the LINE rows are copied below, so
                ' that handler runs while DenominacionEfectivoOM does not yet hold this form's
                ' rows.
                Frm_CashBackFidelizacion.Btn_Agregar.PerformClick()


            ElseIf Btn_EuroM.Checked = True Then

                ' The parent's current MontoBs is divided and multiplied by TasaEuro, and MontoUsd
                ' is then recomputed from it with TasaUsd.
                Dim valor1 As Decimal = Frm_CashBackFidelizacion.Txt_MontoBs.Text / Globales.ConfigPOS.TasaCambio.TasaEuro
                Frm_CashBackFidelizacion.Txt_MontoBs.Text = valor1 * Globales.ConfigPOS.TasaCambio.TasaEuro
                Frm_CashBackFidelizacion.Txt_MontoUsd.Text = CDec(Frm_CashBackFidelizacion.Txt_MontoBs.Text) / Globales.ConfigPOS.TasaCambio.TasaUsd
                Frm_CashBackFidelizacion.Txt_MontoBs.Focus() : Frm_CashBackFidelizacion.Txt_MontoBs.SelectAll()
                DenominacionEfectivoOM.GetChanges()
                Frm_CashBackFidelizacion.Btn_Agregar.PerformClick()
            Else

                ' MontoBs is scaled by TasaPesos over TasaUsd, formatted, then scaled back by
                ' TasaUsd over TasaPesos before MontoUsd is derived from it.
                Dim valor1 As Decimal = Frm_CashBackFidelizacion.Txt_MontoBs.Text * (Globales.ConfigPOS.TasaCambio.TasaPesos / Globales.ConfigPOS.TasaCambio.TasaUsd)
                Frm_CashBackFidelizacion.Txt_MontoBs.Text = (Globales.ConfigPOS.TasaCambio.TasaUsd * FormatNumber(valor1, -1)) / Globales.ConfigPOS.TasaCambio.TasaPesos
                Frm_CashBackFidelizacion.Txt_MontoUsd.Text = CDec(Frm_CashBackFidelizacion.Txt_MontoBs.Text) / Globales.ConfigPOS.TasaCambio.TasaUsd
                Frm_CashBackFidelizacion.Txt_MontoBs.Focus() : Frm_CashBackFidelizacion.Txt_MontoBs.SelectAll()
                DenominacionEfectivoOM.GetChanges()
                Frm_CashBackFidelizacion.Btn_Agregar.PerformClick()

            End If

            Frm_CashBackFidelizacion.Btn_EfectivoOM.Checked = False

            ' ImportRow copies each row with its values and row state into DenominacionEfectivoOM.
            For I As Integer = 0 To (DsBilletsOM.Tables("LINE").Rows.Count - 1) Step 1
                DenominacionEfectivoOM.Tables("LINE").ImportRow(DsBilletsOM.Tables("LINE").Rows(I))
            Next
            Me.Close()
            Me.Dispose()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Hides every column first so that only Denominacion stays visible, stretched to fill the grid
    ''' width.
    ''' </summary>
    Private Sub DarformatoDenominacion()
        For Each col As DataGridViewColumn In Grd_Pagos2.Columns
            col.Visible = False
        Next

        Grd_Pagos2.Columns("Denominacion").Visible = True
        Grd_Pagos2.Columns("Denominacion").HeaderText = "Denominación"
        Grd_Pagos2.Columns("Denominacion").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        Grd_Pagos2.Columns("Denominacion").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Grd_Pagos2.Columns("Denominacion").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

    End Sub

    ''' <summary>
    ''' Checks the selected denomination ValorUsd against the remaining room: with aPagar 25 and 20
    ''' already paid, a 10 note fails because 30 exceeds 25.
    ''' </summary>
    Private Sub Btn_Agregar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Agregar.Click
        Try
            If ValorUsd = 0 Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar una demoninación", "Información del Sistema")
                Exit Sub
            End If

            If ValorUsd > CDec(txt_aPagar.Text) Then
                FrmMensaje_SoloAceptar.Show("El monto a pagar no puede ser mayor que el total", "Información de sistema")
                Exit Sub
            End If


            If CDec(txt_Pagado.Text) + ValorUsd > CDec(txt_aPagar.Text) Then
                FrmMensaje_SoloAceptar.Show("El monto a pagar no puede ser mayor que el total", "Información de sistema")
                Exit Sub
            End If
            ' After a note is added, only the checked currency's button stays enabled, so all rows
            ' share one currency; with no currency checked, nothing is added.
            If Btn_DolarM.Checked = True Then

                Btn_DolarM.Enabled = True : Btn_EuroM.Enabled = False : Btn_PesoM.Enabled = False

            ElseIf Btn_EuroM.Checked = True Then

                Btn_DolarM.Enabled = False : Btn_EuroM.Enabled = True : Btn_PesoM.Enabled = False

            ElseIf Btn_PesoM.Checked = True Then

                Btn_DolarM.Enabled = False : Btn_EuroM.Enabled = False : Btn_PesoM.Enabled = True
            Else

                Exit Sub
            End If

            ' Values are positional and must follow the LINE table's column order; the parent's
            ' Lbl_NumDoc fills the first two columns and ValorUsd the fourth.
            DsBilletsOM.Tables("LINE").Rows.Add(Frm_CashBackFidelizacion.Lbl_NumDoc.Text, Frm_CashBackFidelizacion.Lbl_NumDoc.Text, Today.Date, ValorUsd, Txt_serial.Text, Globales.ConfigCaja.CodCaja, "", Txt_Montous.Text, CodMoneda, "CASHBACK_FIDEL", Frm_CashBackFidelizacion.IDPagoOM)


        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(ex.Message, "Información de sistema")
            Exit Sub
        End Try
        ' Totals change only after a row was added, since every failure path above exits; reaching
        ' aPagar exactly calls DeshabilitarBotonera but leaves Btn_Eliminar enabled so a note can
        ' still be removed.
        txt_Pagado.Text = FormatNumber((ValorUsd + CDec(txt_Pagado.Text)), 2)
        txt_Restan.Text = CDec(txt_aPagar.Text) - CDec(txt_Pagado.Text)
        If CDec(txt_aPagar.Text) = CDec(txt_Pagado.Text) Then
            DeshabilitarBotonera()
            Btn_Eliminar.Enabled = True
        End If
        Txt_serial.Focus()
        ' Clears all seven denomination toggles so the next note has to be chosen again.
        Btn_d1.Checked = False
        Btn_d2.Checked = False
        Btn_d5.Checked = False
        Btn_d10.Checked = False
        Btn_d20.Checked = False
        Btn_d50.Checked = False
        Btn_d100.Checked = False
    End Sub

    Private Sub Btn_Eliminar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Eliminar.Click

        ' With an empty grid there is nothing to subtract, so totals reset to zero paid and the
        ' full amount remaining.
        If Grd_Pagos2.Rows.Count = 0 Then
            FrmMensaje_SoloAceptar.Show("No existe información para eliminar", "Información de sistema")
            txt_Pagado.Text = FormatNumber(0, 2)
            txt_Restan.Text = txt_aPagar.Text
            HabilitarFormaPago()
            Exit Sub
        End If

        Try
            Dim F As Integer = Grd_Pagos2.CurrentRow.Index

            ' Scans from the end for a row that is not deleted, whose Ncobro matches the selected
            ' grid row's and whose table index equals that row's index, then subtracts its
            ' Denominacion from txt_Pagado.
            For FilaEliminada = (DsBilletsOM.Tables("LINE").Rows.Count - 1) To 0 Step -1

                If DsBilletsOM.Tables("LINE").Rows(FilaEliminada).RowState <> DataRowState.Deleted Then
                    If DsBilletsOM.Tables("LINE").Rows(FilaEliminada)("Ncobro") = Grd_Pagos2.CurrentRow.Cells("Ncobro").Value Then
                        If FilaEliminada = F Then

                            txt_Pagado.Text = FormatNumber(txt_Pagado.Text - DsBilletsOM.Tables("LINE").Rows(FilaEliminada)("Denominacion"), 2)
                            txt_Restan.Text = FormatNumber(txt_aPagar.Text - txt_Pagado.Text, 2)
                            DsBilletsOM.Tables("LINE").Rows(FilaEliminada).Delete()
                            Exit For
                        End If
                    End If
                End If
                ' These run on each iteration that does not delete, clearing the typed amount and
                ' the serial.
                Txt_Montous.Text = FormatNumber(0, 2)
                Txt_serial.Text = ""
            Next

        Catch
            FrmMensaje_SoloAceptar.Show(Err.Description, "Información de sistema")
        End Try

        ' Once the last row is gone, totals are reset and HabilitarFormaPago and HabilitarBotonera
        ' run again.
        If Grd_Pagos2.Rows.Count = 0 Then
            txt_Pagado.Text = FormatNumber(0, 2)
            txt_Restan.Text = txt_aPagar.Text
            HabilitarFormaPago()
            HabilitarBotonera()
        End If

    End Sub

    ''' <summary>
    ''' Enter commits the typed amount straight into txt_Pagado under the same two ceilings as
    ''' Btn_Agregar_Click, without a LINE row; with aPagar 50 and 30 paid, typing 25 is rejected.
    ''' </summary>
    Private Sub Txt_Montous_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Montous.KeyDown
        Call SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            If CDec(Txt_Montous.Text) > CDec(txt_aPagar.Text) Then
                FrmMensaje_SoloAceptar.Show("El monto a pagar no puede ser mayor que el total", "Información de sistema")
                Exit Sub
            End If

            If (CDec(txt_Pagado.Text) + CDec(Txt_Montous.Text)) > CDec(txt_aPagar.Text) Then
                FrmMensaje_SoloAceptar.Show("El monto a pagar no puede ser mayor que el total", "Información de sistema")
                Exit Sub
            End If

            e.Handled = True

            txt_Pagado.Text = FormatNumber(CDec(Txt_Montous.Text) + CDec(txt_Pagado.Text), 2)
            Txt_Montous.Text = FormatNumber(0, 2)
            txt_Restan.Text = CDec(txt_aPagar.Text) - CDec(txt_Pagado.Text)
        End If
    End Sub

    ''' <summary>
    ''' Returns True at the first LINE row whose SERIAL equals the argument, and False for an empty
    ''' table or no match.
    ''' </summary>
    Public Function Existe(ByVal SERIAL As String) As Boolean

        For I = 0 To DsBilletsOM.Tables("LINE").Rows.Count - 1

            If DsBilletsOM.Tables("LINE").Rows(I)("SERIAL") = SERIAL Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Runs however the form closes, keeping the parent's Btn_EfectivoOM unchecked.
    ''' </summary>
    Private Sub Frm_CashBackFidelEfectivoOM_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        Frm_CashBackFidelizacion.Btn_EfectivoOM.Checked = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enter adds the selected denomination with the typed serial, and DeseleccionarDenominacion
    ''' runs even when that add was rejected.
    ''' </summary>
    Private Sub Txt_serial_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_serial.KeyDown
        If e.KeyCode = Keys.Enter Then
            Btn_Agregar.PerformClick()
            DeseleccionarDenominacion()
        End If
    End Sub
End Class
