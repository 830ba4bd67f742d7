' Colors the article grid of the delivery note form and gates changing its price list behind a
' permission check. PintarCeldasEspeciales reads the LINE table and the SERIAL, LOTES and
' UBICACIONES detail tables of DatosNotaEntrega. ProcesarArticulosEspeciales and
' ProcesarArticulosPorCantidad pick a green or orange color for each flagged line by comparing its
' quantity with its detail records. PintarFilaEnGrid then applies that color to the grid cells
' with the same NumLinea. The pass runs on every row paint and on each column header click, so
' colors are reapplied after sorting or editing, and each block has its own Try so one failure
' does not stop the others.
Imports DevComponents.DotNetBar
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Math
Imports EVSAZA.Utilidades
Imports EVSAZA.Enumerados
Imports EVSAZA.Impresion

Partial Public Class Frm_NotaDeEntrega
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the 1-based position of the first grid row whose NumLinea cell equals the argument,
    ''' or -1 when no row matches; a match at row index 3 returns 4.
    ''' </summary>
    Private Function ObtenerLineaGridInvertido(NumLinea) As Integer
        Dim FilaEncontrada = grd_articulos.Rows.Cast(Of DataGridViewRow).FirstOrDefault(Function(Row) Row.Cells("NumLinea").Value = NumLinea)
        Return If(FilaEncontrada IsNot Nothing, FilaEncontrada.Index + 1, -1)
    End Function


    Private Sub Grd_articulos_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles grd_articulos.ColumnHeaderMouseClick
        PintarCeldasEspeciales(-1)
    End Sub

    Private Sub PintarCeldasEspeciales(Optional LastIndiceArtcAgr As Integer = -1)
        ''Articulos por serial e imei del mismo combo
        Try
            ' Rows with a non-empty CodCombo get a whole-row background, which the per-cell colors
            ' below are painted over.
            Dim DatosParaEliminar = From Row As DataGridViewRow In grd_articulos.Rows.OfType(Of DataGridViewRow)() Where Row.Cells("CodCombo").Value <> ""
            Dim DatosPreparados = DatosParaEliminar.Select(Function(Row) Row).ToArray()
            For Each item In DatosPreparados
                item.DefaultCellStyle.BackColor = Color.FromArgb(217, 255, 179)
            Next

        Catch ex As Exception

        End Try

        ' Both serial and IMEI lines are processed if either setting is on, and both are checked
        ' against the SERIAL detail table.
        If ConfigPOS.VentArticIMEI Or ConfigPOS.VentArticSerializado Then
            Try
                ProcesarArticulosEspeciales("ArtSerializado", "Serial", "SERIAL")
                ProcesarArticulosEspeciales("ArtIMEI", "Imei", "SERIAL")
            Catch ex As Exception

            End Try
        End If

        If ConfigPOS.ManejaLotes Then
            Try
                ProcesarArticulosPorCantidad("ArtPorLotes", "ArtPorLotes", "LOTES")
            Catch ex As Exception

            End Try
        End If

        If ConfigPOS.ManejaUbicaciones Then
            Try
                ProcesarArticulosPorCantidad("RequiereUbicacion", "Ubicacion", "UBICACIONES")
            Catch

            End Try
        End If

        ''Para resaltar los articulos manuales
        Try
            ' A discount above zero marks only the CodArticulo cell; the promotion block below
            ' uses the same color, so the two cases look alike.
            Dim DatosParaEliminar = From Row As DataGridViewRow In grd_articulos.Rows.OfType(Of DataGridViewRow)() Where Row.Cells("PorcDescuento").Value > 0
            Dim DatosPreparados = DatosParaEliminar.Select(Function(Row) Row).ToArray()
            For Each item In DatosPreparados
                item.Cells("CodArticulo").Style.BackColor = Color.LightGreen
            Next

        Catch ex As Exception

        End Try
        ''Para Resaltar la promociones
        Try
            Dim DatosParaEliminar = From Row As DataGridViewRow In grd_articulos.Rows.OfType(Of DataGridViewRow)() Where Row.Cells("TienePromocion").Value <> ""
            Dim DatosPreparados = DatosParaEliminar.Select(Function(Row) Row).ToArray()
            For Each item In DatosPreparados
                item.Cells("CodArticulo").Style.BackColor = Color.LightGreen
            Next
        Catch ex As Exception

        End Try

        ''Se regresa a la fila especifica SOLO cuando se esta buscando articulos agrupados
        If LastIndiceArtcAgr > -1 Then
            ' Only a non-negative index restores the current cell and scroll position; the paint
            ' and header handlers pass -1 and leave the selection alone.
            grd_articulos.CurrentCell = grd_articulos.Item("CodArticulo", LastIndiceArtcAgr)
            grd_articulos.FirstDisplayedScrollingRowIndex = LastIndiceArtcAgr
        End If

    End Sub

    Private Sub ProcesarArticulosEspeciales(campoTablaLinea As String, campoCeldaGrid As String, tablaDetalle As String)
        ' Takes the LINE rows whose boolean column named by campoTablaLinea is True.
        Dim filasRegistrosPersonalizados() As DataRow = DatosNotaEntrega.Tables("LINE").Select($"{campoTablaLinea} = True")

        For Each filaLinea In filasRegistrosPersonalizados
            Dim registroPersonalizado = filaLinea
            Dim numLinea As Integer = registroPersonalizado("NumLineas")

            Dim colorSeleccionado As Color
            ' In grouped mode one line carries several serials, so it is complete when the count
            ' of detail rows equals its quantity: quantity 3 with 2 SERIAL rows gives orange.
            ' Otherwise the line's own Serial or Imei field only has to be non-blank.
            If ConfigPOS.AgruparArtSerializados Then
                Dim cantidad As Decimal = registroPersonalizado("Cantidad")

                Dim cantidadFilasEncontradas As Integer = DatosNotaEntrega.Tables(tablaDetalle) _
                    .AsEnumerable() _
                    .Count(Function(row) row.Field(Of Integer)("NumLinea") = numLinea)

                colorSeleccionado = If(cantidad = cantidadFilasEncontradas, Color.LightGreen, Color.Orange)

                PintarFilaEnGrid(campoTablaLinea, campoCeldaGrid, numLinea, colorSeleccionado)
            Else
                colorSeleccionado = If(Not String.IsNullOrEmpty(registroPersonalizado(campoCeldaGrid).ToString.Trim), Color.LightGreen, Color.Orange)

                PintarFilaEnGrid(campoTablaLinea, campoCeldaGrid, numLinea, colorSeleccionado)
            End If
        Next
    End Sub

    Private Sub ProcesarArticulosPorCantidad(campoTablaLinea As String, campoCeldaGrid As String, tablaDetalle As String)
        Dim filasMarcadasParaProcesarLotesOUbicaciones() As DataRow = DatosNotaEntrega.Tables("LINE").Select($"{campoTablaLinea} = True")

        For Each filaProcesarLote In filasMarcadasParaProcesarLotesOUbicaciones
            Dim loteEnvase = filaProcesarLote
            Dim cantidadLote As Decimal = loteEnvase("Cantidad")
            Dim numLinea As Integer = loteEnvase("NumLineas")

            ' Adds up Cantidad over the detail rows of this line; a line of 10 with lots of 6 and
            ' 4 sums to 10 and turns green, while 6 alone gives orange. A line with no detail rows
            ' sums to 0.
            Dim sumaCantDetallelote As Decimal = Aggregate lote In DatosNotaEntrega.Tables(tablaDetalle) Where lote.Field(Of Integer)("NumLinea") = numLinea
                                                 Into Sum(lote.Field(Of Decimal)("Cantidad"))
            Dim colorSeleccionado As Color = If(cantidadLote = sumaCantDetallelote, Color.LightGreen, Color.Orange)

            PintarFilaEnGrid(campoTablaLinea, campoCeldaGrid, numLinea, colorSeleccionado)
        Next
    End Sub

    Private Sub PintarFilaEnGrid(campoFiltro As String, campoColor As String, numeroLinea As Integer, color As Color)
        ' A grid row matches only if its flag cell is True and its NumLinea equals the LINE row's
        ' NumLineas, and only the campoColor cell is recolored.
        Dim QuerySpecialRows = From fila As DataGridViewRow In grd_articulos.Rows.OfType(Of DataGridViewRow)() Where fila.Cells(campoFiltro).Value = True AndAlso fila.Cells("NumLinea").Value = numeroLinea
        Dim ResultDataGridViewRowCollection = QuerySpecialRows.Select(Function(fila) fila).ToArray()
        For Each filaSelec In ResultDataGridViewRowCollection
            filaSelec.Cells(campoColor).Style.BackColor = color
        Next
    End Sub

    ''' <summary>
    ''' Runs the full coloring pass each time any row is painted, so the grid reflects the current
    ''' state of the tables.
    ''' </summary>
    Private Sub grd_articulos_RowPostPaint(sender As Object, e As DataGridViewRowPostPaintEventArgs) Handles grd_articulos.RowPostPaint
        PintarCeldasEspeciales()
    End Sub

    Private Sub Btn_CambiarListaPrecios_Click(sender As Object, e As EventArgs) Handles Btn_CambiarListaPrecios.Click

        Dim tiene_Acceso As Boolean

        ' Users without the permission must pass the authorization dialog; when that form is
        ' already open it is only brought forward, not shown modally, so Globales.Autorizado is
        ' read straight away.
        tiene_Acceso = Ws.HasAccessFRONT(Usuario, "FRONT_CambiarListaPrecio")
        If tiene_Acceso = False Then
            If My.Forms.Frm_Autorizacion.Created = False Then
                My.Forms.Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                My.Forms.Frm_Autorizacion.Caso = "CAMBIAR_LISTA_PRECIO"
                My.Forms.Frm_Autorizacion.lbl_Permiso.Text = "CAMBIAR LISTA DE PRECIOS"
                My.Forms.Frm_Autorizacion.TopMost = True
                My.Forms.Frm_Autorizacion.ShowDialog()
            Else
                My.Forms.Frm_Autorizacion.BringToFront()
                My.Forms.Frm_Autorizacion.Caso = "CAMBIAR_LISTA_PRECIO"
                My.Forms.Frm_Autorizacion.lbl_Permiso.Text = "CAMBIAR LISTA DE PRECIOS"
                My.Forms.Frm_Autorizacion.TopMost = True
            End If

            If Globales.Autorizado = False Then
                Exit Sub
            Else
                ' Clears the flag after a successful authorization so the next price list change
                ' asks again.
                Globales.Autorizado = False

            End If
        Else
            ' When the user holds the permission, they are recorded as the authorizing user.
            Globales.NombreAutorizado = Usuario
        End If

        ''Filtramos por Descripcion
        Dim Formulario As New Frm_Busqueda
        Formulario.StartPosition = FormStartPosition.CenterScreen
        ' Caso tells the search form which lookup to run; the form is shown modally and disposed
        ' once it closes.
        Formulario.Caso = "CAMBIAR_LISTAPRECIOS_ACTUAL_NOTA_ENTREGA"
        Formulario.Text = "Buscar lista de precios"
        Formulario.Lbl_Buscar.Text = "Id.lista/Descripción"
        Formulario.TopMost = True
        Formulario.txt_filtro.Focus()
        Formulario.ShowDialog()
        Formulario.Dispose()


    End Sub

End Class
