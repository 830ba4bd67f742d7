' Colours the debit note's article grid from the state of its lines, and reprices every line when
' the user picks another price list. PintarCeldasEspeciales runs after each header click and each
' row paint. It makes several passes over the grid, and the serial, IMEI, lot and location passes
' compare the LINE table with a detail table before colouring one cell of each matching grid row
' through PintarFilaEnGrid. The price change first checks a permission, asking for an
' authorization if it is missing, and then opens a search form. ActualizarPreciosPorLista
' recalculates each line from the web service, re-adds the lines with promotion '05' through
' BuscarProducto, and calls SumaNotaDebito last.
Imports EVSAZA.Funciones
Imports SkiaSharp
Imports System
Imports System.Windows.Forms
Partial Public Class Frm_NotaDebito

    Inherits System.Windows.Forms.Form


#Region "COLOREAR CELDAS"


    ''' <summary>
    ''' Returns the 1-based position of the first grid row whose NumLinea cell equals the argument,
    ''' or -1 when no row matches; a match at Index 2 gives 3. The parameter is untyped, so the
    ''' comparison is late-bound.
    ''' </summary>
    Private Function ObtenerLineaGridInvertido(NumLinea) As Integer

        'OBTENER NUMERO DE LINEA
        Dim MyDataRow As DataGridViewRow
        MyDataRow = grd_articulos.Rows.Cast(Of DataGridViewRow).FirstOrDefault(Function(r) _
        r.Cells("NumLinea").Value = NumLinea)
        If MyDataRow IsNot Nothing Then
            Return (MyDataRow.Index + 1)
        Else
            Return -1
        End If
    End Function
    Private Sub Grd_articulos_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles grd_articulos.ColumnHeaderMouseClick
        PintarCeldasEspeciales()
    End Sub

    ''' <summary>
    ''' Each pass has its own Try with an empty Catch, so an exception in one pass is swallowed and
    ''' the later passes still run. The combo pass sets the row default style, and the later passes
    ''' set cell styles, which take precedence over it for those cells. When LastIndiceArtcAgr is 0
    ''' or more, that row's CodArticulo cell becomes current and the grid scrolls so that row is
    ''' first.
    ''' </summary>
    Private Sub PintarCeldasEspeciales(Optional LastIndiceArtcAgr As Integer = -1)
        'PINTAREMOS COLOR A LOS ARTICULOS QUE SON COMBOS
        Try
            ' A non-empty CodCombo marks a line that belongs to a combo, and the whole row gets
            ' the pale green background.
            Dim RowsCombo = grd_articulos.Rows.OfType(Of DataGridViewRow).Where(Function(Row) Row.Cells("CodCombo").Value <> "").Select(Function(Row) Row).ToArray
            For Each drv As DataGridViewRow In RowsCombo
                drv.DefaultCellStyle.BackColor = Color.FromArgb(217, 255, 179)
            Next
        Catch ex As Exception
        End Try

        'PINTAREMOS COLOR A LOS ARTICULOS SERIALIZADOS/IMEI ETC
        If Globales.ConfigPOS.VentArticIMEI Or Globales.ConfigPOS.VentArticSerializado Then
            Try
                ' Serialized and IMEI lines are both checked against the SERIAL table; only the
                ' flag column and the coloured cell differ.
                Call ProcesarArticulosEspeciales("ArtSerializado", "Serial", "SERIAL")
                Call ProcesarArticulosEspeciales("ArtIMEI", "Imei", "SERIAL")
            Catch ex As Exception
            End Try
        End If


        'ARTICULOS POR LOTES
        If Globales.ConfigPOS.ManejaLotes Then
            Try
                ' Lots use ArtPorLotes both as the flag column and as the cell that gets coloured.
                Call ProcesarArticulosPorCantidad("ArtPorLotes", "ArtPorLotes", "LOTES")
            Catch ex As Exception
            End Try
        End If


        'ARTICULOS POR UBICACIONES
        If Globales.ConfigPOS.ManejaUbicaciones Then
            Try
                Call ProcesarArticulosPorCantidad("RequiereUbicacion", "Ubicacion", "UBICACIONES")
            Catch ex As Exception
            End Try
        End If

        'PINTAREMOS COLOR A LOS ARTICULOS EN PROMOCIONES.
        Try
            ' A positive PorcDescuento and a non-empty TienePromocion both mark the CodBarra cell
            ' light green.
            Dim RowsPromo = grd_articulos.Rows.OfType(Of DataGridViewRow).Where(Function(Row) Row.Cells("PorcDescuento").Value > 0).Select(Function(Row) Row).ToArray
            For Each drv As DataGridViewRow In RowsPromo
                drv.Cells("CodBarra").Style.BackColor = Color.LightGreen
            Next
        Catch ex As Exception
        End Try

        'PINTAREMOS COLOR A LOS ARTICULOS EN REGALOS..
        Try
            Dim RowsRegalo = grd_articulos.Rows.OfType(Of DataGridViewRow).Where(Function(Row) Row.Cells("TienePromocion").Value <> "").Select(Function(Row) Row).ToArray
            For Each drv As DataGridViewRow In RowsRegalo
                drv.Cells("CodBarra").Style.BackColor = Color.LightGreen
            Next
        Catch ex As Exception
        End Try

        ' The -1 default skips this selection, which is how the paint events call it.
        If LastIndiceArtcAgr > -1 Then
            grd_articulos.CurrentCell = grd_articulos.Item("CodArticulo", LastIndiceArtcAgr)
            grd_articulos.FirstDisplayedScrollingRowIndex = LastIndiceArtcAgr
        End If
    End Sub

    ''' <summary>
    ''' For LINE rows whose flag column is True, it decides green (complete) or orange (incomplete).
    ''' With AgruparArtSerializados on, each detail row counts as one unit, so Cantidad 3 with 3
    ''' SERIAL rows is green and with 2 is orange. Otherwise the line's own field named after the
    ''' grid cell only has to be non-blank.
    ''' </summary>
    Private Sub ProcesarArticulosEspeciales(campoTablaLinea As String, campoCeldaGrid As String, tablaDetalle As String)
        Dim RowsMarcadosLinea = DatosNotaDebito.Tables("LINE").Select($"{campoTablaLinea} = True")
        For Each drLinea As DataRow In RowsMarcadosLinea
            ' LINE and the detail tables key lines by NumLineas, while the grid column is
            ' NumLinea.
            Dim NumLineas As Integer = drLinea("NumLineas")
            If (Globales.ConfigPOS.AgruparArtSerializados) Then
                'SI AGRUPAR ES TRUE, DEBEMOS SUMAR CANTIDAD Y VALIDAR SI SON IGUALES A LAS CANTIDADES EN  DETALLES
                Dim CantidadLinea As Decimal = drLinea("Cantidad")
                Dim CantidadArt = DatosNotaDebito.Tables(tablaDetalle).AsEnumerable.Count(Function(x) x.Field(Of Integer)("NumLineas") = NumLineas)
                Dim ColorFila = If(CantidadLinea = CantidadArt, Color.LightGreen, Color.Orange)
                Call PintarFilaEnGrid(campoTablaLinea, campoCeldaGrid, NumLineas, ColorFila)
            Else
                Dim ColorFia = If(Not String.IsNullOrEmpty(drLinea($"{campoCeldaGrid}").ToString.Trim), Color.LightGreen, Color.Orange)
                Call PintarFilaEnGrid(campoTablaLinea, campoCeldaGrid, NumLineas, ColorFia)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Unlike the serial check, this adds up the Cantidad of the detail rows, because one lot or
    ''' location row can hold several units. A line of 5 with detail rows of 2 and 3 is green; with
    ''' 2 and 2 (total 4) it is orange.
    ''' </summary>
    Private Sub ProcesarArticulosPorCantidad(campoTablaLinea As String, campoCeldaGrid As String, tablaDetalle As String)
        Dim RowsMarcadosLineas = DatosNotaDebito.Tables("LINE").Select($"{campoTablaLinea} = True")
        For Each drLinea As DataRow In RowsMarcadosLineas
            Dim CantidadLinea As Decimal = drLinea("Cantidad")
            Dim NumLineas As Integer = drLinea("NumLineas")
            Dim CantidadArt = (From r In DatosNotaDebito.Tables(tablaDetalle) Where r("NumLineas") = NumLineas).Sum(Function(r) r.Field(Of Decimal)("Cantidad"))
            Dim ColorFila = If(CantidadLinea = CantidadArt, Color.LightGreen, Color.Orange)
            Call PintarFilaEnGrid(campoTablaLinea, campoCeldaGrid, NumLineas, ColorFila)
        Next
    End Sub

    ''' <summary>
    ''' Colours only the campoColor cell of every grid row whose flag cell is True and whose
    ''' NumLinea equals numeroLinea; all rows that match are coloured.
    ''' </summary>
    Private Sub PintarFilaEnGrid(campoFiltro As String, campoColor As String, numeroLinea As Integer, color As Color)
        Dim GrillaDataGrid = grd_articulos.Rows.OfType(Of DataGridViewRow).Where(Function(fila) fila.Cells($"{campoFiltro}").Value = True AndAlso fila.Cells("NumLinea").Value = numeroLinea).Select(Function(fila) fila).ToArray()
        For Each rowValid In GrillaDataGrid
            rowValid.Cells($"{campoColor}").Style.BackColor = color
        Next
    End Sub


    ''' <summary>
    ''' Every row paint runs the full pass over the whole grid again.
    ''' </summary>
    Private Sub grd_articulos_RowPostPaint(sender As Object, e As DataGridViewRowPostPaintEventArgs) Handles grd_articulos.RowPostPaint
        PintarCeldasEspeciales()
    End Sub

#End Region


#Region "CAMBIAR PRECIO"

    ''' <summary>
    ''' A user without the FRONT_CambiarListaPrecio right must be authorized. If the authorization
    ''' form is not open, it is shown modally; if it already exists, it only gets brought to the
    ''' front and updated, and the code continues without waiting for it.
    ''' </summary>
    Private Sub Btn_CambiarListaPrecios_Click(sender As Object, e As EventArgs) Handles Btn_CambiarListaPrecios.Click
        'VALIDACION ABRIL 2022 WEB SERVICE FRONT
        Dim Permiso As Boolean = Globales.Ws.HasAccessFRONT(Globales.Usuario, "FRONT_CambiarListaPrecio")
        If Permiso = False Then

            If Frm_Autorizacion.Created = False Then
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

            ' Globales.Autorizado is reset right away so that one authorization allows this change
            ' only once; without it the method stops here.
            If Globales.Autorizado Then
                Globales.Autorizado = False
            Else
                Return
            End If
        Else
            ' A user who has the right is recorded as the authorizer.
            Globales.NombreAutorizado = Globales.Usuario
        End If

        ' The search form's Caso tells it what to do with the chosen list; the form is disposed
        ' once its dialog closes.
        Dim ObjBusquedas As Frm_Busqueda = New Frm_Busqueda()
        ObjBusquedas.StartPosition = FormStartPosition.CenterScreen
        ObjBusquedas.Caso = "CAMBIAR_LISTAPRECIOS_ACTUAL_NOTA_DEBITO"
        ObjBusquedas.Text = "Buscar lista de precios"
        ObjBusquedas.Lbl_Buscar.Text = "Id.lista/Descripción"
        ObjBusquedas.TopMost = True
        CType(ObjBusquedas.txt_filtro, Control).Focus()
        ObjBusquedas.ShowDialog()
        ObjBusquedas.Dispose()


    End Sub
    Public Sub ActualizarPreciosPorLista(ListaPrecio As String)
        ' Lines with TienePromocion '05' are not repriced in place. Their article, quantity,
        ' warehouse, sale unit and ArtMedible flag are saved with the new list code, and the lines
        ' are removed. Select returns an array, so removing rows while looping over it is allowed.
        Dim DatosFacturable = DatosNotaDebito.Tables("LINE").Select("TienePromocion='05'")
        Dim ds As DataSet = New DataSet()
        ds.Tables.Add("Table")
        ds.Tables("Table").Columns.Add("CodArticulo", GetType(String))
        ds.Tables("Table").Columns.Add("Cantidad", GetType(Decimal))
        ds.Tables("Table").Columns.Add("CodigoListaPrecio", GetType(String))
        ds.Tables("Table").Columns.Add("CodigoAlmacen", GetType(String))
        ds.Tables("Table").Columns.Add("ArtUMVenta", GetType(String))
        ds.Tables("Table").Columns.Add("ArtMedible", GetType(Boolean))
        For Each drow As DataRow In DatosFacturable
            ds.Tables(0).Rows.Add(drow("CodArticulo"), drow("Cantidad"), ListaPrecio, drow("CodigoAlmacen"), drow("ArtUMVenta"), drow("ArtMedible"))
            DatosNotaDebito.Tables("LINE").Rows.Remove(drow)
        Next

        With DatosNotaDebito.Tables("LINE")
            For r = 0 To .Rows.Count - 1
                ' Asks the web service for the line's barcode under the new list and uses the
                ' first row returned.
                Dim ds2 As DataSet = Globales.Ws.GetArticuloConsultaPrecioByListaPrecio(.Rows(r).Item("CodBarra"), ListaPrecio)

                Dim ArtCodigo As String = ds2.Tables(0).Rows(0).Item("CodArticulo")
                Dim Precio As Decimal = ds2.Tables(0).Rows(0).Item("Precio")
                Dim PrecioUSD As Decimal = ds2.Tables(0).Rows(0).Item("PrecioUSD")
                ' A USD price of zero leaves the line with its old prices.
                If PrecioUSD = 0 Then Continue For
                'BUSCAMOS EL ARTICULO
                Dim DRows = DatosNotaDebito.Tables("LINE").Select($"CodArticulo = '{ArtCodigo}' and CodCombo = ''")
                For Each drow As DataRow In DRows
                    Dim PrecioAntesLista = 0D
                    Dim PrecioUntConImp = 0D
                    Dim PrecioUntConImpUsd = 0D


                    Dim PorcDescuento = 0D
                    Dim MontoDescuento = 0D
                    PrecioAntesLista = drow.Item("Precio")
                    drow.Item("CodigoListaPrecio") = ListaPrecio
                    'SI ESTA ACTIVO EL PRECIO FIJO, SE CARGA EL MONTO FIJO, SINO QUE SE CARGUE MONTO USD QUE ES EL CALCULO DESDE EL INVENTARIO
                    If ds2.Tables(0).Rows(0).Item("PrecioFijo") Then
                        Precio = ds2.Tables(0).Rows(0).Item("Precio")
                        PrecioUSD = FormatNumber(Precio / Globales.ConfigPOS.TasaCambio.TasaUsd, 2)

                        PrecioUntConImp = Precio + (Precio * (drow.Item("PorcImpuesto") / 100))
                        PrecioUntConImpUsd = (Precio + (Precio * (drow.Item("PorcImpuesto") / 100))) / Globales.ConfigPOS.TasaCambio.TasaUsd

                        'VALIDA SI MAYOR A - o + REDONDEA AL SIGUIENTE
                        If Globales.IsRedondearMonto(PrecioUntConImp) Then
                            PrecioUntConImp = Globales.Picardecimales(PrecioUntConImp, 2)
                            PrecioUntConImp = PrecioUntConImp + 0.01D
                        End If
                        PrecioUntConImpUsd = Globales.Picardecimales(PrecioUntConImpUsd, 2)
                        PrecioUSD = PrecioUntConImpUsd / (1 + (drow.Item("PorcImpuesto") / 100))
                        Precio = PrecioUntConImp / (1 + (drow.Item("PorcImpuesto") / 100))
                    Else
                        ' Otherwise the USD list price drives it. Example: 2.5 USD with 16% tax
                        ' gives 2.9 USD, which is 116 at a rate of 40, and the base prices go back
                        ' to 2.5 USD and 100.
                        PrecioUSD = ds2.Tables(0).Rows(0).Item("PrecioUsd")
                        Precio = FormatNumber(ds2.Tables(0).Rows(0).Item("PrecioUsd") * Globales.ConfigPOS.TasaCambio.TasaUsd, 2)
                        PrecioUntConImpUsd = PrecioUSD + (PrecioUSD * (drow.Item("PorcImpuesto") / 100))
                        PrecioUntConImp = PrecioUntConImpUsd * Globales.ConfigPOS.TasaCambio.TasaUsd
                        PrecioUSD = PrecioUntConImpUsd / (1 + (drow.Item("PorcImpuesto") / 100))
                        Precio = PrecioUSD * Globales.ConfigPOS.TasaCambio.TasaUsd
                    End If

                    drow.Item("PrecioDeListaUsd") = ds2.Tables(0).Rows(0).Item("PrecioUsd")
                    drow.Item("PrecioDeLista") = FormatNumber(ds2.Tables(0).Rows(0).Item("PrecioUsd") * Globales.ConfigPOS.TasaCambio.TasaUsd, 2)
                    ' The plain columns hold the price for the sale unit and the _UM columns the
                    ' unmultiplied price. With ArtFactorUM 12 and Precio 100, Precio becomes 1200
                    ' and Precio_UM stays 100.
                    drow.Item("Precio") = Precio * drow.Item("ArtFactorUM")
                    drow.Item("PrecioUSD") = PrecioUSD * drow.Item("ArtFactorUM")
                    drow.Item("PrecioUnt") = PrecioUntConImp * drow.Item("ArtFactorUM")
                    drow.Item("PrecioUntUSD") = PrecioUntConImpUsd * drow.Item("ArtFactorUM")

                    drow.Item("Precio_UM") = Precio
                    drow.Item("PrecioUsd_UM") = PrecioUSD
                    drow.Item("PrecioUnt_UM") = PrecioUntConImp
                    drow.Item("PrecioUntUSD_UM") = PrecioUntConImpUsd
                    'IF PORCENTAJE DESCUENTO
                    If drow.Item("PorcDescuento") > 0 Then
                        PorcDescuento = drow.Item("PorcDescuento")
                        MontoDescuento = FormatNumber(drow.Item("Precio") * drow.Item("Cantidad") * (CDec(drow.Item("PorcDescuento")) / 100), 2)
                        drow.Item("MontoDescuento") = MontoDescuento
                        drow.Item("MontoDescuentoUSD") = MontoDescuento / Globales.ConfigPOS.TasaCambio.TasaUsd
                    End If
                    'ACTULIZAR TOTAL DE LA LINEA
                    If drow.Item("PorcImpuesto") > 0 Then
                        drow.Item("TotalLinea") = drow.Item("Precio") * drow.Item("Cantidad")
                        drow.Item("MontoImpuesto") = (drow.Item("TotalLinea") - MontoDescuento) * drow.Item("PorcImpuesto") / 100
                    Else
                        drow.Item("Exento") = drow.Item("Precio") * drow.Item("Cantidad")
                        drow.Item("TotalLinea") = drow.Item("Precio") * drow.Item("Cantidad")
                    End If
                Next
            Next
        End With


        ' The current list code is saved and restored afterwards, because each re-added line
        ' temporarily sets GCodListaPrecioActual to its own list code.
        Dim CodListaActual As String = Globales.GCodListaPrecioActual
        Globales.GRecalculoPromo = True

        For Each dr In ds.Tables(0).Rows
            Dim CantRows As Decimal = 1
            'Si es articulo Medible multiplicar Cantidad x 1
            If dr.Item("ArtMedible") = True Then
                CantRows = 1
                Peso = dr.Item("Cantidad")
                MontoPeso = True
            Else
                CantRows = dr.Item("Cantidad")
                Peso = 0D
                MontoPeso = False
            End If
            Globales.GCodListaPrecioActual = dr.Item("CodigoListaPrecio")
            For mult As Integer = 0 To CInt(CantRows - 1)
                Dim CodArt As String = dr.item("CodArticulo")
                Dim UM As String = dr.item("ArtUMVenta")
                BuscarProducto(CodArt, UM, False, 0D, False, "", "", -1)
            Next
        Next

        ' The recalculation flags and the weight state are reset before the totals are summed
        ' again.
        Globales.GRecalculoPromo = False
        Globales.GCodListaPrecioActual = CodListaActual
        Peso = 0D
        MontoPeso = False
        SumaNotaDebito()

    End Sub



#End Region

End Class
