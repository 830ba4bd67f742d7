' Shows a customer's balance-in-favor movements in a grid, with their total. On Load the form
' prepares the grid, asks the web service in Globales.Ws for the movements of CodCliente, binds
' the first returned table with captions and money formats, and then sums the amount column into
' txt_totalOM. Callers must set CodCliente before the form loads. Closing empties the shared
' DataSet and removes the grid columns.
Imports System.ComponentModel

Public Class Frm_ListaMovSaldoCliente
    ''' <summary>
    ''' Holds the last service result; it is filled on Load and cleared on Closing.
    ''' </summary>
    Private datos As New DataSet()
    Public CodCliente As String
    ''' <summary>
    ''' Reads the bound grid rows rather than the DataSet, so it only gives a real total after
    ''' binding.
    ''' </summary>
    Private Sub totalizar()
        Dim total As Decimal = 0
        Dim i As Integer
        Dim filas As Integer
        ' With no rows the upper bound is -1, so the loop never runs and the total stays 0.
        filas = Data_Auditoria.RowCount - 1
        For i = 0 To filas
            ' Each cell passes through RemCurSymbol before it is added; two rows with amounts
            ' 10.50 and 4.25 add up to 14.75.
            total = total + RemCurSymbol(Data_Auditoria.Rows(i).Cells("MontoUSD").Value)
        Next
        txt_totalOM.Text = "$ " & FormatNumber(total, 2)
    End Sub
    Private Sub Frm_ListaMovSaldoCliente_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatearGrid(Data_Auditoria)
        datos = Globales.Ws.GetSaldoAFavorCliente_EstadoCuenta(CodCliente)
        CabeceraTablaGeneral(datos)
    End Sub
    Private Sub CabeceraTablaGeneral(ByVal datosConsultados As DataSet)
        ' Only the first table is shown, and every column named below must exist in it.
        Data_Auditoria.DataSource = datosConsultados.Tables(0)
        Data_Auditoria.Columns("CodCliente").HeaderText = "Cod. Cliente"
        Data_Auditoria.Columns("NomCliente").HeaderText = "Nombre"
        Data_Auditoria.Columns("NumDoc").HeaderText = "N° Doc."
        Data_Auditoria.Columns("TipoDoc").HeaderText = "Tipo Doc."
        Data_Auditoria.Columns("MontoUSD").HeaderText = "Monto"
        Data_Auditoria.Columns("SaldoAnteriorUSD").HeaderText = "Saldo Anterior"
        Data_Auditoria.Columns("SaldoUSD").HeaderText = "Saldo Disponible"
        Data_Auditoria.Columns("Fecha").HeaderText = "Fecha"
        Data_Auditoria.Columns("Hora").HeaderText = "Hora"
        Data_Auditoria.Columns("NomCliente").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Data_Auditoria.Columns("NumDoc").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        ' en-US with "C2" shows 1234.5 as $1,234.50 whatever the machine culture is.
        Data_Auditoria.Columns("MontoUSD").DefaultCellStyle.FormatProvider = System.Globalization.CultureInfo.GetCultureInfo("en-US")
        Data_Auditoria.Columns("MontoUSD").DefaultCellStyle.Format = "C2"
        Data_Auditoria.Columns("MontoUSD").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Data_Auditoria.Columns("SaldoAnteriorUSD").DefaultCellStyle.FormatProvider = System.Globalization.CultureInfo.GetCultureInfo("en-US")
        Data_Auditoria.Columns("SaldoAnteriorUSD").DefaultCellStyle.Format = "C2"
        Data_Auditoria.Columns("SaldoAnteriorUSD").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Data_Auditoria.Columns("SaldoUSD").DefaultCellStyle.FormatProvider = System.Globalization.CultureInfo.GetCultureInfo("en-US")
        Data_Auditoria.Columns("SaldoUSD").DefaultCellStyle.Format = "C2"
        Data_Auditoria.Columns("SaldoUSD").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Data_Auditoria.Columns("Fecha").DefaultCellStyle.Format = "d"
        Data_Auditoria.Columns("Fecha").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Data_Auditoria.Columns("Hora").DefaultCellStyle.Format = "t"
        Data_Auditoria.Columns("Hora").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Hora gets a time format but stays hidden.
        Data_Auditoria.Columns("Hora").Visible = False
        ' Runs last so the sum sees the rows that were just bound.
        totalizar()
    End Sub
    Private Sub Frm_ListaMovSaldoCliente_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing
        datos.Clear()
        Data_Auditoria.Columns.Clear()
    End Sub
End Class
