' Builds the cash breakdown, in dollars, euros or pesos, for a refund handled by Frm_Reintegro.
' Load takes the dollar amount due from that form's refund amount and USD rate, and binds the LINE
' table of ReIntegroOM to the grid. Each Agregar click adds one note of value ValorUsd to LINE and
' updates the paid and remaining totals. Aceptar converts the paid total into
' Frm_Reintegro.Txt_Monto with the chosen currency's rate and clicks that form's Btn_Agregar. It
' then copies the LINE rows into Globales.EfectivoReIntegroOM and closes, while Cancelar closes
' without copying anything.
Imports KLK_ComponentesVisuales.UI

Partial Public Class Frm_ReintegroEfectivoOM
    Inherits System.Windows.Forms.Form

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        ' Unchecking the caller's toggle and zeroing DecimalesOM leaves Frm_Reintegro as if this
        ' cash entry had never been opened.
        Frm_Reintegro.Btn_EfectivoOM.Checked = False
        Me.DecimalesOM = 0
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub Frm_ReintegroEfectivoOM_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)
        Me.TopMost = False
        Timer1.Start()
        ComboBox1.Items.Clear()
        ComboBox1.Items.Add("DOLARES")
        ComboBox1.Items.Add("EUROS")
        ComboBox1.Items.Add("PESOS")
        Btn_DolarM.Checked = True
        Btn_EuroM.Checked = False
        Btn_PesoM.Checked = False

        Btn_DolarM.Enabled = True
        Btn_EuroM.Enabled = True
        ' In this single-line If, the Else part runs both statements, so when COP is not visible
        ' the peso button is both hidden and disabled.
        If Globales.ConfigPOS.Interfaces.VisibleCOP = True Then Btn_PesoM.Enabled = True Else Btn_PesoM.Visible = False : Btn_PesoM.Enabled = False
        AsignarTag()
        FormatoPantalla()
        HabilitarDenomiacion("D")
        ' Any failure in this block is swallowed, for example Txt_RestanUSD text that is not
        ' numeric, and Globales.montousc keeps whatever value it already had.
        Try
            ' Dollars due are the refund amount divided by the USD rate, passed through
            ' Picardecimales with 2; for example 100000 / 4000 = 25. If this differs from the
            ' remaining USD shown on Frm_Reintegro, that remaining value is used instead.
            Globales.montousc = Frm_Reintegro.MontoReintegro / Frm_Reintegro.TasaCambioUSD_ReInt
            Globales.montousc = Globales.Picardecimales(Globales.montousc, 2)
            If Globales.montousc = CDec(Frm_Reintegro.Txt_RestanUSD.Text) Then
            Else
                Globales.montousc = Frm_Reintegro.Txt_RestanUSD.Text
            End If
            Txt_Montous.Text = FormatNumber(Globales.montousc, 2)
        Catch
        End Try


        ' FormatNumber rounds to two decimals, so this keeps only the part beyond the cents. For
        ' 12.344 it gives 12.344 - 12.34 = 0.004, which stays as is; for 12.347 it gives 12.347 -
        ' 12.35 = -0.003, which the block below rebuilds.
        Me.DecimalesOM = Globales.montousc - FormatNumber(Globales.montousc, 2)

        If Me.DecimalesOM < 0 Then
            Dim separar() As String
            Dim punto As String
            Dim decimale As String


            ' This string handling reads the amount in invariant form, with a dot decimal
            ' separator. For example, 12.347 splits into "12" and "347", and Substring(2) gives
            ' "7", so the result is 0.007.
            punto = Convert.ToString(Globales.montousc, System.Globalization.CultureInfo.InvariantCulture)
            punto = Replace(punto, ",", "")
            punto = Trim(punto)

            separar = punto.Split(".")

            punto = separar(0)
            ' A negative remainder can only come from an amount with more than two decimals, so
            ' separar(1) exists and Substring(2) has digits to take.
            decimale = separar(1)
            Me.DecimalesOM = Decimal.Parse("0" & ".00" & decimale.Substring(2), System.Globalization.CultureInfo.InvariantCulture)

        End If


        Txt_serial.Text = ""

        Cbo_denominacion.Items.Clear()

        Cbo_denominacion.Items.Add("USD")
        Cbo_denominacion.Items.Add("EUR")
        Cbo_denominacion.Items.Add("COP")

        ' Rows later added by Agregar go into this table's LINE table, so they show up at once in
        ' the bound Grd_Pagos2.
        ReIntegroOM = Globales.Ws.GetTablasCobrosDenominacionUsByCodigo("")

        ReIntegroOM.GetChanges()
        Me.Grd_Pagos2.DataSource = ReIntegroOM.Tables("LINE")
        Globales.FormatearGrid(Grd_Pagos2)
        DarformatoDenominacion()

        Dim CantidadPago As Decimal
        ' Parsing the two-decimal text back means that txt_aPagar and txt_Restan start at the
        ' rounded dollar amount, while txt_Pagado starts at zero.
        CantidadPago = Txt_Montous.Text

        txt_aPagar.Text = FormatNumber(CantidadPago, -1)
        txt_Restan.Text = FormatNumber(CDec(Me.txt_aPagar.Text), -1)
        Txt_Montous.Text = FormatNumber(CantidadPago, -1)
        Txt_Montous.Focus()
        Txt_Montous.SelectAll()
        txt_Pagado.Text = FormatNumber(0, 2)
        HabilitarBotonera()
        HabilitarFormaPago()

        Txt_Montous.Enabled = True
        ' Raising the dollar button's click makes its handler run, so the form opens with dollars
        ' as the working currency.
        Btn_DolarM.PerformClick()
    End Sub
    Private Sub Btn_Aceptar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click
        'Verificar si hay denominacion Aceptada
        Dim TotalBilletes As Decimal
        ' Any exception in confirm is reported and the form stays open.
        Try
            ' Sums the Denominacion column of every row. For example, rows of 20 and 5 give 25,
            ' which must be at least txt_Pagado for the confirmation to go on.
            If ReIntegroOM.Tables(0).Rows.Count > 0 Then
                For i = 0 To ReIntegroOM.Tables(0).Rows.Count - 1
                    TotalBilletes += ReIntegroOM.Tables(0).Rows(i).Item("Denominacion")
                Next
            End If

            If TotalBilletes < txt_Pagado.Text Then
                FrmMensaje_SoloAceptar.Show("Falta por incluir denominación de billetes", "Información del Sistema")
                Exit Sub
            End If

            ' This guard also blocks confirming with an empty grid when nothing has been paid yet.
            If Me.Grd_Pagos2.Rows.Count = 0 Then
                FrmMensaje_SoloAceptar.Show("Falta por incluir denominación de billetes", "Información del Sistema")
                Exit Sub
            Else
            End If


            If Btn_DolarM.Checked = True Then
                'Actualizamos el campo pagos con dólares
                'Debemos verificar si el campo de dólares todavia es igual a los que estamos 
                'ingresando en este teclado. 

                If CDec(txt_Pagado.Text) = CDec(txt_aPagar.Text) Then

                    ' When this form is fully paid and Frm_Reintegro's USD already paid plus this
                    ' payment equals its USD due, Txt_Monto takes the caller's remaining amount
                    ' exactly. Otherwise the paid dollars plus DecimalesOM are converted, for
                    ' example (25 + 0.007) * 4000 = 100028.
                    If CDec(Frm_Reintegro.Txt_aPagarUSD.Text) = (CDec(Frm_Reintegro.Txt_PagoUSD.Text) + CDec(txt_Pagado.Text)) Then
                        Frm_Reintegro.Txt_Monto.Text = CDec(Frm_Reintegro.txt_Restan.Text)

                    Else
                        Frm_Reintegro.Txt_Monto.Text = (CDec(txt_Pagado.Text) + DecimalesOM) * Frm_Reintegro.TasaCambioUSD_ReInt
                    End If
                Else

                    ' For a partial payment only the paid dollars are converted, and DecimalesOM
                    ' is not added.
                    Frm_Reintegro.Txt_Monto.Text = CDec(txt_Pagado.Text) * Frm_Reintegro.TasaCambioUSD_ReInt

                End If

                Dim montous As String
                montous = CDec(txt_Pagado.Text) * (Frm_Reintegro.TasaCambioUSD_ReInt)     'pesos
                ' txt_usd is always derived back from Txt_Monto with the USD rate, whichever
                ' currency branch filled Txt_Monto.
                Frm_Reintegro.txt_usd.Text = CDec(Frm_Reintegro.Txt_Monto.Text) / Frm_Reintegro.TasaCambioUSD_ReInt  'dolares
                Dim montop As Decimal
                Dim montou As String
                montop = CDec(Frm_Reintegro.Txt_Monto.Text)
                montou = CDec(Frm_Reintegro.Txt_Monto.Text) / Frm_Reintegro.TasaCambioUSD_ReInt
                Frm_Reintegro.Txt_Monto.Focus()
                Frm_Reintegro.Txt_Monto.SelectAll()
                Globales.EfectivoReIntegroOM.GetChanges()
                ' Frm_Reintegro's own add handler processes the amount, so Txt_Monto and txt_usd
                ' must be set before this click.
                Frm_Reintegro.Btn_Agregar.PerformClick()
            ElseIf Btn_EuroM.Checked = True Then
                'Le asignamos a una variable el monto ingresado en pesos

                Dim t2 As Decimal
                t2 = Frm_Reintegro.Txt_Monto.Text / Frm_Reintegro.TasaCambioEUR_ReInt  'Tasa ReIntegro del Euro

                ' Euros paid are converted with the euro rate, for example 20 * 4500 = 90000, and
                ' the result is then expressed in dollars through the USD rate.
                Frm_Reintegro.Txt_Monto.Text = CDec(txt_Pagado.Text) * Frm_Reintegro.TasaCambioEUR_ReInt
                'Asignamos el monto ingresado en pesos

                Dim montopesos As String
                montopesos = CDec(txt_Pagado.Text) * (Frm_Reintegro.TasaCambioEUR_ReInt)     'pesos

                'Sacamos el equivalente total de dólares
                Frm_Reintegro.txt_usd.Text = CDec(Frm_Reintegro.Txt_Monto.Text) / Frm_Reintegro.TasaCambioUSD_ReInt

                Dim montop As Decimal
                Dim montou As String
                montop = CDec(Frm_Reintegro.Txt_Monto.Text)
                montou = CDec(Frm_Reintegro.Txt_Monto.Text) / Frm_Reintegro.TasaCambioUSD_ReInt
                Frm_Reintegro.Txt_Monto.Focus()
                Frm_Reintegro.Txt_Monto.SelectAll()
                Globales.EfectivoReIntegroOM.GetChanges()
                Frm_Reintegro.Btn_Agregar.PerformClick()
            Else
                'Le asignamos a una variable el monto ingresado en pesos
                Dim t1, t3 As Decimal
                ' Unlike the other branches, the pesos result is based on Frm_Reintegro's existing
                ' Txt_Monto and not on txt_Pagado. t1 scales it by TasaPesos / USD rate, and
                ' multiplying by the USD rate over TasaPesos scales it back; with both rates at
                ' 4000, 100000 stays 100000.
                t1 = Frm_Reintegro.Txt_Monto.Text * (Globales.ConfigPOS.TasaCambio.TasaPesos / Frm_Reintegro.TasaCambioUSD_ReInt)  'Tasa ReIntegro del peso
                t3 = 0
                t3 = Frm_Reintegro.TasaCambioUSD_ReInt * (FormatNumber(t1, -1) / Globales.ConfigPOS.TasaCambio.TasaPesos)
                If t3 > CDec(Frm_Reintegro.txt_aPagar.Text) And CDec(txt_Restan.Text) > 0 Then
                    Frm_Reintegro.Txt_Monto.Text = (Frm_Reintegro.TasaCambioUSD_ReInt * t1) / Globales.ConfigPOS.TasaCambio.TasaPesos

                Else


                    t3 = (Frm_Reintegro.TasaCambioUSD_ReInt * t1) / Globales.ConfigPOS.TasaCambio.TasaPesos

                    If t3 > CDec(Frm_Reintegro.txt_aPagar.Text) And CDec(txt_Restan.Text) > 0 Then
                        Frm_Reintegro.Txt_Monto.Text = Frm_Reintegro.TasaCambioUSD_ReInt * (FormatNumber(t1, -1) / Globales.ConfigPOS.TasaCambio.TasaPesos)

                    Else
                        Frm_Reintegro.Txt_Monto.Text = Frm_Reintegro.TasaCambioUSD_ReInt * (FormatNumber(t1, -1) / Globales.ConfigPOS.TasaCambio.TasaPesos)

                    End If
                End If

                'Asignamos el monto ingresado en pesos
                Dim montopesos As String
                montopesos = (CDec(txt_Pagado.Text) * (Frm_Reintegro.TasaCambioUSD_ReInt)) / Globales.ConfigPOS.TasaCambio.TasaPesos    'pesos

                'Sacamos el equivalente total de dólares
                Frm_Reintegro.txt_usd.Text = CDec(Frm_Reintegro.Txt_Monto.Text) / Frm_Reintegro.TasaCambioUSD_ReInt

                Dim montop As Decimal
                Dim montou As String
                montop = CDec(Frm_Reintegro.Txt_Monto.Text)
                montou = CDec(Frm_Reintegro.Txt_Monto.Text) / Frm_Reintegro.TasaCambioUSD_ReInt
                Frm_Reintegro.Txt_Monto.Focus()
                Frm_Reintegro.Txt_Monto.SelectAll()
                Globales.EfectivoReIntegroOM.GetChanges()
                Frm_Reintegro.Btn_Agregar.PerformClick()
            End If

            ' After the amount is handed off, the caller's cash toggle is cleared so it reflects
            ' that this entry is finished.
            Frm_Reintegro.Btn_EfectivoOM.Checked = False


            ' Rows reach Globales.EfectivoReIntegroOM only after Btn_Agregar has run, so that
            ' handler sees the global table without them. ImportRow copies each row's values and
            ' row state.
            Dim di As Integer = ReIntegroOM.Tables("LINE").Rows.Count - 1

            For i = 0 To di
                Globales.EfectivoReIntegroOM.Tables("LINE").ImportRow(ReIntegroOM.Tables("LINE").Rows(i))
            Next
            ' The form closes only when every step above succeeds; any exception shows its message
            ' and leaves the form open.
            Me.Close()
            Me.Dispose()
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(ex.Message, "Información de sistema")
        End Try
    End Sub
    ''' <summary>
    ''' Hides every grid column and shows only Denominacion, filling the width. The bound table must
    ''' have a column with that exact name.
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

    Private Sub Btn_Agregar_Click(sender As Object, e As EventArgs) Handles Btn_Agregar.Click
        Try
            ' ValorUsd holds the selected note value. Zero means no note is chosen, and the two
            ' checks below keep the running total within txt_aPagar; for example, with 25 due and
            ' 20 paid, a 10 is rejected and a 5 is accepted.
            If Me.ValorUsd = 0 Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar una demoninación", "Información del Sistema")

                Exit Sub
            End If
            If Me.ValorUsd > CDec(Me.txt_aPagar.Text) Then
                FrmMensaje_SoloAceptar.Show("El monto a pagar no puede ser mayor que el total", "Información de sistema")
                Exit Sub

            End If
            If CDec(txt_Pagado.Text) + Me.ValorUsd > CDec(Me.txt_aPagar.Text) Then

                FrmMensaje_SoloAceptar.Show("El monto a pagar no puede ser mayor que el total", "Información de sistema")
                Exit Sub
            Else
            End If
            ' Once a note is added, only the current currency's button stays enabled, so all rows
            ' share one currency. If no currency is checked, nothing is added.
            If Btn_DolarM.Checked = True Then
                Me.Btn_DolarM.Enabled = True
                Me.Btn_EuroM.Enabled = False
                Me.Btn_PesoM.Enabled = False
            ElseIf Btn_EuroM.Checked = True Then
                Me.Btn_DolarM.Enabled = False
                Me.Btn_EuroM.Enabled = True
                Me.Btn_PesoM.Enabled = False
            ElseIf Btn_PesoM.Checked = True Then
                'Se deshabilita el botón de Euros y el de Dólares americanos
                Me.Btn_DolarM.Enabled = False
                Me.Btn_EuroM.Enabled = False
                Me.Btn_PesoM.Enabled = True

            Else
                Exit Sub
            End If


            ' The values are positional and must follow the LINE table's column order. The serial,
            ' amount and currency text are stored exactly as typed.
            ReIntegroOM.Tables("LINE").Rows.Add(Frm_Reintegro.NroReInt, Frm_Reintegro.NroNotaCredito, Today.Date, Me.ValorUsd, Txt_serial.Text, Globales.ConfigCaja.CodCaja, "", Txt_Montous.Text, Cbo_denominacion.Text, "REINTEGRO", Frm_Reintegro.IDPagoOM)

        Catch
            ' When a row cannot be added, the message is shown and the totals below stay
            ' unchanged.
            FrmMensaje_SoloAceptar.Show(Err.Description, "Información de sistema")
            Exit Sub
        End Try

        ' Totals are updated only after a successful add. txt_Restan is txt_aPagar minus the new
        ' txt_Pagado, for example 25 - 20 = 5.
        Me.txt_Pagado.Text = FormatNumber(Me.ValorUsd + CDec(Me.txt_Pagado.Text), 2)
        txt_Restan.Text = (CDec(Me.txt_aPagar.Text) - CDec(Me.txt_Pagado.Text))

        ' When fully paid, the note buttons are disabled but Btn_Eliminar is re-enabled, so a row
        ' can still be removed.
        If CDec(Me.txt_aPagar.Text) = CDec(Me.txt_Pagado.Text) Then
            Me.DeshabilitarBotonera()
            Btn_Eliminar.Enabled = True
        End If


        Txt_serial.Focus()

        'desmarcar las denominaciones
        Btn_d1.Checked = False
        Btn_d2.Checked = False
        Btn_d5.Checked = False
        Btn_d10.Checked = False
        Btn_d20.Checked = False
        Btn_d50.Checked = False
        Btn_d100.Checked = False

    End Sub


End Class
