' Rebuilds the document's promotion lines after the quantity of a promoted grid row changes. The
' matching LINE rows are summed and removed together with their related lines. They are then
' re-added in chunks: each pass takes the first DTPromoLine tier whose CantidadVenta fits the
' remaining total and prices a multiple of it at the promo price, and a remainder that fits no
' tier is priced normally. The shared fields GModPromocion and GCantidadLlevar are set before each
' pricing call, and SiguienteNumLinea numbers each new line. A final pass renumbers LINE
' sequentially and carries the new numbers into SERIAL, LOTES and UBICACIONES.
Option Strict Off

Imports System.Data
Imports System.Data.SqlClient
Imports System.Math
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports DevComponents.DotNetBar
Imports Newtonsoft
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Partial Public Class Promociones

#Region "Funciones"

#Region "Cambios en LINE"

    ''' <summary>
    ''' Cantidad is written into the grid row first, but the rebuild works from the quantities held
    ''' in the LINE table. DTPromoLine is read in row order, so the first tier that fits wins.
    ''' </summary>
    Private Sub RecalcularPromocionTipo05XCambioCantidad(Cantidad As Decimal, ByRef grd_articulosRow As DataGridViewRow, RowPromoHDR As DataRow, DTPromoLine As DataTable)

        Dim Articulo As String = grd_articulosRow.Cells("CodArticulo").Value
        Dim UM As String = grd_articulosRow.Cells("ArtUMVenta").Value
        Dim ListaPrecio As String = grd_articulosRow.Cells("CodigoListaPrecio").Value
        grd_articulosRow.Cells("Cantidad").Value = Cantidad
        Dim CodigoComboPromo As String = grd_articulosRow.Cells("CodCombo").Value
        Dim CodigoPromo As String = grd_articulosRow.Cells("CodPromocion").Value
        Show_Progress(msg_processing, 30)
        ' UCase makes the condition code case-insensitive. "I" groups by the single article and
        ' "A" pools every article of the combo. "D" changes no lines, so only the splash closing
        ' and renumbering below run for it.
        If UCase(RowPromoHDR.Item("TipoCondAplicar")) = "I" Then
            'Promocion por articulos especificos

            DatosArticulos = Ws.GetArticuloConsultaPrecioByListaPrecio(Articulo, ListaPrecio) ' Obtenemos los datos del articulo y los precios en la que vamos a actualizar.

            ' Clone copies only the schema, so DtTemp holds just the template row imported below.
            Dim DtTemp As DataTable = DatosDocumento.Tables("LINE").Clone 'Se genera tabla temporal con el mismo formato de LINE

            Dim RowLinea As DataRow() 'Se obtienen las filas que hagan referencia al control que se modifica
            RowLinea = DatosDocumento.Tables("LINE").Select(String.Format("NumLineas='{0}'", grd_articulosRow.Cells("NumLineas").Value))
            ' First throws if no LINE row has the grid row's NumLineas, so that row must exist in
            ' LINE. The imported copy keeps its values after the originals are removed and is the
            ' template for every re-added line.
            DtTemp.ImportRow(RowLinea.First)

            Dim RowLineaDel As DataRow = DtTemp.Rows(0)

            ' Gathers every line of the same article, combo and promotion, including the edited
            ' one.
            RowLinea = DatosDocumento.Tables("LINE").Select(String.Format("CodArticulo='{0}' AND CodCombo='{1}' AND CodPromocion='{2}'", Articulo, CodigoComboPromo, CodigoPromo))

            Dim TotalCantidad As Decimal = RowLinea.Sum(Function(r As DataRow) CDec(r("Cantidad")))

            ' Related lines are cleared by line number before the line itself is removed from
            ' LINE.
            For Each row2 As DataRow In RowLinea
                EliminarLineasRelacionadas(row2("NumLineas"))
                DatosDocumento.Tables("LINE").Rows.Remove(row2)
            Next

            DatosDocumento.AcceptChanges()

            ReenumerarLineas()

            ' Each pass adds one line and subtracts its quantity. A found tier takes at least
            ' CantidadVenta units and the fallback takes the whole rest, so the loop ends as long
            ' as the price routines leave Cantidad as set.
            While TotalCantidad > 0

                Dim encontrado As Boolean = False

                For Each rowX As DataRow In DTPromoLine.Rows.Cast(Of DataRow)()

                    If TotalCantidad >= rowX("CantidadVenta") And rowX("CantidadVenta") > 0 Then

                        ' Largest multiple of the tier that fits: with TotalCantidad 7 and
                        ' CantidadVenta 3, 7 - 7 Mod 3 = 6.
                        RowLineaDel.Item("Cantidad") = TotalCantidad - TotalCantidad Mod rowX("CantidadVenta")

                        ' Because Cantidad was just made a multiple of CantidadVenta, this
                        ' remainder is always 0 here.
                        GModPromocion = CDec(RowLineaDel.Item("Cantidad")) Mod rowX("CantidadVenta")

                        RecalcularPrecioPromo(RowLineaDel, rowX)
                        encontrado = True
                        Exit For
                    End If

                Next

                ' No tier fits, e.g. 1 unit left when the smallest CantidadVenta is 3. The whole
                ' rest goes on one normal-price line, and the shared fields come from the last
                ' DTPromoLine row.
                If Not encontrado Then

                    Dim cont As Integer = DTPromoLine.Rows.Count - 1
                    RowLineaDel.Item("Cantidad") = TotalCantidad
                    GModPromocion = CDec(RowLineaDel.Item("Cantidad")) Mod DTPromoLine.Rows(cont).Item("CantidadVenta")
                    GCantidadLlevar = DTPromoLine.Rows(cont).Item("CantidadVenta")

                    RecalcularPrecioNormal(RowLineaDel)

                End If

                RowLineaDel.Item("NumLineas") = SiguienteNumLinea()
                ' ItemArray yields the values, so Rows.Add creates a new row and the same template
                ' is reused on the next pass.
                Dim Filanew As Object() = RowLineaDel.ItemArray()

                DatosDocumento.Tables("LINE").Rows.Add(Filanew)

                ' Example: 7 units against a tier of 3 gives a promo line of 6, then a normal line
                ' of 1, and then TotalCantidad reaches 0.
                TotalCantidad = TotalCantidad - CDec(RowLineaDel.Item("Cantidad"))

            End While

            DatosDocumento.AcceptChanges()

        ElseIf UCase(RowPromoHDR.Item("TipoCondAplicar")) = "A" Then
            'Promocion por selección de artículos

            DatosDocumento.AcceptChanges()

            DatosArticulos = Ws.GetArticuloConsultaPrecioByListaPrecio(Articulo, ListaPrecio) ' Obtenemos los datos del articulo y los precios en la que vamos a actualizar.

            'Obtenemos todas las lineas con el combo y el digo de promocion
            Dim RowLinea As DataRow() 'Se obtienen las filas que hagan referencia al control que se modifica
            ' Unlike "I", lines are matched only by the header's Codigo and the combo, so every
            ' article in the combo counts toward the total.
            RowLinea = DatosDocumento.Tables("LINE").Select(String.Format("CodPromocion='{0}' AND CodCombo='{1}'", RowPromoHDR.Item("Codigo"), CodigoComboPromo))

            'El total de articulos pedidos
            Dim TotalCantidad As Decimal = RowLinea.Sum(Function(r As DataRow) CDec(r("Cantidad")))

            'Creamos una tabla temporal para agrupar, porque pueden existir líneas con mismo articulo pero con diferente precio, y eso no lo queremos
            Dim DTAgrupado As DataTable = DatosDocumento.Tables("LINE").Clone

            ' Builds one row per article. The first line seen for an article gets the summed
            ' quantity of all its lines and is imported, and later lines of that article are
            ' skipped, so the first line's other values are kept.
            For Each row00 As DataRow In RowLinea 'TipoCondAplicar = "A"
                Dim Cambios = DTAgrupado.Select(String.Format("CodArticulo='{0}'", row00("CodArticulo")))

                If Cambios.Length > 0 Then
                    Continue For
                End If

                Dim DatosTableTemporalCambios = RowLinea.Where(Function(c) c("CodArticulo") = row00("CodArticulo"))

                Dim CantidadTotal As Decimal = DatosTableTemporalCambios.Sum(Function(c) c.Field(Of Decimal)("Cantidad"))
                row00("Cantidad") = CantidadTotal
                DTAgrupado.ImportRow(row00)
            Next

            ' The original lines, including any whose Cantidad was overwritten above, are then
            ' removed along with their related lines.
            For Each row2 As DataRow In RowLinea

                EliminarLineasRelacionadas(row2("NumLineas"))
                DatosDocumento.Tables("LINE").Rows.Remove(row2)

            Next

            ReenumerarLineas()

            While TotalCantidad > 0

                ' Each pass starts from a fresh copy of what DTAgrupado still holds unassigned;
                ' DTPromoLine_copy holds article lines, not tiers.
                Dim DTPromoLine_copy As DataTable = DTAgrupado.Copy
                Dim encontrado As Boolean = False

                For Each rowX As DataRow In DTPromoLine.Rows

                    If TotalCantidad >= rowX("CantidadVenta") And rowX("CantidadVenta") > 0 Then

                        ' Trims one unit at a time from the last article row until the copy's
                        ' total is a multiple of the tier, dropping rows that reach 0. Example:
                        ' A=4, B=3 with CantidadVenta 3 gives A=4, B=2, a total of 6.
                        While DTPromoLine_copy.AsEnumerable().Sum(Function(s) s.Field(Of Decimal)("Cantidad")) Mod rowX("CantidadVenta") > 0

                            DTPromoLine_copy.Rows(DTPromoLine_copy.Rows.Count - 1)("Cantidad") -= 1
                            If DTPromoLine_copy.Rows(DTPromoLine_copy.Rows.Count - 1)("Cantidad") = 0 Then
                                DTPromoLine_copy.Rows.RemoveAt(DTPromoLine_copy.Rows.Count - 1)
                                DTPromoLine_copy.AcceptChanges()
                            End If

                        End While

                        ' Every trimmed row is priced at the promo price with no remainder and
                        ' appended with its own new line number.
                        For Each drNew As DataRow In DTPromoLine_copy.Rows.Cast(Of DataRow)()
                            GModPromocion = "0"
                            GCantidadLlevar = CDec(rowX("CantidadVenta"))
                            RecalcularPrecioPromo(drNew, rowX)
                            drNew("NumLineas") = SiguienteNumLinea()
                            DatosDocumento.Tables("LINE").ImportRow(drNew)
                        Next


                        encontrado = True
                        Exit For
                    End If

                Next

                ' Leftover units that fit no tier are priced per article at the normal price. Each
                ' article's price data is fetched again by its own code and price list, since
                ' DatosArticulos holds only the edited article.
                If Not encontrado Then

                    Dim cont As Integer = DTPromoLine.Rows.Count - 1

                    GCantidadLlevar = CDec(DTPromoLine.Rows(cont).Item("CantidadVenta"))
                    For Each drNew As DataRow In DTPromoLine_copy.Rows.Cast(Of DataRow)()
                        ' GModPromocion gets the row's remainder against the last tier, e.g. 1 Mod
                        ' 3 = 1.
                        GModPromocion = CDec(drNew("Cantidad")) Mod GCantidadLlevar
                        Dim DatosArticulos_copia As New DataSet
                        DatosArticulos_copia = Ws.GetArticuloConsultaPrecioByListaPrecio(drNew("CodArticulo"), drNew("CodigoListaPrecio"))
                        RecalcularPrecioNormalAgrupado(drNew, DatosArticulos_copia)
                        drNew("NumLineas") = SiguienteNumLinea()
                        DatosDocumento.Tables("LINE").ImportRow(drNew)
                    Next

                End If

                'Copiamos y eliminamos los datos del temporal DTAgrupado
                For Column As Integer = DTPromoLine_copy.Rows.Count - 1 To 0 Step -1
                    ' The quantities placed in this pass are taken back out of DTAgrupado per
                    ' article. Continuing the example, A drops to 0 and is removed, while B keeps
                    ' 1 for the next pass.
                    Dim di() As DataRow = DTAgrupado.Select(String.Format("CodArticulo='{0}'", DTPromoLine_copy.Rows(Column)("CodArticulo")))
                    di.First.Item("Cantidad") -= DTPromoLine_copy.Rows(Column)("Cantidad")

                    If di.First.Item("Cantidad") = 0 Then
                        DTAgrupado.Rows.Remove(di.First)
                        DTAgrupado.AcceptChanges()
                    End If

                Next

                DTAgrupado.AcceptChanges()

                ' TotalCantidad drops by what this pass placed, 7 - 6 = 1 in the example, so the
                ' next pass handles only the remainder.
                TotalCantidad -= DTPromoLine_copy.AsEnumerable().Sum(Function(s) CDec(s("Cantidad")))

                DatosDocumento.AcceptChanges()

            End While

        ElseIf UCase(RowPromoHDR.Item("TipoCondAplicar")) = "D" Then

        End If
        Try
            ' Errors while closing the progress splash are ignored so that the renumbering still
            ' runs.
            CerrarSplashRobusto()
        Catch
        End Try
        'Actualizar los nunLinea
        Try
            ' Any exception in the renumbering is caught and discarded, so the tables can be left
            ' partly renumbered.
            Dim conta As Integer = 0

            ' Gives each live LINE row the number of its position, 1 to n. SERIAL, LOTES and
            ' UBICACIONES references are moved from the old number to the new one.
            For i As Integer = 0 To DatosDocumento.Tables("LINE").Rows.Count - 1
                If Not DatosDocumento.Tables("LINE").Rows(i).RowState = DataRowState.Deleted Then

                    conta = conta + 1

                    Dim ant As Integer = CInt(DatosDocumento.Tables("LINE").Rows(i).Item("NumLineas"))
                    DatosDocumento.Tables("LINE").Rows(i).Item("NumLineas") = conta

                    For Each row As DataRow In DatosDocumento.Tables("SERIAL").Rows
                        If CInt(row.Item("NroLineaFactura")) = ant Then
                            row.Item("NroLineaFactura") = conta
                        End If
                    Next
                    For Each row As DataRow In DatosDocumento.Tables("LOTES").Rows
                        If CInt(row.Item("NroLineaFactura")) = ant Then
                            row.Item("NroLineaFactura") = conta
                        End If
                    Next
                    For Each row As DataRow In DatosDocumento.Tables("UBICACIONES").Rows
                        If CInt(row.Item("NroLineaFactura")) = ant Then
                            row.Item("NroLineaFactura") = conta
                        End If
                    Next

                End If
            Next

            ' The child tables' own NroLinea values are then made sequential in table order,
            ' skipping deleted rows.
            Dim c1 As Integer = 0
            If DatosDocumento.Tables("SERIAL").Rows.Count > 0 Then
                For i As Integer = 0 To DatosDocumento.Tables("SERIAL").Rows.Count - 1
                    If Not DatosDocumento.Tables("SERIAL").Rows(i).RowState = DataRowState.Deleted Then
                        c1 = c1 + 1
                        DatosDocumento.Tables("SERIAL").Rows(i).Item("NroLinea") = c1
                    End If
                Next
            End If

            Dim c2 As Integer = 0
            If DatosDocumento.Tables("LOTES").Rows.Count > 0 Then
                For i As Integer = 0 To DatosDocumento.Tables("LOTES").Rows.Count - 1
                    If Not DatosDocumento.Tables("LOTES").Rows(i).RowState = DataRowState.Deleted Then
                        c2 = c2 + 1
                        DatosDocumento.Tables("LOTES").Rows(i).Item("NroLinea") = c2
                    End If
                Next
            End If

            Dim c3 As Integer = 0
            If DatosDocumento.Tables("UBICACIONES").Rows.Count > 0 Then
                For i As Integer = 0 To DatosDocumento.Tables("UBICACIONES").Rows.Count - 1
                    If Not DatosDocumento.Tables("UBICACIONES").Rows(i).RowState = DataRowState.Deleted Then
                        c3 = c3 + 1
                        DatosDocumento.Tables("UBICACIONES").Rows(i).Item("NroLinea") = c3
                    End If
                Next
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Function SiguienteNumLinea() As Integer
        Dim maximo As Integer = 0
        For Each r As DataRow In DatosDocumento.Tables("LINE").Rows
            If r.RowState <> DataRowState.Deleted AndAlso CInt(r("NumLineas")) > maximo Then maximo = CInt(r("NumLineas"))
        Next
        Return maximo + 1
    End Function

#End Region

#End Region

End Class
