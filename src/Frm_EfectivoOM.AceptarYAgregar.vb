' Collects the foreign-currency cash bills for a payment in dollars, euros or pesos, and hands the
' converted amount to the payment form that opened it. Btn_Agregar locks the currency to the
' checked option and runs Calculamonto once, or once per serial when serials are required.
' Btn_Aceptar checks that the entered bills cover txt_Pagado and computes any change in the
' Globales fields. It then converts the paid amount with the ConfigPOS exchange rates, writes it
' into Frm_Pago or Frm_PagoCred and clicks that form's add button. Finally it copies the bill rows
' into Globales.DenominacionEfectivoOM and closes.
Imports System.Math
Imports CrystalDecisions.CrystalReports.Engine
Partial Public Class Frm_EfectivoOM
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Steps must run in this order: validation, change, then the caller's fields, then its add
    ''' button, then the row copy. Globales.ValorVueltoDolar is already final when the caller's add
    ''' handler runs.
    ''' </summary>
    Private Sub Btn_Aceptar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click
        Dim TotalEfectivo As Decimal
        Try
            If EfectivoOM.Tables(0).Rows.Count > 0 Then
                For rr = 0 To EfectivoOM.Tables(0).Rows.Count - 1
                    ' Sums the Denominacion of every row in table 0. With no rows the total stays
                    ' 0, so any positive paid amount fails the next check. Example: rows of 20 and
                    ' 10 give 30.
                    TotalEfectivo += EfectivoOM.Tables(0).Rows(rr)("Denominacion")
                Next
            End If
            ' txt_Pagado.Text is converted to a number at run time. Non-numeric text throws, which
            ' the Catch below shows as a message.
            If TotalEfectivo < txt_Pagado.Text Then
                FrmMensaje_SoloAceptar.Show("Falta por incluir denominación de billetes", "Información del Sistema")
                Exit Sub
            End If

            ' A second guard on the grid itself. It stops an accept with an empty grid even when
            ' the dataset check passed, such as when the paid amount is 0.
            If Grd_Pagos2.Rows.Count = 0 Then
                FrmMensaje_SoloAceptar.Show("Falta por incluir denominación de billetes", "Información del Sistema")
                Exit Sub
            End If

            ' Clears the global change fields so nothing carries over from an earlier payment;
            ' VueltoDolar is summed in the loop below.
            Globales.VueltoDolar = 0
            Globales.ValorVueltoDolar = 0
            Globales.ValorVueltoDolarTotal = 0
            Dim Vuelto As Decimal = 0
            Dim Mreq As Decimal = 0
            Dim MontoNetoCaja As Decimal = 0
            Dim ValorVueltoConvert As Decimal = 0
            For V As Int32 = 0 To Grd_Pagos2.Rows.Count - 1
                ' After the loop, VueltoDolar holds the sum of the grid bills and ValorVueltoDolar
                ' holds that sum minus the paid amount, rounded to two decimals. Example: bills of
                ' 50 and 20 with 65 paid give 5.00.
                Globales.VueltoDolar += Grd_Pagos2.Rows(V).Cells("Denominacion").Value
                Globales.ValorVueltoDolar = FormatNumber((Convert.ToDouble(Globales.VueltoDolar) - txt_Pagado.Text), 2)

            Next

            ' Change is converted only when the bills exceed the paid amount. With the dollar
            ' option, a change of 5 at TasaUsd 36 becomes 180. With pesos it becomes 5 × TasaUsd /
            ' TasaPesos.
            If Convert.ToDouble(Globales.VueltoDolar) > txt_Pagado.Text Then
                FrmMensaje_SoloAceptar.Show("La operación generará cambio a favor del cliente por un monto de : " & Globales.ValorVueltoDolar & " " & ComboBox1.Text & " ", "Información del Sistema")

                If Btn_DolarM.Checked = True Then
                    ' ValorVueltoDolarTotal was set to 0 above, so here it equals the
                    ' foreign-currency change.
                    Globales.ValorVueltoDolarTotal = Globales.ValorVueltoDolarTotal + Globales.ValorVueltoDolar
                    Globales.ValorVueltoDolar = Globales.ValorVueltoDolarTotal * Globales.ConfigPOS.TasaCambio.TasaUsd
                    ValorVueltoConvert = Globales.ValorVueltoDolarTotal * Globales.ConfigPOS.TasaCambio.TasaUsd

                ElseIf Btn_EuroM.Checked = True Then
                    Globales.ValorVueltoDolarTotal = Globales.ValorVueltoDolarTotal + Globales.ValorVueltoDolar
                    Globales.ValorVueltoDolar = Globales.ValorVueltoDolarTotal * Globales.ConfigPOS.TasaCambio.TasaEuro
                    ValorVueltoConvert = Globales.ValorVueltoDolarTotal * Globales.ConfigPOS.TasaCambio.TasaEuro

                Else
                    Globales.ValorVueltoDolarTotal = Globales.ValorVueltoDolarTotal + Globales.ValorVueltoDolar
                    Globales.ValorVueltoDolar = (Globales.ValorVueltoDolarTotal * Globales.ConfigPOS.TasaCambio.TasaUsd) / Globales.ConfigPOS.TasaCambio.TasaPesos
                    ValorVueltoConvert = (Globales.ValorVueltoDolarTotal * Globales.ConfigPOS.TasaCambio.TasaUsd) / Globales.ConfigPOS.TasaCambio.TasaPesos
                End If
            End If
            ' Replaces the global change with the converted value. When no change is due,
            ' ValorVueltoConvert is still 0, so the global change ends at 0.
            Globales.ValorVueltoDolar = ValorVueltoConvert
            Globales.VueltoDolar = 0

            ' Caso "1" fills Frm_Pago; any other value fills Frm_PagoCred. Both branches compute
            ' the same figures.
            If Caso = "1" Then
                If Btn_DolarM.Checked = True Then
                    ' When the paid amount equals the amount due, Txt_Monto takes the caller's
                    ' remaining balance as is, not paid × rate.
                    If CDec(txt_Pagado.Text) = CDec(txt_aPagar.Text) Then
                        Frm_Pago.Txt_Monto.Text = CDec(Frm_Pago.Txt_Restan.Text)
                    Else
                        ' Otherwise it is dollars paid times TasaUsd; for example, 10 × 36 = 360.
                        Frm_Pago.Txt_Monto.Text = CDec(txt_Pagado.Text) * Globales.ConfigPOS.TasaCambio.TasaUsd

                    End If
                    Dim MontoMOneda As String
                    MontoMOneda = CDec(txt_Pagado.Text) * Globales.ConfigPOS.TasaCambio.TasaUsd
                    ' Txt_Usd shows Txt_Monto converted back to dollars.
                    Frm_Pago.Txt_Usd.Text = CDec(Frm_Pago.Txt_Monto.Text) / Globales.ConfigPOS.TasaCambio.TasaUsd
                    Dim MontoNeto As Decimal
                    MontoNeto = Frm_Pago.Txt_Monto.Text
                    MontoMOneda = CDec(Frm_Pago.Txt_Monto.Text) / Globales.ConfigPOS.TasaCambio.TasaUsd
                    Frm_Pago.Txt_Monto.Focus()
                    Frm_Pago.Txt_Monto.SelectAll()
                    EfectivoOM.GetChanges()
                    ' Runs the caller's add handler with the Txt_Monto and Txt_Usd values just
                    ' written.
                    Frm_Pago.Btn_Agregar.PerformClick()
                ElseIf Btn_EuroM.Checked = True Then
                    Dim VueltoEuro As New DataSet
                    VueltoEuro = Globales.Ws.GetParametrizacionSelectAll
                    ' Dividing by TasaEuro here and multiplying back on the equal-amount path
                    ' leaves Txt_Monto at its current value. Example: 400 / 40 = 10, and 10 × 40 =
                    ' 400.
                    Dim monto_convertidoEuro As Decimal = Frm_Pago.Txt_Monto.Text / Globales.ConfigPOS.TasaCambio.TasaEuro
                    If CDec(txt_Pagado.Text) = CDec(txt_aPagar.Text) Then
                        Frm_Pago.Txt_Monto.Text = Globales.ConfigPOS.TasaCambio.TasaEuro * monto_convertidoEuro
                    Else
                        Frm_Pago.Txt_Monto.Text = CDec(txt_Pagado.Text) * Globales.ConfigPOS.TasaCambio.TasaEuro
                    End If
                    Dim MontoMOneda As String
                    MontoMOneda = CDec(txt_Pagado.Text) * Globales.ConfigPOS.TasaCambio.TasaEuro
                    ' Txt_Usd uses TasaUsd even for euros. Example: 10 euros at TasaEuro 40 gives
                    ' 400, which at TasaUsd 36 is about 11.11.
                    Frm_Pago.Txt_Usd.Text = CDec(Frm_Pago.Txt_Monto.Text) / Globales.ConfigPOS.TasaCambio.TasaUsd
                    Dim MontoNeto As Decimal
                    MontoNeto = Frm_Pago.Txt_Monto.Text
                    MontoMOneda = CDec(Frm_Pago.Txt_Monto.Text) / Globales.ConfigPOS.TasaCambio.TasaUsd
                    Frm_Pago.Txt_Monto.Focus()
                    Frm_Pago.Txt_Monto.SelectAll()
                    EfectivoOM.GetChanges()
                    Frm_Pago.Btn_Agregar.PerformClick()
                Else
                    Dim PesoDolar As New DataSet
                    PesoDolar = Globales.Ws.GetParametrizacionSelectAll
                    ' monto_convertido is undone on the equal-amount path: TasaUsd × (Txt_Monto ×
                    ' TasaPesos / TasaUsd) / TasaPesos gives Txt_Monto back.
                    Dim monto_convertido As Decimal = Frm_Pago.Txt_Monto.Text * (Globales.ConfigPOS.TasaCambio.TasaPesos / Globales.ConfigPOS.TasaCambio.TasaUsd)

                    If CDec(txt_Pagado.Text) = CDec(txt_aPagar.Text) Then
                        Frm_Pago.Txt_Monto.Text = Globales.ConfigPOS.TasaCambio.TasaUsd * monto_convertido / Globales.ConfigPOS.TasaCambio.TasaPesos
                    Else
                        ' Pesos paid times TasaUsd over TasaPesos. Example: 1000 pesos with
                        ' TasaUsd 36 and TasaPesos 4000 gives 9.
                        Frm_Pago.Txt_Monto.Text = (Globales.ConfigPOS.TasaCambio.TasaUsd * CDec(txt_Pagado.Text)) / Globales.ConfigPOS.TasaCambio.TasaPesos
                    End If

                    Dim MontoMOneda As String
                    MontoMOneda = (CDec(txt_Pagado.Text) * Globales.ConfigPOS.TasaCambio.TasaUsd) / Globales.ConfigPOS.TasaCambio.TasaPesos
                    Frm_Pago.Txt_Usd.Text = CDec(Frm_Pago.Txt_Monto.Text) / Globales.ConfigPOS.TasaCambio.TasaUsd

                    Dim MontoNeto As Decimal
                    MontoNeto = Frm_Pago.Txt_Monto.Text

                    MontoMOneda = CDec(Frm_Pago.Txt_Monto.Text) / Globales.ConfigPOS.TasaCambio.TasaUsd
                    Frm_Pago.Txt_Monto.Focus()
                    Frm_Pago.Txt_Monto.SelectAll()
                    EfectivoOM.GetChanges()
                    Frm_Pago.Btn_Agregar.PerformClick()
                End If
            Else

                ' The same three currency cases as above, written to Frm_PagoCred.
                If Btn_DolarM.Checked = True Then
                    If CDec(txt_Pagado.Text) = CDec(txt_aPagar.Text) Then
                        Frm_PagoCred.Txt_Monto.Text = CDec(Frm_PagoCred.Txt_Restan.Text)
                    Else
                        Frm_PagoCred.Txt_Monto.Text = CDec(txt_Pagado.Text) * Globales.ConfigPOS.TasaCambio.TasaUsd

                    End If
                    Dim MontoMOneda As String
                    MontoMOneda = CDec(txt_Pagado.Text) * Globales.ConfigPOS.TasaCambio.TasaUsd
                    Frm_PagoCred.Txt_Usd.Text = CDec(Frm_PagoCred.Txt_Monto.Text) / Globales.ConfigPOS.TasaCambio.TasaUsd
                    Dim MontoNeto As Decimal
                    MontoNeto = Frm_PagoCred.Txt_Monto.Text
                    MontoMOneda = CDec(Frm_PagoCred.Txt_Monto.Text) / Globales.ConfigPOS.TasaCambio.TasaUsd
                    Frm_PagoCred.Txt_Monto.Focus()
                    Frm_PagoCred.Txt_Monto.SelectAll()
                    EfectivoOM.GetChanges()
                    Frm_PagoCred.Btn_Agregar.PerformClick()
                ElseIf Btn_EuroM.Checked = True Then
                    Dim VueltoEuro As New DataSet
                    VueltoEuro = Globales.Ws.GetParametrizacionSelectAll
                    Dim monto_convertidoEuro As Decimal = Frm_PagoCred.Txt_Monto.Text / Globales.ConfigPOS.TasaCambio.TasaEuro
                    If CDec(txt_Pagado.Text) = CDec(txt_aPagar.Text) Then
                        Frm_PagoCred.Txt_Monto.Text = Globales.ConfigPOS.TasaCambio.TasaEuro * monto_convertidoEuro
                    Else
                        Frm_PagoCred.Txt_Monto.Text = CDec(txt_Pagado.Text) * Globales.ConfigPOS.TasaCambio.TasaEuro
                    End If
                    Dim MontoMOneda As String
                    MontoMOneda = CDec(txt_Pagado.Text) * Globales.ConfigPOS.TasaCambio.TasaEuro
                    Frm_PagoCred.Txt_Usd.Text = CDec(Frm_PagoCred.Txt_Monto.Text) / Globales.ConfigPOS.TasaCambio.TasaUsd
                    Dim MontoNeto As Decimal
                    MontoNeto = Frm_PagoCred.Txt_Monto.Text
                    MontoMOneda = CDec(Frm_PagoCred.Txt_Monto.Text) / Globales.ConfigPOS.TasaCambio.TasaUsd
                    Frm_PagoCred.Txt_Monto.Focus()
                    Frm_PagoCred.Txt_Monto.SelectAll()
                    EfectivoOM.GetChanges()
                    Frm_PagoCred.Btn_Agregar.PerformClick()
                Else
                    Dim PesoDolar As New DataSet
                    PesoDolar = Globales.Ws.GetParametrizacionSelectAll
                    Dim monto_convertido As Decimal = Frm_PagoCred.Txt_Monto.Text * (Globales.ConfigPOS.TasaCambio.TasaPesos / Globales.ConfigPOS.TasaCambio.TasaUsd)

                    If CDec(txt_Pagado.Text) = CDec(txt_aPagar.Text) Then
                        Frm_PagoCred.Txt_Monto.Text = Globales.ConfigPOS.TasaCambio.TasaUsd * monto_convertido / Globales.ConfigPOS.TasaCambio.TasaPesos
                    Else
                        Frm_PagoCred.Txt_Monto.Text = (Globales.ConfigPOS.TasaCambio.TasaUsd * CDec(txt_Pagado.Text)) / Globales.ConfigPOS.TasaCambio.TasaPesos
                    End If

                    Dim MontoMOneda As String
                    MontoMOneda = (CDec(txt_Pagado.Text) * Globales.ConfigPOS.TasaCambio.TasaUsd) / Globales.ConfigPOS.TasaCambio.TasaPesos
                    Frm_PagoCred.Txt_Usd.Text = CDec(Frm_PagoCred.Txt_Monto.Text) / Globales.ConfigPOS.TasaCambio.TasaUsd

                    Dim MontoNeto As Decimal
                    MontoNeto = Frm_PagoCred.Txt_Monto.Text

                    MontoMOneda = CDec(Frm_PagoCred.Txt_Monto.Text) / Globales.ConfigPOS.TasaCambio.TasaUsd
                    Frm_PagoCred.Txt_Monto.Focus()
                    Frm_PagoCred.Txt_Monto.SelectAll()
                    EfectivoOM.GetChanges()
                    Frm_PagoCred.Btn_Agregar.PerformClick()
                End If
            End If
            ' Clears the cash option on both payment forms, whichever one was filled.
            Frm_Pago.Btn_EfectivoOM.Checked = False
            Frm_PagoCred.Btn_EfectivoOM.Checked = False
            ' ImportRow adds copies of every "LINE" row to the global dataset. Each accept appends
            ' more rows and never replaces the earlier ones.
            For sw = 0 To EfectivoOM.Tables("LINE").Rows.Count - 1
                Globales.DenominacionEfectivoOM.Tables("LINE").ImportRow(EfectivoOM.Tables("LINE").Rows(sw))
            Next

            Me.Close()
            MyBase.Dispose()
        Catch ex As Exception
            ' Any exception is shown as a message and the form stays open. Steps that ran before
            ' the failure, such as changes to Globales or the caller's add click, are not undone.
            FrmMensaje_SoloAceptar.Show(ex.Message, "Información del Sistema")
        End Try

    End Sub

    ''' <summary>
    ''' Hides every grid column, then shows only Denominacion, Serial and MontoPago. The grid must
    ''' already have columns with those names.
    ''' </summary>
    Private Sub DarFormato()
        For Each col As DataGridViewColumn In Grd_Pagos2.Columns
            col.Visible = False
        Next
        Grd_Pagos2.Columns("Denominacion").Visible = True
        Grd_Pagos2.Columns("Serial").Visible = True
        Grd_Pagos2.Columns("MontoPago").Visible = True
        Grd_Pagos2.Columns("Denominacion").HeaderText = "Denominación"
        Grd_Pagos2.Columns("Serial").HeaderText = "Serial"
        Grd_Pagos2.Columns("MontoPago").HeaderText = "MontoCobro"
        Grd_Pagos2.Columns("Denominacion").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        Grd_Pagos2.Columns("Serial").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        Grd_Pagos2.Columns("Denominacion").Width = 150
        Grd_Pagos2.Columns("Serial").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Grd_Pagos2.Columns("Denominacion").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        Grd_Pagos2.EnableHeadersVisualStyles = False
        Grd_Pagos2.ColumnHeadersHeight = 25
        ' RowTemplate height applies to rows added after this call.
        Grd_Pagos2.RowTemplate.Height = 45

        ' Header and row styles come from GlobalStyles under the "BentoAzul" name.
        Grd_Pagos2.ColumnHeadersDefaultCellStyle = GlobalStyles.EstiloCabeceraGrd("BentoAzul")
        Grd_Pagos2.DefaultCellStyle = GlobalStyles.EstiloFilaGrd("BentoAzul")
    End Sub

    ''' <summary>
    ''' Adds the entered bill to the grid through Calculamonto, once per serial when serials are
    ''' required.
    ''' </summary>
    Private Sub Btn_Agregar_Click(sender As Object, e As EventArgs) Handles Btn_Agregar.Click

        ' Leaves only the checked currency button enabled, so later bills use the same currency.
        ' If no currency is checked, it exits before adding anything or clearing the inputs.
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
            Exit Sub
        End If

        Try
            ' Without serials, Calculamonto runs once. With serials, each row of the SerialesOM
            ' table is placed in Txt_serial and Calculamonto runs for it. An empty serial table
            ' adds nothing.
            If RequiereSerial = False Then
                Calculamonto()

            Else
                For n = 0 To Frm_EfectivoOMSeriales.SerialesOM.Tables(0).Rows.Count - 1
                    Txt_serial.Text = Frm_EfectivoOMSeriales.SerialesOM.Tables(0).Rows(n)("Serial")
                    Calculamonto()

                Next

            End If
        Catch
            ' An error stops the loop at the failing serial; serials processed before it remain
            ' added.
            FrmMensaje_SoloAceptar.Show(Err.Description, "Información de sistema")
        End Try

        ' Runs even after an error: it clears the inputs, the serial flag and CodMoneda so the
        ' next add starts empty. The currency lock set above stays in place.
        LimpiarControles()
        Txt_serial.Text = ""
        RequiereSerial = False
        CodMoneda = ""
    End Sub


End Class
