' Custom-draws the article grid of the quotation form and colours its rows, then sends
' double-click and Enter to the edit routine. The CellPainting handler picks one background per
' cell: selection wins over combo lines, and combo lines win over the promotion tint, which only
' the CodArticulo cell can get. It then draws text by column, either as a three-line description
' block, as right-aligned numbers or with the default painting. Two helpers compare each flagged
' LINE row of DatosCotizacion with its rows in a detail table and pass PintarFilaEnGrid a green or
' orange colour.
Imports DevComponents.DotNetBar
Imports DevComponents.Editors
Imports KLK_ComponentesVisuales
Imports System.Drawing.Drawing2D

Imports System.Windows.Forms

Partial Public Class Frm_Cotizacion
    Inherits Form

    Private Sub grd_articulos_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles Grd_Articulos.CellPainting
        ' Header cells (index -1) are left to the grid's own painting, so the smoothing settings
        ' are never changed for them.
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then
            e.Handled = False
            Exit Sub
        End If
        Dim fontFamilyG = "Segoe UI"
        Dim DGV As DataGridView = DirectCast(sender, DataGridView)
        Dim Row As DataGridViewRow = DGV.Rows(e.RowIndex)
        Dim G = e.Graphics
        Dim colName As String = DGV.Columns(e.ColumnIndex).Name
        ' The Graphics object is shared with the rest of the grid's painting, so the original
        ' modes are saved here and put back on both the normal and the error path.
        Dim savedSmoothing = G.SmoothingMode
        Dim savedHinting = G.TextRenderingHint

        G.SmoothingMode = SmoothingMode.AntiAlias
        G.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit

        Dim isSelected As Boolean = e.State.HasFlag(DataGridViewElementStates.Selected)

        Dim tienePromocion As Boolean = False
        Dim esCombo As Boolean = False
        Dim usarMotorPromo As Boolean = True
        ' ¿Es combo? (columna CodCombo con valor)
        Dim codCombo As String = Row.Cells("CodCombo").Value?.ToString()
        esCombo = Not String.IsNullOrEmpty(codCombo) AndAlso codCombo <> ""

        ' Promotion is only worked out for the code column, so the other cells of a promoted line
        ' keep a white background unless they are selected or part of a combo.
        If colName = "CodArticulo" Then
            Dim tienePromoStr As String = Row.Cells("TienePromocion").Value?.ToString()
            Dim descuentoVal As Decimal = If(Not IsDBNull(Row.Cells("PorcDescuento").Value),
                                         CDec(Row.Cells("PorcDescuento").Value), 0D)

            ' A line counts as promoted when TienePromocion holds any text or the discount is
            ' above zero, for example 0 and 5 gives true.
            tienePromocion = (Not String.IsNullOrEmpty(tienePromoStr) AndAlso tienePromoStr <> "") OrElse descuentoVal > 0
        End If

        Dim rowBackColor As Color
        If isSelected Then
            rowBackColor = Color.FromArgb(225, 240, 255)
        ElseIf esCombo Then
            ' Verde claro para combos
            rowBackColor = Color.FromArgb(230, 247, 233)
        ElseIf colName = "CodArticulo" AndAlso tienePromocion Then ' Usar bandera tienePromocion
            rowBackColor = Color.FromArgb(252, 245, 220) ' Un amarillo/naranja muy pálido
        Else
            rowBackColor = Color.White
        End If

        Dim brushPrimary As Brush = If(isSelected, Brushes.DarkGreen, Brushes.Black)
        Dim brushSecondary As Brush = If(isSelected, Brushes.MediumBlue, Brushes.DarkGray)
        Dim brushHighlight As Brush = If(isSelected, Brushes.Red, Brushes.MidnightBlue)
        Dim brushAccent As Brush = If(isSelected, Brushes.Red, Brushes.DarkGray)

        Try
            Using bg As New SolidBrush(rowBackColor)
                G.FillRectangle(bg, e.CellBounds)
            End Using
            e.Paint(e.CellBounds, DataGridViewPaintParts.Border)

            ' The row whose index is in UltimoIndiceGrdAgregadoModificado gets a 4 px red bar,
            ' drawn only in the first visible column so it shows once at the row's left edge.
            If e.RowIndex = Me.UltimoIndiceGrdAgregadoModificado Then
                Dim x = e.CellBounds
                Dim barra As New Rectangle(x.Left, x.Top, 4, x.Height)

                If e.ColumnIndex = DGV.Columns.GetFirstColumn(DataGridViewElementStates.Visible).Index Then
                    G.FillRectangle(Brushes.Red, barra)
                End If
            End If

            Select Case colName
                Case "CodArticulo"
                    Using fCod As New Font(fontFamilyG, 9, FontStyle.Bold)
                        G.DrawString(Row.Cells("CodArticulo").Value?.ToString(), fCod, brushAccent, e.CellBounds.Left + 6, e.CellBounds.Top + 15)
                    End Using
                    e.Handled = True

                Case "Descripcion"
                    G.SmoothingMode = SmoothingMode.AntiAlias
                    Dim descripcion As String = Row.Cells("Descripcion").Value?.ToString()
                    Using fuenteDescripcion As New Font(fontFamilyG, 10, FontStyle.Bold)

                    Dim lineawidth As Integer = e.CellBounds.Width - 10

                    ' Calculamos el alto disponible para centrar el bloque
                    Dim stackHeight As Integer = 60 ' 3 líneas * ~20px
                    ' Centres a 60 px block of three lines. For a cell 80 px high, y = Top + 10.
                    ' The "/" division gives a Double that is rounded when stored as Integer.
                    Dim y As Integer = e.CellBounds.Top + (e.CellBounds.Height - stackHeight) / 2

                    ' Formato con elipsis
                    Using sf As New StringFormat() With {
    .Trimming = StringTrimming.EllipsisCharacter,
    .FormatFlags = StringFormatFlags.NoWrap
}

                    ' 1. Dibujar primera línea con descripción recortada
                    G.DrawString(descripcion, fuenteDescripcion,
                 brushPrimary,
                 New Rectangle(e.CellBounds.Left + 5, y + 2, lineawidth, 22),
                 sf)


                    ' 2. Segunda línea: unidad de medida
                    Using fUM As New Font(fontFamilyG, 9)
                        ' The unit and barcode lines sit 16 and 18 px below the line before them,
                        ' inside the 60 px block, and are drawn without clipping.
                        G.DrawString(Row.Cells("ArtUMVenta").Value?.ToString(),
             fUM, brushSecondary, e.CellBounds.Left + 5, y + 18)
                    End Using

                    ' 3. Tercera línea: código de barra
                    Using fBarra As New Font(fontFamilyG, 10)
                        G.DrawString(Row.Cells("CodBarra").Value?.ToString(),
             fBarra, brushHighlight, e.CellBounds.Left + 5, y + 36)
                    End Using
                    End Using
                    End Using

                    e.Handled = True

                ' All of these columns share one right-aligned, vertically centred bold number
                ' style.
                Case "Cantidad", "Precio", "PrecioUSD", "PorcDescuento", "MontoImpuesto", "IVAUSD", "TotalLinea", "TotalLineaUSD", "VistaTotalLineaConImpUsd", "VistaTotalLineaConImp"
                    ' ----< PRECIO/DESCRIPCION/CANTIDAD A TODO COLOR >----
                    Using fmt As New StringFormat() With {
        .Alignment = StringAlignment.Far,
        .LineAlignment = StringAlignment.Center
    }

                    ' Cantidad uses the decimal count from the POS configuration, for example
                    ' "N3". Every other column, PorcDescuento included, uses "N2".
                    Dim formatoNumero As String = If(colName = "Cantidad",
        "N" & Globales.ConfigPOS.Interfaces.NumDecimalesCantidad,
        If(colName = "PorcDescuento", "N2", "N2"))

                    ' A DBNull value is shown as 0. A value that CDec cannot convert throws, and
                    ' the Catch block below handles it.
                    Dim valorNumerico As Decimal = If(IsDBNull(Row.Cells(colName).Value), 0D, CDec(Row.Cells(colName).Value))

                    Dim brushColumna As Brush = brushPrimary
                    If colName = "PorcDescuento" Then
                        brushColumna = Brushes.DarkGreen ' o Brushes.OrangeRed si quieres destacarlo
                    End If

                    Dim cellRect = e.CellBounds
                    ' Shrinks the text area by 8 px on each side, so a 100 px wide cell draws its
                    ' number in 84 px that start 8 px in.
                    cellRect.Inflate(-8, 0)

                    Using f As New Font(fontFamilyG, 9, FontStyle.Bold)
                        ' A discount of 12.5 is shown as "12.50%".
                        G.DrawString(valorNumerico.ToString(formatoNumero) & If(colName = "PorcDescuento", "%", ""),
                 f, brushColumna, cellRect, fmt)
                    End Using
                    End Using
                    e.Handled = True

                Case Else
                    ' ----< NORMALMENTE >----
                    e.PaintContent(e.CellBounds)
                    e.Handled = True
            End Select

            G.SmoothingMode = savedSmoothing
            G.TextRenderingHint = savedHinting

        Catch
            G.SmoothingMode = savedSmoothing
            G.TextRenderingHint = savedHinting
            ' With Handled set to False, the grid paints the cell itself after any error in the
            ' custom drawing.
            e.Handled = False
        End Try

    End Sub
    Private Sub ProcesarArticulosEspecialesPaint(campoTablaLinea As String, campoCeldaGrid As String, tablaDetalle As String)
        ' Takes only the LINE rows whose flag column, named by campoTablaLinea, is True. The
        ' column name is put straight into the filter expression.
        Dim lineasDeArticulos = DatosCotizacion.Tables("LINE").Select($"{campoTablaLinea} = True")
        For Each fila In lineasDeArticulos
            Dim noLinea = CInt(fila("NumLineas"))
            ' When serialized articles are grouped, a line is complete when its Cantidad equals
            ' the number of detail rows with the same NumLineas. For example, 3 against 2 rows
            ' gives orange.
            If (Globales.ConfigPOS.AgruparArtSerializados = True) Then
                Dim cantidadFactura = CDec(fila("Cantidad"))
                Dim cantidadSuministros = DatosCotizacion.Tables(tablaDetalle).AsEnumerable().Count(Function(r) r("NumLineas") = noLinea)

                Dim colorFila = If(cantidadFactura = cantidadSuministros, Color.LightGreen, Color.Orange)

                PintarFilaEnGrid(campoTablaLinea, campoCeldaGrid, noLinea, colorFila)
            Else
                ' When they are not grouped, the line's own campoCeldaGrid value is checked on the
                ' LINE row. It gives green only when that value is not blank and is not "true" in
                ' any letter case.
                Dim colorFila = If(Not String.IsNullOrEmpty(fila(campoCeldaGrid).ToString().Trim()) AndAlso fila(campoCeldaGrid).ToString().ToLower() <> "true", Color.LightGreen, Color.Orange)
                PintarFilaEnGrid(campoTablaLinea, campoCeldaGrid, noLinea, colorFila)
            End If
        Next
    End Sub
    Private Sub ProcesarArticulosPorCantidadPaint(campoTablaLinea As String, campoCeldaGrid As String, tablaDetalle As String)
        Dim lineasDeArticulos = DatosCotizacion.Tables("LINE").Select($"{campoTablaLinea} = True")
        For Each fila In lineasDeArticulos
            Dim cantidadFactura = CDec(fila("Cantidad"))
            Dim noLinea = CInt(fila("NumLineas"))
            ' Unlike the helper above, this one adds up the Cantidad of the detail rows instead of
            ' counting them, reading each value as Decimal.
            Dim detallesLinea = DatosCotizacion.Tables(tablaDetalle).AsEnumerable().Where(Function(r) r("NumLineas") = noLinea)
            Dim cantidadSeriales = detallesLinea.Sum(Function(r) r.Field(Of Decimal)("Cantidad"))

            ' For example, Cantidad 5 with detail rows of 2 and 3 gives green. A line with no
            ' detail rows adds up to 0 and is orange unless its own Cantidad is 0.
            Dim colorFila = If(cantidadFactura = cantidadSeriales, Color.LightGreen, Color.Orange)
            PintarFilaEnGrid(campoTablaLinea, campoCeldaGrid, noLinea, colorFila)
        Next
    End Sub
    Private Sub Grd_Articulos_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles Grd_Articulos.CellDoubleClick
        ' Called for any double-clicked cell. The event's row and column are not passed on, so
        ' ModificarCeldaSeleccionada works from the current selection.
        ModificarCeldaSeleccionada()
    End Sub

    Private Sub Grd_Articulos_KeyDown(sender As Object, e As KeyEventArgs) Handles Grd_Articulos.KeyDown
        ' Enter is the only key handled here, which gives the keyboard the same edit path as a
        ' double-click.
        Select Case e.KeyCode
            Case Keys.Enter
                ModificarCeldaSeleccionada()
        End Select
    End Sub

End Class
