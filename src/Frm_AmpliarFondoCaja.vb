''' <summary>
''' Lets the cashier build a register's opening cash fund as a list of amounts per currency, and
''' saves it through the web service in Globales.Ws. On load, FormatoPantalla fetches the register's
''' existing fund into DatosMontosApertura. Its "LINE" table is bound to the grid, and its "HDR"
''' table holds the header row. Btn_Agregar_Click converts each entry to bolívar and USD amounts
''' using the configured rates, merging it into an existing line for the same currency, and
''' Totalizar recomputes both totals after every add or delete. Guardar writes the totals into the
''' header, stamps the lines with the current opening code, sends the DataSet and reloads
''' Globales.MontoApertura from the server before closing.
''' </summary>
Public Class Frm_AmpliarFondoCaja
    Dim result As New DataSet
    Dim DatosMontosApertura As New DataSet
    Public Caso As String = ""
    Public Fila As Integer
    Dim NroFDC As String
    ''' <summary>
    ''' Shared focus handler that passes mode 1 to FocoTexto on entering a text box; DejarFoco
    ''' passes mode 2 on leaving. The cast assumes the sender is a TextBox and throws for any other
    ''' control.
    ''' </summary>
    Private Sub ObtenerFoco(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim TB As TextBox
        TB = CType(sender, TextBox)
        FocoTexto(TB, 1)
    End Sub
    Private Sub DejarFoco(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim TB As TextBox
        TB = CType(sender, TextBox)
        FocoTexto(TB, 2)

    End Sub

    ''' <summary>
    ''' Dispose runs inside FormClosing, so after any close path this instance cannot be shown again
    ''' and callers must create a new form.
    ''' </summary>
    Private Sub Frm_autorizacion_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.TopMost = False
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' F2 and Escape go through PerformClick, so the keyboard shortcuts run exactly the same code
    ''' as clicking Aceptar or Cancelar.
    ''' </summary>
    Private Sub Frm_Destino_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Btn_Aceptar.PerformClick()
                Return
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
                Return
        End Select
    End Sub
    Private Sub Guardar()

        ' The new total is added to the global opening amount before saving. The catch below
        ' subtracts it again on failure, and on success the server figure replaces it.
        If IsNumeric(Txt_TotalBs.Text) Then
            Globales.MontoApertura += CType(Txt_TotalBs.Text, Decimal)
        Else
            Globales.MontoApertura += 0
        End If
        Dim FdC As DataRow
        ' HDR holds a single header row here. It is created when the server returned none;
        ' otherwise row 0 is overwritten with the same fields. Both branches must be kept in step
        ' when a column is added.
        If DatosMontosApertura.Tables("HDR").Rows.Count = 0 Then
            FdC = DatosMontosApertura.Tables("HDR").NewRow
            FdC("NroFDC") = NroFDC
            FdC("CodApertura") = Globales.CodApertura
            FdC("CodCaja") = Globales.ConfigCaja.CodCaja
            FdC("NomCaja") = Globales.ConfigCaja.NomCaja
            FdC("Fecha") = Today
            ' Opening amount and balance both start at the totals. For example, a 100 Bs line and
            ' a 10 USD line at TasaUsd 36 give 460 Bs and 12.78 USD. The text boxes hold
            ' FormatNumber output, which CDec parses back with the current culture.
            FdC("MontoApertura") = CDec(Txt_TotalBs.Text)
            FdC("MontoAperturaUSD") = CDec(Txt_TotalUSD.Text)
            FdC("SaldoFDC") = CDec(Txt_TotalBs.Text)
            FdC("SaldoFDCUSD") = CDec(Txt_TotalUSD.Text)
            FdC("CodVendedorPOS") = Globales.CodigoVendedorPOS
            FdC("NomVendedorPOS") = Globales.NombreVendedorPOS
            FdC("CodigoSerieCaja") = Globales.ConfigCaja.CodSeriePOS
            FdC("NroTurno") = Globales.NroTurno
            DatosMontosApertura.Tables("HDR").Rows.Add(FdC)
        Else
            DatosMontosApertura.Tables("HDR").Rows(0)("NroFDC") = NroFDC
            DatosMontosApertura.Tables("HDR").Rows(0)("CodApertura") = Globales.CodApertura
            DatosMontosApertura.Tables("HDR").Rows(0)("CodCaja") = Globales.ConfigCaja.CodCaja
            DatosMontosApertura.Tables("HDR").Rows(0)("NomCaja") = Globales.ConfigCaja.NomCaja
            DatosMontosApertura.Tables("HDR").Rows(0)("Fecha") = Today
            DatosMontosApertura.Tables("HDR").Rows(0)("MontoApertura") = CDec(Txt_TotalBs.Text)
            DatosMontosApertura.Tables("HDR").Rows(0)("MontoAperturaUSD") = CDec(Txt_TotalUSD.Text)
            DatosMontosApertura.Tables("HDR").Rows(0)("SaldoFDC") = CDec(Txt_TotalBs.Text)
            DatosMontosApertura.Tables("HDR").Rows(0)("SaldoFDCUSD") = CDec(Txt_TotalUSD.Text)
            DatosMontosApertura.Tables("HDR").Rows(0)("CodVendedorPOS") = Globales.CodigoVendedorPOS
            DatosMontosApertura.Tables("HDR").Rows(0)("NomVendedorPOS") = Globales.NombreVendedorPOS
            DatosMontosApertura.Tables("HDR").Rows(0)("CodigoSerieCaja") = Globales.ConfigCaja.CodSeriePOS
            DatosMontosApertura.Tables("HDR").Rows(0)("NroTurno") = Globales.NroTurno
        End If


        ' Every line, including lines loaded from an earlier fund, is stamped with the current
        ' CodApertura so the whole set belongs to this opening.
        For Each item In DatosMontosApertura.Tables("LINE").Rows
            item("CodApertura") = Globales.CodApertura
        Next
        ' Committing first means no row is flagged Added or Modified in the DataSet handed to the
        ' service.
        DatosMontosApertura.AcceptChanges()
        ' A failure while saving is reported and the form stays open.
        Try
            Dim data = Globales.Ws.CreateUpdateFondoDeCaja(DatosMontosApertura)
        Catch ex As Exception
            If IsNumeric(Txt_TotalBs.Text) Then
                Globales.MontoApertura -= CType(Txt_TotalBs.Text, Decimal)
            End If
            MensajeLocal(ex.Message, 1)
            Exit Sub

        End Try

        Dim Resp As New DataSet
        ' After a successful save, the global amount is replaced by the server total for this
        ' opening. It becomes 0 when the first table is empty, and keeps the locally added value
        ' when the response has no tables.
        Resp = Globales.Ws.GetTotalFondoCajaByCodApertura(Globales.CodApertura, Globales.Usuario)

        If Resp.Tables.Count > 0 Then
            If Resp.Tables(0).Rows.Count > 0 Then
                Globales.MontoApertura = Resp.Tables(0).Rows(0)("MontoApertura")
            Else
                Globales.MontoApertura = 0
            End If
        End If
        Me.Close()
        Me.Dispose()
    End Sub


    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Mensaje.Visible = False
        Timer1.Stop()
    End Sub
    ''' <summary>
    ''' Tipo 1 shows a red banner for 10 seconds and Tipo 2 a green one for 5 seconds; any other
    ''' value shows nothing. Timer1_Tick hides the banner and stops the timer, so a new message
    ''' restarts the countdown.
    ''' </summary>
    Friend Sub MensajeLocal(ByVal Mensaje As String, ByVal Tipo As Integer)
        Select Case Tipo
            Case 1
                Me.Mensaje.Visible = True
                Me.Mensaje.BackColor = Color.Red
                Me.Etiqueta.Text = Mensaje
                Me.Etiqueta.ForeColor = Color.White
                Me.Timer1.Enabled = True
                Me.Timer1.Interval = 10000
                Me.Timer1.Start()
            Case 2
                Me.Mensaje.Visible = True
                Me.Mensaje.BackColor = Color.Green
                Me.Etiqueta.Text = Mensaje
                Me.Etiqueta.ForeColor = Color.White
                Me.Timer1.Enabled = True
                Me.Timer1.Interval = 5000
                Me.Timer1.Start()
        End Select
    End Sub

    ''' <summary>
    ''' Order matters: FormatoPantalla replaces DatosMontosApertura with the server fund before the
    ''' HDR check below. A fresh FDC number is requested first and then overridden by the stored
    ''' one, so an existing fund keeps its number.
    ''' </summary>
    Private Sub Frm_autorizacion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)
        FormatoPantalla()
        NroFDC = Ws.GetNextNumberFDC(Globales.ConfigCaja.CodCaja)
        If DatosMontosApertura.Tables.Contains("HDR") AndAlso DatosMontosApertura.Tables("HDR").Rows.Count > 0 Then
            NroFDC = DatosMontosApertura.Tables("HDR").Rows(0)("NroFDC").ToString
        End If
        Dim Lista As New DataSet

        Lista = Ws.GetMonedasTiendaAll
        ' When COP is hidden by configuration, its rows are removed before binding, so neither
        ' currency list offers it.
        If Not Globales.ConfigPOS.Interfaces.VisibleCOP Then
            Dim _COP = Lista.Tables(0).Select("CodigoMoneda='COP'")
            If _COP.Length > 0 Then
                For Each row In _COP
                    Lista.Tables(0).Rows.Remove(row)
                Next
            End If
        End If
        Lista.AcceptChanges()
        Cbo_Moneda.DataSource = Lista.Tables(0)
        Cbo_Moneda.DisplayMember = Trim(Lista.Tables(0).Columns("DescripcionMoneda").ColumnName.ToString)
        Cbo_Moneda.ValueMember = Trim(Lista.Tables(0).Columns("CodigoMoneda").ColumnName.ToString)

        ' cbo_NomMoneda is filled in the same row order as Cbo_Moneda's data source. This is what
        ' lets its SelectedIndexChanged copy the index across, so reordering either list breaks
        ' the pairing.
        cbo_NomMoneda.Items.Clear()
        For i As Integer = 0 To Lista.Tables(0).Rows.Count - 1
            cbo_NomMoneda.Items.Add(Lista.Tables(0).Rows(i)("DescripcionMoneda"))
        Next

        Autorizado = False
        Txt_Montoapertura.Focus()
        Txt_Montoapertura.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter moves from the amount to the opened currency list, and Enter there adds the line.
    ''' Amount, Enter, choose currency, Enter adds an entry without the mouse.
    ''' </summary>
    Private Sub Txt_Montoapertura_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Montoapertura.KeyDown
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cbo_NomMoneda.Focus()
            cbo_NomMoneda.DroppedDown = True
        End If
    End Sub
    Private Sub cbo_NomMoneda_KeyDown(sender As Object, e As KeyEventArgs) Handles cbo_NomMoneda.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Btn_Agregar.PerformClick()
        End If
    End Sub
    Private Sub Btn_Aceptar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click
        Guardar()
    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub Txt_con_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub Txt_con_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Btn_Aceptar.PerformClick()
        End If
    End Sub
    ''' <summary>
    ''' The grid is bound directly to the LINE table, so rows added or removed in
    ''' DatosMontosApertura appear at once. Formatting and totals run only when the service returned
    ''' at least one table, yet the rest of the form expects both "HDR" and "LINE" to exist.
    ''' </summary>
    Private Sub FormatoPantalla()
        Tlstrip_MontosApertura.Visible = True
        Tlstrip_MontosApertura.Enabled = True
        Grd_MontosApertura.Visible = True
        Grd_MontosApertura.Enabled = True


        DatosMontosApertura = Globales.Ws.GetFondoDeCaja(Globales.ConfigCaja.CodCaja, "", Globales.CodigoVendedorPOS)
        If DatosMontosApertura.Tables.Count > 0 Then
            Grd_MontosApertura.DataSource = DatosMontosApertura.Tables("LINE")
            Globales.FormatearGrid(Grd_MontosApertura)
            Darformato()
            Totalizar()
        End If
    End Sub

    ''' <summary>
    ''' Every column is hidden and then four are shown by name; each must exist in LINE or the
    ''' indexer throws. Monto keeps the amount in the entered currency with two decimals. MontoBs
    ''' uses VenezuelaFormat and MontoUSD uses en-US, both with format "C", so each shows its own
    ''' currency symbol.
    ''' </summary>
    Private Sub Darformato()
        For i As Integer = 0 To Grd_MontosApertura.ColumnCount - 1
            Grd_MontosApertura.Columns(i).Visible = False
        Next

        Grd_MontosApertura.Columns("TipoMoneda").Visible = True
        Grd_MontosApertura.Columns("Monto").Visible = True
        Grd_MontosApertura.Columns("MontoBs").Visible = True
        Grd_MontosApertura.Columns("MontoUSD").Visible = True

        Grd_MontosApertura.Columns("TipoMoneda").HeaderText = "Moneda"
        Grd_MontosApertura.Columns("MontoBs").HeaderText = "Monto Bs"
        Grd_MontosApertura.Columns("MontoUSD").HeaderText = "Monto USD"

        Grd_MontosApertura.Columns("TipoMoneda").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_MontosApertura.Columns("Monto").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopRight
        Grd_MontosApertura.Columns("MontoBs").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopRight
        Grd_MontosApertura.Columns("MontoUSD").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopRight


        Grd_MontosApertura.Columns("TipoMoneda").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Grd_MontosApertura.Columns("Monto").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Grd_MontosApertura.Columns("MontoBs").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Grd_MontosApertura.Columns("MontoUSD").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        Grd_MontosApertura.Columns("TipoMoneda").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Grd_MontosApertura.Columns("Monto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Grd_MontosApertura.Columns("MontoBs").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Grd_MontosApertura.Columns("MontoUSD").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Grd_MontosApertura.Columns("MontoBs").DefaultCellStyle.FormatProvider = VenezuelaFormat
        Grd_MontosApertura.Columns("MontoUSD").DefaultCellStyle.FormatProvider = System.Globalization.CultureInfo.GetCultureInfo("en-US")

        Grd_MontosApertura.Columns("Monto").DefaultCellStyle.Format = "N2"
        Grd_MontosApertura.Columns("MontoBs").DefaultCellStyle.Format = "C"
        Grd_MontosApertura.Columns("MontoUSD").DefaultCellStyle.Format = "C"
    End Sub
    ''' <summary>
    ''' Checks run in this order: a currency must be chosen, the amount must not be blank, and it
    ''' must be numeric and non-zero. Each failure shows a red message and returns before anything
    ''' is added.
    ''' </summary>
    Private Sub Btn_Agregar_Click(sender As Object, e As EventArgs) Handles Btn_Agregar.Click
        If Cbo_Moneda.SelectedIndex < 0 Then
            MensajeLocal("Debe seleccionar un tipo de moneda", 1)
            cbo_NomMoneda.DroppedDown = True
            Exit Sub
        End If
        If Len(Trim(Txt_Montoapertura.Text)) = 0 Then
            MensajeLocal("Debe introducir un monto", 1)
            Txt_Montoapertura.Focus()
            Txt_Montoapertura.SelectAll()
            Exit Sub
        End If
        ' CDec throws on text it cannot parse. SoloNum filters keys, but pasted text is not
        ' filtered, so non-numeric text is rejected first.
        If Not IsNumeric(Txt_Montoapertura.Text) OrElse CDec(Txt_Montoapertura.Text) = 0 Then
            MensajeLocal("El monto debe ser mayor a cero", 1)
            Txt_Montoapertura.Focus()
            Txt_Montoapertura.SelectAll()
            Exit Sub
        End If

        Dim Monto, montousd As Decimal
        Monto = 0
        montousd = 0

        ' TasaUsd and TasaEuro are bolívares per unit and TasaPesos is pesos per USD. At TasaUsd
        ' 36, 10 EUR at TasaEuro 40 gives 400 Bs and 11.11 USD. 36000 COP at TasaPesos 4000 gives
        ' 9 USD and 324 Bs. Any other code is treated as bolívares, so 360 gives 10 USD. A zero
        ' TasaUsd or TasaPesos raises DivideByZeroException.
        Select Case UCase(Cbo_Moneda.SelectedValue)
            Case UCase("USD")
                montousd = CDec(Txt_Montoapertura.Text)
                Monto = CDec(Txt_Montoapertura.Text) * Globales.ConfigPOS.TasaCambio.TasaUsd
            Case UCase("EUR")
                montousd = ((CDec(Txt_Montoapertura.Text) * Globales.ConfigPOS.TasaCambio.TasaEuro) / Globales.ConfigPOS.TasaCambio.TasaUsd)
                Monto = CDec(Txt_Montoapertura.Text) * Globales.ConfigPOS.TasaCambio.TasaEuro
            Case UCase("COP")
                montousd = (CDec(Txt_Montoapertura.Text) / Globales.ConfigPOS.TasaCambio.TasaPesos)
                Monto = ((CDec(Txt_Montoapertura.Text) / Globales.ConfigPOS.TasaCambio.TasaPesos)) * Globales.ConfigPOS.TasaCambio.TasaUsd
            Case Else
                montousd = CDec(Txt_Montoapertura.Text) / Globales.ConfigPOS.TasaCambio.TasaUsd
                Monto = CDec(Txt_Montoapertura.Text)
        End Select

        ' A currency already present is merged rather than duplicated. Fila counts rows up to the
        ' first match; for example, with lines EUR, USD, adding USD updates row 1.
        If DatosMontosApertura.Tables("LINE").Rows.Count > 0 Then
            Dim bFind As Integer = 0
            Dim Fila As Integer = 0
            For i As Integer = 0 To DatosMontosApertura.Tables("LINE").Rows.Count - 1
                If DatosMontosApertura.Tables("LINE").Rows(i)("TipoMoneda") = Cbo_Moneda.SelectedValue Then
                    bFind += 1
                    Exit For
                End If
                Fila += 1
            Next

            If bFind > 0 Then
                DatosMontosApertura.Tables("LINE").Rows(Fila)("Monto") += CDec(Txt_Montoapertura.Text)
                DatosMontosApertura.Tables("LINE").Rows(Fila)("MontoBs") += Monto
                DatosMontosApertura.Tables("LINE").Rows(Fila)("MontoUsd") += montousd
            Else
                ' Values are positional and must follow the LINE table's column order. Numlinea is
                ' count + 1, which relies on Btn_Eliminar_Click keeping line numbers contiguous.
                DatosMontosApertura.Tables("LINE").Rows.Add(NroFDC, DatosMontosApertura.Tables("LINE").Rows.Count + 1,
                                                                 Globales.CodApertura, Globales.ConfigCaja.CodCaja, Globales.ConfigCaja.NomCaja,
                                                                 Today, Cbo_Moneda.SelectedValue, CDec(Txt_Montoapertura.Text), Monto, montousd,
                                                                 Globales.CodigoVendedorPOS, Globales.NombreVendedorPOS, Globales.ConfigPOS.TasaCambio.TasaUsd, Globales.ConfigPOS.TasaCambio.TasaEuro, Globales.ConfigPOS.TasaCambio.TasaPesos)
            End If
        Else
            DatosMontosApertura.Tables("LINE").Rows.Add(NroFDC, DatosMontosApertura.Tables("LINE").Rows.Count + 1,
                                                                  Globales.CodApertura, Globales.ConfigCaja.CodCaja, Globales.ConfigCaja.NomCaja,
                                                                  Today, Cbo_Moneda.SelectedValue, CDec(Txt_Montoapertura.Text), Monto, montousd,
                                                                  Globales.CodigoVendedorPOS, Globales.NombreVendedorPOS, Globales.ConfigPOS.TasaCambio.TasaUsd, Globales.ConfigPOS.TasaCambio.TasaEuro, Globales.ConfigPOS.TasaCambio.TasaPesos)
        End If
        ' The new or changed line is committed at once, so Guardar and the grid both treat it as
        ' current data.
        DatosMontosApertura.AcceptChanges()

        Totalizar()
        ' The reset value uses a comma decimal separator, matching the form's number format.
        Txt_Montoapertura.Text = "0,00"
        cbo_NomMoneda.SelectedIndex = -1
        Txt_Montoapertura.Focus()
        Txt_Montoapertura.SelectAll()

    End Sub
    ''' <summary>
    ''' Both totals are sums over every LINE row. Field(Of Decimal) throws on DBNull or a
    ''' non-decimal column, and the empty catch then leaves any total not yet computed at 0.
    ''' </summary>
    Private Sub Totalizar()
        Dim TotalMontoBs As Decimal = 0
        Dim TotalMontoUsd As Decimal = 0
        Try
            TotalMontoBs = (From s In DatosMontosApertura.Tables("LINE")
                          Select s.Field(Of Decimal)("MontoBs")).Sum


            TotalMontoUsd = (From s In DatosMontosApertura.Tables("LINE")
                          Select s.Field(Of Decimal)("MontoUsd")).Sum
        Catch ex As Exception

        End Try
        Txt_TotalBs.Text = FormatNumber(TotalMontoBs)
        Txt_TotalUSD.Text = FormatNumber(TotalMontoUsd)
    End Sub

    Private Sub cbo_NomMoneda_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo_NomMoneda.SelectedIndexChanged
        Cbo_Moneda.SelectedIndex = cbo_NomMoneda.SelectedIndex
    End Sub

    Private Sub Btn_Eliminar_Click(sender As Object, e As EventArgs) Handles Btn_Eliminar.Click
        Try
            Dim RowIndex As Integer = Grd_MontosApertura.CurrentCell.RowIndex
            Dim result = DatosMontosApertura.Tables("LINE").Select(String.Format("Numlinea={0}", Grd_MontosApertura.Rows(RowIndex).Cells("Numlinea").Value))
            If result.Length > 0 Then
                DatosMontosApertura.Tables("LINE").Rows.Remove(result.First)
            End If


            For i As Integer = 0 To DatosMontosApertura.Tables("LINE").Rows.Count - 1
                DatosMontosApertura.Tables("LINE").Rows(i)("Numlinea") = i + 1
            Next

            DatosMontosApertura.Tables("LINE").AcceptChanges()
            Totalizar()
        Catch ex As Exception
            Totalizar()
        End Try

    End Sub


End Class
