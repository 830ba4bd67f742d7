' Paints selected cells of the articles grid by line number, and sends both a double-click and the
' Enter key in that grid to ModificarCeldaSeleccionada, so both gestures edit the selected cell
' the same way.
Imports System.Transactions
Imports Newtonsoft.Json.Linq
Imports System.Security.Cryptography
Imports BarcodeStandard
Imports EVSAZA.GReaderApi.Contrato
Imports System.Data.SqlClient
Imports EVSAZA.GReaderApi
Imports DevComponents.DotNetBar2.Controls
Imports EVSAZA.NORVALOR_Serial
Imports KLK_ComponentesVisuales.CtrlsBasicos
Imports DevComponents.DotNetBar2


Partial Public Class Frm_Main
    Inherits System.Windows.Forms.Form

    Private Sub PintarFilaEnGrid(campoFiltro As String, campoColor As String, numeroLinea As Integer, color As Color)


        ' Collects every row whose campoFiltro cell equals numeroLinea, not just the first; if no
        ' row matches, the loop below does nothing.
        Dim filas As DataGridViewRow() = (From fila As DataGridViewRow In grd_articulos.Rows.OfType(Of DataGridViewRow)()
                                          Where fila.Cells(campoFiltro).Value = numeroLinea
                                          Select fila).ToArray


        For Each fila In filas
            ' Only the campoColor cell changes colour; the rest of the row keeps its style.
            fila.Cells(campoColor).Style.BackColor = color
        Next
    End Sub


    Private Sub Grd_articulos_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles grd_articulos.CellDoubleClick
        ModificarCeldaSeleccionada()

    End Sub


    Private Sub Grd_articulos_KeyDown(sender As Object, e As KeyEventArgs) Handles grd_articulos.KeyDown

        Select Case e.KeyCode
            ' Any key other than Enter falls through with no action.
            Case Keys.Enter
                ModificarCeldaSeleccionada()

        End Select
    End Sub

End Class
