' Shows a list of bank transactions, one row per payment method with its total, lets the user
' change a row's total through the shared amount prompt, and keeps a running sum in Txt_Total.
' Callers set Caso and Dt_TransaccionesBanco before the form loads. On accept, the table goes back
' to Frm_ArqueoCaja_X, and the sum is written into that form's text box chosen by Caso, converted
' to the currency selected there.
Imports KLK_ComponentesVisuales.UI
Public Class Frm_BancoArqueo
    ''' <summary>
    ''' Matched case-insensitively against the payment type names in Btn_Aceptar_Click; a value
    ''' matching none of them writes no amount.
    ''' </summary>
    Public Caso As String = ""
    ''' <summary>
    ''' Must be set before Load, since binding and SumarTotales both read it; it needs Decimal
    ''' "Total" and "FormaPago" columns.
    ''' </summary>
    Public Dt_TransaccionesBanco As DataTable

    Private Sub Frm_BamcoArqueo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)
        ' Darformato runs after the DataSource is set because it formats columns that exist only
        ' once the grid is bound.
        FormatearGrid(Grd_Bancos)
        Grd_Bancos.DataSource = Dt_TransaccionesBanco
        Darformato()
        SumarTotales()
    End Sub

    Sub Darformato()
        ' Every column is hidden first, so only the two named columns stay visible whatever else
        ' the table carries. Sorting is disabled so grid rows keep the table's order, and the row
        ' index later passed as Fila lines up with Dt_TransaccionesBanco.
        For a = 0 To Grd_Bancos.Columns.Count - 1
            Grd_Bancos.Columns(a).Visible = False
            Grd_Bancos.Columns(a).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        ' Columns("FormaPago") and Columns("Total") return Nothing if the bound table lacks them,
        ' so these lines fail on a table without both columns.
        Grd_Bancos.Columns("FormaPago").Visible = True
        Grd_Bancos.Columns("Total").Visible = True

        Grd_Bancos.Columns("FormaPago").HeaderText = "Forma de Pago"
        Grd_Bancos.Columns("Total").HeaderText = "Total"

        Grd_Bancos.Columns("FormaPago").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        Grd_Bancos.Columns("Total").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

        Grd_Bancos.Columns("FormaPago").Width = 300
        Grd_Bancos.Columns("Total").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        Grd_Bancos.Columns("FormaPago").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Grd_Bancos.Columns("Total").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Grd_Bancos.Columns("Total").DefaultCellStyle.Format = "C2"
        ' Currency format "C2" takes its symbol and separators from Globales.VenezuelaFormat
        ' rather than the machine culture.
        Grd_Bancos.Columns("Total").DefaultCellStyle.FormatProvider = Globales.VenezuelaFormat
        Grd_Bancos.Columns("Total").DefaultCellStyle.Format = "C2"

    End Sub

    Private Sub Grd_Monedas_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles Grd_Bancos.CellDoubleClick
        ModificarCeldaSeleccionada()
    End Sub

    Private Sub Grd_Monedas_KeyDown(sender As Object, e As KeyEventArgs) Handles Grd_Bancos.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                ModificarCeldaSeleccionada()
        End Select
    End Sub

    Private Sub ModificarCeldaSeleccionada()
        Try

            Autorizado = False

            ' An empty grid has no current cell, so CurrentCell.RowIndex would fail below.
            If Grd_Bancos.RowCount = 0 Then Return

            Dim rowIndex As Integer = Grd_Bancos.CurrentCell.RowIndex
            ' Only a selected Total cell opens the prompt; a double-click or Enter on FormaPago
            ' just recomputes the sum.
            If Grd_Bancos.Rows(rowIndex).Cells("Total").Selected = True Then
                ' First use: the prompt is set up and shown modally, so SumarTotales runs only
                ' after it closes and picks up whatever the table then holds.
                If Not Frm_Monto.Created Then
                    Frm_Monto.StartPosition = FormStartPosition.CenterScreen
                    Frm_Monto.TopMost = True
                    Frm_Monto.Text = "Ingrese Monto"
                    Frm_Monto.txt_filtro.MaxLength = 10
                    Frm_Monto.Lbl_nombre.Text = "Monto"
                    Frm_Monto.PermiteDecimal = True
                    Frm_Monto.Caso = "CANTIDAD_TRANSBANCARIA_ARQUEO"
                    Frm_Monto.Label1.Text = ""
                    ' The amount is seeded with two decimals, so any cents in the row
                    ' appear in the prompt.
                    Frm_Monto.txt_filtro.Text = FormatNumber(CDec(Grd_Bancos.Rows(rowIndex).Cells("Total").Value), 2)
                    Frm_Monto.txt_filtro.Enabled = True
                    Frm_Monto.Fila = rowIndex
                    Frm_Monto.BringToFront()
                    Frm_Monto.txt_filtro.SelectAll()
                    Frm_Monto.txt_filtro.Focus()
                    Frm_Monto.ShowDialog()
                Else
                    Frm_Monto.BringToFront()
                    Frm_Monto.TopMost = True
                    Frm_Monto.Text = "Ingrese Monto"
                    Frm_Monto.txt_filtro.MaxLength = 10
                    Frm_Monto.Lbl_nombre.Text = "Monto"
                    Frm_Monto.PermiteDecimal = True
                    Frm_Monto.Caso = "CANTIDAD_TRANSBANCARIA_ARQUEO"
                    Frm_Monto.Label1.Text = ""
                    Frm_Monto.txt_filtro.Text = FormatNumber(CDec(Grd_Bancos.Rows(rowIndex).Cells("Total").Value), 2)
                    Frm_Monto.txt_filtro.Enabled = True
                    Frm_Monto.Fila = rowIndex
                    Frm_Monto.txt_filtro.SelectAll()
                    Frm_Monto.txt_filtro.Focus()
                End If
            End If

            SumarTotales()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SumarTotales()

        Dim Total As Decimal = 0
        ' Sums the Decimal "Total" column across all rows; an empty table gives 0. Rows of 100.50
        ' and 49.50 give 150.00, shown with two decimals in the current culture.
        Total = Dt_TransaccionesBanco.AsEnumerable().Sum(Function(fila) fila.Field(Of Decimal)("Total"))

        Txt_Total.Text = FormatNumber(Total, 2)
    End Sub

    ''' <summary>
    ''' Closes without calling ActualizarRegistrosTransBancaria, so Frm_ArqueoCaja_X gets no table
    ''' or amount from this path.
    ''' </summary>
    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub Btn_Aceptar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click
        ' The table is handed back first, whatever Caso or the currency is, so records are updated
        ' even when no text box is written below.
        Frm_ArqueoCaja_X.ActualizarRegistrosTransBancaria(Dt_TransaccionesBanco)
        ' Txt_Total was filled by FormatNumber in the current culture, so CDec reads it back in
        ' that same culture, group separators included.
        Dim Monto As Decimal = CDec(Txt_Total.Text)
        ' Each payment type writes into a different text box on Frm_ArqueoCaja_X. The inner Select
        ' converts the total by the currency chosen in cmb_Moneda: unchanged for BS, divided by
        ' the USD or EUR rate, or, for COP, converted to USD and then multiplied by the peso rate.
        ' With 3600 and a USD rate of 36, USD shows 100; a peso rate of 4000 then gives COP
        ' 400000.
        Select Case Caso.ToUpper
            Case "Tarjeta débito".ToUpper
                ' A currency other than BS, USD, EUR or COP leaves the target text box unchanged.
                Select Case Frm_ArqueoCaja_X.cmb_Moneda.Text.ToUpper
                    Case "BS"
                        Frm_ArqueoCaja_X.Txt_TarjDebito1.Text = CStr(Monto)
                    Case "USD"
                        Frm_ArqueoCaja_X.Txt_TarjDebito1.Text = CStr(Monto / ConfigPOS.TasaCambio.TasaUsd)
                    Case "EUR"
                        Frm_ArqueoCaja_X.Txt_TarjDebito1.Text = CStr(Monto / ConfigPOS.TasaCambio.TasaEuro)
                    Case "COP"
                        Frm_ArqueoCaja_X.Txt_TarjDebito1.Text = CStr((Monto / ConfigPOS.TasaCambio.TasaUsd) * ConfigPOS.TasaCambio.TasaPesos)
                End Select
            Case "Tarjeta crédito".ToUpper
                Select Case Frm_ArqueoCaja_X.cmb_Moneda.Text.ToUpper
                    Case "BS"
                        Frm_ArqueoCaja_X.Txt_TarjCredito1.Text = CStr(Monto)
                    Case "USD"
                        Frm_ArqueoCaja_X.Txt_TarjCredito1.Text = CStr(Monto / ConfigPOS.TasaCambio.TasaUsd)
                    Case "EUR"
                        Frm_ArqueoCaja_X.Txt_TarjCredito1.Text = CStr(Monto / ConfigPOS.TasaCambio.TasaEuro)
                    Case "COP"
                        Frm_ArqueoCaja_X.Txt_TarjCredito1.Text = CStr((Monto / ConfigPOS.TasaCambio.TasaUsd) * ConfigPOS.TasaCambio.TasaPesos)
                End Select
            Case "Tarjeta OM".ToUpper
                Select Case Frm_ArqueoCaja_X.cmb_Moneda.Text.ToUpper
                    Case "BS"
                        Frm_ArqueoCaja_X.Txt_TarjetaUSD1.Text = CStr(Monto)
                    Case "USD"
                        Frm_ArqueoCaja_X.Txt_TarjetaUSD1.Text = CStr(Monto / ConfigPOS.TasaCambio.TasaUsd)
                    Case "EUR"
                        Frm_ArqueoCaja_X.Txt_TarjetaUSD1.Text = CStr(Monto / ConfigPOS.TasaCambio.TasaEuro)
                    Case "COP"
                        Frm_ArqueoCaja_X.Txt_TarjetaUSD1.Text = CStr((Monto / ConfigPOS.TasaCambio.TasaUsd) * ConfigPOS.TasaCambio.TasaPesos)
                End Select
            Case "Transferencia".ToUpper
                Select Case Frm_ArqueoCaja_X.cmb_Moneda.Text.ToUpper
                    Case "BS"
                        Frm_ArqueoCaja_X.Txt_Transferencia1.Text = CStr(Monto)
                    Case "USD"
                        Frm_ArqueoCaja_X.Txt_Transferencia1.Text = CStr(Monto / ConfigPOS.TasaCambio.TasaUsd)
                    Case "EUR"
                        Frm_ArqueoCaja_X.Txt_Transferencia1.Text = CStr(Monto / ConfigPOS.TasaCambio.TasaEuro)
                    Case "COP"
                        Frm_ArqueoCaja_X.Txt_Transferencia1.Text = CStr((Monto / ConfigPOS.TasaCambio.TasaUsd) * ConfigPOS.TasaCambio.TasaPesos)
                End Select
            Case "Transferencia OM".ToUpper
                Select Case Frm_ArqueoCaja_X.cmb_Moneda.Text.ToUpper
                    Case "BS"
                        Frm_ArqueoCaja_X.Txt_TransferenciaUSD1.Text = CStr(Monto)
                    Case "USD"
                        Frm_ArqueoCaja_X.Txt_TransferenciaUSD1.Text = CStr(Monto / ConfigPOS.TasaCambio.TasaUsd)
                    Case "EUR"
                        Frm_ArqueoCaja_X.Txt_TransferenciaUSD1.Text = CStr(Monto / ConfigPOS.TasaCambio.TasaEuro)
                    Case "COP"
                        Frm_ArqueoCaja_X.Txt_TransferenciaUSD1.Text = CStr((Monto / ConfigPOS.TasaCambio.TasaUsd) * ConfigPOS.TasaCambio.TasaPesos)
                End Select
            Case "Merchant".ToUpper
                Select Case Frm_ArqueoCaja_X.cmb_Moneda.Text.ToUpper
                    Case "BS"
                        Frm_ArqueoCaja_X.Txt_Merchant1.Text = CStr(Monto)
                    Case "USD"
                        Frm_ArqueoCaja_X.Txt_Merchant1.Text = CStr(Monto / ConfigPOS.TasaCambio.TasaUsd)
                    Case "EUR"
                        Frm_ArqueoCaja_X.Txt_Merchant1.Text = CStr(Monto / ConfigPOS.TasaCambio.TasaEuro)
                    Case "COP"
                        Frm_ArqueoCaja_X.Txt_Merchant1.Text = CStr((Monto / ConfigPOS.TasaCambio.TasaUsd) * ConfigPOS.TasaCambio.TasaPesos)
                End Select
            ' Unlike the other cases, this one writes to Txt_Megasoft1, not a box named after the
            ' payment type.
            Case "Transferencia Merchant".ToUpper
                Select Case Frm_ArqueoCaja_X.cmb_Moneda.Text.ToUpper
                    Case "BS"
                        Frm_ArqueoCaja_X.Txt_Megasoft1.Text = CStr(Monto)
                    Case "USD"
                        Frm_ArqueoCaja_X.Txt_Megasoft1.Text = CStr(Monto / ConfigPOS.TasaCambio.TasaUsd)
                    Case "EUR"
                        Frm_ArqueoCaja_X.Txt_Megasoft1.Text = CStr(Monto / ConfigPOS.TasaCambio.TasaEuro)
                    Case "COP"
                        Frm_ArqueoCaja_X.Txt_Megasoft1.Text = CStr((Monto / ConfigPOS.TasaCambio.TasaUsd) * ConfigPOS.TasaCambio.TasaPesos)
                End Select

        End Select
        ' Closes and disposes in every case, even when no branch above matched.
        Me.Close()
        Me.Dispose()
    End Sub
End Class
