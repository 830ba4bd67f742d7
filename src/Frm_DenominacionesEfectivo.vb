' Lets the cashier count cash by denomination for one currency and sends the counted total to
' whichever payment screen opened it. On load, denomination rows for the currency code in Moneda
' come from the web service into Dt_Monedas, which is bound to the grid, formatted, and summed.
' Double-clicking or pressing Enter on a Cantidad cell opens the shared Frm_Monto entry dialog for
' that row, and the total is recomputed afterwards. On accept, Caso chooses the target form that
' receives the total. Callers must set Caso and Moneda before the form loads, because Load reads
' Moneda.
Imports KLK_ComponentesVisuales.UI

Public Class Frm_DenominacionesEfectivo

    ''' <summary>
    ''' Caso picks the receiving form in Btn_Aceptar_Click ("1" to "6"), and Moneda is the currency
    ''' code used both for the service query and for the display culture.
    ''' </summary>
    Public Caso As String = "1", Moneda As String = "Bs"
    ''' <summary>
    ''' Holds the grid's rows, so both the grid and SumarTotales read the same data.
    ''' </summary>
    Public Dt_Monedas As DataTable

    Private Sub Frm_DenominacionesEfectivo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UiUtils.ConfigurarAtajosGlobal(Me, EVSAZA.Globales.ConfigPOS.Interfaces.AtajosVisibles)

        Globales.FormatearGrid(Grd_Monedas)

        ' Only the first table of the returned DataSet is used, and it must contain CodMoneda,
        ' ValorMoneda, Cantidad and Total columns, because Darformato and SumarTotales reference
        ' them by name.
        Dt_Monedas = Globales.Ws.GetDenominaciosByCodMoneda(Moneda).Tables(0)

        Grd_Monedas.DataSource = Dt_Monedas

        ' Formatting runs after binding because the grid's columns exist only once DataSource is
        ' set.
        Darformato()
        SumarTotales()

    End Sub
    Sub Darformato()
        Dim a As Integer
        ' Hides every column and disables sorting so that row order stays as loaded, then re-shows
        ' only the four named columns below.
        For a = 0 To Grd_Monedas.Columns.Count - 1
            Grd_Monedas.Columns.Item(a).Visible = False
            Grd_Monedas.Columns.Item(a).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        Grd_Monedas.Columns("CodMoneda").Visible = True
        Grd_Monedas.Columns("ValorMoneda").Visible = True
        Grd_Monedas.Columns("Cantidad").Visible = True
        Grd_Monedas.Columns("Total").Visible = True

        Grd_Monedas.Columns("CodMoneda").HeaderText = "Moneda"
        Grd_Monedas.Columns("ValorMoneda").HeaderText = "Denominación"
        Grd_Monedas.Columns("Cantidad").HeaderText = "Cantidad"
        Grd_Monedas.Columns("Total").HeaderText = "Total"

        Grd_Monedas.Columns("CodMoneda").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        Grd_Monedas.Columns("ValorMoneda").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        Grd_Monedas.Columns("Cantidad").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        Grd_Monedas.Columns("Total").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

        Grd_Monedas.Columns("Total").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        Grd_Monedas.Columns("CodMoneda").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_Monedas.Columns("ValorMoneda").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        Grd_Monedas.Columns("Cantidad").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        Grd_Monedas.Columns("Total").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        Grd_Monedas.Columns("Cantidad").DefaultCellStyle.Format = "N0"

        Grd_Monedas.Columns("ValorMoneda").DefaultCellStyle.Format = "C2"
        Grd_Monedas.Columns("Total").DefaultCellStyle.Format = "C2"

        ' The code is upper-cased, so "bs" or "Usd" also match; any other code keeps the grid's
        ' default culture for the currency format.
        Select Case Moneda.ToUpper
            Case "USD"
                Grd_Monedas.Columns("ValorMoneda").DefaultCellStyle.FormatProvider = System.Globalization.CultureInfo.GetCultureInfo("en-US")
                Grd_Monedas.Columns("Total").DefaultCellStyle.FormatProvider = System.Globalization.CultureInfo.GetCultureInfo("en-US")

            Case "EUR"
                Grd_Monedas.Columns("ValorMoneda").DefaultCellStyle.FormatProvider = System.Globalization.CultureInfo.GetCultureInfo("es-ES")
                Grd_Monedas.Columns("Total").DefaultCellStyle.FormatProvider = System.Globalization.CultureInfo.GetCultureInfo("es-ES")

            Case "COP"
                Grd_Monedas.Columns("ValorMoneda").DefaultCellStyle.FormatProvider = System.Globalization.CultureInfo.GetCultureInfo("es-CO")
                Grd_Monedas.Columns("Total").DefaultCellStyle.FormatProvider = System.Globalization.CultureInfo.GetCultureInfo("es-CO")

            ' Bolívar amounts use the VenezuelaFormat provider instead of a built-in culture.
            Case "BS"
                Grd_Monedas.Columns("ValorMoneda").DefaultCellStyle.FormatProvider = VenezuelaFormat
                Grd_Monedas.Columns("Total").DefaultCellStyle.FormatProvider = VenezuelaFormat

        End Select

        Grd_Monedas.Columns("ValorMoneda").DefaultCellStyle.Format = "C2"
        Grd_Monedas.Columns("Total").DefaultCellStyle.Format = "C2"
    End Sub

    Private Sub Grd_Monedas_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles Grd_Monedas.CellDoubleClick

        ModificarCeldaSeleccionada()

    End Sub
    Private Sub Grd_Monedas_KeyDown(sender As Object, e As KeyEventArgs) Handles Grd_Monedas.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                ModificarCeldaSeleccionada()
        End Select
    End Sub
    Private Sub ModificarCeldaSeleccionada()
        Try
            Autorizado = False
            ' Clears Autorizado on each attempt before any other check.
            If Grd_Monedas.RowCount = 0 Then Exit Sub
            Dim FilaCab = Grd_Monedas.CurrentCell.RowIndex

            ' Only a selected Cantidad cell opens the entry dialog; other cells fall through to
            ' the recalculation alone.
            If Grd_Monedas.Rows(FilaCab).Cells("Cantidad").Selected = True Then
                ' A dialog not yet created is configured and shown with ShowDialog, which blocks,
                ' so SumarTotales below runs only after it closes; an existing instance is just
                ' refilled and brought forward.
                If Frm_Monto.Created = False Then
                    Frm_Monto.StartPosition = FormStartPosition.CenterScreen
                    Frm_Monto.TopMost = True
                    Frm_Monto.Text = "Ingrese Cantidad"
                    Frm_Monto.txt_filtro.MaxLength = 10
                    Frm_Monto.Lbl_nombre.Text = "Cantidad"
                    Frm_Monto.PermiteDecimal = False
                    Frm_Monto.Caso = "CANTIDAD_MONEDAS_PAGO"
                    Frm_Monto.Label1.Text = ""
                    ' An empty or non-numeric Cantidad cell is shown as 0.
                    Frm_Monto.txt_filtro.Text = FormatNumber(CantidadCelda(Grd_Monedas.Rows(FilaCab).Cells("Cantidad").Value), 0)
                    Frm_Monto.txt_filtro.Enabled = True
                    ' Passes the grid row index so the dialog knows which denomination row is
                    ' being edited.
                    Frm_Monto.Fila = FilaCab
                    Frm_Monto.BringToFront()
                    Frm_Monto.txt_filtro.SelectAll()
                    Frm_Monto.txt_filtro.Focus()
                    Frm_Monto.ShowDialog()
                Else
                    Frm_Monto.BringToFront()
                    Frm_Monto.TopMost = True
                    Frm_Monto.Text = "Ingrese Cantidad"
                    Frm_Monto.txt_filtro.MaxLength = 10
                    Frm_Monto.Lbl_nombre.Text = "Cantidad"
                    Frm_Monto.PermiteDecimal = False
                    Frm_Monto.Caso = "CANTIDAD_MONEDAS_PAGO"
                    Frm_Monto.Label1.Text = ""
                    Frm_Monto.txt_filtro.Text = FormatNumber(CantidadCelda(Grd_Monedas.Rows(FilaCab).Cells("Cantidad").Value), 0)
                    Frm_Monto.txt_filtro.Enabled = True
                    Frm_Monto.Fila = FilaCab
                    Frm_Monto.txt_filtro.SelectAll()
                    Frm_Monto.txt_filtro.Focus()
                End If
            End If
            SumarTotales()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns 0 for Nothing or DBNull, and also when parsing with the current culture fails, since
    ''' TryParse then leaves cantidad at 0.
    ''' </summary>
    Private Function CantidadCelda(valor As Object) As Decimal
        Dim cantidad As Decimal = 0
        If valor Is Nothing OrElse IsDBNull(valor) Then Return 0
        Decimal.TryParse(valor.ToString(), cantidad)
        Return cantidad
    End Function

    ''' <summary>
    ''' Adds the Total column over all rows of Dt_Monedas, for example 10 + 25.50 = 35.50, which is
    ''' shown with two decimals in the current culture's number format.
    ''' </summary>
    Private Sub SumarTotales()
        Dim total As Decimal = 0
        total = Dt_Monedas.AsEnumerable().Sum(Function(row) row.Field(Of Decimal)("Total"))
        Txt_Total.Text = FormatNumber(total, 2)
    End Sub

    ''' <summary>
    ''' Closes and disposes without sending anything to the calling form.
    ''' </summary>
    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub Btn_Aceptar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click
        ' Reads the total back from the displayed text rather than from the table, so it is the
        ' two-decimal figure the user sees.
        Dim total As Decimal = Txt_Total.Text
        ' Each case writes the total into the target form's amount box, clicks its add button to
        ' register the payment line, and then clears its payment-type button selection.
        Select Case Caso.ToUpper
            Case "1"
                Frm_Pago.Txt_Monto.Text = total
                Frm_Pago.Btn_Agregar.PerformClick()
                Frm_Pago.DeseleccionarBtnsFPago()
            Case "2"
                Frm_PagoCred.Txt_Monto.Text = total
                Frm_PagoCred.Btn_Agregar.PerformClick()
                Frm_PagoCred.DeseleccionarBtnsFPago()
            Case "3"
                Frm_Vueltos.Txt_Monto.Text = total
                Frm_Vueltos.Btn_Agregar.PerformClick()
                Frm_Vueltos.DeseleccionarBtnsFPago()
            Case "4"
                Frm_CargarAnticipo.Txt_MontoBs.Text = total
                ' The USD box gets the bolívar total divided by the configured USD rate, for
                ' example 3600 / 36 = 100.
                Frm_CargarAnticipo.Txt_MontoUsd.Text = total / Globales.ConfigPOS.TasaCambio.TasaUsd
                Frm_CargarAnticipo.Btn_Agregar.PerformClick()
                Frm_CargarAnticipo.DeseleccionarBtnsFPago()
            Case "5"
                Frm_Reintegro.Txt_Monto.Text = total
                Frm_Reintegro.Btn_Agregar.PerformClick()
                Frm_Reintegro.DeseleccionarBtnsFPago()
            Case "6"
                Frm_CashBackFidelizacion.Txt_MontoBs.Text = total
                Frm_CashBackFidelizacion.Txt_MontoUsd.Text = total / Globales.ConfigPOS.TasaCambio.TasaUsd
                Frm_CashBackFidelizacion.Btn_Agregar.PerformClick()
                Frm_CashBackFidelizacion.DeseleccionarBtnsFPago()

        End Select
        ' Closing follows in every case, including a Caso value that matches no branch.
        Me.Close()
        Me.Dispose()

    End Sub
End Class
