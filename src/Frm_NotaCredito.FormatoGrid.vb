' Sets up and custom-draws the item grid of the credit note form. Darformato hides every column,
' then shows a fixed sequence of them. A running counter gives each shown column its DisplayIndex,
' the USD or local-currency variant of each amount is picked from the display-currency combo, and
' inventory-tracking columns are dropped for "Financiera" notes. The CellPainting handler draws
' each cell itself: the background by priority, a red marker on the last modified row, a
' three-line description, right-aligned amounts and SI/NO/N/A badges. For the badge columns it
' first runs helpers that compare line quantities in the "LINE" table against detail tables and
' pass green or orange to PintarFilaEnGrid. Double-click and Enter both call
' ModificarCeldaSeleccionada.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports EVSAZA.ModuloCreacionArticulos
Imports System.Security.Cryptography
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports EVSAZA.Globales
Imports System.Net.Http
Imports KLK_ComponentesVisuales

Partial Public Class Frm_NotaCredito
    Inherits System.Windows.Forms.Form

    'Aqui solo coloco las variables que se encuentran en todas las partes
    ' Vista DataGrid
    ' ---------------
    ' Variable que indica el indice del ultimo elemento que fue victima de alguna modificacion,
    ' por cambio de cantidad, precio, etc, sin embargo si se indica -1 es porque se esta tomando toda la lista

    Private Sub Darformato()
        'Esta funcion solo se usa para darle formato a las columas y ajustar la Vista del DataGridView  
        'Primera accion exportante, ocultar las columnas
        For i As Integer = 0 To grd_articulos.Columns.Count - 1
            ' Every column starts hidden, whatever columns the bound source brings, so only the
            ' columns re-enabled below appear.
            grd_articulos.Columns(i).Visible = False
        Next
        For Each Columna As DataGridViewColumn In grd_articulos.Columns
            Columna.Visible = False
        Next

        'Configurar la barra de desplazamiento
        grd_articulos.ScrollBars = ScrollBars.Both

        'Definir el contador de columnas visibles
        Dim ContColumnas As Integer = 0

        'Extraer la moneda en la que se esta realizando la nota credito, siempre tiene que ser la misma para todos los articulos
        Dim TrabajandoEnMonedaSecundaria As Boolean = Cbo_MonedaVisualizacion.Text.Trim.ToUpper = "USD"

        'Columna Codigo Articulo
        Dim ColCodArticulo As DataGridViewColumn = grd_articulos.Columns("CodArticulo") 'Este nombre debe ser como tal, no se puede cambiar
        ' ContColumnas works as the next free display slot. Each shown column takes its current
        ' value and then increments it, so the on-screen order follows the order of the blocks in
        ' this method.
        ColCodArticulo.Visible = True
        ColCodArticulo.DisplayIndex = ContColumnas
        ColCodArticulo.Width = 125
        ColCodArticulo.MinimumWidth = 100
        ColCodArticulo.HeaderText = "Código Art."
        ContColumnas += 1

        'Descripcion
        Dim ColDesc As DataGridViewColumn = grd_articulos.Columns("Descripcion")
        ColDesc.Visible = True
        ColDesc.DisplayIndex = ContColumnas
        ColDesc.HeaderText = "Descripción"
        ' Fill makes the description take whatever width is left over, while MinimumWidth 350
        ' keeps it readable. With ScrollBars set to Both, the grid scrolls horizontally once the
        ' fixed widths plus 350 exceed its width.
        ColDesc.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        ColDesc.MinimumWidth = 350
        ContColumnas += 1

        'Cantidad
        Dim ColCant As DataGridViewColumn = grd_articulos.Columns("Cantidad")
        ColCant.Visible = True
        ColCant.DisplayIndex = ContColumnas
        ColCant.Width = 85
        ColCant.HeaderText = "Cant."
        ColCant.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' The format is built from configuration, e.g. NumDecimalesCantidad = 3 gives "N3", so a
        ' quantity of 2.5 shows with three decimals and group separators.
        ColCant.DefaultCellStyle.Format = "N" & ConfigPOS.Interfaces.NumDecimalesCantidad
        ContColumnas += 1

        'Unidad de medida
        If ConfigPOS.VentaPorUndMed = True AndAlso Not Cbo_TipoNotaCredito.Text = "Financiera" Then
            ' Shown only when selling by unit of measure is enabled and the note is not
            ' Financiera. The counter advances only inside the block, so hiding this column leaves
            ' no gap in the display order.
            Dim ColUndMedVenta As DataGridViewColumn = grd_articulos.Columns("ArtUMVenta")
            ColUndMedVenta.Visible = True
            ColUndMedVenta.DisplayIndex = ContColumnas
            ColUndMedVenta.Width = 80
            ColUndMedVenta.HeaderText = "Und. Med."
            ContColumnas += 1
        End If

        'Porcentaje Descuento
        Dim ColPorcDescuento As DataGridViewColumn = grd_articulos.Columns("PorcDescuento")
        ColPorcDescuento.Visible = True
        ColPorcDescuento.DisplayIndex = ContColumnas
        ColPorcDescuento.Width = 70
        ColPorcDescuento.HeaderText = "% Desc"
        ContColumnas += 1

        'Precio
        If TrabajandoEnMonedaSecundaria Then
            ' In USD mode only the USD price is shown and the local price is hidden, so both
            ' columns compete for the same display slot.
            grd_articulos.Columns("PrecioUSD").Visible = True
            grd_articulos.Columns("PrecioUSD").DisplayIndex = ContColumnas
            grd_articulos.Columns("PrecioUSD").Width = 95
            grd_articulos.Columns("PrecioUSD").MinimumWidth = 95
            grd_articulos.Columns("PrecioUSD").HeaderText = "Precio USD"

            grd_articulos.Columns("Precio").Visible = False

            grd_articulos.Columns("PrecioUSD").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Else
            grd_articulos.Columns("Precio").Visible = True
            grd_articulos.Columns("Precio").DisplayIndex = ContColumnas
            grd_articulos.Columns("Precio").Width = 95
            grd_articulos.Columns("Precio").MinimumWidth = 95
            grd_articulos.Columns("Precio").HeaderText = "Precio"

            grd_articulos.Columns("PrecioUSD").Visible = False

            grd_articulos.Columns("Precio").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If

        ' Both price columns get N2 whichever one is visible, so their formats stay set when the
        ' currency changes and this method runs again.
        grd_articulos.Columns("PrecioUSD").DefaultCellStyle.Format = "N2"
        grd_articulos.Columns("Precio").DefaultCellStyle.Format = "N2"
        ' The counter moves once, outside the If, because exactly one of the two price columns is
        ' shown.
        ContColumnas += 1

        'Sub total linea
        If TrabajandoEnMonedaSecundaria Then
            ' Same pair pattern as the price: the line subtotal without tax is shown in either USD
            ' or local currency, never both.
            grd_articulos.Columns("TotalLineaUSD").Visible = True
            grd_articulos.Columns("TotalLineaUSD").DisplayIndex = ContColumnas
            grd_articulos.Columns("TotalLineaUSD").Width = 95
            grd_articulos.Columns("TotalLineaUSD").MinimumWidth = 95
            grd_articulos.Columns("TotalLineaUSD").HeaderText = "SubT. Linea USD"

            grd_articulos.Columns("TotalLinea").Visible = False

            grd_articulos.Columns("TotalLineaUSD").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Else
            grd_articulos.Columns("TotalLinea").Visible = True
            grd_articulos.Columns("TotalLinea").DisplayIndex = ContColumnas
            grd_articulos.Columns("TotalLinea").Width = 95
            grd_articulos.Columns("TotalLinea").MinimumWidth = 95
            grd_articulos.Columns("TotalLinea").HeaderText = "SubTotal Linea"

            grd_articulos.Columns("TotalLineaUSD").Visible = False

            grd_articulos.Columns("TotalLinea").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If

        grd_articulos.Columns("TotalLineaUSD").DefaultCellStyle.Format = "N2"
        grd_articulos.Columns("TotalLinea").DefaultCellStyle.Format = "N2"

        ContColumnas += 1

        'Columna con el monto de impuesto
        If TrabajandoEnMonedaSecundaria Then
            ' Tax amount pair: IVAUSD in USD mode, MontoImpuesto otherwise. CellPainting draws
            ' both with right alignment and N2.
            grd_articulos.Columns("IVAUSD").Visible = True
            grd_articulos.Columns("IVAUSD").DisplayIndex = ContColumnas
            grd_articulos.Columns("IVAUSD").Width = 95
            grd_articulos.Columns("IVAUSD").MinimumWidth = 95
            grd_articulos.Columns("IVAUSD").HeaderText = "Imp. USD"
            grd_articulos.Columns("IVAUSD").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            grd_articulos.Columns("MontoImpuesto").Visible = False
        Else
            grd_articulos.Columns("MontoImpuesto").Visible = True
            grd_articulos.Columns("MontoImpuesto").DisplayIndex = ContColumnas
            grd_articulos.Columns("MontoImpuesto").Width = 95
            grd_articulos.Columns("MontoImpuesto").MinimumWidth = 95
            grd_articulos.Columns("MontoImpuesto").HeaderText = "Impuesto"

            grd_articulos.Columns("MontoImpuesto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            grd_articulos.Columns("IVAUSD").Visible = False
        End If

        grd_articulos.Columns("IVAUSD").DefaultCellStyle.Format = "N2"
        grd_articulos.Columns("MontoImpuesto").DefaultCellStyle.Format = "N2"

        ContColumnas += 1

        'Total linea con impuesto
        If TrabajandoEnMonedaSecundaria Then
            ' Line total including tax. These two column names are also listed in CellPainting's
            ' numeric case, which does the actual drawing.
            grd_articulos.Columns("VistaTotalLineaConImpUsd").Visible = True
            grd_articulos.Columns("VistaTotalLineaConImpUsd").DisplayIndex = ContColumnas
            grd_articulos.Columns("VistaTotalLineaConImpUsd").Width = 95
            grd_articulos.Columns("VistaTotalLineaConImpUsd").MinimumWidth = 95
            grd_articulos.Columns("VistaTotalLineaConImpUsd").HeaderText = "T. Linea USD"

            grd_articulos.Columns("VistaTotalLineaConImp").Visible = False

            grd_articulos.Columns("VistaTotalLineaConImpUsd").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Else
            grd_articulos.Columns("VistaTotalLineaConImp").Visible = True
            grd_articulos.Columns("VistaTotalLineaConImp").DisplayIndex = ContColumnas
            grd_articulos.Columns("VistaTotalLineaConImp").Width = 95
            grd_articulos.Columns("VistaTotalLineaConImp").MinimumWidth = 95
            grd_articulos.Columns("VistaTotalLineaConImp").HeaderText = "Total Linea"

            grd_articulos.Columns("VistaTotalLineaConImpUsd").Visible = False

            grd_articulos.Columns("VistaTotalLineaConImp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If

        grd_articulos.Columns("VistaTotalLineaConImpUsd").DefaultCellStyle.Format = "N2"
        grd_articulos.Columns("VistaTotalLineaConImp").DefaultCellStyle.Format = "N2"

        ContColumnas += 1

        'Lotes
        If ConfigPOS.ManejaLotes AndAlso Not Cbo_TipoNotaCredito.Text = "Financiera" Then
            ' Lots, serial and IMEI columns each depend on their own configuration flag, and all
            ' three are suppressed for Financiera notes.
            Dim ColArtPorLotes As DataGridViewColumn = grd_articulos.Columns("ArtPorLotes")
            ColArtPorLotes.Visible = True
            ColArtPorLotes.DisplayIndex = ContColumnas
            ColArtPorLotes.Width = 70
            ColArtPorLotes.HeaderText = "Lotes"
            ContColumnas += 1
        End If

        'Serial
        If ConfigPOS.VentArticSerializado AndAlso Not Cbo_TipoNotaCredito.Text = "Financiera" Then
            Dim ColSerial As DataGridViewColumn = grd_articulos.Columns("Serial")
            ColSerial.Visible = True
            ColSerial.DisplayIndex = ContColumnas
            ColSerial.Width = 70
            ColSerial.HeaderText = "Serial"
            ContColumnas += 1
        End If

        'IMEI
        If ConfigPOS.VentArticIMEI AndAlso Not Cbo_TipoNotaCredito.Text = "Financiera" Then
            Dim ColIMEI As DataGridViewColumn = grd_articulos.Columns("Imei")
            ColIMEI.Visible = True
            ColIMEI.DisplayIndex = ContColumnas
            ColIMEI.Width = 70
            ColIMEI.HeaderText = "IMEI"
            ContColumnas += 1
        End If

        ' ***********************************************************************************************
        ' NOTA SOBERANA  PARA DEVOLUCION MULTIALMACEN: ME DISCULPO CONMIGO EN EL FUTURO, PERO SERA PROBLEMA DEL FUTURO Y NO DE AHORA 
        ' MAS NOTAS SORAS:   HABILITAR HASTA QUE SE QUITE O MANEJE BIEN LO DE ENLACE DE COLUMNAS PREFORMA-VENTA 
        ' QUE NO ES CADA COLUMNA PERVENTA SU COMPLEMENTO EN PREFORMA SINO QUE ES AL REVES 
        If Frm_Main.CajaAlmacen.Tables(0).Rows.Count > 1 AndAlso Not Cbo_TipoNotaCredito.Text = "Financiera" Then
            ' The warehouse column appears only when the first table of Frm_Main.CajaAlmacen has
            ' more than one row and the note is not Financiera.
            Dim ColCodigoAlmacen As DataGridViewColumn = grd_articulos.Columns("CodigoAlmacen")
            ColCodigoAlmacen.Visible = True
            ColCodigoAlmacen.DisplayIndex = ContColumnas
            ColCodigoAlmacen.Width = 70
            ColCodigoAlmacen.HeaderText = "Almacen"
            ColCodigoAlmacen.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            ContColumnas += 1
        End If

        ' Valida los textos correspondientes para el botón de guardado (dependiendo del tipo de documento a devolver    )    
        If Chk_DevolucionNotaEntrega.Checked = True Then
            ' Only the displayed shortcut label is set here. DevolucionNotaEntrega is checked
            ' first, so if both boxes are checked the label is F9.
            Btn_guardar.ShortcutText = "F9"
        ElseIf Chk_NCManual.Checked = True Then
            Btn_guardar.ShortcutText = "F12"
        Else
            Btn_guardar.ShortcutText = "F2"
        End If


        'Codigo ISLR
        Dim ColCodRetISLR As DataGridViewColumn = grd_articulos.Columns("CodRetISLR")
        ' Visible only for a retention agent on a Financiera note. DisplayIndex is still assigned
        ' and the counter still advances when the column is hidden, so it always uses a slot.
        ColCodRetISLR.Visible = AgenteRetencionISLR AndAlso Cbo_TipoNotaCredito.Text = "Financiera" 'Solo se muestra esta columna cuando soy un AGENTE DE RETENCION
        ColCodRetISLR.DisplayIndex = ContColumnas
        ColCodRetISLR.Width = 70
        ColCodRetISLR.HeaderText = "Cod.ISLR"
        ContColumnas += 1

        'Codigo RRMM
        Dim ColCodRetRRMM As DataGridViewColumn = grd_articulos.Columns("CodRetRRMM")
        ' Same rule as the ISLR column, driven by AgenteRetencionMunicipal instead.
        ColCodRetRRMM.Visible = AgenteRetencionMunicipal AndAlso Cbo_TipoNotaCredito.Text = "Financiera" 'Solo se muestra esta columna cuando soy un AGENTE DE RETENCION
        ColCodRetRRMM.DisplayIndex = ContColumnas
        ColCodRetRRMM.Width = 70
        ColCodRetRRMM.HeaderText = "Cod.RRMM"
        ContColumnas += 1

        'Ajustar el alto de las filas
        grd_articulos.RowTemplate.Height = 53

        'Ordenar la grilla por el numero de linea
        Try : grd_articulos.Sort(grd_articulos.Columns("NumLineas"), ComponentModel.ListSortDirection.Ascending) : Catch : End Try

    End Sub


    ''' <summary>
    ''' Owner-draws data cells of the item grid and leaves headers to the grid. Every branch sets
    ''' e.Handled, and any exception hands the cell back to default painting.
    ''' </summary>
    Private Sub grd_articulos_CellPainting(sender As Object, e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles grd_articulos.CellPainting
        ' ========================================
        ' PINTADO PERSONALIZADO DE CELDAS DEL GRID
        ' ========================================
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then
            ' Header rows and the row-header column have a negative index; Handled = False lets
            ' the grid draw them itself.
            e.Handled = False
            Return
        End If

        Dim familiaFuente As String = "Segoe UI"
        Dim grid = CType(sender, DataGridView)
        Dim row = grid.Rows(e.RowIndex)
        Dim g = e.Graphics
        Dim colName = grid.Columns(e.ColumnIndex).Name

        ' The Graphics object belongs to the grid's paint pass, so its smoothing and text modes
        ' are saved here and restored both after drawing and in the Catch.
        Dim smoothingModeOriginal = g.SmoothingMode
        Dim textRenderingOriginal = g.TextRenderingHint
        g.SmoothingMode = SmoothingMode.AntiAlias
        g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit

        ' Selection state drives both the background and every text brush below.
        Dim isSelected = e.State.HasFlag(DataGridViewElementStates.Selected)

        ' --- LÓGICA DE FONDO ---
        Dim tienePromocion As Boolean = False
        Dim esComboHijo As Boolean = False
        Dim permiteAplicarCantidades As Boolean = True ' Variable de bloqueo de cantidades en artículos relacionados
        ' A non-empty CodCombo marks the row as part of a combo. A null cell yields Nothing
        ' through ?., which IsNullOrEmpty treats as empty.
        Dim codCombo As String = row.Cells("CodCombo").Value?.ToString()
        esComboHijo = Not String.IsNullOrEmpty(codCombo) AndAlso codCombo <> ""

        If colName = "CodArticulo" Then
            ' Promotion is worked out only for the code cell. A row counts as promoted if
            ' TienePromocion holds any text or PorcDescuento is above zero, e.g. no promo id with
            ' a 5% discount still counts.
            Dim PromoId As String = row.Cells("TienePromocion").Value?.ToString()
            Dim descuento As Decimal = 0
            If Not IsDBNull(row.Cells("PorcDescuento").Value) Then
                descuento = CType(row.Cells("PorcDescuento").Value, Decimal)
            End If
            tienePromocion = ((Not String.IsNullOrEmpty(PromoId) AndAlso PromoId <> "") OrElse (descuento > 0))
        End If

        ' ========================================
        ' PRIORIDAD: Selección > CODCOMBO > Promoción
        ' ========================================
        Dim cellBackColor As Color
        ' Priority: a selected row is light blue in every column, a combo child row is green in
        ' every column, and promotion tints only the code cell yellow.
        If isSelected Then
            ' NIVEL 1: Selección del usuario (máxima prioridad)
            cellBackColor = Color.FromArgb(225, 240, 255)
        ElseIf esComboHijo Then
            ' NIVEL 2: Es un artículo de combo (Back Verde)
            cellBackColor = Color.FromArgb(230, 247, 233)
        ElseIf colName = "CodArticulo" AndAlso tienePromocion Then
            ' NIVEL 3: Promoción (solo en columna CodArticulo)
            cellBackColor = Color.FromArgb(252, 245, 220)
        Else
            cellBackColor = Color.White
        End If

        ' Colores de texto segun la fila este seleccionada o no
        Dim brushTitulo As Brush = If(isSelected, Brushes.DarkGreen, Brushes.Black)
        ' Secondary texts (unit, barcode, code) switch to stronger colours on selection so they
        ' stay readable on the blue background.
        Dim brushProveedor As Brush = If(isSelected, Brushes.MediumBlue, Brushes.DarkGray)
        Dim brushBarra As Brush = If(isSelected, Brushes.Red, Brushes.MidnightBlue)
        Dim brushCodigo As Brush = If(isSelected, Brushes.Red, Brushes.DarkGray)

        Try
            ' --- FONDO ---
            Using backgroundBrush As New SolidBrush(cellBackColor)
                ' The background fills the whole cell first, and the border is painted after it so
                ' the fill does not cover it.
                g.FillRectangle(backgroundBrush, e.CellBounds)
            End Using

            ' --- BORDES NORMALES ---
            e.Paint(e.CellBounds, DataGridViewPaintParts.Border)
            ' Pintar borde izquierdo rojo para el último item modificado
            If e.RowIndex = UltimoIndiceGrdAgregadoModificado AndAlso e.ColumnIndex = grid.Columns.GetFirstColumn(DataGridViewElementStates.Visible).Index Then
                ' A 4-pixel red strip marks the first visible column of the row matching
                ' UltimoIndiceGrdAgregadoModificado. When that index is -1 no row matches, because
                ' RowIndex is at least 0 here.
                g.FillRectangle(Brushes.Red, New Rectangle(e.CellBounds.Left, e.CellBounds.Top, 4, e.CellBounds.Height))
            End If

            Select Case colName

                Case "CodArticulo"
                    ' The code is drawn at a fixed offset of 6,15 from the cell corner rather than
                    ' centered, so it lines up near the description's first line.
                    Using fuenteCodigo As New Font(familiaFuente, 9.0!, FontStyle.Bold)
                        g.DrawString(row.Cells("CodArticulo").Value?.ToString(),
                                     fuenteCodigo, brushCodigo,
                                     e.CellBounds.Left + 6, e.CellBounds.Top + 15)
                    End Using
                    ' Marking the event handled stops the grid from drawing its own content over
                    ' the custom text.
                    e.Handled = True

                Case "Descripcion"
                    g.SmoothingMode = SmoothingMode.AntiAlias
                    Dim descripcion As String = row.Cells("Descripcion").Value?.ToString()

                    ' Fuentes y tamaños   
                    Using fontTitulo As New Font(familiaFuente, 10.0!, FontStyle.Bold),
                          fontSmall As New Font(familiaFuente, 9.0!),
                          fontBarra As New Font(familiaFuente, 10.0!)

                    ' --- CALCULAR ANCHO Y POSICIÓN VERTICAL ---
                    Dim maxWidth = e.CellBounds.Width - 10
                    ' The block height of 60 is used to center the three text lines vertically.
                    ' With row height 53 and Top = 100, startY = CInt(100 + (53 - 60) / 2) =
                    ' CInt(96.5) = 96, which rounds to the even value, so the lines start slightly
                    ' above the cell top.
                    Dim alturaBloque = 60 ' Altura aproximada total de todas las líneas
                    Dim startY As Integer = CInt(e.CellBounds.Top + (e.CellBounds.Height - alturaBloque) / 2)

                    ' --- DESCRIPCIÓN ---
                    Dim rectNombre As New Rectangle(e.CellBounds.Left + 5, startY + 2, maxWidth, 22)

                    ' --- FORMATO PARA RECORTAR TEXTO ---
                    Using stringFormatTrim As New StringFormat() With {
        .Trimming = StringTrimming.EllipsisCharacter,
        .FormatFlags = StringFormatFlags.NoWrap
    }

                    ' Only the description is confined to a 22-pixel rectangle and cut with an
                    ' ellipsis. The unit and barcode below are drawn at points without clipping,
                    ' at startY+18 and startY+36.
                    g.DrawString(descripcion, fontTitulo, brushTitulo, rectNombre, stringFormatTrim)

                    ' --- UNIDAD DE MEDIDA ---
                    g.DrawString(row.Cells("ArtUMVenta").Value?.ToString(), fontSmall, brushProveedor,
                                 e.CellBounds.Left + 5, startY + 18)

                    ' --- CÓDIGO DE BARRAS ---
                    g.DrawString(row.Cells("CodBarra").Value?.ToString(), fontBarra, brushBarra,
                                 e.CellBounds.Left + 5, startY + 36)
                    End Using
                    End Using

                    e.Handled = True

                ' One branch draws all amount and quantity columns, visible or not, right-aligned
                ' in bold.
                Case "Cantidad", "Precio", "PrecioUSD", "PorcDescuento", "MontoImpuesto", "IVAUSD", "TotalLinea", "TotalLineaUSD", "VistaTotalLineaConImpUsd", "VistaTotalLineaConImp"

                    ' Configurar alineación y formato
                    Dim formatStr As String
                    ' Cantidad follows the configured decimals; every other column here uses two
                    ' decimals.
                    If colName = "Cantidad" Then
                        formatStr = $"N{ConfigPOS.Interfaces.NumDecimalesCantidad}" ' Usa la configuración dinámica
                    ElseIf colName = "PorcDescuento" Then
                        formatStr = "N2"
                    Else
                        formatStr = "N2"
                    End If
                    ' A DBNull cell is drawn as 0. A value CDec cannot convert raises an
                    ' exception, and the Catch then hands the cell to default painting.
                    Dim cellValue As Decimal = If(IsDBNull(row.Cells(colName).Value), 0D, CDec(row.Cells(colName).Value))

                    ' --- CONFIGURAR EL STRING FORMAT (El secreto es la alineación) ---
                    Using fmt As New StringFormat() With {
        .Alignment = StringAlignment.Far, ' Lo inclina hacia la derecha
        .LineAlignment = StringAlignment.Center
    }

                    ' CONFIGURAR BRUSH PERSONALIZADO PARA DESCUENTO
                    Dim fontColor As Brush = brushTitulo ' Color por defecto (negro/título)
                    If colName = "PorcDescuento" Then
                        fontColor = Brushes.DarkGreen ' Color verde para descuentos
                    End If

                    Using fuenteValor As New Font(familiaFuente, 9.0!, FontStyle.Bold)
                        ' The discount gets a percent sign, e.g. 12.5 is drawn as "12.50%" in dark
                        ' green.
                        Dim valor As String = cellValue.ToString(formatStr) & If(colName = "PorcDescuento", "%", "")
                        ' Agregar un pequeño padding visual dibujando en un rectángulo un poco más pequeño que el CellBounds original
                        Dim newRectangle As Rectangle = e.CellBounds
                        ' Inflate(-8, 0) shrinks the rectangle by 8 pixels on each side, so
                        ' right-aligned text stays 8 pixels off the border.
                        newRectangle.Inflate(-8, 0)
                        g.DrawString(valor, fuenteValor, fontColor, newRectangle, fmt)
                    End Using
                    End Using
                    e.Handled = True

                Case "Serial", "Imei", "ArtPorLotes", "Ubicacion"

                    ' --- MANEJO DE COLUMNAS ESPECIALES ---
                    If colName = "Serial" Then
                        ' Each paint of one of these cells runs a helper that walks every flagged
                        ' line of the LINE table, not just this row. Serial and IMEI both pass the
                        ' "SERIAL" detail table.
                        ProcesarArticulosEspecialesPaint("ArtSerializado", "Serial", "SERIAL")
                    ElseIf colName = "Imei" Then
                        ProcesarArticulosEspecialesPaint("ArtIMEI", "Imei", "SERIAL")
                    ElseIf colName = "ArtPorLotes" Then
                        ProcesarArticulosPorCantidadPaint("ArtPorLotes", "ArtPorLotes", "LOTES")
                    ElseIf colName = "Ubicacion" Then
                        ProcesarArticulosPorCantidadPaint("RequiereUbicacion", "Ubicacion", "UBICACIONES")
                    End If

                    ' --- PINTAR LA CELDA SEGÚN EL ESTADO ---
                    Dim brushFondo As Brush = Brushes.LightGray
                    Dim textoEstado As String = "N/A"
                    Dim brushTexto As Brush = Brushes.DimGray

                    ' The badge reads the cell's Style.BackColor: LightGreen shows a green SI,
                    ' Orange shows a red NO, and any other colour keeps the grey N/A.
                    Select Case row.Cells(colName).Style.BackColor
                        Case Color.LightGreen
                            brushFondo = Brushes.SeaGreen
                            textoEstado = "SI"
                            brushTexto = Brushes.White
                        Case Color.Orange
                            brushFondo = Brushes.Crimson
                            textoEstado = "NO"
                            brushTexto = Brushes.White
                    End Select

                    ' The badge is 22 pixels tall, centered vertically and inset 8 pixels on each
                    ' side, e.g. a 70-pixel cell gives a 54-pixel badge.
                    Dim rectBadge As New Rectangle(
        e.CellBounds.Left + 8,
        e.CellBounds.Top + (e.CellBounds.Height - 22) \ 2,
        e.CellBounds.Width - 16,
        22)

                    g.FillRectangle(brushFondo, rectBadge)

                    Using formatoEstado As New StringFormat() With {
        .Alignment = StringAlignment.Center,
        .LineAlignment = StringAlignment.Center
    }

                    Using fuenteEstado As New Font(familiaFuente, 7.5!, FontStyle.Bold)
                        g.DrawString(textoEstado, fuenteEstado, brushTexto, rectBadge, formatoEstado)
                    End Using
                    End Using

                    e.Handled = True

                Case Else
                    ' Every other column, such as unit, warehouse or retention codes, keeps the
                    ' grid's own content drawing on top of the custom background. Handled is still
                    ' set so the grid does not repaint that background.
                    e.PaintContent(e.CellBounds)
                    e.Handled = True
            End Select

            ' Restores the caller's rendering modes so later cells and grid parts paint as usual.
            g.SmoothingMode = smoothingModeOriginal
            g.TextRenderingHint = textRenderingOriginal

        Catch ex As Exception
            g.SmoothingMode = smoothingModeOriginal
            g.TextRenderingHint = textRenderingOriginal
            ' After a drawing failure the grid paints the cell by its default rules.
            e.Handled = False
        End Try
    End Sub
    ''' <summary>
    ''' Colours the serial or IMEI status of every line whose flag column is True. With
    ''' AgruparArtSerializados on, a line is green only when its quantity equals the number of
    ''' detail rows sharing its NumLineas. Otherwise the line is green when the grid field holds
    ''' non-empty text other than "true".
    ''' </summary>
    Private Sub ProcesarArticulosEspecialesPaint(campoTablaLinea As String, campoCeldaGrid As String, tablaDetalle As String)
        '#######################################################################################################
        Dim drSeries As DataRow() = DatosNotaCredito.Tables("LINE").Select($"{campoTablaLinea} = True")

        For Each dr As DataRow In drSeries
            Dim idLinea As Integer = CInt(dr.Item("NumLineas"))

            If ConfigPOS.AgruparArtSerializados Then
                ' --- COMPARAR CANTIDAD VS NÚMERO DE SERIALES ---
                Dim cantidadArticulo As Decimal = CDec(dr.Item("Cantidad"))
                ' The count is an Integer compared with a Decimal quantity, e.g. 3.0 against 3
                ' matches, 3 against 2 gives orange, and a fractional quantity never matches.
                Dim numeroSeriales As Integer = DatosNotaCredito.Tables(tablaDetalle).
                                                AsEnumerable.
                                                Count(Function(r) CInt(r("NumLineas")) = idLinea)

                ' Si coincide cantidad con números de serial, pintar verde, sino naranja
                Dim colorSerial As Color = If(cantidadArticulo = numeroSeriales,
                                             Color.LightGreen,
                                             Color.Orange)


                ' --- PINTAR CELDA ---
                PintarFilaEnGrid(campoTablaLinea, campoCeldaGrid, idLinea, colorSerial)
            Else
                ' --- COMPORTAMIENTO NORMAL (SI NO ESTÁ HABILITADO AGRUPAR) ---
                Dim colorCelda = If(Not String.IsNullOrEmpty(dr.Item(campoCeldaGrid).ToString.Trim) AndAlso dr.Item(campoCeldaGrid).ToString.ToLower <> "true", Color.LightGreen, Color.Orange)
                ' The non-grouped rule ignores the detail table, so only the line's own field
                ' decides the colour.
                PintarFilaEnGrid(campoTablaLinea, campoCeldaGrid, idLinea, colorCelda)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Colours lot or location status by quantity, not by row count. A line is green when the
    ''' Cantidad values of its detail rows add up to its own quantity.
    ''' </summary>
    Private Sub ProcesarArticulosPorCantidadPaint(campoTablaLinea As String, campoCeldaGrid As String, tablaDetalle As String)
        '#######################################################################################################
        Dim drSeries As DataRow() = DatosNotaCredito.Tables("LINE").Select($"{campoTablaLinea} = True")

        For Each dr As DataRow In drSeries

            ' e.g. a line of 5 with lot rows of 2 and 3 sums to 5 and is green, while only the row
            ' of 2 gives orange. A line with no detail rows sums to 0.
            Dim CantidadArticulo = CDec(dr.Item("Cantidad"))
            Dim idLinea As Integer = CInt(dr.Item("NumLineas"))

            ' Validar cantidades
            Dim Cantitxlineas = DatosNotaCredito.Tables(tablaDetalle).
                                AsEnumerable.
                                Where(Function(r) CInt(r("NumLineas")) = idLinea).
                                Sum(Function(r) r.Field(Of Decimal)("Cantidad"))


            ' --- PINTAR CELDA ---
            Dim colorCelda = If(CantidadArticulo = Cantitxlineas, Color.LightGreen, Color.Orange)
            ' The colour goes to PintarFilaEnGrid, and CellPainting later turns it into the SI or
            ' NO badge.
            PintarFilaEnGrid(campoTablaLinea, campoCeldaGrid, idLinea, colorCelda)
        Next
    End Sub

    ''' <summary>
    ''' A double-click on any cell starts the same edit path that the Enter key uses.
    ''' </summary>
    Private Sub grd_articulos_CellDoubleClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd_articulos.CellDoubleClick
        ModificarCeldaSeleccionada()
    End Sub

    ''' <summary>
    ''' Enter is caught here to edit the selected cell; other keys keep the grid's normal handling.
    ''' </summary>
    Private Sub grd_articulos_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles grd_articulos.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter

                ' Edits go through ModificarCeldaSeleccionada from both Enter and double-click, so
                ' both paths behave the same.
                ModificarCeldaSeleccionada()
        End Select
    End Sub


End Class
