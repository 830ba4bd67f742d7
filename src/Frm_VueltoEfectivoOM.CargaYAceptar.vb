' Pays change to the customer in foreign cash. On load it converts the pending change amount on
' Frm_Vueltos into dollars, keeps the sub-cent part lost by rounding in DecimalesOM, and binds a
' denomination table from Ws to the grid. On accept it checks the entered notes against the paid
' amount and writes the amount in local currency into Frm_Vueltos.Txt_Monto, using the selected
' currency button. It then clicks Frm_Vueltos.Btn_Agregar to post that amount and copies the note
' rows into DenominacionEfectivoVueltosOM. State passes through shared fields and Frm_Vueltos
' controls, so Txt_Monto must be set before each Btn_Agregar click.
Imports KLK_ComponentesVisuales.UI

Partial Public Class Frm_VueltoEfectivoOM
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Unchecking the caller's button and zeroing DecimalesOM keeps a stale rounding remainder out
    ''' of a later posting.
    ''' </summary>
    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Frm_Vueltos.Btn_EfectivoOM.Checked = False
        DecimalesOM = 0
        Me.Close()
    End Sub

    Private Sub Frm_VueltoEfectivoOM_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)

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
        ' Without COP the peso button is hidden and disabled, leaving dollars and euros.
        If ConfigPOS.Interfaces.VisibleCOP Then
            Btn_PesoM.Enabled = True
        Else
            Btn_PesoM.Visible = False
            Btn_PesoM.Enabled = False
        End If

        AsignarTag()
        FormatoPantalla()
        HabilitarDenomiacion("D")
        Try
            ' Change in local currency over the dollar rate; for example, 2512,6 at a rate of 100
            ' gives 25,126.
            montousc = Frm_Vueltos.MontoVuelto / ConfigPOS.TasaCambio.TasaUsd
            Dim CantidadFrmU As String = FormatNumber(montousc, 2)
            ' FormatNumber follows the current culture; removing dots and splitting on the comma
            ' expects formats like 1.234,57, giving "1234" and "57". Any exception in this block
            ' is swallowed.
            CantidadFrmU = Replace(CantidadFrmU, ".", "")
            CantidadFrmU = Trim(CantidadFrmU)
            Dim SeparadorU() As String = CantidadFrmU.Split(",")
            Dim EnteroFrmU As String = SeparadorU(0)
            Dim DecimalFrmU As String = SeparadorU(1)
            Dim EnteroFrm As String = SeparadorU(0)
            Dim DecimalFrm As String = SeparadorU(1)
            If DecimalFrm > 0 Then
                Txt_Montous.Text = FormatNumber(montousc, 2)
            Else
                Txt_Montous.Text = FormatNumber(montousc, 2)
            End If
        Catch ex As Exception

        End Try

        ' FormatNumber's string is converted back to a number, so this is the part dropped by
        ' rounding to cents; for example, 25,124 minus 25,12 gives 0,004.
        DecimalesOM = montousc - FormatNumber(montousc, 2)

        ' A negative remainder means rounding went up, so it is rebuilt from the raw digits past
        ' the cent. For example, 25,126 gives the fraction "126", Substring(2) gives "6", and
        ' DecimalesOM becomes 0,006 minus 0,01, that is -0,004. A third nonzero digit must exist
        ' for rounding up, so Substring(2) has text to take.
        If DecimalesOM < 0 Then
            ' The invariant culture always writes a dot as the decimal mark, whatever the
            ' machine's locale, so Split(".") separates the integer part from the fraction.
            Dim CantidadFrmU As String = Convert.ToString(montousc, Globalization.CultureInfo.InvariantCulture)
            CantidadFrmU = Replace(CantidadFrmU, ",", "")
            CantidadFrmU = Trim(CantidadFrmU)
            Dim SeparadorU() As String = CantidadFrmU.Split(".")
            Dim EnteroFrmU As String = SeparadorU(0)
            Dim DecimalFrmU As String = SeparadorU(1)
            DecimalesOM = Decimal.Parse("0.00" & DecimalFrmU.Substring(2), Globalization.CultureInfo.InvariantCulture) - 0.01D
        End If

        Txt_comentario.Text = ""
        Txt_serial.Text = ""
        Cbo_denominacion.SelectedIndex = -1
        Cbo_denominacion.Items.Clear()
        Cbo_denominacion.Items.Add("USD")
        Cbo_denominacion.Items.Add("EUR")
        Cbo_denominacion.Items.Add("COP")
        ' VueltosOM holds the note rows for this form; its LINE table feeds the grid and is copied
        ' out on accept.
        VueltosOM = Ws.GetTablasCobrosDenominacionUsByCodigo("")
        VueltosOM.GetChanges()
        Grd_Pagos2.DataSource = VueltosOM.Tables("LINE")
        Globales.FormatearGrid(Grd_Pagos2)
        darformatodenominacion()
        Dim monto As Decimal
        ' The dollar amount seeds to-pay and remaining; paid starts at 0,00.
        monto = CDec(Txt_Montous.Text)
        txt_aPagar.Text = FormatNumber(monto, , , , )
        txt_Restan.Text = FormatNumber(CDec(txt_aPagar.Text), , , , )
        Txt_Montous.Text = FormatNumber(monto, , , , )
        Txt_Montous.Focus()
        Txt_Montous.SelectAll()
        txt_Pagado.Text = FormatNumber(0, 2, , , )
        HabilitarBotonera()
        HabilitarFormaPago()
        Txt_Montous.Enabled = True
        ' Runs the dollar button's click handler only after every field is initialised.
        Btn_DolarM.PerformClick()

    End Sub

    Private Sub Btn_Aceptar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click
        Dim Publicado As Boolean = False
        Try
            Dim denoValue As Decimal
            Dim denoI As Integer
            ' Sums Denominacion over the rows of the first table.
            If VueltosOM.Tables(0).Rows.Count > 0 Then
                For denoI = 0 To VueltosOM.Tables(0).Rows.Count - 1
                    denoValue += VueltosOM.Tables(0).Rows(denoI).Item("Denominacion")
                Next
            End If

            ' The notes must add up to at least the paid amount; for example, notes of 20 and 5
            ' against 30 paid stop here.
            If denoValue < txt_Pagado.Text Then
                FrmMensaje_SoloAceptar.Show("Falta por incluir denominación de billetes", "Información del Sistema")
                Exit Sub
            End If

            ' An empty grid also blocks acceptance.
            Dim ContRows As Integer = Grd_Pagos2.Rows.Count
            If ContRows = 0 Then
                FrmMensaje_SoloAceptar.Show("Falta por incluir denominación de billetes", "Información del Sistema")
                Exit Sub
            End If

            ' Running total of notes; where it first exceeds the amount paid, the surplus is
            ' shown. For example, 20 plus 20 against 30 paid reports 10,00. VueltoDolar is reset
            ' afterwards so the next accept starts from zero.
            For Cont = 0 To Grd_Pagos2.Rows.Count - 1
                VueltoDolar += Grd_Pagos2.Rows(Cont).Cells("Denominacion").Value
                ValorVueltoDolar = FormatNumber(VueltoDolar - txt_Pagado.Text, 2)
                If VueltoDolar > txt_Pagado.Text Then
                    FrmMensaje_SoloAceptar.Show("La operación generará cambio a favor del cliente por un monto en USD de : " & ValorVueltoDolar & "", "Información del Sistema")
                    Exit For
                End If
            Next
            VueltoDolar = 0
            If Btn_DolarM.Checked = True Then
                If CDec(txt_Pagado.Text) = CDec(txt_aPagar.Text) Then
                    ' If this payment completes the caller's dollar total, the caller's remaining
                    ' local amount is posted as it stands. Otherwise the paid dollars plus the
                    ' rounding remainder are converted back; for example, (25,13 - 0,004) × 100
                    ' gives 2512,6, the original change.
                    If CType(Frm_Vueltos.Txt_aPagarUSD.Text, Decimal) = CType(Frm_Vueltos.Txt_PagoUSD.Text, Decimal) + CType(txt_Pagado.Text, Decimal) Then
                        Frm_Vueltos.Txt_Monto.Text = CDec(Frm_Vueltos.txt_Restan.Text)
                    Else
                        Frm_Vueltos.Txt_Monto.Text = (CType(txt_Pagado.Text, Decimal) + DecimalesOM) * ConfigPOS.TasaCambio.TasaUsd
                    End If

                Else
                    ' Partial payment: paid dollars times the dollar rate.
                    Frm_Vueltos.Txt_Monto.Text = CDec(txt_Pagado.Text) * ConfigPOS.TasaCambio.TasaUsd
                End If
                Frm_Vueltos.Txt_Monto.Focus()
                Frm_Vueltos.Txt_Monto.SelectAll()
                VueltosOM.GetChanges()
                ' Posts Txt_Monto on the caller, so the amount and focus must be set first.
                Frm_Vueltos.Btn_Agregar.PerformClick()
                Frm_Vueltos.Btn_EfectivoOM.Checked = False
            ElseIf Btn_EuroM.Checked = True Then
                Dim dspara = New DataSet
                Dim montofpEuro As Decimal
                dspara = Ws.GetParametrizacionSelectAll()
                If CDec(txt_Pagado.Text) = CDec(txt_aPagar.Text) Then
                    montofpEuro = Frm_Vueltos.MontoVuelto / ConfigPOS.TasaCambio.TasaEuro
                Else
                    montofpEuro = txt_Pagado.Text
                End If
                Frm_Vueltos.Txt_Monto.Text = ConfigPOS.TasaCambio.TasaEuro * montofpEuro
                ' Mirrors the posted local amount in dollars on the caller.
                Frm_Vueltos.txt_usd.Text = CDec(Frm_Vueltos.Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd

                Frm_Vueltos.Txt_Monto.Focus()
                Frm_Vueltos.Txt_Monto.SelectAll()
                DenominacionEfectivoOM.GetChanges()
                Frm_Vueltos.Btn_Agregar.PerformClick()
            Else
                Dim montofpPeso As Decimal
                If CDec(txt_Pagado.Text) = CDec(txt_aPagar.Text) Then
                    ' Full payment in pesos: local change times TasaPesos over TasaUsd.
                    montofpPeso = Frm_Vueltos.MontoVuelto * (ConfigPOS.TasaCambio.TasaPesos / ConfigPOS.TasaCambio.TasaUsd)
                Else
                    montofpPeso = txt_Pagado.Text
                End If

                Dim montofpPesoH As Decimal = 0
                ' Converts pesos back to local currency; for example, 40000 pesos at rates of 100
                ' and 4000 gives 1000.
                montofpPesoH = CDec(ConfigPOS.TasaCambio.TasaUsd * FormatNumber(montofpPeso, , , , ) / ConfigPOS.TasaCambio.TasaPesos)
                ' If the converted amount exceeds the caller's amount to pay while some remains,
                ' the remaining pesos converted the same way are subtracted before posting.
                If montofpPesoH > CDec(Frm_Vueltos.txt_aPagar.Text) And CDec(txt_Restan.Text) > 0 Then
                    montofpPesoH = CDec(CDec(ConfigPOS.TasaCambio.TasaUsd) * CDec(montofpPeso)) / CDec(ConfigPOS.TasaCambio.TasaPesos)
                    If montofpPesoH > CDec(Frm_Vueltos.txt_aPagar.Text) And CDec(txt_Restan.Text) > 0 Then
                        Frm_Vueltos.Txt_Monto.Text = (ConfigPOS.TasaCambio.TasaUsd * FormatNumber(montofpPeso, , , , )) / ConfigPOS.TasaCambio.TasaPesos - (ConfigPOS.TasaCambio.TasaUsd * CDec(txt_Restan.Text) / ConfigPOS.TasaCambio.TasaPesos)
                    Else
                        ' When nothing remains, the caller's remaining amount is posted unchanged.
                        If CDec(txt_Restan.Text) = 0 Then
                            Frm_Vueltos.Txt_Monto.Text = Frm_Vueltos.txt_Restan.Text
                        Else
                            Frm_Vueltos.Txt_Monto.Text = ConfigPOS.TasaCambio.TasaUsd * FormatNumber(montofpPeso, , , , ) / ConfigPOS.TasaCambio.TasaPesos
                        End If

                    End If
                Else
                    ' Same conversion using the unformatted peso amount.
                    montofpPesoH = CDec(ConfigPOS.TasaCambio.TasaUsd * montofpPeso) / CDec(ConfigPOS.TasaCambio.TasaPesos)
                    If montofpPesoH > CDec(Frm_Vueltos.txt_aPagar.Text) And CDec(txt_Restan.Text) > 0 Then
                        Frm_Vueltos.Txt_Monto.Text = (ConfigPOS.TasaCambio.TasaUsd * FormatNumber(montofpPeso, , , , )) / ConfigPOS.TasaCambio.TasaPesos - (ConfigPOS.TasaCambio.TasaUsd * CDec(txt_Restan.Text) / ConfigPOS.TasaCambio.TasaPesos)
                    Else
                        If CDec(txt_Restan.Text) = 0 Then
                            Frm_Vueltos.Txt_Monto.Text = Frm_Vueltos.txt_Restan.Text
                        Else
                            Frm_Vueltos.Txt_Monto.Text = ConfigPOS.TasaCambio.TasaUsd * FormatNumber(montofpPeso, , , , ) / ConfigPOS.TasaCambio.TasaPesos
                        End If

                    End If

                End If

                ' The caller's dollar field is derived from whichever amount was posted above.
                Frm_Vueltos.txt_usd.Text = CDec(Frm_Vueltos.Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                Frm_Vueltos.Txt_Monto.Focus()
                Frm_Vueltos.Txt_Monto.SelectAll()
                DenominacionEfectivoOM.GetChanges()
                Frm_Vueltos.Btn_Agregar.PerformClick()
            End If
            ' The notes are recorded only after the amount is posted. If any exception occurs in
            ' this handler, it is reported, and the form closes once the amount has been posted.
            Publicado = True
            ' ImportRow copies each note row, with its values, into the shared table.
            For i = 0 To VueltosOM.Tables("LINE").Rows.Count - 1
                DenominacionEfectivoVueltosOM.Tables("LINE").ImportRow(VueltosOM.Tables("LINE").Rows(i))
            Next
            Me.Close()
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(ex.Message, "Información del Sistema")
            If Publicado Then Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Hides every bound column and shows only Denominacion, filling the grid width. This throws if
    ''' the table has no Denominacion column.
    ''' </summary>
    Private Sub darformatodenominacion()
        For Each Column As DataGridViewColumn In Grd_Pagos2.Columns
            Column.Visible = False
        Next
        Grd_Pagos2.Columns("Denominacion").Visible = True
        Grd_Pagos2.Columns("Denominacion").HeaderText = "Denominación"
        Grd_Pagos2.Columns("Denominacion").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        Grd_Pagos2.Columns("Denominacion").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Grd_Pagos2.Columns("Denominacion").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
    End Sub

End Class
