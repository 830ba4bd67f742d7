' Configures and custom-draws the debit note's item grid, grd_articulos. Darformato hides every
' column, then shows and orders the needed ones based on the display currency, the note type and
' the ConfigPOS switches. grd_articulos_CellPainting draws each data cell itself: a background
' colour chosen by priority, a marker on the last edited row, and text or badges for each column.
' For the serial, IMEI, lot and location columns, the handler first calls the two Procesar
' helpers. These compare each flagged line in the LINE table with its detail table and pass
' LightGreen or Orange to PintarFilaEnGrid, and the handler then reads the cell's back colour back
' to pick the badge.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Imports EVSAZA.Globales
Imports InterconectadosLib
Imports CrystalDecisions.ReportSource
Imports System.Drawing

Partial Public Class Frm_NotaDebito
    Inherits System.Windows.Forms.Form

#Region "Metodos Privados"

    ''' <summary>
    ''' Sets up the item grid's columns. It hides everything, then shows columns one by one, giving
    ''' each the next display slot from IndiceColVisible so the visible ones sit side by side in a
    ''' fixed order. It must run again after the currency or note type combo changes, because both
    ''' choices are read here.
    ''' </summary>
    Private Sub Darformato()
        Dim VerColumnasUSD As Boolean
        'Se Definen los Tamaños y codigos de columnas del Grid
        For i = 0 To grd_articulos.Columns.Count - 1
            grd_articulos.Columns(i).Visible = False
        Next
        For Each col As DataGridViewColumn In grd_articulos.Columns
            col.Visible = False
        Next

        grd_articulos.ScrollBars = ScrollBars.Both

        ' The display currency is USD only when the combo text, trimmed and upper-cased, equals
        ' "USD". This decides whether each money column is shown in its local or its USD version.
        VerColumnasUSD = (Cbo_MonedaVisualizacion.Text.Trim().ToUpper = "USD")
        ' Counts display positions. For example, CodArticulo gets 0, Descripcion 1 and Cantidad 2.
        Dim IndiceColVisible As Integer = 0

        With grd_articulos.Columns("CodArticulo")
            .Visible = True
            .DisplayIndex = IndiceColVisible
            .Width = 125
            .MinimumWidth = 100
            .HeaderText = "Código Art."
        End With
        IndiceColVisible += 1

        With grd_articulos.Columns("Descripcion")
            .Visible = True
            .DisplayIndex = IndiceColVisible
            .HeaderText = "Descripción"
            ' Fill mode lets the description take whatever width the fixed-width columns leave,
            ' but never less than 350 pixels.
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .MinimumWidth = 350
        End With
        IndiceColVisible += 1

        With grd_articulos.Columns("Cantidad")
            .Visible = True
            .DisplayIndex = IndiceColVisible
            .Width = 85
            .HeaderText = "Cant."
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ' The quantity format follows the configured number of quantity decimals; a setting of
            ' 3 gives "N3", so 2.5 shows as 2.500.
            .DefaultCellStyle.Format = "N" & ConfigPOS.Interfaces.NumDecimalesCantidad
        End With
        IndiceColVisible += 1

        ' The unit column is shown only when selling by unit of measure is enabled and the note
        ' type is not "Financiera". When it is shown, PorcDescuento moves from slot 3 to slot 4.
        If ConfigPOS.VentaPorUndMed AndAlso Cbo_TipoNotaDebito.Text <> "Financiera" Then
            With grd_articulos.Columns("ArtUMVenta")
                .Visible = True
                .DisplayIndex = IndiceColVisible
                .Width = 80
                .HeaderText = "Und. Med."
            End With
            IndiceColVisible += 1
        End If

        With grd_articulos.Columns("PorcDescuento")
            .Visible = True
            .DisplayIndex = IndiceColVisible
            .Width = 70
            .HeaderText = "% Desc"
        End With
        IndiceColVisible += 1

        ' Only one column of each local/USD pair is shown, and both take the same display slot.
        If VerColumnasUSD Then
            grd_articulos.Columns("PrecioUSD").Visible = True
            grd_articulos.Columns("PrecioUSD").DisplayIndex = IndiceColVisible
            grd_articulos.Columns("PrecioUSD").Width = 95
            grd_articulos.Columns("PrecioUSD").MinimumWidth = 95
            grd_articulos.Columns("PrecioUSD").HeaderText = "Precio USD"
            grd_articulos.Columns("Precio").Visible = False
            grd_articulos.Columns("PrecioUSD").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Else
            grd_articulos.Columns("Precio").Visible = True
            grd_articulos.Columns("Precio").DisplayIndex = IndiceColVisible
            grd_articulos.Columns("Precio").Width = 95
            grd_articulos.Columns("Precio").MinimumWidth = 95
            grd_articulos.Columns("Precio").HeaderText = "Precio"
            grd_articulos.Columns("PrecioUSD").Visible = False
            grd_articulos.Columns("Precio").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If
        ' Both formats are set whatever the currency, so either column shows two decimals when the
        ' currency changes later.
        grd_articulos.Columns("PrecioUSD").DefaultCellStyle.Format = "N2"
        grd_articulos.Columns("Precio").DefaultCellStyle.Format = "N2"
        IndiceColVisible += 1

        If VerColumnasUSD Then
            grd_articulos.Columns("TotalLineaUSD").Visible = True
            grd_articulos.Columns("TotalLineaUSD").DisplayIndex = IndiceColVisible
            grd_articulos.Columns("TotalLineaUSD").Width = 95
            grd_articulos.Columns("TotalLineaUSD").MinimumWidth = 95
            grd_articulos.Columns("TotalLineaUSD").HeaderText = "SubT. Linea USD"
            grd_articulos.Columns("TotalLinea").Visible = False
            grd_articulos.Columns("TotalLineaUSD").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Else
            grd_articulos.Columns("TotalLinea").Visible = True
            grd_articulos.Columns("TotalLinea").DisplayIndex = IndiceColVisible
            grd_articulos.Columns("TotalLinea").Width = 95
            grd_articulos.Columns("TotalLinea").MinimumWidth = 95
            grd_articulos.Columns("TotalLinea").HeaderText = "SubTotal Linea"
            grd_articulos.Columns("TotalLineaUSD").Visible = False
            grd_articulos.Columns("TotalLinea").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If
        grd_articulos.Columns("TotalLineaUSD").DefaultCellStyle.Format = "N2"
        grd_articulos.Columns("TotalLinea").DefaultCellStyle.Format = "N2"
        IndiceColVisible += 1

        If VerColumnasUSD Then
            grd_articulos.Columns("MontoImpuestoUSD").Visible = True
            grd_articulos.Columns("MontoImpuestoUSD").DisplayIndex = IndiceColVisible
            grd_articulos.Columns("MontoImpuestoUSD").Width = 95
            grd_articulos.Columns("MontoImpuestoUSD").MinimumWidth = 95
            grd_articulos.Columns("MontoImpuestoUSD").HeaderText = "Imp. USD"
            grd_articulos.Columns("MontoImpuestoUSD").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            grd_articulos.Columns("MontoImpuesto").Visible = False
        Else
            grd_articulos.Columns("MontoImpuesto").Visible = True
            grd_articulos.Columns("MontoImpuesto").DisplayIndex = IndiceColVisible
            grd_articulos.Columns("MontoImpuesto").Width = 95
            grd_articulos.Columns("MontoImpuesto").MinimumWidth = 95
            grd_articulos.Columns("MontoImpuesto").HeaderText = "Impuesto"
            grd_articulos.Columns("MontoImpuesto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            grd_articulos.Columns("MontoImpuestoUSD").Visible = False
        End If
        grd_articulos.Columns("MontoImpuestoUSD").DefaultCellStyle.Format = "N2"
        grd_articulos.Columns("MontoImpuesto").DefaultCellStyle.Format = "N2"
        IndiceColVisible += 1

        If VerColumnasUSD Then
            grd_articulos.Columns("VistaTotalLineaConImpUsd").Visible = True
            grd_articulos.Columns("VistaTotalLineaConImpUsd").DisplayIndex = IndiceColVisible
            grd_articulos.Columns("VistaTotalLineaConImpUsd").Width = 95
            grd_articulos.Columns("VistaTotalLineaConImpUsd").MinimumWidth = 95
            grd_articulos.Columns("VistaTotalLineaConImpUsd").HeaderText = "T. Linea USD"
            grd_articulos.Columns("VistaTotalLineaConImp").Visible = False
            grd_articulos.Columns("VistaTotalLineaConImpUsd").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Else
            grd_articulos.Columns("VistaTotalLineaConImp").Visible = True
            grd_articulos.Columns("VistaTotalLineaConImp").DisplayIndex = IndiceColVisible
            grd_articulos.Columns("VistaTotalLineaConImp").Width = 95
            grd_articulos.Columns("VistaTotalLineaConImp").MinimumWidth = 95
            grd_articulos.Columns("VistaTotalLineaConImp").HeaderText = "Total Linea"
            grd_articulos.Columns("VistaTotalLineaConImpUsd").Visible = False
            grd_articulos.Columns("VistaTotalLineaConImp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If
        grd_articulos.Columns("VistaTotalLineaConImpUsd").DefaultCellStyle.Format = "N2"
        grd_articulos.Columns("VistaTotalLineaConImp").DefaultCellStyle.Format = "N2"
        IndiceColVisible += 1

        ' The price list column appears only when price lists are enabled in the configuration.
        If ConfigPOS.ListaPrecio.ManejaListasdePrecios Then
            With grd_articulos.Columns("CodigoListaPrecio")
                .Visible = True
                .DisplayIndex = IndiceColVisible
                .Width = 80
                .HeaderText = "L. Precio"
            End With
            IndiceColVisible += 1
        End If

        ' Lots, serial, IMEI, warehouse and location columns all stay hidden for "Financiera"
        ' notes, whatever the configuration says.
        If ConfigPOS.ManejaLotes AndAlso Cbo_TipoNotaDebito.Text <> "Financiera" Then
            With grd_articulos.Columns("ArtPorLotes")
                .Visible = True
                .DisplayIndex = IndiceColVisible
                .Width = 70
                .HeaderText = "Lotes"
            End With
            IndiceColVisible += 1
        End If

        If ConfigPOS.VentArticSerializado AndAlso Cbo_TipoNotaDebito.Text <> "Financiera" Then
            With grd_articulos.Columns("Serial")
                .Visible = True
                .DisplayIndex = IndiceColVisible
                .Width = 70
                .HeaderText = "Serial"
            End With
            IndiceColVisible += 1
        End If

        If ConfigPOS.VentArticIMEI AndAlso Cbo_TipoNotaDebito.Text <> "Financiera" Then
            With grd_articulos.Columns("Imei")
                .Visible = True
                .DisplayIndex = IndiceColVisible
                .Width = 70
                .HeaderText = "IMEI"
            End With
            IndiceColVisible += 1
        End If

        ' The warehouse column is shown only when the CajaAlmacen first table has more than one
        ' row.
        If CajaAlmacen.Tables(0).Rows.Count > 1 AndAlso Cbo_TipoNotaDebito.Text <> "Financiera" Then
            With grd_articulos.Columns("CodigoAlmacen")
                .Visible = True
                .DisplayIndex = IndiceColVisible
                .Width = 70
                .HeaderText = "Almacen"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            End With
            IndiceColVisible += 1
        End If

        If ConfigPOS.ManejaUbicaciones AndAlso Cbo_TipoNotaDebito.Text <> "Financiera" Then
            With grd_articulos.Columns("Ubicacion")
                .Visible = True
                .DisplayIndex = IndiceColVisible
                .Width = 70
                .HeaderText = "Ubicación"
            End With
            IndiceColVisible += 1
        End If

        ' The two retention code columns always take a display slot, but are visible only when the
        ' matching agent flag (AgenteRetencionISLR or AgenteRetencionMunicipal) is true.
        With grd_articulos.Columns("CodRetISLR")
            .Visible = AgenteRetencionISLR
            .DisplayIndex = IndiceColVisible
            .Width = 70
            .HeaderText = "Cod.ISLR"
        End With
        IndiceColVisible += 1

        With grd_articulos.Columns("CodRetRRMM")
            .Visible = AgenteRetencionMunicipal
            .DisplayIndex = IndiceColVisible
            .Width = 70
            .HeaderText = "Cod.RRMM"
        End With
        IndiceColVisible += 1

        ' A 53-pixel row height leaves room for the three text lines drawn in the description
        ' cell.
        grd_articulos.RowTemplate.Height = 53

        ' Sorts the rows by line number ascending. Any exception from the sort is dropped, so the
        ' formatting above still stays in place.
        Try
            grd_articulos.Sort(grd_articulos.Columns("NumLineas"), System.ComponentModel.ListSortDirection.Ascending)
        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Paints every data cell by hand and sets e.Handled so the grid skips its default drawing. The
    ''' background colour follows a priority order: selected, then combo promotion, then supplier
    ''' discount, then offer (code cell only), then white. Smoothing and text hints are changed for
    ''' this cell and put back on both the success and the exception path.
    ''' </summary>
    Private Sub grd_articulos_CellPainting(sender As Object, e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles grd_articulos.CellPainting
        ' Verificar índices válidos (evita errores al inicializar el DataGridView)
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then
            ' Header cells (index -1) are left to the grid's default painting.
            e.Handled = False
            Return
        End If

        ' ==========================================
        ' 1. CONFIGURACIÓN Y VARIABLES
        ' ==========================================
        Dim FuenteEstandar As String = "Segoe UI"
        Dim GridPintar As DataGridView = DirectCast(sender, DataGridView)
        Dim filaPintar As DataGridViewRow = GridPintar.Rows(e.RowIndex)
        Dim CeldaPintar As Graphics = e.Graphics
        Dim NombreCol As String = GridPintar.Columns(e.ColumnIndex).Name

        ' ==========================================
        ' 2. MEJORA DE CALIDAD GRÁFICA (ANTI-ALIASING)
        ' ==========================================
        Dim smoothingModeAnterior = CeldaPintar.SmoothingMode
        ' Keeps the previous graphics settings so they can be restored after drawing. The Graphics
        ' object is shared by the other cells the grid paints.
        Dim textRenderingHintAnterior = CeldaPintar.TextRenderingHint

        CeldaPintar.SmoothingMode = SmoothingMode.AntiAlias
        CeldaPintar.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit

        ' ==========================================
        ' 3. LÓGICA DE COLORES
        ' ==========================================
        Dim estaSeleccionada As Boolean = e.State.HasFlag(DataGridViewElementStates.Selected)
        Dim tieneDescApoyo As Boolean = False
        Dim tieneOferta As Boolean = False

        Dim bgColor As Color = Color.White

        ' --- LÓGICA BLINDADA ACTUALIZADA: DESCUENTO DE APOYO ---
        ' Verificamos las posibles fuentes de descuento (Tabla 'LINE' o celda del Grid)
        Dim valSupplier As Object = Nothing

        ' 1. Revisar si existe directamente en el DataTable 'LINE'
        If DatosNotaDebito IsNot Nothing AndAlso DatosNotaDebito.Tables.Contains("LINE") Then
            ' First looks for SupplierDiscount in the bound data row, reached through the bound
            ' item's Row member. This only happens when the LINE table exists and has that column.
            Dim drLine As DataRow = filaPintar.DataBoundItem?.Row
            If drLine IsNot Nothing AndAlso DatosNotaDebito.Tables("LINE").Columns.Contains("SupplierDiscount") Then
                If Not IsDBNull(drLine("SupplierDiscount")) AndAlso Convert.ToDecimal(drLine("SupplierDiscount")) > 0 Then
                    tieneDescApoyo = True
                End If
            End If
        End If

        ' 2. Si no existe en LINE, revisar directamente si la celda del Grid tiene un Valor > 0
        If Not tieneDescApoyo Then
            ' Falls back to the grid cell itself. A value that is Nothing converts to 0, so it
            ' does not count as a discount.
            If Not IsDBNull(filaPintar.Cells("SupplierDiscount").Value) Then
                Dim valGrid As Decimal = Convert.ToDecimal(filaPintar.Cells("SupplierDiscount").Value)
                If valGrid > 0 Then tieneDescApoyo = True
            End If
        End If
        ' --- FIN LÓGICA BLINDADA ---

        ' Validar si tiene CodCombo (Producto de Promoción)
        Dim valCombo As String = filaPintar.Cells("CodCombo").Value?.ToString
        ' Any non-empty CodCombo marks the whole row as a promotion line, so every cell of that
        ' row gets the green tint.
        Dim esPromo As Boolean = (Not String.IsNullOrEmpty(valCombo) AndAlso valCombo <> "")

        ' The offer check runs only for the article code cell. Either a non-empty TienePromocion
        ' or a discount above 0 counts; for example, PorcDescuento 5 is an offer.
        If NombreCol = "CodArticulo" Then
            Dim valorPromo As String = filaPintar.Cells("TienePromocion").Value?.ToString
            Dim valorDescuento As Decimal = 0

            If Not IsDBNull(filaPintar.Cells("PorcDescuento").Value) Then
                valorDescuento = Convert.ToDecimal(filaPintar.Cells("PorcDescuento").Value)
            End If

            tieneOferta = (Not String.IsNullOrEmpty(valorPromo) AndAlso valorPromo <> "") OrElse valorDescuento > 0
        End If

        ' --- LISTA DE PRIORIDADES ---
        If estaSeleccionada Then
            ' Selection comes first, so a selected promotion row shows the selection blue rather
            ' than the promotion green.
            bgColor = Color.FromArgb(225, 240, 255)
        ElseIf esPromo Then
            ' Prioridad 1: Producto de Combo de Promoción
            bgColor = Color.FromArgb(230, 247, 233)
        ElseIf tieneDescApoyo Then
            ' Prioridad 2: Producto tiene Descuento de Apoyo
            bgColor = Color.FromArgb(224, 247, 250)
        ElseIf NombreCol = "CodArticulo" AndAlso tieneOferta Then
            ' Prioridad 3: Producto tiene Oferta
            bgColor = Color.FromArgb(252, 245, 220)
        Else
            ' Prioridad 4: Blanco
            bgColor = Color.White
        End If

        ' Each brush has a selected and an unselected colour, so text stays readable on the blue
        ' selection background.
        Dim brushCodigoPrin As Brush = If(estaSeleccionada, Brushes.DarkGreen, Brushes.Black)
        Dim brushReferencia As Brush = If(estaSeleccionada, Brushes.MediumBlue, Brushes.DarkGray)
        Dim brushBarrasPrin As Brush = If(estaSeleccionada, Brushes.Red, Brushes.MidnightBlue)
        Dim brushBarrasSec As Brush = If(estaSeleccionada, Brushes.Red, Brushes.DarkGray)

        ' ==========================================
        ' 4. DIBUJAR CADA CELDA
        ' ==========================================
        Try
            ' A. Pintar Fondo
            Using sbBg As New SolidBrush(bgColor)
                ' The background is filled across the whole cell before the border and content, so
                ' later drawing sits on top of it.
                CeldaPintar.FillRectangle(sbBg, e.CellBounds)
            End Using

            ' Dibujar Borde
            e.Paint(e.CellBounds, DataGridViewPaintParts.Border)

            ' Indicador visual de la última línea agregada o modificada
            If ((e.RowIndex = Me.UltimoIndiceGrdAgregadoModificado) AndAlso (e.ColumnIndex = Me.grd_articulos.Columns.GetFirstColumn(DataGridViewElementStates.Visible).Index)) Then
                ' Draws a 4-pixel red strip on the left edge of the first visible column, for the
                ' row in UltimoIndiceGrdAgregadoModificado.
                CeldaPintar.FillRectangle(Brushes.Red, New System.Drawing.Rectangle(e.CellBounds.Left, e.CellBounds.Top, 4, e.CellBounds.Height))
            End If

            ' B. Pintar Contenido
            Select Case NombreCol
                Case "CodArticulo"
                    Using fontCodigo As New Font(FuenteEstandar, 9, FontStyle.Bold)
                        ' The code is drawn 6 pixels from the left and 15 pixels from the top,
                        ' using the secondary barcode brush (dark gray, or red when selected).
                        CeldaPintar.DrawString(filaPintar.Cells("CodArticulo").Value?.ToString,
                            fontCodigo,
                            brushBarrasSec,
                            e.CellBounds.Left + 6,
                            e.CellBounds.Top + 15)
                    End Using
                    e.Handled = True

                Case "Descripcion"
                    CeldaPintar.SmoothingMode = SmoothingMode.AntiAlias
                    Dim txtDescripcion As String = filaPintar.Cells("Descripcion").Value?.ToString
                    Using fontDescripcion As New Font(FuenteEstandar, 10, FontStyle.Bold), fontUM As New Font(FuenteEstandar, 9), fontBarra As New Font(FuenteEstandar, 10)
                    ' Leaves 10 pixels of horizontal padding for the description text.
                    Dim widthDisponible As Integer = e.CellBounds.Width - 10

                    ' Altura estimada del bloque de texto para centrarlo
                    ' Como tiene 3 líneas: Descripción, ArtUMVenta y CodBarra
                    ' Definimos una altura estimada de area de  60 pixels
                    Dim alturaEstimadaBloque As Integer = 60
                    ' Centres a 60-pixel block of three lines. For a 53-pixel row, (53 - 60) \ 2
                    ' gives -3, so the lines start at top -1, top +15 and top +33.
                    Dim topCentrado As Integer = e.CellBounds.Top + ((e.CellBounds.Height - alturaEstimadaBloque) \ 2)

                    ' Configuramos el formato de String para que corte con "..." (Ellipsis) si se excede
                    Using sfDescripcion As New StringFormat() With {
                        .Trimming = StringTrimming.EllipsisCharacter,
                        .FormatFlags = StringFormatFlags.NoWrap
                    }

                    ' 1. Dibuja la Descripción principal (Nombre)
                    CeldaPintar.DrawString(txtDescripcion, fontDescripcion, brushCodigoPrin,
                        New Rectangle(e.CellBounds.Left + 5, topCentrado + 2, widthDisponible, 22), sfDescripcion)
                    End Using

                    ' 2. Dibuja la Unidad de Medida
                    CeldaPintar.DrawString(filaPintar.Cells("ArtUMVenta").Value?.ToString,
                        fontUM,
                        brushReferencia,
                        e.CellBounds.Left + 5,
                        topCentrado + 18)

                    ' 3. Dibuja el Código de Barras (abajo)
                    CeldaPintar.DrawString(filaPintar.Cells("CodBarra").Value?.ToString,
                        fontBarra,
                        brushBarrasPrin,
                        e.CellBounds.Left + 5,
                        topCentrado + 36)
                    End Using

                    e.Handled = True

                    ' --- COLUMNAS DE VALORES (Cantidad, Precios, Impuestos, Totales) ---
                Case "Cantidad", "Precio", "PrecioUSD", "PorcDescuento",
                     "MontoImpuesto", "MontoImpuestoUSD", "TotalLinea",
                     "TotalLineaUSD", "VistaTotalLineaConImpUsd", "VistaTotalLineaConImp"
                    ' Configuración de alineación a la derecha para numéricos
                    Using sfRight As New StringFormat()
                    ' Right-aligns the number and centres it vertically inside the padded
                    ' rectangle.
                    sfRight.Alignment = StringAlignment.Far
                    sfRight.LineAlignment = StringAlignment.Center

                    Dim formatoCadena As String
                    If NombreCol = "Cantidad" Then
                        ' These format strings match the ones Darformato sets on the columns,
                        ' since the painted text replaces the grid's own formatted value.
                        formatoCadena = "N" & ConfigPOS.Interfaces.NumDecimalesCantidad
                    ElseIf NombreCol = "PorcDescuento" Then
                        formatoCadena = "N2"
                    Else
                        formatoCadena = "N2"
                    End If

                    ' A DBNull cell is drawn as 0. For example, a null tax amount shows "0.00".
                    Dim valorCelda As Decimal = If(IsDBNull(filaPintar.Cells(NombreCol).Value), 0, Convert.ToDecimal(filaPintar.Cells(NombreCol).Value))
                    Dim colorTexto As Brush = brushCodigoPrin

                    ' Resaltar porcentaje de descuento en verde
                    If NombreCol = "PorcDescuento" AndAlso valorCelda > 0 Then colorTexto = Brushes.DarkGreen

                    Dim rectCelda As Rectangle = e.CellBounds
                    ' Shrinks the rectangle by 8 pixels on each side, so right-aligned numbers do
                    ' not touch the border.
                    rectCelda.Inflate(-8, 0)

                    Using fontNumeros As New Font(FuenteEstandar, 9, FontStyle.Bold)
                        ' Only the discount gets a "%" suffix; for example, 12.5 becomes "12.50%".
                        Dim textoMostrar As String = valorCelda.ToString(formatoCadena) + If(NombreCol = "PorcDescuento", "%", "")
                        CeldaPintar.DrawString(textoMostrar, fontNumeros, colorTexto, rectCelda, sfRight)
                    End Using
                    End Using
                    e.Handled = True

                    ' --- COLUMNAS TIPO ESTADO (Serial, IMEI, Lotes, Ubicación) ---
                Case "Serial", "Imei", "ArtPorLotes", "Ubicacion"
                    ' Configura los mapeos y casteos de tablas para cada tipo
                    If NombreCol = "Serial" Then
                        ' Refreshes the status colour of every flagged line each time one of these
                        ' cells is painted. Serial and IMEI both count rows of the SERIAL detail
                        ' table, while lots and locations sum quantities in their own tables.
                        ProcesarArticulosEspecialesPaint("ArtSerializado", "Serial", "SERIAL")
                    ElseIf NombreCol = "Imei" Then
                        ProcesarArticulosEspecialesPaint("ArtIMEI", "Imei", "SERIAL")
                    ElseIf NombreCol = "ArtPorLotes" Then
                        ProcesarArticulosPorCantidadPaint("ArtPorLotes", "ArtPorLotes", "LOTES")
                    ElseIf NombreCol = "Ubicacion" Then
                        ProcesarArticulosPorCantidadPaint("RequiereUbicacion", "Ubicacion", "UBICACIONES")
                    End If

                    ' Define el fondo y etiqueta central para estado "Neutral / N/A"
                    Dim colorBadge As Brush = Brushes.LightGray
                    Dim textoBadge As String = "N/A"
                    Dim textoBrush As Brush = Brushes.DimGray
                    ' The badge state is read back from the cell's Style.BackColor, which the
                    ' helper above is expected to have set through PintarFilaEnGrid.
                    Dim colorCelda As Color = filaPintar.Cells(NombreCol).Style.BackColor

                    ' LightGreen shows a green "SI" badge and Orange a crimson "NO" badge. Any
                    ' other colour keeps the gray "N/A" badge, for example on lines that do not
                    ' need serials.
                    If colorCelda = Color.LightGreen Then
                        ' Estado Completo / Listo
                        colorBadge = Brushes.SeaGreen
                        textoBadge = "SI"
                        textoBrush = Brushes.White
                    ElseIf colorCelda = Color.Orange Then
                        ' Estado Incompleto / Atención
                        colorBadge = Brushes.Crimson
                        textoBadge = "NO"
                        textoBrush = Brushes.White
                    End If

                    ' Dibuja el fondo de badge pill centrado
                    Dim rectBadge As New Rectangle(e.CellBounds.Left + 8,
                                                   e.CellBounds.Top + ((e.CellBounds.Height - 22) \ 2),
                                                   e.CellBounds.Width - 16,
                                                   22)
                    ' The badge is 22 pixels high, centred vertically, and inset 8 pixels on each
                    ' side.
                    CeldaPintar.FillRectangle(colorBadge, rectBadge)

                    ' Dibuja el texto centrado en el badge
                    Using sfBadgeCenter As New StringFormat()
                    sfBadgeCenter.Alignment = StringAlignment.Center
                    sfBadgeCenter.LineAlignment = StringAlignment.Center
                    Using fBadge As New Font(FuenteEstandar, 7.5, FontStyle.Bold)
                        CeldaPintar.DrawString(textoBadge, fBadge, textoBrush, rectBadge, sfBadgeCenter)
                    End Using
                    End Using

                    e.Handled = True

                    ' --- TRADICIONAL ---
                Case Else
                    ' Other columns get the grid's standard content drawing over the custom
                    ' background and border already painted.
                    e.PaintContent(e.CellBounds)
                    e.Handled = True
            End Select

            ' ==========================================
            ' RESTAURAR CONFIGURACIÓN DE CALIDAD GRÁFICA
            ' ==========================================
            CeldaPintar.SmoothingMode = smoothingModeAnterior
            ' Restores the shared Graphics settings, so later cells and rows are not drawn with
            ' this cell's settings.
            CeldaPintar.TextRenderingHint = textRenderingHintAnterior

        Catch ex As Exception
            ' On any drawing error the settings are restored and Handled is set to False, so the
            ' grid paints the cell itself.
            CeldaPintar.SmoothingMode = smoothingModeAnterior
            CeldaPintar.TextRenderingHint = textRenderingHintAnterior
            e.Handled = False
        End Try
    End Sub


    ''' <summary>
    ''' Marks the status of serial and IMEI lines. For each LINE row whose flag column is True, it
    ''' picks a colour and passes it to PintarFilaEnGrid with the line number. campoCeldaGrid names
    ''' both the grid column and the LINE column it reads.
    ''' </summary>
    Private Sub ProcesarArticulosEspecialesPaint(ByVal campoTablaLinea As String, ByVal campoCeldaGrid As String, ByVal tablaDetalle As String)
        ' Select with "Flag = True" returns only the lines that need this kind of detail.
        Dim FilasCargadas = DatosNotaDebito.Tables("LINE").Select($"{campoTablaLinea} = True")

        For Each itemRow In FilasCargadas
            ' NumLineas links a LINE row to its detail rows and to its grid row.
            Dim NumLineas As Integer = itemRow("NumLineas")

            ' In grouped mode one LINE row can hold several units, so the check compares the
            ' quantity with the number of captured detail rows.
            If Globales.ConfigPOS.AgruparArtSerializados Then
                Dim CantArticulo As Decimal = itemRow("Cantidad")
                ' Counts the detail rows for this line. For example, a quantity of 3 with 3 SERIAL
                ' rows gives LightGreen, and with 2 rows gives Orange.
                Dim totalRegistros As Integer = DatosNotaDebito.Tables(tablaDetalle).AsEnumerable().Count(Function(r) r.Field(Of Integer)("NumLineas") = NumLineas)

                Dim ColorFila As Color = If(CantArticulo = totalRegistros, Color.LightGreen, Color.Orange)
                PintarFilaEnGrid(campoTablaLinea, campoCeldaGrid, NumLineas, ColorFila)

            Else
                ' In ungrouped mode the line itself must hold the value. A text such as a serial
                ' number gives LightGreen, while blank or "true" gives Orange.
                Dim ColorFila As Color = If(itemRow(campoCeldaGrid).ToString.Trim <> "" AndAlso itemRow(campoCeldaGrid).ToString.ToLower <> "true", Color.LightGreen, Color.Orange)
                PintarFilaEnGrid(campoTablaLinea, campoCeldaGrid, NumLineas, ColorFila)
            End If

        Next
    End Sub

    ''' <summary>
    ''' Marks the status of lot and location lines. For each flagged LINE row, the Cantidad values
    ''' in the detail table for the same NumLineas must add up to the line's quantity.
    ''' </summary>
    Private Sub ProcesarArticulosPorCantidadPaint(ByVal campoTablaLinea As String, ByVal campoCeldaGrid As String, ByVal tablaDetalle As String)
        Dim FilasCargadas = DatosNotaDebito.Tables("LINE").Select($"{campoTablaLinea} = True")

        For Each itemRow In FilasCargadas
            Dim CantArticulo As Decimal = itemRow("Cantidad")

            Dim NumLineas As Integer = itemRow("NumLineas")

            'Sumatoria de las cantidades del detalle para comparar con la cantidad del producto (deben ser iguales)
            Dim sumatoria As Decimal = DatosNotaDebito.Tables(tablaDetalle).AsEnumerable().Where(Function(r) r.Field(Of Integer)("NumLineas") = NumLineas).Sum(Function(r) r.Field(Of Decimal)("Cantidad"))

            ' Uses exact equality. For example, a quantity of 5 split as 2 + 3 gives LightGreen,
            ' while 2 + 2 gives Orange.
            Dim ColorFila As Color = If(CantArticulo = sumatoria, Color.LightGreen, Color.Orange)
            PintarFilaEnGrid(campoTablaLinea, campoCeldaGrid, NumLineas, ColorFila)
        Next
    End Sub

    ''' <summary>
    ''' A double click on any cell passes to ModificarCeldaSeleccionada.
    ''' </summary>
    Private Sub grd_articulos_CellDoubleClick(ByVal sender As Object,
    ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd_articulos.CellDoubleClick
        Call ModificarCeldaSeleccionada()
    End Sub
#End Region

End Class
