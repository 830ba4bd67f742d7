' Recalculates the promotion discounts of a sales document after lines are deleted, editing the
' caller's DataSet in place. The promotion header and its quantity tiers come from Globales.Ws.
' The summed quantity of the LINE rows carrying the promotion code picks the first tier it
' reaches. Type "04" rewrites discount and tax on the existing lines, while type "05" removes
' those lines, merges them per article and rebuilds them in tier-sized batches at promo price,
' with any remainder at list price, then renumbers lines and their serial, lot and location rows.
' Shared Globales promotion fields are filled during the work and reset at the end of each applied
' branch.
Imports System.Windows.Forms
Imports EVSAZA.Promociones
Imports DevComponents.DotNetBar
Imports Newtonsoft.Json
Imports System.Data.SqlClient
Imports Newtonsoft

Partial Public Class Promociones

    ''' <summary>
    ''' CodPromo selects the promotion and the LINE rows tagged with it; TipoPromo picks the rule,
    ''' and values other than "04" and "05" change nothing. PorcDescProSiCant is ByRef, and the
    ''' caller sees it set to 0 once either "A" branch finishes.
    ''' </summary>
    Public Sub RecalcularPromocionXeliminacion(ByVal CodPromo As String, ByVal TipoPromo As String, ByRef PorcDescProSiCant As Decimal, ByRef DatosDoc As DataSet, ByVal FormEmisor As Form)
        ' An exception, including an empty promotion header at Rows(0), is shown as a
        ' message. The document can then be left partly recalculated.
        Try
            Formulario = FormEmisor
            ' DataSet is a reference type, so this field points at the caller's dataset and every
            ' edit below changes it directly.
            DatosDocumento = DatosDoc
            Dim DatosPromocion As New DataSet
            Dim linesPromociones As DataRow()
            Dim linesDocumento As DataSet

            If TipoPromo = "04" Then
                DatosPromocion = Globales.Ws.GetPromocionHdrSelect(CodPromo)
                linesDocumento = New DataSet
                linesDocumento = Globales.Ws.GetPromocionLineDetalleByCodigo(DatosPromocion.Tables(0).Rows(0).Item("Codigo"))
                ' TipoCondAplicar is upper-cased before comparing, so "a" and "A" behave alike;
                ' only "A" does any work, while "I" and "D" leave the document as it is.
                If UCase(DatosPromocion.Tables(0).Rows(0).Item("TipoCondAplicar")) <> "I" Then
                    If UCase(DatosPromocion.Tables(0).Rows(0).Item("TipoCondAplicar")) = "A" Then

                        ' Select returns the table's own rows, so writing to these rows updates
                        ' the document.
                        linesPromociones = DatosDocumento.Tables("LINE").Select(String.Format("CodPromocion='{0}'", CodPromo))

                        Dim totalCantidad As Decimal = 0

                        For Each rowNumero In linesPromociones
                            totalCantidad = totalCantidad + rowNumero.Item("Cantidad")
                        Next

                        Dim EstaYa As Boolean = False

                        ' The first tier in the order the service returns that the total reaches
                        ' wins, not the largest: with tiers 6 then 3 and a total of 7, the tier of
                        ' 6 is taken.
                        For Each row As DataRow In linesDocumento.Tables(0).Rows
                            If totalCantidad >= row.Item("CantidadVenta") And row.Item("CantidadVenta") > 0 Then

                                ' The remainder left after whole tiers: a total of 7 against a
                                ' tier of 6 gives 1.
                                Globales.GModPromocion = totalCantidad Mod row.Item("CantidadVenta")
                                Globales.GPorcDescPro = row.Item("PorcDescuento")
                                PorcDescProSiCant = row.Item("PorcDescuento")
                                Globales.GCantidadLlevar = row.Item("CantidadVenta")
                                Globales.GCantidadPagar = 0
                                EstaYa = True
                                Exit For
                            End If
                        Next

                        ' No tier was reached, so the last tier's values are used, and the
                        ' lines are priced with no discount.
                        If EstaYa = False Then
                            Dim Ind As Integer = linesDocumento.Tables(0).Rows.Count - 1
                            Globales.GModPromocion = "1"
                            Globales.GPorcDescPro = linesDocumento.Tables(0).Rows(Ind).Item("PorcDescuento")
                            PorcDescProSiCant = 0
                            Globales.GCantidadLlevar = linesDocumento.Tables(0).Rows(Ind).Item("CantidadVenta")
                            Globales.GCantidadPagar = 0
                        End If

                        For Each drLine As DataRow In linesPromociones
                            If drLine.Item("PorcImpuesto") = 0 Then
                                drLine.Item("PorcDescuento") = PorcDescProSiCant 'porcentaje de línea + cupón + promoción
                                ' The per-unit discount is rounded to 2 decimals before
                                ' multiplying by quantity: Precio 12.345 at 10% gives 1.2345,
                                ' rounded 1.23, times Cantidad 3 gives 3.69.
                                drLine.Item("MontoDescuento") = CDec(FormatNumber(((drLine.Item("Precio") * PorcDescProSiCant) / 100), 2)) * drLine.Item("Cantidad")
                                drLine.Item("DescuentoUSD") = CDec(FormatNumber(((drLine.Item("PrecioUSD") * PorcDescProSiCant) / 100), 2)) * drLine.Item("Cantidad")
                            Else
                                drLine.Item("PorcDescuento") = PorcDescProSiCant
                                drLine.Item("MontoDescuento") = CDec(FormatNumber(((drLine.Item("Precio") * PorcDescProSiCant) / 100), 2)) * drLine.Item("Cantidad")
                                drLine.Item("DescuentoUSD") = CDec(FormatNumber(((drLine.Item("PrecioUSD") * PorcDescProSiCant) / 100), 2)) * drLine.Item("Cantidad")
                                ' Tax is charged on the total after discount: TotalLinea 37.04
                                ' minus 3.69 is 33.35, at 13% giving 4.3355, left unrounded.
                                drLine.Item("MontoImpuesto") = ((drLine.Item("TotalLinea") - drLine.Item("MontoDescuento")) * drLine.Item("PorcImpuesto")) / 100
                                drLine.Item("IVAUSD") = ((drLine.Item("TotalLineaUSD") - drLine.Item("DescuentoUSD")) * drLine.Item("PorcImpuesto")) / 100
                            End If
                            ' GModPromocion may hold a string such as "1", so it goes through CDec
                            ' before becoming an integer.
                            drLine.Item("ModPromocion") = Convert.ToInt32(CDec(Globales.GModPromocion))
                            drLine.Item("PorcDescPro") = Globales.GPorcDescPro
                            drLine.Item("Cantidadllevar") = Globales.GCantidadLlevar
                        Next

                        ' These shared promotion values are cleared so the next promotion starts
                        ' from no tier, no discount and no combo.
                        Globales.CodPromocion = ""
                        Globales.GTienePromocion = ""
                        Globales.GModPromocion = "1"
                        Globales.GPorcDescPro = 0
                        PorcDescProSiCant = 0
                        Globales.GCantidadLlevar = 0
                        Globales.GCantidadPagar = 0
                        Globales.GCantidadMaximaExistencia = -1
                        Globales.GCodigoCombo = ""
                    Else
                        If UCase(DatosPromocion.Tables(0).Rows(0).Item("TipoCondAplicar")) = "D" Then
                            'Agrupar esta promoción
                        End If
                    End If
                Else
                    ''No se debe aplicar con la eliminación, sino con la creación
                End If
            ElseIf TipoPromo = "05" Then

                DatosPromocion = Globales.Ws.GetPromocionHdrSelect(CodPromo)

                Dim linesDocPromo As New DataSet
                linesDocPromo = Globales.Ws.GetPromocionLineDetalleByCodigo(DatosPromocion.Tables(0).Rows(0).Item("Codigo"))
                If UCase(DatosPromocion.Tables(0).Rows(0).Item("TipoCondAplicar")) <> "I" Then
                    If UCase(DatosPromocion.Tables(0).Rows(0).Item("TipoCondAplicar")) = "A" Then
                        ' Commits pending edits, so rows marked deleted leave the table before the
                        ' lines are selected and counted.
                        DatosDocumento.AcceptChanges()
                        linesPromociones = DatosDocumento.Tables("LINE").Select(String.Format("CodPromocion='{0}'", CodPromo))
                        Dim totalCantidad As Decimal = linesPromociones.Sum(Function(r) CDec(r("Cantidad")))
                        ' Clone copies only the LINE schema; rows are added below one article at a
                        ' time.
                        Dim nuevoDT As DataTable = DatosDocumento.Tables("LINE").Clone

                        For Each rowArt In linesPromociones
                            Dim linesPrd() As DataRow = nuevoDT.Select(String.Format("CodArticulo='{0}'", rowArt("CodArticulo")))
                            ' An article already imported is skipped, so nuevoDT ends with one row
                            ' per article.
                            If linesPrd.Length > 0 Then Continue For
                            ' Field(Of Decimal) needs the Cantidad column to be Decimal; all promo
                            ' lines of this article are added together.
                            Dim totalCant As Decimal = linesPromociones.Where(Function(c) c.Field(Of String)("CodArticulo") = rowArt("CodArticulo")).Sum(Function(c) c.Field(Of Decimal)("Cantidad"))
                            ' rowArt is the document row itself; its quantity is overwritten with
                            ' the article total just before it is imported and then removed below.
                            rowArt("Cantidad") = totalCant
                            nuevoDT.ImportRow(rowArt)
                        Next

                        For Each rowEliminar In linesPromociones
                            ' The line number is read from the row before the row leaves the
                            ' table, which is why this call comes first.
                            EliminarLineasRelacionadas(rowEliminar("NumLineas"))
                            DatosDocumento.Tables("LINE").Rows.Remove(rowEliminar)
                        Next
                        ReenumerarLineas()
                        ' Each pass emits one batch. Example with A 4, B 3 and a single tier of 6:
                        ' the first pass prices A 4 and B 2 at promo price, leaving B 1 and a
                        ' total of 1; the second pass reaches no tier, prices B 1 normally and
                        ' brings the total to 0.
                        Do While totalCantidad > 0
                            ' Copy takes both schema and rows, so trimming the batch never changes
                            ' nuevoDT.
                            Dim PREUBA As DataTable = nuevoDT.Copy
                            Dim EstaYa As Boolean = False
                            For Each row As DataRow In linesDocPromo.Tables(0).Rows
                                If totalCantidad >= row.Item("CantidadVenta") And row.Item("CantidadVenta") > 0 Then

                                    ' Quantity is taken one unit at a time from the last row,
                                    ' dropping it at zero, until the batch is a whole multiple of
                                    ' the tier: 7 against 6 takes one unit from B.
                                    While PREUBA.AsEnumerable().Sum(Function(s) s.Field(Of Decimal)("Cantidad")) Mod row.Item("CantidadVenta") > 0
                                        PREUBA.Rows(PREUBA.Rows.Count - 1).Item("Cantidad") = PREUBA.Rows(PREUBA.Rows.Count - 1).Item("Cantidad") - 1

                                        If PREUBA.Rows(PREUBA.Rows.Count - 1).Item("Cantidad") = 0 Then
                                            PREUBA.Rows.RemoveAt(PREUBA.Rows.Count - 1)
                                            PREUBA.AcceptChanges()
                                        End If
                                    End While

                                    For Each dr As DataRow In PREUBA.Rows
                                        Globales.GModPromocion = "0"
                                        Globales.GCantidadLlevar = row.Item("CantidadVenta")
                                        Call RecalcularPrecioPromo(dr, row)
                                        ' Each imported row is numbered one past the current row
                                        ' count, so it lands at the end of the document.
                                        dr.Item("NumLineas") = DatosDocumento.Tables("LINE").Rows.Count + 1
                                        DatosDocumento.Tables("LINE").ImportRow(dr)
                                    Next
                                    EstaYa = True
                                    Exit For

                                End If
                            Next
                            ' With no tier reached, the whole remaining batch is priced from the
                            ' article's price list, and each row's ModPromocion is its quantity
                            ' modulo the last tier: B 1 against 6 gives 1.
                            If EstaYa = False Then
                                Dim Ind As Integer = linesDocPromo.Tables(0).Rows.Count - 1
                                Globales.GCantidadLlevar = linesDocPromo.Tables(0).Rows(Ind).Item("CantidadVenta")
                                For Each dr As DataRow In PREUBA.Rows
                                    Globales.GModPromocion = CDec(dr.Item("Cantidad")) Mod Globales.GCantidadLlevar
                                    Dim dsPrecios As New DataSet
                                    dsPrecios = Globales.Ws.GetArticuloConsultaPrecioByListaPrecio(dr.Item("CodArticulo"), dr.Item("CodigoListaPrecio"))
                                    RecalcularPrecioNormalAgrupado(dr, dsPrecios)
                                    dr.Item("NumLineas") = DatosDocumento.Tables("LINE").Rows.Count + 1
                                    DatosDocumento.Tables("LINE").ImportRow(dr)
                                Next
                            End If
                            ' Each emitted quantity is taken off its article's row in nuevoDT, and
                            ' rows reaching zero are dropped, so the next pass only sees what is
                            ' left.
                            For I As Integer = PREUBA.Rows.Count - 1 To 0 Step -1

                                Dim Linea() As DataRow = nuevoDT.Select(String.Format("CodArticulo='{0}'", PREUBA.Rows(I).Item("CodArticulo")))

                                Linea.First().Item("Cantidad") = Linea.First().Item("Cantidad") - PREUBA.Rows(I).Item("Cantidad")
                                If Linea.First()("Cantidad") = 0 Then
                                    nuevoDT.Rows.Remove(Linea.First())
                                    nuevoDT.AcceptChanges()
                                End If

                            Next
                            nuevoDT.AcceptChanges()
                            ' Lowering the total by the emitted quantity ends the loop once every
                            ' unit has been placed.
                            totalCantidad = totalCantidad - PREUBA.AsEnumerable().Sum(Function(s) CDec(s("Cantidad")))
                            DatosDocumento.AcceptChanges()
                        Loop
                        ' An error in the renumbering is ignored, so the reset of shared values
                        ' below still runs.
                        Try

                            Dim NroSecuencialHdr As Integer = 0
                            For i As Integer = 0 To DatosDocumento.Tables("LINE").Rows.Count - 1
                                If DatosDocumento.Tables("LINE").Rows(i).RowState = DataRowState.Deleted Then Continue For
                                NroSecuencialHdr = NroSecuencialHdr + 1
                                ' The old number is kept before it is overwritten, because SERIAL,
                                ' LOTES and UBICACIONES rows find their line through
                                ' NroLineaFactura matching that old number.
                                Dim NroLinea As Integer = DatosDocumento.Tables("LINE").Rows(i).Item("NumLineas")
                                DatosDocumento.Tables("LINE").Rows(i).Item("NumLineas") = NroSecuencialHdr
                                For Each rowSerial As DataRow In DatosDocumento.Tables("SERIAL").Rows
                                    If CInt(rowSerial.Item("NroLineaFactura")) = NroLinea Then
                                        rowSerial.Item("NroLineaFactura") = NroSecuencialHdr
                                    End If
                                Next
                                For Each rowLote As DataRow In DatosDocumento.Tables("LOTES").Rows
                                    If CInt(rowLote.Item("NroLineaFactura")) = NroLinea Then
                                        rowLote.Item("NroLineaFactura") = NroSecuencialHdr
                                    End If
                                Next
                                For Each rowUbic As DataRow In DatosDocumento.Tables("UBICACIONES").Rows
                                    If CInt(rowUbic.Item("NroLineaFactura")) = NroLinea Then
                                        rowUbic.Item("NroLineaFactura") = NroSecuencialHdr
                                    End If
                                Next
                            Next
                            ' After the links are moved, each child table gets its own NroLinea
                            ' sequence from 1, skipping deleted rows.
                            Dim NroSecuencial As Integer = 0
                            If DatosDocumento.Tables("SERIAL").Rows.Count > 0 Then
                                For i As Integer = 0 To DatosDocumento.Tables("SERIAL").Rows.Count - 1
                                    If DatosDocumento.Tables("SERIAL").Rows(i).RowState = DataRowState.Deleted Then Continue For
                                    NroSecuencial = NroSecuencial + 1
                                    DatosDocumento.Tables("SERIAL").Rows(i).Item("NroLinea") = NroSecuencial
                                Next
                            End If

                            Dim NroSecuencial2 As Integer = 0
                            If DatosDocumento.Tables("LOTES").Rows.Count > 0 Then
                                For I As Integer = 0 To DatosDocumento.Tables("LOTES").Rows.Count - 1
                                    If DatosDocumento.Tables("LOTES").Rows(I).RowState = DataRowState.Deleted Then Continue For
                                    NroSecuencial2 = NroSecuencial2 + 1
                                    DatosDocumento.Tables("LOTES").Rows(I).Item("NroLinea") = NroSecuencial2
                                Next
                            End If

                            Dim NroSecuencial3 As Integer = 0
                            If DatosDocumento.Tables("UBICACIONES").Rows.Count > 0 Then
                                For I As Integer = 0 To DatosDocumento.Tables("UBICACIONES").Rows.Count - 1
                                    If DatosDocumento.Tables("UBICACIONES").Rows(I).RowState = DataRowState.Deleted Then Continue For
                                    NroSecuencial3 = NroSecuencial3 + 1
                                    DatosDocumento.Tables("UBICACIONES").Rows(I).Item("NroLinea") = NroSecuencial3
                                Next
                            End If
                        Catch ex As Exception

                        End Try

                        ' Same reset as the "04" branch, leaving no promotion active.
                        Globales.CodPromocion = ""
                        Globales.GTienePromocion = ""
                        Globales.GModPromocion = "1"
                        Globales.GPorcDescPro = 0
                        PorcDescProSiCant = 0
                        Globales.GCantidadLlevar = 0
                        Globales.GCantidadPagar = 0
                        Globales.GCantidadMaximaExistencia = -1
                        Globales.GCodigoCombo = ""
                    Else
                        If UCase(DatosPromocion.Tables(0).Rows(0).Item("TipoCondAplicar")) = "D" Then
                            'Agrupar esta promoción
                        End If
                    End If
                Else
                    ''No se debe aplicar con la eliminación, sino con la creación
                End If
            End If

        Catch ex As Exception
            ' Only ex.Message is shown, and no changes made before the error are undone.
            MsgBox("Error al recalcular promoción: " & ex.Message)
        End Try

    End Sub

End Class
