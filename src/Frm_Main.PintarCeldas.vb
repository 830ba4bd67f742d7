Imports EVSAZA.Globales

Imports DevComponents.DotNetBar.Controls
Imports System.Drawing.Drawing2D ' Necesario para SmoothingMode
Imports System.Drawing.Text ' Necesario para TextRenderingHint

Partial Public Class Frm_Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Pinta una CELDA ESPECÍFICA durante el evento CellPainting (cambia color de fondo y borde individual).
    ''' </summary>
    ''' <param name="e">Los argumentos del evento CellPainting.</param>
    ''' <remarks>
    ''' Determina el color de fondo de la celda basado en:
    ''' 1. Estado Selected (prioridad más alta, anula cualquier otro pintado).
    ''' 2. Fila de combo.
    ''' 3. Artículo aplicado con promoción (solo si la columna es "CodArticulo" y no está seleccionado).
    ''' </remarks>
    Private Sub grd_articulos_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs) Handles grd_articulos.CellPainting
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then
            e.Handled = False ' Ignorar pintado de celdas de encabezado
            Return
        End If

        Dim dgv = CType(sender, DataGridView)
        Dim row = dgv.Rows(e.RowIndex)
        Dim g = e.Graphics
        Dim columnName = dgv.Columns(e.ColumnIndex).Name

        ' Mantener configuración original
        Dim originalSmoothingMode = g.SmoothingMode
        ' The Graphics object is shared by the cells painted in one pass, so both settings are
        ' restored at the end and in the Catch. Otherwise later cells would inherit them.
        Dim originalTextRenderingHint = g.TextRenderingHint
        g.SmoothingMode = SmoothingMode.AntiAlias
        g.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit

        ' Determinar colores según estado
        Dim isSelected = e.State.HasFlag(DataGridViewElementStates.Selected)
        Dim isArtPromRow As Boolean = False ' Inicializarado a un valor predeterminado
        Dim isCombo = False
        ' An empty or missing CodCombo means the line is not part of a combo.
        isCombo = Not String.IsNullOrEmpty(row.Cells("CodCombo").Value?.ToString()) AndAlso row.Cells("CodCombo").Value?.ToString() <> ""

        ' Determinar si la fila es de artículo con promoción o descuento
        If columnName = "CodArticulo" Then
            ' The promotion check is done only for the CodArticulo column. A line with no
            ' promotion text still counts when its discount percentage is above zero.
            isArtPromRow = Not String.IsNullOrEmpty(row.Cells("TienePromocion").Value?.ToString()) AndAlso row.Cells("TienePromocion").Value?.ToString() <> ""
            If isArtPromRow = False Then
                isArtPromRow = Not IsDBNull(row.Cells("PorcDescuento").Value) AndAlso row.Cells("PorcDescuento").Value > 0
            End If

        End If

        ' Priority is selection first, then combo, then promotion. Promotion colour only applies
        ' to the CodArticulo cell.
        Dim backColor As Color
        If isSelected Then
            backColor = Color.FromArgb(225, 240, 255) ' Azul claro
        ElseIf isCombo Then
            backColor = Color.FromArgb(230, 247, 233) 'isComboRow = True
        ElseIf columnName = "CodArticulo" AndAlso isArtPromRow Then
            backColor = Color.FromArgb(252, 245, 220)
        Else
            backColor = Color.White
        End If

        ' Elegir colores de texto según estado
        Dim textBrush = If(isSelected, Brushes.DarkGreen, Brushes.Black)
        Dim descBrush = If(isSelected, Brushes.MediumBlue, Brushes.DarkGray)
        Dim codBarBrush = If(isSelected, Brushes.Red, Brushes.MidnightBlue)
        Dim CodArtBrush = If(isSelected, Brushes.Red, Brushes.DarkGray)

        Try
            ' Dibujar el fondo rellenando toda la celda (incluyendo donde irá el borde)
            Using bgBrush As New SolidBrush(backColor)
                ' The background fills the whole cell before the border is drawn, so the border
                ' stays on top.
                g.FillRectangle(bgBrush, e.CellBounds)
            End Using

            ' Dibujar el borde de la celda al final para que quede por encima del relleno
            e.Paint(e.CellBounds, DataGridViewPaintParts.Border)

            ' Marcar la última fila agregada o modificada
            If (e.RowIndex) = UltimoIndiceGrdAgregadoModificado AndAlso e.ColumnIndex = dgv.Columns.GetFirstColumn(DataGridViewElementStates.Visible).Index Then

                g.FillRectangle(Brushes.Red, New Rectangle(e.CellBounds.Left, e.CellBounds.Top, 4, e.CellBounds.Height))
            End If

            Select Case columnName
                Case "CodArticulo"
                    ' Pintar Código en la parte superior izquierda
                    Using fuenteCodigo As New Font("Segoe UI", 9, FontStyle.Bold)
                        g.DrawString(row.Cells("CodArticulo").Value?.ToString(),
                                    fuenteCodigo,
                                    CodArtBrush,
                                    e.CellBounds.Left + 6,
                                    e.CellBounds.Top + 15)
                    End Using
                    ' Handled = True stops the grid from painting default content over the custom
                    ' drawing.
                    e.Handled = True

                Case "Descripcion"
                    ' Realzar el texto de la descripcion con fuente más grande y negrita
                    g.SmoothingMode = SmoothingMode.AntiAlias

                    Dim descripcion As String = row.Cells("Descripcion").Value?.ToString()
                    Using fuenteDescripcion As New Font("Segoe UI", 9.5, FontStyle.Bold), fuenteUnidad As New Font("Segoe UI", 8.5), fuenteCodBarra As New Font("Segoe UI", 9)
                    Dim anchoDisponible As Integer = e.CellBounds.Width - 10 ' Margen de 5px a cada lado
                    Dim altoLinea As Integer = 45 ' Altura mínima para el texto (ajustar según fuente)

                    ' Calcular posición vertical para centrar (aprox)
                    Dim topPosition As Integer = e.CellBounds.Top + (e.CellBounds.Height - altoLinea) / 2

                    ' NoWrap with ellipsis keeps a long description on one line inside the 22-px
                    ' rectangle, so it cannot run into the unit line drawn 18 px lower.
                    Using formatoDescripcion As New StringFormat() With {
                            .Trimming = StringTrimming.EllipsisCharacter,
                            .FormatFlags = StringFormatFlags.NoWrap
                    }

                    ' Pintar Descripción con ajuste de ancho y truncamiento
                    g.DrawString(descripcion, fuenteDescripcion, textBrush,
                                 New Rectangle(e.CellBounds.Left + 5, topPosition, anchoDisponible, 22), ' Ajusta ancho y alto del rectángulo
                                 formatoDescripcion)

                    ' Pintar Unidad Medida (debajo de la descripción)
                    g.DrawString(row.Cells("ArtUMVenta").Value?.ToString(),
                                 fuenteUnidad,
                                 descBrush,
                                 e.CellBounds.Left + 5,
                                 topPosition + 18) ' Ajusta posición vertical

                    ' Pintar Código Barra (debajo de la unidad de medida)
                    g.DrawString(row.Cells("CodBarra").Value?.ToString(),
                                 fuenteCodBarra,
                                 codBarBrush,
                                 e.CellBounds.Left + 5,
                                 topPosition + 32) ' Ajusta posición vertical
                    End Using
                    End Using

                    e.Handled = True

                Case "Cantidad", "Precio", "PrecioUSD", "PorcDescuento", "MontoImpuesto", "IVAUSD", "TotalLinea", "TotalLineaUSD", "VistaTotalLineaConImpUsd", "VistaTotalLineaConImp"
                    ' Alinear a la derecha para valores numéricos
                    Using sf As New StringFormat() With {
                        .Alignment = StringAlignment.Far,
                        .LineAlignment = StringAlignment.Center
                    }

                    ' Formatear valor
                    Dim formato As String
                    If columnName = "Cantidad" Then
                        ' Quantity decimals come from configuration. For example, with 3 decimals
                        ' "N3" renders 2.5 as 2.500, with culture separators.
                        formato = "N" & ConfigPOS.Interfaces.NumDecimalesCantidad
                    ElseIf columnName = "PorcDescuento" Then
                        formato = "N2"
                    Else
                        formato = "N2"
                    End If

                    ' DBNull is shown as 0. A value that cannot convert throws, and the Catch
                    ' falls back to default painting.
                    Dim valor As Decimal = If(IsDBNull(row.Cells(columnName).Value), 0, CDec(row.Cells(columnName).Value))

                    ' Color especial para descuento
                    Dim brushValor = If(columnName = "PorcDescuento", Brushes.DarkGreen, textBrush)

                    ' Recortar el rectángulo para evitar pintar sobre el borde 
                    Dim recorte = e.CellBounds
                    ' The text area shrinks 8 px on each side. For example, a 100-px cell leaves
                    ' 84 px.
                    recorte.Inflate(-8, 0) ' Recortar izquierda y derecha para compensar el borde

                    Using fontValor As New Font("Segoe UI", 9, FontStyle.Bold)

                        ' Pintar valor (con símbolo % para el descuento)
                        Dim textoValor As String = valor.ToString(formato) & If(columnName = "PorcDescuento", "%", "")

                        g.DrawString(textoValor, fontValor, brushValor, recorte, sf)
                    End Using
                    End Using

                    e.Handled = True

                Case "Serial", "Imei", "ArtPorLotes", "Ubicacion"

                    ' Only Serial and ArtPorLotes are looked up. Other columns in this case keep
                    ' LightGray and show "N/A".
                    Dim colorFondo As Color = Color.LightGray
                    If columnName = "Serial" Then
                        colorFondo = ObtenerColorEstadoEspecial(row, "ArtSerializado", "Serial", "SERIAL")
                    ElseIf columnName = "ArtPorLotes" Then
                        colorFondo = ObtenerColorEstadoEspecial(row, "ArtPorLotes", "ArtPorLotes", "LOTES")
                    End If

                    Dim BrushFondo As Brush = Brushes.LightGray
                    Dim textoAPintar As String = "N/A"
                    Dim BrushTextoDibujo As Brush = Brushes.DimGray

                    ' The status colour is mapped to a badge: LightGreen becomes "SI" on SeaGreen,
                    ' Orange becomes "NO" on Crimson, and anything else stays gray "N/A".
                    If colorFondo = Color.LightGreen Then
                        BrushFondo = Brushes.SeaGreen ' Color "SI"
                        textoAPintar = "SI"
                        BrushTextoDibujo = Brushes.White
                    ElseIf colorFondo = Color.Orange Then
                        BrushFondo = Brushes.Crimson ' Color "NO"
                        textoAPintar = "NO"
                        BrushTextoDibujo = Brushes.White
                    End If

                    ' The badge is 22 px high, centred vertically, with an 8-px margin each side.
                    ' For example, a 60-px cell puts it 19 px from the top.
                    Dim badgeRect As New Rectangle(e.CellBounds.Left + 8, e.CellBounds.Top + (e.CellBounds.Height - 22) \ 2, e.CellBounds.Width - 16, 22)

                    g.FillRectangle(BrushFondo, badgeRect)

                    Using sf As New StringFormat() With {
                        .Alignment = StringAlignment.Center,
                        .LineAlignment = StringAlignment.Center
                    }

                    Using fontBadge As New Font("Segoe UI", 7.5, FontStyle.Bold)
                        g.DrawString(textoAPintar, fontBadge, BrushTextoDibujo, badgeRect, sf)
                    End Using
                    End Using

                    e.Handled = True

                Case Else
                    ' Other columns keep the custom background and border but use the grid's
                    ' default content.
                    e.PaintContent(e.CellBounds)
                    e.Handled = True

            End Select
            ' Restaurar configuración original de dibujo
            g.SmoothingMode = originalSmoothingMode
            g.TextRenderingHint = originalTextRenderingHint

        Catch ex As Exception
            ' En caso de error, usar el pintado estándar y restaurar configuración
            g.SmoothingMode = originalSmoothingMode
            g.TextRenderingHint = originalTextRenderingHint
            ' Handled = False lets the grid repaint the cell in its default way after a failure.
            e.Handled = False
        End Try

    End Sub
    ''' <summary>
    ''' Función auxiliar para obtener el color de estado según reglas de negocio especiales.
    ''' (Verde para "SI", Naranja para "NO", Gris si no aplica)
    ''' </summary>
    ''' <param name="rowGrid">La fila actual del grid siendo pintada.</param>
    ''' <param name="campoTablaLinea">Nombre del campo booleano en la tabla LINE (ej. "ArtSerializado").</param>
    ''' <param name="campoCeldaGrid">Clave para leer datos del detalle en DatosFactura (ej. "Serial").</param>
    ''' <param name="tablaDetalle">Clave de la tabla de detalle (ej. "SERIAL").</param>
    ''' <returns>Color.LightGreen si la regla se cumple ("SI").
    ''' Color.Orange si la regla no se cumple ("NO").
    ''' Color.LightGray si no aplica o ocurre un error.</returns>
    ''' <remarks>
    ''' Centraliza la lógica de determinación del color de estado para campos especiales.
    ''' Depende de ConfigPOS (global) y la estructura de DatosFactura (LINE, SERIAL, LOTES).
    ''' </remarks>
    Private Function ObtenerColorEstadoEspecial(ByVal rowGrid As DataGridViewRow, ByVal campoTablaLinea As String, ByVal campoCeldaGrid As String, ByVal tablaDetalle As String) As Color
        Try
            ' Grid rows and LINE rows share NumLineas, while the detail tables key on NumLinea.
            Dim nroLinea As Integer = CInt(rowGrid.Cells("NumLineas").Value)
            Dim RowLine() As DataRow ' Usado para consulta de tabla LINE.

            ' Buscar la linea correspondiente en la tabla LINE.
            ' Comprobar si el artículo activa los datos por campos especiales.
            RowLine = DatosFactura.Tables("LINE").Select($"{campoTablaLinea} = True AND NumLineas = {nroLinea}")
            If RowLine.Length = 0 Then Return Color.LightGray ' No encontrada 

            Dim rowLinea As DataRow = RowLine(0) ' Fila de LINE encontrada

            ' Lotes: comparar la cantidad con la suma asignada en LOTES, que enlaza la línea por
            ' NroLineaFactura.
            If tablaDetalle = "LOTES" Then
                Dim cantidadLotes As Decimal = (From row In DatosFactura.Tables(tablaDetalle) Where row("NroLineaFactura") = nroLinea).Sum(Function(r As DataRow) r.Field(Of Decimal)("Cantidad"))
                Return If(CDec(rowLinea("Cantidad")) = cantidadLotes, Color.LightGreen, Color.Orange)
            End If

            ' Comprobar agrupación básica para artículos por cantidad (Serializados, Imeis)
            If ConfigPOS.AgruparArtSerializados Then
                Dim CantidadArtEspecial As Decimal = rowLinea("Cantidad")
                ' With grouping, the line is complete only when the count of non-blank detail rows
                ' equals Cantidad. For example, Cantidad 3 with 2 serials gives Orange. A
                ' fractional Cantidad never matches an integer count.
                Dim setEspeciales As Integer = (From row In DatosFactura.Tables(tablaDetalle)
                                                Where row("NumLinea") = nroLinea AndAlso row(campoCeldaGrid).ToString.Trim <> "").Count
                Return If(CantidadArtEspecial = setEspeciales, Color.LightGreen, Color.Orange)
            Else
                ' Lógica original: Si hay valor en el campo específico, verde si no, naranja.
                Return If(Not String.IsNullOrEmpty(rowLinea(campoCeldaGrid).ToString.Trim) AndAlso rowLinea(campoCeldaGrid).ToString.ToLower() <> "true", Color.LightGreen, Color.Orange)
            End If

        Catch ex As Exception
            ' Any failure, such as a missing table, a missing column or a DBNull cast, gives gray,
            ' which the badge shows as "N/A".
            Return Color.LightGray ' Color por defecto en caso de error
        End Try
    End Function
    ''' <summary>
    ''' Actualiza el estado visual (Marcado/Verde o Desmarcado/Naranja) de las celdas
    ''' en el DataGridView para campos especiales (Serial, Imei).
    ''' </summary>
    ''' <param name="campoTablaLinea">Nombre del campo booleano en la tabla LINE (ej. "ArtSerializado").</param>
    ''' <param name="campoCeldaGrid">Clave para leer datos del detalle en DatosFactura (ej. "Serial").</param>
    ''' <param name="tablaDetalle">Clave de la tabla de detalle (ej. "SERIAL").</param>
    ''' <remarks>
    ''' Reemplaza la lógica duplicada de pintado para Serial e Imei.
    ''' </remarks>
    Private Sub ProcesarArticulosEspecialesPaint(campoTablaLinea As String, campoCeldaGrid As String, tablaDetalle As String)
        ' Every LINE row flagged for this feature is checked, and each gets LightGreen or Orange.
        Dim RowsLine() As DataRow = DatosFactura.Tables("LINE").Select($"{campoTablaLinea} = True")

        For Each rowL In RowsLine

            Dim nroLinea As Integer = CInt(rowL("NumLineas"))
            ' Lógica respecto a los Articulos que pueden llevar Serial, Imei.

            ' Comprobar la agrupación de artículos serializados, imeis, por Cantidad.
            ' NOTA: esto no aplica para Lotes.
            If ConfigPOS.AgruparArtSerializados Then
                Dim CantidadArtEspecial As Decimal = rowL("Cantidad")
                Dim setEspeciales As Integer = (From row In DatosFactura.Tables(tablaDetalle)
                                                Where row("NumLinea") = nroLinea _
                                                AndAlso row(campoCeldaGrid).ToString.Trim <> ""
                                                ).Count
                Dim ColorEstado As Color = If(CantidadArtEspecial = setEspeciales, Color.LightGreen, Color.Orange)
                PintarFilaEnGrid(campoTablaLinea, campoCeldaGrid, nroLinea, ColorEstado)
                ' Continue For skips the ungrouped rule below once the grouped result is applied.
                Continue For
            End If

            '¿El Serial o Imei que lleva el Artículo no está vacío? Verde; si está vacío, naranja.
            Dim ColorEstad As Color = If(Not String.IsNullOrEmpty(rowL(campoCeldaGrid).ToString.Trim) AndAlso rowL(campoCeldaGrid).ToString.ToLower() <> "true", Color.LightGreen, Color.Orange)
            PintarFilaEnGrid(campoTablaLinea, campoCeldaGrid, nroLinea, ColorEstad)

        Next

    End Sub


    ''' <summary>
    ''' Actualiza el estado visual (Marcado/Verde o Desmarcado/Naranja) de las celdas
    ''' en el DataGridView para campos basados en cantidad (Lotes, Ubicaciones).
    ''' </summary>
    ''' <param name="campoTablaLinea">Nombre del campo booleano en la tabla LINE (ej. "ArtPorLotes").</param>
    ''' <param name="campoCeldaGrid">Clave para leer datos del detalle en DatosFactura (ej. "ArtPorLotes", "Ubicacion").</param>
    ''' <param name="tablaDetalle">Clave de la tabla de detalle (ej. "LOTES", "UBICACIONES").</param>
    ''' <remarks>
    ''' Centraliza la lógica de pintado para artículos que se gestionan por cantidad.
    ''' </remarks>
    Private Sub ProcesarArticulosPorCantidadPaint(campoTablaLinea As String, campoCeldaGrid As String, tablaDetalle As String)
        Dim RowsLine() As DataRow = DatosFactura.Tables("LINE").Select($"{campoTablaLinea} = True")

        For Each rowL In RowsLine
            Dim CantidadArtEspecial As Decimal = rowL("Cantidad")
            Dim nroLinea As Integer = CInt(rowL("NumLineas"))

            ' Obtener tabla de detalle (LOTES, UBICACIONES)
            Dim tablaDetallePorCantidadSetEspeciales As EnumerableRowCollection(Of DataRow) = From row In DatosFactura.Tables(tablaDetalle) Where row("NumLinea") = nroLinea

            ' Comparar la cantidad con lo seleccionado (suma en LOTES/UBICACIONES)
            Dim countPorCantidad As Decimal = tablaDetallePorCantidadSetEspeciales.Sum(Function(r As DataRow) r.Field(Of Decimal)("Cantidad"))

            ' Determinar el color y aplicarlo.
            Dim colorEstado As Color = If(CantidadArtEspecial = countPorCantidad, Color.LightGreen, Color.Orange)

            PintarFilaEnGrid(campoTablaLinea, campoCeldaGrid, nroLinea, colorEstado)

        Next
    End Sub
    ''' <summary>
    ''' Re-aplica el pintado condicional (fondos y colores de texto) a filas específicas del DataGridView,
    ''' utilizado principalmente durante la carga de facturas parciales.
    ''' </summary>
    ''' <remarks>
    ''' REGLAS DE PINTADO APLICADAS (replicando CellPainting):
    ''' 1. <b>Filas de Combo:</b> Fondo verde (Color.FromArgb(230, 247, 233)).
    ''' 2. <b>Celdas Especiales:</b> Fondo verde/rojo mediante llamada a 'ProcesarArticulosEspeciales' y 'ProcesarArticulosPorCantidad' (para Serial, Imei, Lotes, Ubicaciones).
    ''' 3. <b>Artículos con Promoción/Descuento:</b> Fondo en la celda 'CodArticulo' (Color.FromArgb(252, 245, 220)).
    ''' </remarks>
    Private Sub PintarCeldasEspeciales(Optional LastIndiceArtcAgr As Integer = -1)

        ' ---  Combo ---
        Try
            ' Pinta las filas con combo
            For Each Row In (From r As DataGridViewRow In grd_articulos.Rows Where r.Cells("CodCombo").Value <> "").ToArray
                Row.DefaultCellStyle.BackColor = Color.FromArgb(230, 247, 233)
            Next
        Catch ex As Exception
        End Try

        '--- INICIO MANEJO DE CELDAS ESPECIALES ---
        ' Sólo si el objeto se maneja por seriales o imeis.
        If ConfigPOS.VentArticIMEI Or ConfigPOS.VentArticSerializado Then
            Try
                ' Serials and IMEIs are both read from the SERIAL table and differ only by the
                ' flag and column.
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
            Catch ex As Exception
            End Try
        End If

        ' --- CIERRE MANEJO ARTÍCULOS ESPECIALES ---
        '--- INICIO MANEJO ESPECIAL ARTÍCULOS PARCIALES ---
        Try
            ' --- Fondo Según Regla de descuento o promoción ---
            For Each Row In (From r As DataGridViewRow In grd_articulos.Rows Where (r.Cells("PorcDescuento").Value > 0 OrElse r.Cells("TienePromocion").Value <> "")).ToArray
                Row.Cells("CodArticulo").Style.BackColor = Color.FromArgb(252, 245, 220)
            Next
        Catch ex As Exception
        End Try
        '--- FIN MANEJO ESPECIAL ARTÍCULOS PARCIALES ---

        If LastIndiceArtcAgr > -1 Then
            ' Setting CurrentCell moves the focus to CodArticulo of that row. The next line
            ' scrolls it to the top.
            grd_articulos.CurrentCell = grd_articulos("CodArticulo", LastIndiceArtcAgr)
            grd_articulos.FirstDisplayedScrollingRowIndex = LastIndiceArtcAgr
        End If

    End Sub
    ''' <summary>
    ''' Comprueba y actualiza el estado visual de las celdas especiales (Serials, IMEIs) en el DataGridView.
    ''' Se ejecuta desde <see cref="PintarCeldasEspeciales"/> tras la carga parcial de facturas (para reflejar estados iniciales).
    ''' </summary>
    ''' <param name="campoTablaLinea">Nombre del campo booleano en la tabla LINE (ej. "ArtSerializado").</param>
    ''' <param name="campoCeldaGrid">Clave para leer datos del detalle en DatosFactura y referencia en la celda (ej. "Serial", "Imei").</param>
    ''' <param name="tablaDetalle">Clave de la tabla de detalle (ej. "SERIAL").</param>
    ''' <remarks>
    ''' Esta rutina es esencial para reflejar correctamente el estado de las filas recién cargadas al Grid desde una factura parcial.
    ''' Depende de ConfigPOS (para la lógica de agrupación) y la estructura de datos (LINE, SERIAL).
    ''' </remarks>
    Private Sub ProcesarArticulosEspeciales(campoTablaLinea As String, campoCeldaGrid As String, tablaDetalle As String)
        Dim RowsLine() As DataRow = DatosFactura.Tables("LINE").Select($"{campoTablaLinea} = True")
        'para cada fila de línea serializada...
        For Each rowL In RowsLine

            Dim nroLinea As Integer = CInt(rowL("NumLineas"))

            ' Lógica respecto a los Articulos que pueden llevar Serial, Imei.

            ' Comprobar la agrupación de artículos serializados, imeis, por Cantidad, no por fila.
            ' NOTA: esto no aplica para Lotes.
            If ConfigPOS.AgruparArtSerializados Then
                Dim CantidadArtEspecial As Decimal = rowL("Cantidad")
                Dim setEspeciales As Integer = (From row In DatosFactura.Tables(tablaDetalle)
                                                Where row("NumLinea") = nroLinea _
                                                AndAlso row(campoCeldaGrid).ToString.Trim <> ""
                                                ).Count
                ' This path uses SeaGreen and Crimson, unlike the LightGreen and Orange used by
                ' the Paint variants.
                Dim Estado As Color = If(CantidadArtEspecial = setEspeciales, Color.SeaGreen, Color.Crimson)
                PintarFilaEnGrid(campoTablaLinea, campoCeldaGrid, nroLinea, Estado)
                Continue For
            End If

            '¿El Serial o Imei que lleva el Artículo no está vacío? Verde; si está vacío, rojo.
            Dim estadoFila As Color = If(Not String.IsNullOrEmpty(rowL(campoCeldaGrid).ToString.Trim), Color.SeaGreen, Color.Crimson)
            PintarFilaEnGrid(campoTablaLinea, campoCeldaGrid, nroLinea, estadoFila)

        Next

    End Sub

    ''' <summary>
    ''' Comprueba y actualiza el estado visual de las celdas de cantidad (Lotes, Ubicaciones) en el DataGridView.
    ''' Se ejecuta desde <see cref="PintarCeldasEspeciales"/> tras la carga parcial de facturas (para reflejar estados iniciales).
    ''' </summary>
    ''' <param name="campoTablaLinea">Nombre del campo booleano en la tabla LINE (ej. "ArtPorLotes").</param>
    ''' <param name="campoCeldaGrid">Clave para leer datos del detalle en DatosFactura (ej. "ArtPorLotes", "Ubicacion").</param>
    ''' <param name="tablaDetalle">Clave de la tabla de detalle (ej. "LOTES", "UBICACIONES").</param>
    ''' <remarks>
    ''' Reemplaza la lógica de pintado por cantidad duplicada en PintarCeldasEspeciales.
    ''' </remarks>
    Private Sub ProcesarArticulosPorCantidad(campoTablaLinea As String, campoCeldaGrid As String, tablaDetalle As String)
        Dim RowsLine() As DataRow = DatosFactura.Tables("LINE").Select($"{campoTablaLinea} = True")

        For Each rowL In RowsLine
            Dim CantidadArtEspecial As Decimal = rowL("Cantidad")
            Dim nroLinea As Integer = CInt(rowL("NumLineas"))

            ' Obtener tabla de detalle (LOTES, UBICACIONES)
            Dim tablaDetallePorCantidadSetEspeciales As EnumerableRowCollection(Of DataRow) = From row In DatosFactura.Tables(tablaDetalle) Where row("NumLinea") = nroLinea

            ' Comparar la cantidad con lo seleccionado
            Dim countPorCantidad As Decimal = tablaDetallePorCantidadSetEspeciales.Sum(Function(r As DataRow) r.Field(Of Decimal)("Cantidad"))

            ' Determinar el color y aplicarlo.
            Dim colorEstado As Color = If(CantidadArtEspecial = countPorCantidad, Color.SeaGreen, Color.Crimson)
            PintarFilaEnGrid(campoTablaLinea, campoCeldaGrid, nroLinea, colorEstado)

        Next
    End Sub

End Class
