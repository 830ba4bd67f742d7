' Colours rows and cells of Grd_Articulos by line flags, and moves a quotation onto another price
' list. The colouring pass reruns on every column-header click and every row post-paint. Changing
' the list goes through a permission check or authorisation, then a search dialog, and
' ActualizarPreciosPorLista does the repricing. That method takes the '05' promotion lines out of
' LINE, reprices the rest through Globales.Ws, and adds the promotion items back through
' BuscarProducto. Globales.GRecalculoPromo, Globales.GListaPrecioActual and the form fields Peso
' and MontoPeso carry state into those calls, and all of them are reset afterwards.
Imports System.Drawing.Printing
Imports Newtonsoft.Json.Linq
Imports KLK_ComponentesVisuales.KLK_W8

Imports System.Drawing
Imports Newtonsoft.Json


Partial Public Class Frm_Cotizacion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Looks up the grid row at Index NumLinea - 1 and returns that index plus one. It returns
    ''' NumLinea when 1 &lt;= NumLinea &lt;= row count and -1 otherwise; with 5 rows, 3 gives 3,
    ''' while 0 or 6 give -1.
    ''' </summary>
    Private Function ObtenerLineaGridInvertido(ByVal NumLinea) As Integer

        Dim Indice As Integer = -1

        Dim rows As DataGridViewRow = Grd_Articulos.Rows.Cast(Of DataGridViewRow)() _
                                    .FirstOrDefault(Function(row) row.Index = NumLinea - 1)

        If Not IsNothing(rows) Then
            Indice = rows.Index + 1
        End If

        Return Indice
    End Function
#Region "PintarCeldas"
    Private Sub Grd_articulos_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles Grd_Articulos.ColumnHeaderMouseClick
        PintarCeldasEspeciales()
    End Sub

    ''' <summary>
    ''' Runs three independent passes, each in its own Try, so an exception in one pass leaves the
    ''' other passes running. Because ToArray runs the filter before the loop, a throw while
    ''' filtering leaves that whole group unpainted.
    ''' </summary>
    Private Sub PintarCeldasEspeciales(Optional ByVal LastIndiceArtcAgr As Integer = -1)

        Try
            ' Combo lines, those with a non-empty CodCombo, get the whole row tinted; the discount
            ' and promotion passes below colour only the CodArticulo cell.
            Dim FilasCombos As DataGridViewRow() = Grd_Articulos.Rows.OfType(Of DataGridViewRow)() _
                .Where(Function(Row) Row.Cells("CodCombo").Value <> "") _
                .Select(Function(Row) Row).ToArray

            For Each Fila As DataGridViewRow In FilasCombos
                Fila.DefaultCellStyle.BackColor = Color.FromArgb(217, 255, 179)
            Next
        Catch ex As Exception

        End Try

        Try
            Dim FilasConDesc As DataGridViewRow() = Grd_Articulos.Rows.OfType(Of DataGridViewRow)() _
                .Where(Function(Row) Row.Cells("PorcDescuento").Value > 0) _
                .Select(Function(Row) Row).ToArray


            For Each Fila As DataGridViewRow In FilasConDesc
                Fila.Cells("CodArticulo").Style.BackColor = Color.LightGreen
            Next
        Catch ex As Exception

        End Try

        Try
            Dim FilasConPromo As DataGridViewRow() = Grd_Articulos.Rows.OfType(Of DataGridViewRow)() _
                .Where(Function(Row) Row.Cells("TienePromocion").Value <> "") _
                .Select(Function(Row) Row).ToArray

            For Each Fila As DataGridViewRow In FilasConPromo
                Fila.Cells("CodArticulo").Style.BackColor = Color.LightGreen
            Next
        Catch ex As Exception

        End Try

        ' Only callers that pass an index move the current cell and scroll. The event handlers
        ' pass nothing, so the default -1 leaves the cursor where it is.
        If LastIndiceArtcAgr > -1 Then
            'Posiciona Cursos y scroll en last fila articulos agrupados
            Grd_Articulos.CurrentCell = Grd_Articulos.Item("CodArticulo", LastIndiceArtcAgr)
            Grd_Articulos.FirstDisplayedScrollingRowIndex = LastIndiceArtcAgr
        End If

    End Sub

    ''' <summary>
    ''' Checks every LINE row whose flag column is True and colours its grid cell green when
    ''' complete, orange otherwise. With AgruparArtSerializados on, complete means Cantidad equals
    ''' the number of detail rows for the line: Cantidad 3 with 3 detail rows is green, with 2 it is
    ''' orange. With it off, a non-blank value in the LINE column named campoCeldaGrid is enough.
    ''' </summary>
    Private Sub ProcesarArticulosEspeciales(ByVal campoTablaLinea As String, ByVal campoCeldaGrid As String, ByVal tablaDetalle As String)
        Dim Rows As DataRow() = DatosCotizacion.Tables("LINE").Select($"{campoTablaLinea} = True")

        For Each Row As DataRow In Rows
            Dim NumLinea As Integer = Row("NumLineas")

            If Globales.ConfigPOS.AgruparArtSerializados Then
                Dim cantidadArticulos As Decimal = Row("Cantidad")
                ' Detail rows are matched to the line through their Linea column against
                ' NumLineas.
                Dim cantidadFilasArticulos As Integer = DatosCotizacion.Tables(tablaDetalle).AsEnumerable().Count(Function(filasDetalles)
                                                                                                                      Return CInt(filasDetalles("Linea")) = NumLinea
                                                                                                                  End Function)

                Dim ColorPintar As Color = If(cantidadArticulos = cantidadFilasArticulos, Color.LightGreen, Color.Orange)

                PintarFilaEnGrid(campoTablaLinea, campoCeldaGrid, NumLinea, ColorPintar)
            Else
                Dim ColorPintar As Color = If(Not String.IsNullOrEmpty(Row(campoCeldaGrid).ToString().Trim()), Color.LightGreen, Color.Orange)
                PintarFilaEnGrid(campoTablaLinea, campoCeldaGrid, NumLinea, ColorPintar)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Like ProcesarArticulosEspeciales, but it sums the detail rows' Cantidad instead of counting
    ''' them. For example, Cantidad 5 with detail quantities 2 and 3 gives 5, so the cell is green.
    ''' </summary>
    Private Sub ProcesarArticulosPorCantidad(ByVal campoTablaLinea As String, ByVal campoCeldaGrid As String, ByVal tablaDetalle As String)
        Dim Rows As DataRow() = DatosCotizacion.Tables("LINE").Select($"{campoTablaLinea} = True")

        For Each Row As DataRow In Rows
            Dim cantidadArticulos As Decimal = Row("Cantidad")
            Dim NumLinea As Integer = Row("NumLineas")

            Dim filaDetallesserializadas As EnumerableRowCollection(Of DataRow) =
                        DatosCotizacion.Tables(tablaDetalle).AsEnumerable().Where(Function(filasDetalles)
                                                                                      Return CInt(filasDetalles("Linea")) = NumLinea
                                                                                  End Function)
            ' Field(Of Decimal) needs the detail Cantidad column to hold Decimal values.
            Dim suma As Decimal = filaDetallesserializadas.Sum(Function(r)
                                                                   Return r.Field(Of Decimal)("Cantidad")
                                                               End Function)

            Dim cantidadSerializada As Decimal = suma

            Dim ColorPintar As Color = If(cantidadArticulos = cantidadSerializada, Color.LightGreen, Color.Orange)
            PintarFilaEnGrid(campoTablaLinea, campoCeldaGrid, NumLinea, ColorPintar)
        Next

    End Sub
#End Region

#Region "PintarEnGrid"
    ''' <summary>
    ''' Colours the campoColor cell of every grid row whose campoFiltro cell converts to True and
    ''' whose NumLinea1 cell equals numeroLinea. More than one grid row can match.
    ''' </summary>
    Private Sub PintarFilaEnGrid(ByVal campoFiltro As String, ByVal campoColor As String, ByVal numeroLinea As Integer, ByVal color As Color)
        Dim Filas As DataGridViewRow() = Grd_Articulos.Rows.OfType(Of DataGridViewRow)() _
                .Where(Function(fila) Convert.ToBoolean(fila.Cells(campoFiltro).Value) = True AndAlso CInt(fila.Cells("NumLinea1").Value) = numeroLinea).Select(Function(fila) fila).ToArray

        For Each fila As DataGridViewRow In Filas
            fila.Cells(campoColor).Style.BackColor = color
        Next ' Celdas recorridas
    End Sub
#End Region

    ''' <summary>
    ''' Reapplies all special colours after each row is painted, so the colours come back after any
    ''' change to the grid's styles.
    ''' </summary>
    Private Sub grd_articulos_RowPostPaint(sender As Object, e As DataGridViewRowPostPaintEventArgs) Handles Grd_Articulos.RowPostPaint
        PintarCeldasEspeciales()
    End Sub

    Private Sub Btn_CambiarListaPrecios_Click(sender As Object, e As EventArgs) Handles Btn_CambiarListaPrecios.Click
        ' A user without FRONT_CambiarListaPrecio must get authorisation before the search dialog
        ' opens.
        Dim ExistePermiso As Boolean = Globales.Ws.HasAccessFRONT(Globales.Usuario, "FRONT_CambiarListaPrecio")

        If Not ExistePermiso Then
            ' Only a newly shown authorisation form blocks with ShowDialog. If it is already open,
            ' it is just brought forward, and Globales.Autorizado is read straight away.
            If Not Frm_Autorizacion.Created Then
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "CAMBIAR_LISTA_PRECIO"
                Frm_Autorizacion.lbl_Permiso.Text = "CAMBIAR LISTA DE PRECIOS"
                Frm_Autorizacion.TopMost = True
                Frm_Autorizacion.ShowDialog()
            Else
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.Caso = "CAMBIAR_LISTA_PRECIO"
                Frm_Autorizacion.lbl_Permiso.Text = "CAMBIAR LISTA DE PRECIOS"
                Frm_Autorizacion.TopMost = True
            End If

            If Not Globales.Autorizado Then
                Exit Sub
            End If

            ' Autorizado is cleared after use, so every later change needs a fresh authorisation.
            Globales.Autorizado = False
        Else
            ' When the user holds the permission, the user's own name is recorded as the
            ' authoriser.
            Globales.NombreAutorizado = Globales.Usuario
        End If

        ' The Caso value tells Frm_Busqueda which action to take. The form is disposed only after
        ' its modal ShowDialog returns.
        Dim Frm As New Frm_Busqueda
        Frm.StartPosition = FormStartPosition.CenterScreen
        Frm.Caso = "CAMBIAR_LISTAPRECIOS_ACTUAL_COT"
        Frm.Text = "Buscar lista de precios"
        Frm.Lbl_Buscar.Text = "Id.lista/Descripción"
        Frm.TopMost = True
        Frm.txt_filtro.Focus()

        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' Reprices every LINE row for ListaPrecio. The '05' promotion lines are first pulled out and
    ''' set aside, then added back through BuscarProducto after the other lines are repriced.
    ''' SumaCotizacion is called last.
    ''' </summary>
    Public Sub ActualizarPreciosPorLista(ByVal ListaPrecio As String)
        ' Select returns a fixed array, so the rows can be removed from LINE inside the loop below
        ' without upsetting it.
        Dim PromoRow As DataRow() = DatosCotizacion.Tables("LINE").Select("TienePromocion='05'")

        Dim DataPromociones As New DataSet
        DataPromociones.Tables.Add("Table")
        DataPromociones.Tables("Table").Columns.Add("CodArticulo", GetType(System.String))
        DataPromociones.Tables("Table").Columns.Add("Cantidad", GetType(System.Decimal))
        DataPromociones.Tables("Table").Columns.Add("CodigoListaPrecio", GetType(System.String))
        DataPromociones.Tables("Table").Columns.Add("CodigoAlmacen", GetType(System.String))
        DataPromociones.Tables("Table").Columns.Add("ArtUMVenta", GetType(System.String))
        DataPromociones.Tables("Table").Columns.Add("ArtMedible", GetType(System.Boolean))

        For Each Row As DataRow In PromoRow
            ' Each promotion line is kept as its article, quantity, warehouse, sale unit and
            ' medible flag, tagged with the new list.
            DataPromociones.Tables(0).Rows.Add(Row("CodArticulo"), Row("Cantidad"), ListaPrecio, Row("CodigoAlmacen"), Row("ArtUMVenta"), Row("ArtMedible"))
            DatosCotizacion.Tables("LINE").Rows.Remove(Row)
        Next

        ' The row count is read once, after the promotion lines are gone. Only rows that were in
        ' LINE at this point are repriced.
        For i As Integer = 0 To DatosCotizacion.Tables("LINE").Rows.Count - 1
            Dim Articulos As DataSet = Globales.Ws.GetArticuloConsultaPrecioByListaPrecio(DatosCotizacion.Tables("LINE").Rows(i)("CodBarra"), ListaPrecio)
            ' Only the first row of the service result is used.
            Dim CodArticulo As String = Articulos.Tables(0).Rows(0)("CodArticulo")
            Dim PrecioUnidadMedida As Decimal = CDec(Articulos.Tables(0).Rows(0)("Precio"))
            Dim PrecioUsdUnidadMedida As Decimal = CDec(Articulos.Tables(0).Rows(0)("PrecioUSD"))

            ' When the new list has no USD price, the line keeps all its old prices and totals.
            If PrecioUsdUnidadMedida = 0 Then
                Continue For
            End If

            Dim FilaActual As DataRow = DatosCotizacion.Tables("LINE").Rows(i)
            ' The filter keeps only the current row, and only when it has the service's
            ' CodArticulo and an empty CodCombo. At most one row matches, so combo lines are never
            ' repriced.
            Dim FilasRow As DataRow() = DatosCotizacion.Tables("LINE").Select($"CodArticulo = '{CodArticulo}' and CodCombo = ''") _
                .Where(Function(r) r Is FilaActual).ToArray()

            For Each Row As DataRow In FilasRow
                Dim PrecioUnidadMedidaAnterior As Decimal = 0
                Dim PrecioConImpuestoUM As Decimal = 0
                Dim PrecioConImpuestoUnidadVentaSinDesc As Decimal = 0
                Dim PorcDescuento As Decimal = 0
                Dim DescuentoMonto As Decimal = 0


                PrecioUnidadMedidaAnterior = CDec(Row("Precio"))

                Row("CodigoListaPrecio") = ListaPrecio

                ' With a fixed price, the local-currency list price is the source. Without one,
                ' the USD price is the source. Either way the net prices are worked back from the
                ' tax-inclusive ones.
                If CBool(Articulos.Tables(0).Rows(0)("PrecioFijo")) Then
                    PrecioUnidadMedida = CDec(Articulos.Tables(0).Rows(0)("Precio"))
                    ' Example, with Precio 100, tax 16 and rate 40: the gross price is 116, the
                    ' gross USD price is 116 / 40 = 2.9, the net USD price is 2.9 / 1.16 = 2.5,
                    ' and the net local price is 116 / 1.16 = 100.
                    PrecioUsdUnidadMedida = CDec(FormatNumber(PrecioUnidadMedida / Globales.ConfigPOS.TasaCambio.TasaUsd, 2))

                    PrecioConImpuestoUM = PrecioUnidadMedida + (PrecioUnidadMedida * (Row("PorcImpuesto") / 100))
                    PrecioConImpuestoUnidadVentaSinDesc = (PrecioUnidadMedida + (PrecioUnidadMedida * (Row("PorcImpuesto") / 100))) / Globales.ConfigPOS.TasaCambio.TasaUsd

                    ' When Globales.IsRedondearMonto holds, the gross local price goes through
                    ' Picardecimales to 2 places and 0.01 is added. The net price derived below
                    ' then follows that adjusted gross.
                    If Globales.IsRedondearMonto(PrecioConImpuestoUM) Then
                        PrecioConImpuestoUM = Globales.Picardecimales(PrecioConImpuestoUM, 2)
                        PrecioConImpuestoUM += 0.01D
                    End If


                    PrecioConImpuestoUnidadVentaSinDesc = Globales.Picardecimales(PrecioConImpuestoUnidadVentaSinDesc, 2)


                    PrecioUsdUnidadMedida = PrecioConImpuestoUnidadVentaSinDesc / (1 + (Row("PorcImpuesto") / 100))

                    PrecioUnidadMedida = PrecioConImpuestoUM / (1 + (Row("PorcImpuesto") / 100))
                Else

                    PrecioUsdUnidadMedida = CDec(Articulos.Tables(0).Rows(0)("PrecioUsd"))
                    PrecioUnidadMedida = CDec(FormatNumber(Articulos.Tables(0).Rows(0)("PrecioUsd") * Globales.ConfigPOS.TasaCambio.TasaUsd, 2))

                    ' Example, with PrecioUsd 2.5, tax 16 and rate 40: the gross USD price is 2.9,
                    ' the gross local price is 116, the net USD price is back to 2.5, and the net
                    ' local price is 100.
                    PrecioConImpuestoUnidadVentaSinDesc = PrecioUsdUnidadMedida + (PrecioUsdUnidadMedida * (Row("PorcImpuesto") / 100))

                    PrecioConImpuestoUM = PrecioConImpuestoUnidadVentaSinDesc * Globales.ConfigPOS.TasaCambio.TasaUsd

                    'Calculamos precio en dolares Precio sin impuesto
                    PrecioUsdUnidadMedida = PrecioConImpuestoUnidadVentaSinDesc / (1 + (Row("PorcImpuesto") / 100))

                    PrecioUnidadMedida = PrecioUsdUnidadMedida * Globales.ConfigPOS.TasaCambio.TasaUsd
                End If

                'Asignamos valores a la linea
                Row("PrecioDeListaUsd") = Articulos.Tables(0).Rows(0)("PrecioUsd")
                ' The list prices stored on the row always come from PrecioUsd times the rate,
                ' whichever branch ran.
                Row("PrecioDeLista") = FormatNumber(Articulos.Tables(0).Rows(0)("PrecioUsd") * Globales.ConfigPOS.TasaCambio.TasaUsd, 2)

                ' Columns without _UM hold the per-sale-unit price, which is the per-unit price
                ' times ArtFactorUM; for example, 100 with factor 12 gives 1200. The _UM columns
                ' below keep the per-unit values.
                Row("Precio") = PrecioUnidadMedida * Row("ArtFactorUM")
                Row("PrecioUSD") = PrecioUsdUnidadMedida * Row("ArtFactorUM")
                Row("PrecioUnt") = PrecioConImpuestoUM * Row("ArtFactorUM")
                Row("PrecioUntUSD") = PrecioConImpuestoUnidadVentaSinDesc * Row("ArtFactorUM")

                Row("Precio_UM") = PrecioUnidadMedida
                Row("PrecioUsd_UM") = PrecioUsdUnidadMedida
                Row("PrecioUnt_UM") = PrecioConImpuestoUM
                Row("PrecioUntUSD_UM") = PrecioConImpuestoUnidadVentaSinDesc

                ' This call runs before the discount and tax steps, so those steps read the row as
                ' it stands after the call.
                If Row("TienePromocion") <> "" Then
                    Dim ObjPromociones As New Promociones
                    ObjPromociones.ValidarPromoPorCambioListaPrecio(Row, Articulos, Me)
                End If

                ' The discount amount is rebuilt from the new Precio. For example, 1200 × 2 × 10%
                ' = 240, which is 6 in USD at a rate of 40. When PorcDescuento is 0,
                ' MontoDescuento is left as it was.
                If Row("PorcDescuento") > 0 Then
                    PorcDescuento = CDec(Row("PorcDescuento"))
                    DescuentoMonto = CDec(FormatNumber(Row("Precio") * Row("Cantidad") * (CDec(Row("PorcDescuento")) / 100), 2))
                    Row("MontoDescuento") = DescuentoMonto
                    Row("DescuentoUSD") = (DescuentoMonto / Globales.ConfigPOS.TasaCambio.TasaUsd)
                End If


                'Total de linea con imp.
                If Row("PorcImpuesto") > 0 Then
                    ' TotalLinea is price times quantity, before the discount and without tax.
                    Row("TotalLinea") = Row("Precio") * Row("Cantidad")

                    ' Tax is charged on the discounted amount: (2400 - 240) × 16 / 100 = 345.6.
                    Row("MontoImpuesto") = ((Row("TotalLinea") - DescuentoMonto) * Row("PorcImpuesto")) / 100
                Else
                    ' Untaxed lines put the same amount into Exento and TotalLinea.
                    Row("Exento") = Row("Precio") * Row("Cantidad")
                    Row("TotalLinea") = Row("Precio") * Row("Cantidad")

                End If
                ' Only the current line is updated on each pass.
                Exit For

            Next
        Next

        ' GCodListaPrecioActual is saved here and restored after the promotion items are added
        ' back, so re-adding them leaves it as it was.
        Dim CodListaPrecio As String = Globales.GCodListaPrecioActual
        'Volvemos a pasar los articulos normales
        Dim fila As Object
        ' GRecalculoPromo stays True while BuscarProducto adds the promotion items back.
        Globales.GRecalculoPromo = True
        For Each fila In DataPromociones.Tables(0).Rows

            Dim Cantidad_NumeroLineas As Decimal = 1
            ' A medible item is added back with one call, its quantity passed through Peso with
            ' MontoPeso set. Any other item gets one BuscarProducto call per unit: Cantidad 3
            ' gives calls for i = 0, 1 and 2, and Cantidad 0 gives none.
            If fila.Item("ArtMedible") = True Then
                Cantidad_NumeroLineas = 1
                Peso = CDec(fila.Item("Cantidad"))
                MontoPeso = True
            Else
                Cantidad_NumeroLineas = CDec(fila.Item("Cantidad"))
                Peso = 0
                MontoPeso = False
            End If
            ' Each item is looked up on the list stored with it, which is the new ListaPrecio.
            Globales.GListaPrecioActual = fila.Item("CodigoListaPrecio")
            For i As Integer = 0 To CDec(Cantidad_NumeroLineas - 1)
                Dim Articulo As String = fila.item("CodArticulo")
                Dim UnidadMedida As String = fila.item("ArtUMVenta")
                BuscarProducto(Articulo, UnidadMedida, False, 0, -1)

            Next
        Next

        ' The flags and Peso/MontoPeso are reset so that later BuscarProducto calls from elsewhere
        ' behave normally.
        Globales.GRecalculoPromo = False

        Globales.GCodListaPrecioActual = CodListaPrecio

        Peso = 0
        MontoPeso = False

        ' Called only after every line has been repriced and every promotion item is back in LINE.
        SumaCotizacion()

    End Sub

End Class
