' Shows a modal list of rows from a DataTable with a caption and message, and reports whether the
' user accepted (1) or not (2). Show builds a new form, keeps it in the shared field
' nuevoMessageBox, and blocks in ShowDialog. While the form is open, the button handlers set
' IdBoton and close that same shared instance. On Load the grid is formatted to show four named
' columns.
Imports System.Data
Imports KLK_ComponentesVisuales.Buttons.RJButton
Public Class FrmMensajeLista
    ''' <summary>
    ''' Shared; Show resets it to 2 (cancel) before each dialog. Otherwise only the two
    ''' button handlers set it.
    ''' </summary>
    Private Shared IdBoton As Integer

    Private Shared nuevoMessageBox As FrmMensajeLista
    ''' <summary>
    ''' Returns IdBoton after the dialog closes. Closing the window any way other than Aceptar
    ''' leaves the reset value, 2.
    ''' </summary>
    Public Function Show(ByVal texto As String, MensajeEtiqueta As String, Datos As DataTable) As Integer

        nuevoMessageBox = New FrmMensajeLista()
        IdBoton = 2
        nuevoMessageBox.Label2.Text = MensajeEtiqueta
        nuevoMessageBox.LblMensaje.Text = texto
        nuevoMessageBox.Grd_Datos.DataSource = Datos


        nuevoMessageBox.ShowDialog()
        ' The result is read from the shared IdBoton, so disposing the form first does not lose
        ' it.
        nuevoMessageBox.Dispose()

        Return IdBoton
    End Function

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        IdBoton = 2
        nuevoMessageBox.Close()
    End Sub

    Private Sub Btn_Aceptar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click
        IdBoton = 1
        nuevoMessageBox.Close()
    End Sub

    ''' <summary>
    ''' F2 and Escape go through PerformClick, so keyboard and mouse set the same result.
    ''' </summary>
    Private Sub FrmMensajeLista_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Btn_Aceptar.PerformClick()
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
        End Select
    End Sub

    Private Sub FrmMensajeLista_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        nuevoMessageBox.Activate()
        ' Darformato needs the bound DataSource already set by Show, because it looks up columns
        ' by name.
        Globales.FormatearGrid(Grd_Datos)
        Darformato()
    End Sub

    ''' <summary>
    ''' Every column is hidden, then only NumLineas, CodArticulo, Descripcion and Cantidad are
    ''' shown. The DataTable must contain all four of them.
    ''' </summary>
    Sub Darformato()
        For I = 0 To Grd_Datos.Columns.Count - 1
            Grd_Datos.Columns(I).Visible = False
        Next
        Grd_Datos.Columns("NumLineas").Visible = True
        Grd_Datos.Columns("CodArticulo").Visible = True
        Grd_Datos.Columns("Descripcion").Visible = True
        Grd_Datos.Columns("Cantidad").Visible = True

        Grd_Datos.Columns("NumLineas").HeaderText = "Nro.Línea"
        Grd_Datos.Columns("CodArticulo").HeaderText = "Código Art."
        Grd_Datos.Columns("Descripcion").HeaderText = "Descripción"
        Grd_Datos.Columns("Cantidad").HeaderText = "Cantidad"

        Grd_Datos.Columns("NumLineas").DisplayIndex = 1
        Grd_Datos.Columns("CodArticulo").DisplayIndex = 2
        Grd_Datos.Columns("Descripcion").DisplayIndex = 3
        Grd_Datos.Columns("Cantidad").DisplayIndex = 4

        Grd_Datos.Columns("CodArticulo").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        Grd_Datos.Columns("NumLineas").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        Grd_Datos.Columns("Descripcion").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        Grd_Datos.Columns("Cantidad").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

        Grd_Datos.Columns("NumLineas").Width = 60
        Grd_Datos.Columns("Cantidad").Width = 65
        Grd_Datos.Columns("Descripcion").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        Grd_Datos.Columns("CodArticulo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_Datos.Columns("NumLineas").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        Grd_Datos.Columns("Descripcion").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_Datos.Columns("Cantidad").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        ' The number of decimals comes from configuration. For example, a setting of 2 gives the
        ' format "N2", so 3.5 is shown as 3.50.
        Grd_Datos.Columns("Cantidad").DefaultCellStyle.Format = $"N{Globales.ConfigPOS.Interfaces.NumDecimalesCantidad}"

        ' Rows are listed by line number, whatever order the DataTable had.
        Grd_Datos.Sort(Grd_Datos.Columns("NumLineas"), System.ComponentModel.ListSortDirection.Ascending)
    End Sub
End Class
