' Partial form code that reads a weight from a serial scale, closes that scale's port, and lays
' out and custom-draws the product grid. ObtenerPesoBalanza picks a path by
' Globales.ConfigBalanza.CodModeloBalanza: it goes through the port manager when
' GetCurrentPortManager returns one, and otherwise talks to PuertotCOM_Balanza2 directly, parses
' the reply and passes the weight to BuscarProducto. DarFormato hides every grid column and then
' shows a configured subset in order. The CellPainting handler draws each visible column by hand
' and reads cell back colours that the two Procesar helpers set from the LINE table and its detail
' tables in DatosNotaEntrega.
Option Strict Off

Imports System.ComponentModel
Imports System.Data.SqlTypes
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.IO.Ports
Imports System.Net.Http
Imports System.Runtime.InteropServices
Imports System.Security.Policy
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports DevComponents.DotNetBar
Imports EVSAZA.Reportes
Imports Newtonsoft.Json

Partial Public Class Frm_NotaDeEntrega
    Inherits Form


#Region "Declaraciones de variables"


#End Region

    ''' <summary>
    ''' Returns "0" when the steps finish without an exception, and the exception message otherwise.
    ''' On the port-manager path it only sends a command and reads nothing back. On the direct-port
    ''' path it reads and parses the weight itself, then calls BuscarProducto with the barcode in
    ''' txt_barra and that weight.
    ''' </summary>
    Public Function ObtenerPesoBalanza() As String
        ' Any failure in opening, writing, reading or parsing (for example CDec on a partial
        ' reply) ends in the Catch below. Nothing here closes the port, so CerrarPuerto has to be
        ' called separately.
        Try
            'Obtener el peso de la balanza                           
            _currentSerialPortManager = GetCurrentPortManager()

            ' The port manager is fetched again on every call and kept in
            ' _currentSerialPortManager. Whether it is Nothing decides which family of model codes
            ' below is used.
            If Not _currentSerialPortManager Is Nothing Then
                ' Only model codes 1, 4, 5 and 6 are handled on this branch. Any other code writes
                ' nothing and still returns "0".
                Select Case Globales.ConfigBalanza.CodModeloBalanza
                    Case "1"
                        _currentSerialPortManager.WriteData("S11" & vbCr)
                    Case "4"
                        ' For these models the port is opened first. The one-second pause comes
                        ' before the single write.
                        AbrirPuertoSerial()
                        System.Threading.Thread.Sleep(1000)
                        _currentSerialPortManager.WriteData("W")
                    Case "5", "6"
                        AbrirPuertoSerial()
                        System.Threading.Thread.Sleep(1000)
                        _currentSerialPortManager.WriteData("W")
                    Case Else

                End Select
            Else
                ' Model codes 2, 3 and 7 use PuertotCOM_Balanza2 directly. Each one opens the port
                ' only if it is closed, writes a request, waits, and parses the reply from a fixed
                ' character position.
                Select Case Globales.ConfigBalanza.CodModeloBalanza
                    Case "2"
                        If Not PuertotCOM_Balanza2.IsOpen Then
                            AbrirPuertoSerial()
                        End If
                        PuertotCOM_Balanza2.Write("W")
                        ' ReadExisting returns only the bytes already buffered and does not wait.
                        ' The one-second pause gives the scale time to answer; without it the
                        ' reply could be empty or cut short, and the parsing below would fail.
                        System.Threading.Thread.Sleep(1000)
                        'Realizar consulta a BD 
                        Dim peso As String
                        Dim Entero As String
                        Dim decimales As String
                        Dim PesoARetornar As Decimal = 0
                        peso = PuertotCOM_Balanza2.ReadExisting()
                        ' Mid is 1-based. Example: reply "A012500X" gives "012500". Entero then
                        ' becomes "01", decimales "250", and with a "," separator the string is
                        ' "01,250", which CDec turns into 1.25.
                        peso = Mid(peso, 2, 6)
                        Entero = Mid(peso, 1, 2)
                        decimales = Mid(peso, 3, 3)
                        ' The decimal separator of the current culture is inserted so that CDec,
                        ' which also parses with the current culture, reads the value correctly.
                        peso = Trim(Entero) & Globalization.CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalSeparator.ToString & Trim(decimales)
                        PesoARetornar = CDec(peso)
                        BuscarProducto(txt_barra.Text, "", False, PesoARetornar, "", "", -1)
                    Case "3"
                        If Not PuertotCOM_Balanza2.IsOpen Then
                            AbrirPuertoSerial()
                        End If
                        PuertotCOM_Balanza2.Write("W" & vbCr)
                        System.Threading.Thread.Sleep(1000)
                        'Realizar consulta a BD 
                        Dim peso As String
                        Dim PesoARetornar As Decimal = 0
                        peso = PuertotCOM_Balanza2.ReadExisting()
                        ' Example: reply "+01.250" gives "01.250" here. With a "," culture the
                        ' next line makes it "01,250", which gives 1.25.
                        peso = Mid(peso, 2, 6)
                        ' The scale's "." is replaced with the culture separator, because CDec
                        ' parses with the current culture.
                        peso = Replace(peso, ".", Globalization.CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalSeparator.ToString)
                        PesoARetornar = CDec(peso)
                        BuscarProducto(txt_barra.Text, "", False, PesoARetornar, "", "", -1)
                    Case "7"
                        If Not PuertotCOM_Balanza2.IsOpen Then
                            AbrirPuertoSerial()
                        End If
                        PuertotCOM_Balanza2.Write("W")
                        System.Threading.Thread.Sleep(1000)
                        'Realizar consulta a BD 
                        Dim peso As String
                        Dim PesoARetornar As Decimal = 0
                        peso = PuertotCOM_Balanza2.ReadExisting()
                        ' Example: reply "+01250" gives "01250". CInt turns that into 1250, and
                        ' dividing by 1000 gives 1.25.
                        peso = Mid(peso, 2, 5)
                        ' With Option Strict Off, the Double result of the division is stored back
                        ' into the String peso under the current culture. CDec then parses it
                        ' again with the same culture.
                        peso = CInt(peso.Trim) / 1000
                        PesoARetornar = CDec(peso)
                        BuscarProducto(txt_barra.Text, "", False, PesoARetornar, "", "", -1)
                    Case Else

                End Select


            End If

            Return "0"
        Catch ex As Exception
            ' Returning the message instead of throwing means the caller has to tell "0" apart
            ' from error text.
            Return ex.Message
        End Try
    End Function


    ''' <summary>
    ''' Mirrors the branching in ObtenerPesoBalanza. It closes through the port manager when one
    ''' exists, and otherwise closes PuertotCOM_Balanza2 only for model codes 2, 3 and 7 and only if
    ''' it is open. Exceptions are swallowed, so a failed close is never reported.
    ''' </summary>
    Public Sub CerrarPuerto()
        Try
            'Cerrar el puerto de la balanza                               
            _currentSerialPortManager = GetCurrentPortManager()
            If Not _currentSerialPortManager Is Nothing Then
                _currentSerialPortManager.ClosePort()
            Else
                Select Case Globales.ConfigBalanza.CodModeloBalanza
                    Case "2", "3"
                        If PuertotCOM_Balanza2.IsOpen Then
                            PuertotCOM_Balanza2.Close()
                        End If
                    Case "7"
                        If PuertotCOM_Balanza2.IsOpen Then
                            PuertotCOM_Balanza2.Close()
                        End If
                    Case Else

                End Select
            End If

        Catch ex As Exception

        End Try
    End Sub


#Region " Formato y Propiedades del grid de productos "

    ''' <summary>
    ''' Runs in this order: hide all columns, show the chosen ones, set the row height, then sort.
    ''' Every column that is shown takes the next DisplayIndex from indice, so a column that is
    ''' switched off moves each later column one place left. Columns with no With block here stay
    ''' hidden.
    ''' </summary>
    Public Sub DarFormato()

        Dim indice As Integer

        ' Starting with everything hidden means columns added by the data source never appear
        ' unless they are named below.
        For Each colum As DataGridViewColumn In grd_articulos.Columns
            colum.Visible = False
        Next
        grd_articulos.ScrollBars = ScrollBars.Both
        Dim EsDolar = If(Cbo_MonedaVisualizacion.Text.Trim().ToUpper() = "USD", True, False)

        indice = 0
        'CodArticulo 
        With grd_articulos.Columns("CodArticulo")
            .Visible = True
            .DisplayIndex = indice
            .Width = 125
            .MinimumWidth = 100
            .HeaderText = "Código Art."
        End With
        indice += 1
        ' descripcion -- con AutoSizeMode = Fill se expande y ocupa el espacio disponible
        With grd_articulos.Columns("Descripcion")
            .Visible = True
            .DisplayIndex = indice
            .HeaderText = "Descripción"
            ' Fill mode lets the description take the width the fixed-width columns leave over.
            ' MinimumWidth stops it from shrinking below 250 pixels when the grid is narrow.
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .MinimumWidth = 250  ' ancho mínimo para que nunca se oculte
        End With
        indice += 1
        'cantidad
        With grd_articulos.Columns("Cantidad")
            .Visible = True
            .DisplayIndex = indice
            .Width = 85
            .HeaderText = "Cant."
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ' The format string is built from configuration. For example, NumDecimalesCantidad = 3
            ' gives "N3", which shows 1.5 as 1.500 with group separators.
            .DefaultCellStyle.Format = "N" & Globales.ConfigPOS.Interfaces.NumDecimalesCantidad
        End With
        indice += 1
        'umventa
        If Globales.ConfigPOS.VentaPorUndMed Or Globales.ConfigPOS.Interfaces.UmVentaVisibleFront Then
            With grd_articulos.Columns("ArtUMVenta")
                .Visible = True
                .DisplayIndex = indice
                .Width = 80
                .HeaderText = "Und. Med."
            End With
            indice += 1
        End If

        'ManejaLotes
        If Globales.ConfigPOS.ManejaLotes Then
            'numero de lotes
            With grd_articulos.Columns("ArtPorLotes")
                .Visible = True
                .DisplayIndex = indice
                .Width = 70
                .HeaderText = "Lotes"
            End With
            indice += 1
        End If
        'ArtSerializados
        If Globales.ConfigPOS.VentArticSerializado Then
            'Serial 1
            With grd_articulos.Columns("Serial")
                .Visible = True
                .DisplayIndex = indice
                .Width = 70
                .HeaderText = "Serial"
            End With
            indice += 1
        End If
        'imei
        If Globales.ConfigPOS.VentArticIMEI Then
            'IMEI
            With grd_articulos.Columns("Imei")
                .Visible = True
                .DisplayIndex = indice
                .Width = 70
                .HeaderText = "IMEI"
            End With
            indice += 1
        End If
        'codigoalmacen
        If CajaAlmacen.Tables(0).Rows.Count > 1 Then
            'CodigoAlmacen
            With grd_articulos.Columns("CodigoAlmacen")
                .Visible = True
                .DisplayIndex = indice
                .Width = 70
                .HeaderText = "Almacen"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            End With
            indice += 1
        End If
        'Ubicacion
        If Globales.ConfigPOS.ManejaUbicaciones Then
            'Ubicacion
            With grd_articulos.Columns("Ubicacion")
                .Visible = True
                .DisplayIndex = indice
                .Width = 70
                .HeaderText = "Ubicación"
            End With
            indice += 1
        End If

        ' The height of 53 pixels fits the three text lines that CellPainting draws in the
        ' Descripcion cell. RowTemplate applies only to rows created after this point.
        grd_articulos.RowTemplate.Height = 53

        'Se coloca try mientras solucionan el problema del error al usar el boton subir en la columna #
        Try
            ' The sort uses the hidden NumLineas column, so rows appear in line-number order
            ' whatever order they were loaded in. Errors from the sort are ignored.
            Me.grd_articulos.Sort(Me.grd_articulos.Columns("NumLineas"), System.ComponentModel.ListSortDirection.Ascending)
        Catch
        End Try

    End Sub


    ''' <summary>
    ''' Draws each data cell by hand and sets e.Handled so the grid skips its own drawing. Header
    ''' cells (index -1) go back to default painting. Each branch restores the Graphics smoothing
    ''' and text hints, because the same Graphics object is used to paint the cells that follow.
    ''' </summary>
    Private Sub grd_articulos_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles grd_articulos.CellPainting
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then
            e.Handled = False
            Return
        End If

        Dim fontFamily = "Segoe UI"
        Dim dataGridView = DirectCast(sender, DataGridView)
        Dim row = dataGridView.Rows(e.RowIndex)
        Dim g = e.Graphics
        Dim columnName = dataGridView.Columns(e.ColumnIndex).Name

        Dim savedSmoothingMode As System.Drawing.Drawing2D.SmoothingMode = g.SmoothingMode
        Dim savedTextRenderingHint As System.Drawing.Text.TextRenderingHint = g.TextRenderingHint
        g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
        g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit

        '' Colores del tema del grid
        'Estados de la fila 
        Dim estaSeleccionada As Boolean = CBool(e.State And DataGridViewElementStates.Selected)
        ' Background priority is: selected row, then combo price, then discount. The discount
        ' colour applies only to the CodArticulo cell.
        Dim tieneComboPrecio As Boolean = False
        Dim tieneDescuento As Boolean = False

        ' This flag is set but never read in this method.
        Dim TieneNoSerializado As Boolean = True


        Dim valorCombo As String = row.Cells("CodCombo").Value?.ToString()
        tieneComboPrecio = Not String.IsNullOrEmpty(valorCombo) AndAlso valorCombo <> ""

        ' Promotion and discount values are read only when the CodArticulo cell is painted, so
        ' tieneDescuento stays False for every other column.
        If columnName = "CodArticulo" Then
            Dim valorPromo As String = row.Cells("TienePromocion").Value?.ToString()
            Dim descuento As Decimal = 0
            ' A DBNull discount counts as 0. A non-null value that CDec cannot convert throws and
            ' falls into the Catch, which leaves the cell to default painting.
            If Not IsDBNull(row.Cells("PorcDescuento").Value) Then
                descuento = CDec(row.Cells("PorcDescuento").Value)
            End If
            tieneDescuento = (Not String.IsNullOrEmpty(valorPromo) AndAlso valorPromo <> "") OrElse descuento > 0
        End If

        Dim colorFondoFila As Color

        If estaSeleccionada Then
            colorFondoFila = Color.FromArgb(225, 240, 255)
        ElseIf tieneComboPrecio Then
            colorFondoFila = Color.FromArgb(230, 247, 233)
        ElseIf columnName = "CodArticulo" AndAlso tieneDescuento Then
            colorFondoFila = Color.FromArgb(252, 245, 220)
        Else
            colorFondoFila = Color.White
        End If

        ' When a row is selected, every text colour switches so the text stays readable on the
        ' light-blue background.
        Dim brushTextoPrincipal As Brush = If(estaSeleccionada, Brushes.DarkGreen, Brushes.Black)
        Dim brushTextoSecundario As Brush = If(estaSeleccionada, Brushes.MediumBlue, Brushes.DarkGray)
        Dim brushCodBarra As Brush = If(estaSeleccionada, Brushes.Red, Brushes.MidnightBlue)

        Dim brushSubrayadoDescuento As Brush = If(estaSeleccionada, Brushes.Red, Brushes.DarkGray)

        Try
            ' Fondo de fila
            Using fondoBrush As New SolidBrush(colorFondoFila)
                g.FillRectangle(fondoBrush, e.CellBounds)
            End Using

            ' Borde de celda
            e.Paint(e.CellBounds, DataGridViewPaintParts.Border)

            ' Indicador de fila activa (borde izquierdo rojo)
            If e.RowIndex = UltimoIndiceGrdAgregadoModificado AndAlso e.ColumnIndex = dataGridView.Columns.GetFirstColumn(DataGridViewElementStates.Visible).Index Then
                g.FillRectangle(Brushes.Red, New Rectangle(e.CellBounds.Left, e.CellBounds.Top, 4, e.CellBounds.Height))
            End If

            Select Case columnName

                Case "CodArticulo"
                    ' Solo mostrar código de artículo
                    Dim codArt = row.Cells("CodArticulo").Value?.ToString()
                    ' The article code uses the discount-underline brush: red when selected, dark
                    ' grey otherwise.
                    Using fuenteCodArt As New Font(fontFamily, 9, FontStyle.Bold)
                        g.DrawString(codArt,
                                     fuenteCodArt,
                                     brushSubrayadoDescuento,
                                     e.CellBounds.Left + 6,
                                     e.CellBounds.Top + 15)
                    End Using
                    e.Handled = True
                    g.SmoothingMode = savedSmoothingMode
                    g.TextRenderingHint = savedTextRenderingHint

                Case "Descripcion"
                    g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                    ' Dibujar Descripcion, ArtUMVenta y CodBarra en capas
                    ' DibujaDescripcion
                    Dim Descripcion = row.Cells("Descripcion").Value?.ToString()
                    Dim fuentePrincipal As New Font(fontFamily, 10, FontStyle.Bold)
                    Dim anchoTexto As Integer = e.CellBounds.Width - 10
                    ' The three lines are treated as one block 60 pixels tall, centred in the
                    ' cell. With a row height of 53, (53-60)/2 = -3.5, which CInt rounds to -4.
                    ' The lines then land at Top-2, Top+14 and Top+32.
                    Dim cellCenter As Integer = 60
                    Dim alturaTotal As Integer = CInt(e.CellBounds.Top + ((e.CellBounds.Height - cellCenter) / 2))

                    ' Wrapping the Font declared earlier in Using disposes it after drawing, as
                    ' the other fonts here are disposed.
                    Using fuentePrincipal
                        Using format1 As New StringFormat With {
                            .Trimming = StringTrimming.EllipsisCharacter,
                            .FormatFlags = StringFormatFlags.NoWrap
                        }
                            ' NoWrap with EllipsisCharacter keeps a long description on a single
                            ' 22-pixel line and ends it with "..." instead of letting it run into
                            ' the unit line below.
                            g.DrawString(Descripcion, fuentePrincipal, brushTextoPrincipal,
                                 New Rectangle(e.CellBounds.Left + 5, alturaTotal + 2, anchoTexto, 22), format1)
                        End Using
                    End Using

                    'DibujaArtUMVenta
                    Dim ArtUMVenta = row.Cells("ArtUMVenta").Value?.ToString()
                    Using fuenteUMVenta As New Font(fontFamily, 9)
                        g.DrawString(ArtUMVenta,
                             fuenteUMVenta,
                             brushTextoSecundario,
                             e.CellBounds.Left + 5,
                            alturaTotal + 18)
                    End Using

                    'DibujaCodBarra
                    Dim CodBarra = row.Cells("CodBarra").Value?.ToString()
                    Using fuenteCodBarra As New Font(fontFamily, 10)
                        g.DrawString(CodBarra,
                             fuenteCodBarra,
                             brushCodBarra,
                             e.CellBounds.Left + 5,
                             alturaTotal + 36)
                    End Using

                    e.Handled = True
                    g.SmoothingMode = savedSmoothingMode
                    g.TextRenderingHint = savedTextRenderingHint

                ' Only the Cantidad column reaches this branch, so the PorcDescuento checks below
                ' never take effect here.
                Case "Cantidad"
                    ' Columnas numéricas: alineadas a la derecha
                    Dim numValue As Decimal = If(IsDBNull(row.Cells(columnName).Value),
                                                0, CDec(row.Cells(columnName).Value))

                    ' Formato según columna
                    Dim numFormat = If(columnName = "Cantidad", "N" & Globales.ConfigPOS.Interfaces.NumDecimalesCantidad, If(columnName = "PorcDescuento", "N2", "N2"))

                    Dim numText = numValue.ToString(numFormat)

                    ' Color verde para el porcentaje de descuento
                    Dim brushVariable = brushTextoPrincipal
                    If columnName = "PorcDescuento" Then
                        brushVariable = Brushes.DarkGreen
                    End If

                    Dim padding As Integer = 8
                    Dim cellRect As Rectangle = e.CellBounds
                    ' Inflate(-8, 0) removes 8 pixels from each side. An 85-pixel cell leaves 69
                    ' pixels, and Far alignment puts the number against the right edge of that
                    ' space.
                    cellRect.Inflate(-padding, 0)

                    Using numFormatToDraw As StringFormat = New StringFormat With {
                        .Alignment = StringAlignment.Far,
                        .LineAlignment = StringAlignment.Center
                    }

                    Using numFont As New Font(fontFamily, 9, FontStyle.Bold)
                        g.DrawString(numText & If(columnName = "PorcDescuento", "%", ""), numFont, brushVariable, cellRect, numFormatToDraw)
                    End Using
                    End Using
                    e.Handled = True
                    g.SmoothingMode = savedSmoothingMode
                    g.TextRenderingHint = savedTextRenderingHint

                ' Before each of these cells is drawn, the helper goes through every flagged line
                ' in LINE and recolours them all. It does this on every paint of every cell in
                ' these columns.
                Case "Serial", "Imei", "ArtPorLotes", "Ubicacion"
                    'Llamar a la funcion de limpiado si es necesario
                    If columnName = "Serial" Then
                        ' The Imei column is checked against the "SERIAL" detail table, the same
                        ' table that Serial uses.
                        ProcesarArticulosEspecialesPaint("ArtSerializado", "Serial", "SERIAL")
                    ElseIf columnName = "Imei" Then
                        ProcesarArticulosEspecialesPaint("ArtIMEI", "Imei", "SERIAL")
                    ElseIf columnName = "ArtPorLotes" Then
                        ProcesarArticulosPorCantidadPaint("ArtPorLotes", "ArtPorLotes", "LOTES")
                    ElseIf columnName = "Ubicacion" Then
                        ProcesarArticulosPorCantidadPaint("RequiereUbicacion", "Ubicacion", "UBICACIONES")
                    End If

                    ' Dibujar texto "SI" o "NO" o "N/A" según el estado
                    Dim cajaBackColor As Brush = Brushes.LightGray
                    Dim textoBox As String = "N/A"
                    Dim textoColor As Brush = Brushes.DimGray

                    ' Determinar estado según el color de fondo de la celda
                    Dim cellBackColor As Color = row.Cells(columnName).Style.BackColor
                    If cellBackColor = Color.LightGreen Then
                        cajaBackColor = Brushes.SeaGreen
                        textoBox = "SI"
                        textoColor = Brushes.White
                    ElseIf cellBackColor = Color.Orange Then
                        cajaBackColor = Brushes.Crimson
                        textoBox = "NO"
                        textoColor = Brushes.White
                    End If

                    'dibuja el Picker
                    Dim boxRect As New Rectangle(
                          e.CellBounds.Left + 8,
                          e.CellBounds.Top + (e.CellBounds.Height - 22) \ 2,
                          e.CellBounds.Width - 16,
                          22)

                    g.FillRectangle(cajaBackColor, boxRect)

                    'Dibuja el texto del Picker
                    Using sfBox As New StringFormat With {
                      .Alignment = StringAlignment.Center,
                      .LineAlignment = StringAlignment.Center
                    }

                    Using fontBox As New Font(fontFamily, 7.5F, FontStyle.Bold)
                        g.DrawString(textoBox, fontBox, textoColor, boxRect, sfBox)
                    End Using
                    End Using

                    e.Handled = True
                    g.SmoothingMode = savedSmoothingMode
                    g.TextRenderingHint = savedTextRenderingHint

                Case Else
                    ' Other visible columns keep the standard content drawing, but on the custom
                    ' background already filled above.
                    e.PaintContent(e.CellBounds)
                    e.Handled = True
                    g.SmoothingMode = savedSmoothingMode
                    g.TextRenderingHint = savedTextRenderingHint
            End Select


        Catch
            ' If any drawing step throws, the Graphics settings are restored and Handled is set to
            ' False. The grid then paints the cell itself instead of leaving it half drawn.
            g.SmoothingMode = savedSmoothingMode
            g.TextRenderingHint = savedTextRenderingHint
            e.Handled = False
        End Try
    End Sub


    ''' <summary>
    ''' Takes lines in LINE whose flag column is True and chooses a colour for each one, which is
    ''' passed to PintarFilaEnGrid. campoTablaLinea names the flag, campoCeldaGrid the grid column,
    ''' and tablaDetalle the table holding serial rows keyed by NumLinea.
    ''' </summary>
    Private Sub ProcesarArticulosEspecialesPaint(campoTablaLinea As String, campoCeldaGrid As String, tablaDetalle As String)
        Dim filas = DatosNotaEntrega.Tables("LINE").Select($"{campoTablaLinea} = True")

        For Each fila In filas

            Dim NumeroLinea = CInt(fila("NumLineas"))

            ' When grouping is on, one line can hold several units, so completion depends on the
            ' number of detail rows. When it is off, completion depends on the line's own field.
            If Globales.ConfigPOS.AgruparArtSerializados Then
                'Esta columna agrupa los articulos serilizados; se debe verificar si ya se le colocaron todos los seriales para cambiar el color y dejarlo seleccionado
                Dim Cantidad = CDec(fila("Cantidad"))
                ' Example: Cantidad 3 with two detail rows whose NumLinea matches gives 3 <> 2, so
                ' the colour is Orange. A third matching row would turn it LightGreen. The
                ' comparison is Decimal to Integer, so a fractional quantity never matches.
                Dim Contador = DatosNotaEntrega.Tables(tablaDetalle).AsEnumerable().Count(Function(r) r.Field(Of Integer)("NumLinea") = NumeroLinea)
                Dim ColorCelda = If(Cantidad = Contador, Color.LightGreen, Color.Orange)
                PintarFilaEnGrid(campoTablaLinea, campoCeldaGrid, NumeroLinea, ColorCelda)
            Else
                'Esta columna no agrupa los articulos serilizados; se debe verificar si ya se le coloco el serial para cambiar el color y dejarlo seleccionado
                Dim ColorCelda = If(Not String.IsNullOrEmpty(fila(campoCeldaGrid).ToString().Trim) AndAlso fila(campoCeldaGrid).ToString().ToLower <> "true", Color.LightGreen, Color.Orange)
                PintarFilaEnGrid(campoTablaLinea, campoCeldaGrid, NumeroLinea, ColorCelda)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Marks a line complete when the quantities on its detail rows add up to exactly the line
    ''' quantity. Example: Cantidad 5 with detail rows of 2 and 3 gives LightGreen. With no detail
    ''' rows the sum is 0, which gives Orange. Field(Of Decimal) throws on DBNull or a non-Decimal
    ''' column, and that exception reaches the CellPainting Catch.
    ''' </summary>
    Private Sub ProcesarArticulosPorCantidadPaint(campoTablaLinea As String, campoCeldaGrid As String, tablaDetalle As String)
        'Este caso se usa para los articulos por cantidad (lotes, ubicaciones, etc) ; se revisa si la cantidad ya se completo o no para pintar de rojo o verde en el pick
        Dim filas = DirectCast(DatosNotaEntrega.Tables("LINE").Select($"{campoTablaLinea} = True"), DataRow())

        For Each fila In filas
            Dim Cantidad = CDec(fila("Cantidad"))
            Dim NumeroLinea = CInt(fila("NumLineas"))
            Dim dr = DatosNotaEntrega.Tables(tablaDetalle).AsEnumerable().Where(Function(r) r.Field(Of Integer)("NumLinea") = NumeroLinea)
            Dim CantidadVerificar = dr.Sum(Function(r) r.Field(Of Decimal)("Cantidad"))

            Dim ColorCelda = If(Cantidad = CantidadVerificar, Color.LightGreen, Color.Orange)
            PintarFilaEnGrid(campoTablaLinea, campoCeldaGrid, NumeroLinea, ColorCelda)
        Next
    End Sub

    ''' <summary>
    ''' Double-click passes nothing from the event args. ModificarCeldaSeleccionada decides which
    ''' line to act on by itself, so header clicks also reach it.
    ''' </summary>
    Private Sub grd_articulos_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles grd_articulos.CellDoubleClick
        ' Doble clic en grid
        ModificarCeldaSeleccionada()
    End Sub

    ''' <summary>
    ''' Enter in the grid has the same effect as a double-click. Other keys are left to the grid's
    ''' default handling.
    ''' </summary>
    Private Sub grd_articulos_KeyDown(sender As Object, e As KeyEventArgs) Handles grd_articulos.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                ' Enter en grid
                ModificarCeldaSeleccionada()
        End Select
    End Sub

#End Region


End Class
