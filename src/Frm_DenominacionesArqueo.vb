' Shows a grid of cash denominations for one currency so the cashier can count them, then hands
' the result to the cash-count form. The caller must set Dt_Monedas, and optionally Caso, before
' the form loads. Load binds and formats the grid, and SumarTotales fills Txt_Total. Editing a
' quantity opens Frm_Monto and then re-totals. Aceptar writes the table back to Frm_ArqueoCaja_X
' and converts Txt_Total into the currency chosen there.
Imports System.Globalization

Public Class Frm_DenominacionesArqueo
    ''' <summary>
    ''' Currency of the denominations shown here, compared case-insensitively. It picks the display
    ''' culture in Darformato and the target textbox in Btn_Aceptar_Click, so "Usd" and "USD" behave
    ''' the same.
    ''' </summary>
    Public Caso As String = "Usd"

    ''' <summary>
    ''' Supplied by the caller and bound directly to the grid, so edits to its rows are what
    ''' SumarTotales and ActualizarRegistrosDenominaciones see.
    ''' </summary>
    Public Dt_Monedas As DataTable
    Private Sub Frm_DenominacionesArqueo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)

        ' FormatearGrid runs before binding and Darformato after, because Darformato needs the
        ' columns that binding creates.
        FormatearGrid(Grd_Monedas)

        Grd_Monedas.DataSource = Dt_Monedas

        Darformato()

        SumarTotales()
    End Sub

    ''' <summary>
    ''' Needs the bound table to have CodMoneda, ValorMoneda, Cantidad and Total columns. A missing
    ''' one makes the Columns(name) lookup return Nothing and the property set throw.
    ''' </summary>
    Public Sub Darformato()

        'dar formato grid
        For i As Integer = 0 To Grd_Monedas.Columns.Count - 1
            ' Every column is hidden first, so only the four shown below stay visible whatever
            ' extra columns the table carries.
            Grd_Monedas.Columns(i).Visible = False
            Grd_Monedas.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next


        'Mostramos las siguientes columnas
        Grd_Monedas.Columns("CodMoneda").Visible = True
        Grd_Monedas.Columns("ValorMoneda").Visible = True
        Grd_Monedas.Columns("Cantidad").Visible = True
        Grd_Monedas.Columns("Total").Visible = True

        'Agregamos los titulos al DataGrid
        Grd_Monedas.Columns("CodMoneda").HeaderText = "Moneda"
        Grd_Monedas.Columns("ValorMoneda").HeaderText = "Denominación"
        Grd_Monedas.Columns("Cantidad").HeaderText = "Cantidad"
        Grd_Monedas.Columns("Total").HeaderText = "Total"

        Grd_Monedas.Columns("CodMoneda").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        Grd_Monedas.Columns("ValorMoneda").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        Grd_Monedas.Columns("Cantidad").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        Grd_Monedas.Columns("Total").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        Grd_Monedas.Columns("Total").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        'Justificamos las columnas a la derecha
        Grd_Monedas.Columns("CodMoneda").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_Monedas.Columns("ValorMoneda").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        Grd_Monedas.Columns("Cantidad").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        Grd_Monedas.Columns("Total").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight

        ' N0 shows quantities as whole numbers with group separators.
        Grd_Monedas.Columns("Cantidad").DefaultCellStyle.Format = "N0"

        Grd_Monedas.Columns("ValorMoneda").DefaultCellStyle.Format = "C2"
        Grd_Monedas.Columns("Total").DefaultCellStyle.Format = "C2"

        ' The culture decides the currency symbol and separators of C2, so en-US shows 1234.5 as
        ' $1,234.50. A Caso outside these four keeps the grid's default culture.
        Select Case Caso.ToUpper
            Case "USD"
                Grd_Monedas.Columns("ValorMoneda").DefaultCellStyle.FormatProvider = CultureInfo.GetCultureInfo("en-US")
                Grd_Monedas.Columns("Total").DefaultCellStyle.FormatProvider = CultureInfo.GetCultureInfo("en-US")
            Case "EUR"
                Grd_Monedas.Columns("ValorMoneda").DefaultCellStyle.FormatProvider = CultureInfo.GetCultureInfo("es-ES")
                Grd_Monedas.Columns("Total").DefaultCellStyle.FormatProvider = CultureInfo.GetCultureInfo("es-ES")
            Case "COP"
                Grd_Monedas.Columns("ValorMoneda").DefaultCellStyle.FormatProvider = CultureInfo.GetCultureInfo("es-CO")
                Grd_Monedas.Columns("Total").DefaultCellStyle.FormatProvider = CultureInfo.GetCultureInfo("es-CO")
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
            Case Keys.Enter, Keys.Return
                ModificarCeldaSeleccionada()
        End Select
    End Sub

    ''' <summary>
    ''' Opens the amount editor only when the Cantidad cell of the current row is selected.
    ''' Double-clicks or Enter on other columns only re-total.
    ''' </summary>
    Private Sub ModificarCeldaSeleccionada()
        Try
            ' Autorizado is cleared before any edit, even when the grid is empty and the method
            ' returns at once.
            Autorizado = False
            If Grd_Monedas.RowCount = 0 Then Exit Sub
            Dim Fila = Grd_Monedas.CurrentCell.RowIndex
            If Grd_Monedas.Rows(Fila).Cells("Cantidad").Selected = True Then
                ' If Frm_Monto does not exist yet, it is configured and shown modally. If it
                ' already exists, it is only reconfigured and raised, without another ShowDialog
                ' call.
                If Frm_Monto.Created = False Then
                    Frm_Monto.StartPosition = FormStartPosition.CenterScreen
                    Frm_Monto.TopMost = True
                    Frm_Monto.Text = "Ingrese Cantidad"
                    Frm_Monto.txt_filtro.MaxLength = 10
                    Frm_Monto.Lbl_nombre.Text = "Cantidad"
                    Frm_Monto.PermiteDecimal = False
                    Frm_Monto.Caso = "CANTIDAD_MONEDAS_ARQUEO"
                    Frm_Monto.Label1.Text = "" 'Mensaje
                    ' Any exception from here on, such as CDec on an empty cell, is shown by the
                    ' Catch and skips SumarTotales.
                    Frm_Monto.txt_filtro.Text = FormatNumber(CDec(Grd_Monedas.Rows(Fila).Cells("Cantidad").Value), 0)
                    Frm_Monto.txt_filtro.Enabled = True
                    ' The row index goes to Frm_Monto so the entered quantity can be tied to this
                    ' row.
                    Frm_Monto.Fila = Fila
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
                    Frm_Monto.Caso = "CANTIDAD_MONEDAS_ARQUEO"
                    Frm_Monto.Label1.Text = "" 'Mensaje
                    Frm_Monto.txt_filtro.Text = FormatNumber(CDec(Grd_Monedas.Rows(Fila).Cells("Cantidad").Value), 0)
                    Frm_Monto.txt_filtro.Enabled = True
                    Frm_Monto.Fila = Fila
                    Frm_Monto.txt_filtro.SelectAll()
                    Frm_Monto.txt_filtro.Focus()

                End If

            End If

            ' Runs after ShowDialog returns, so the total reflects whatever the Total column holds
            ' once the editor closes.
            SumarTotales()

        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub SumarTotales()
        Dim total As Decimal = 0
        ' Field(Of Decimal) requires every row's Total to be a non-null Decimal; a DBNull throws
        ' here. An empty table sums to 0.
        total = Dt_Monedas.AsEnumerable.Sum(Function(row) row.Field(Of Decimal)("Total"))
        ' FormatNumber uses the current culture with grouping, so 1234.5 becomes 1,234.50 under
        ' en-US. Btn_Aceptar_Click parses this text back.
        Txt_Total.Text = FormatNumber(total, 2)
    End Sub

    ''' <summary>
    ''' Closes without calling ActualizarRegistrosDenominaciones, and no textbox on Frm_ArqueoCaja_X
    ''' is written.
    ''' </summary>
    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub Btn_Aceptar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click

        'actualizamos registros en el cajero
        Frm_ArqueoCaja_X.ActualizarRegistrosDenominaciones(Dt_Monedas)

        ' The implicit String-to-Decimal conversion parses with the current culture, which matches
        ' how SumarTotales formatted it.
        Dim monto_total As Decimal = Txt_Total.Text

        ' The outer case is the currency counted here and picks the textbox to fill. The inner
        ' case is the currency selected on the cash-count form and picks the conversion. Rates
        ' behave as Bs per unit, except TasaPesos, which acts as pesos per dollar. An unmatched
        ' combo text leaves the textbox unchanged.
        Select Case Caso.ToUpper
            Case "BS"
                Select Case Frm_ArqueoCaja_X.cmb_Moneda.Text.ToUpper
                    Case "BS"
                        Frm_ArqueoCaja_X.Txt_Efectivo1.Text = monto_total
                    Case "USD"
                        ' For example, 100 Bs counted with TasaUsd 40 gives 2.5 when the form is
                        ' in dollars.
                        Frm_ArqueoCaja_X.Txt_Efectivo1.Text = monto_total / ConfigPOS.TasaCambio.TasaUsd
                    Case "EUR"
                        Frm_ArqueoCaja_X.Txt_Efectivo1.Text = monto_total / ConfigPOS.TasaCambio.TasaEuro
                    Case "COP"
                        ' Bs go to dollars first, then to pesos: 400 Bs, TasaUsd 40 and TasaPesos
                        ' 4000 give 40000.
                        Frm_ArqueoCaja_X.Txt_Efectivo1.Text = (monto_total / ConfigPOS.TasaCambio.TasaUsd) * ConfigPOS.TasaCambio.TasaPesos
                End Select

            Case "USD"
                Select Case Frm_ArqueoCaja_X.cmb_Moneda.Text.ToUpper
                    Case "BS"
                        ' Dollars become Bs: 10 USD with TasaUsd 40 gives 400.
                        Frm_ArqueoCaja_X.Txt_Dolares1.Text = monto_total * ConfigPOS.TasaCambio.TasaUsd
                    Case "USD"
                        Frm_ArqueoCaja_X.Txt_Dolares1.Text = monto_total
                    Case "EUR"
                        ' Dollars go to Bs and then to euros: 10 USD, TasaUsd 40 and TasaEuro 50
                        ' give 8.
                        Frm_ArqueoCaja_X.Txt_Dolares1.Text = ((monto_total * ConfigPOS.TasaCambio.TasaUsd) / ConfigPOS.TasaCambio.TasaEuro)
                    Case "COP"
                        Frm_ArqueoCaja_X.Txt_Dolares1.Text = monto_total * ConfigPOS.TasaCambio.TasaPesos
                End Select


            Case "EUR"
                Select Case Frm_ArqueoCaja_X.cmb_Moneda.Text.ToUpper
                    Case "BS"
                        Frm_ArqueoCaja_X.Txt_Euros1.Text = monto_total * ConfigPOS.TasaCambio.TasaEuro
                    Case "USD"
                        ' Euros go to Bs, then to dollars: 10 EUR, TasaEuro 50 and TasaUsd 40 give
                        ' 12.5.
                        Frm_ArqueoCaja_X.Txt_Euros1.Text = (monto_total * ConfigPOS.TasaCambio.TasaEuro) / ConfigPOS.TasaCambio.TasaUsd
                    Case "EUR"
                        Frm_ArqueoCaja_X.Txt_Euros1.Text = monto_total
                    Case "COP"
                        Frm_ArqueoCaja_X.Txt_Euros1.Text = ((monto_total * ConfigPOS.TasaCambio.TasaEuro) / ConfigPOS.TasaCambio.TasaUsd) * ConfigPOS.TasaCambio.TasaPesos

                End Select


            Case "COP"
                Select Case Frm_ArqueoCaja_X.cmb_Moneda.Text.ToUpper
                    Case "BS"
                        ' Pesos go to dollars, then to Bs: 8000 COP, TasaPesos 4000 and TasaUsd 40
                        ' give 80.
                        Frm_ArqueoCaja_X.Txt_Pesos1.Text = ((monto_total / ConfigPOS.TasaCambio.TasaPesos) * ConfigPOS.TasaCambio.TasaUsd)
                    Case "USD"
                        Frm_ArqueoCaja_X.Txt_Pesos1.Text = monto_total / ConfigPOS.TasaCambio.TasaPesos
                    Case "EUR"
                        ' The rates used as divisors here must be non-zero for the conversion to
                        ' give a usable figure.
                        Frm_ArqueoCaja_X.Txt_Pesos1.Text = ((monto_total / ConfigPOS.TasaCambio.TasaPesos) * ConfigPOS.TasaCambio.TasaUsd) / ConfigPOS.TasaCambio.TasaEuro
                    Case "COP"
                        Frm_ArqueoCaja_X.Txt_Pesos1.Text = monto_total
                End Select

        End Select

        ' Closing and then disposing means the next use of this form needs a new instance.
        Me.Close()
        Me.Dispose()
    End Sub


End Class
