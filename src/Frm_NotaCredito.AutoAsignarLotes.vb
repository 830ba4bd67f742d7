' Fills in lot allocations for the lot-tracked lines of a credit note, using the lots of the
' affected invoice line that the web service returns. A local table of used lots grows across
' lines, so a later line sees the availability it fetched reduced by what earlier lines took from
' the same article, warehouse, lot and invoice line. When a line's user-entered lots do not add up
' to its quantity, the shortfall is spread over the fetched lots in order, that line's LOTES rows
' are replaced, and every LOTES row is renumbered. ValidarLotes then runs, and the result is "0",
' "-1" or an exception message.
Imports Newtonsoft.Json
Imports Logic
Imports CrystalDecisions.CrystalReports.Engine
Imports Logic.Funcion
Imports System.Drawing.Text
Imports System.ServiceModel

Partial Public Class Frm_NotaCredito
    Inherits Form


#Region "Funciones Muy Personalizadas "

    ''' <summary>
    ''' Returns "0" on success, "-1" when ValidarLotes rejects the lots, or the message of any
    ''' exception; the LINE, HDR and LOTES tables of the dataset are read and LOTES is rewritten in
    ''' place.
    ''' </summary>
    Private Function AutoAsignarLotes(ByRef DatosNotaCredito As DataSet, MetodoGestionInv As String) As String
        Try
            Dim DR As DataRow
            ' Holds every lot quantity consumed by the lines processed so far in this call; it is
            ' the only link between iterations of the outer loop.
            Dim DLU As DataTable = New DataTable()

            DLU.TableName = "LotesUsados"
            DLU.Columns.Add("Lote", GetType(System.String))
            DLU.Columns.Add("CodArticulo", GetType(System.String))
            DLU.Columns.Add("CodAlmacen", GetType(System.String))
            DLU.Columns.Add("Cantidad", GetType(System.Decimal))
            DLU.Columns.Add("NroLineaFactura", GetType(System.Int32))
            DLU.Clear()

            'Consulta los productos que manejan lotes y relacionan dichos lotes con la factura afectada
            For Each DR In DatosNotaCredito.Tables("LINE").Select($"ArtPorLotes = {True}")

                Dim Cantidad As Decimal = DR("Cantidad")
                Dim DatosArticulosConLote As New DataSet

                ' One service call per lot-tracked line, filtered by article, warehouse, the
                ' affected invoice from the first HDR row and the invoice line number.
                DatosArticulosConLote = Ws.GetLotesByCodArticuloNC(DR("CodArticulo"), DR("CodigoAlmacen"), DatosNotaCredito.Tables("HDR").Rows(0)("FacturaAfectada"), DR("NumLineaFacturaAfectada"))

                Dim ListaLotes = DatosArticulosConLote.Tables(0).AsEnumerable
                Dim ListaLotesUsados = DLU.AsEnumerable

                ' Matches fetched lots to earlier consumption case-insensitively on article,
                ' warehouse, lot and invoice line; the query is deferred, so it sees only DLU rows
                ' added before this line.
                Dim LineasConMatch = From p In ListaLotes
                          Join f In ListaLotesUsados On p.Field(Of String)("CodArticulo").ToUpper Equals f.Field(Of String)("CodArticulo").ToUpper And p.Field(Of String)("CodigoAlmacen").ToUpper Equals f.Field(Of String)("CodAlmacen").ToUpper And p.Field(Of String)("Lote").ToUpper Equals f.Field(Of String)("Lote").ToUpper And p.Field(Of Int32)("NroLineaFactura") Equals f.Field(Of Int32)("NroLineaFactura")
                          Select p, f

                Dim DrLote As DataRow()
                Dim SumCantidadLote As Decimal


                'Cambia la cantidad disponible de cada lote a la cantidad disponible menos la cantidad ya usada
                For Each myFactura In LineasConMatch
                    Dim DRLotesAfectada As DataRow = myFactura.p
                    Dim DRLotesNC As DataRow = myFactura.f

                    If Not IsDBNull(DRLotesAfectada.Item("CantidadDisponible")) AndAlso Not IsDBNull(DRLotesNC.Item("Cantidad")) Then


                        Dim CantidadDisponible As Decimal = DRLotesAfectada.Field(Of Decimal)("CantidadDisponible")
                        Dim CantidadPorAsignar As Decimal = DRLotesNC.Field(Of Decimal)("Cantidad")

                        ' If two earlier lines used the same lot, each match subtracts again, so
                        ' the availability reflects their total; e.g. 10 available, 3 and 2 used,
                        ' gives 5.
                        DRLotesAfectada("CantidadDisponible") = CantidadDisponible - CantidadPorAsignar
                    End If
                Next

                'Consulta los lotes registrados por el usuario
                DrLote = DatosNotaCredito.Tables("LOTES").Select($"CodArticulo = '{DR("CodArticulo")}' and NroLineaNotaCred = {DR("NumLineas")}")

                'Suma la cantidad ya registrada por el usuario
                SumCantidadLote = 0
                ' Sum over an empty selection gives 0, so a line with no user lots has its whole
                ' quantity missing.
                SumCantidadLote = ((From x As DataRow In DrLote
                                    Select x.Field(Of Decimal)("Cantidad")).Sum())
                'Valida la cantidad de devolucion con las cantidades de lotes asignados por el usuario a la devolucion
                If Cantidad <> SumCantidadLote Then

                    Dim TmpDtLotes As New DataTable
                    ' Clone copies only the schema; CopyToDataTable throws on an empty array,
                    ' hence the length check before replacing the empty clone.
                    TmpDtLotes = DatosNotaCredito.Tables("LOTES").Clone()

                    'Agrega todas los Lotes Pertenecientes al Articulo a la Tabla Temporal
                    If DrLote.Length > 0 Then
                        TmpDtLotes = DrLote.CopyToDataTable
                    End If

                    Dim cantidadFaltante As Decimal = Cantidad - SumCantidadLote
                    Dim cont = 0
                    'Recorre la lista de articulos agregados por Devoluciones 
                    For Each DRLotes As DataRow In DatosArticulosConLote.Tables(0).Rows
                        cont += 1
                        If cantidadFaltante > 0 Then

                            ' Lots with nothing left are skipped, except the last fetched row,
                            ' which must always be able to take the remainder.
                            If DRLotes("CantidadDisponible") <= 0 And cont <> DatosArticulosConLote.Tables(0).Rows.Count Then Continue For

                            Dim CantidadDevolverPorLote As Decimal = cantidadFaltante

                            'Si el lote no tiene suficiente cantidad para realizar la devolucion 
                            If cantidadFaltante > DRLotes("CantidadDisponible") And cont <> DatosArticulosConLote.Tables(0).Rows.Count Then
                                CantidadDevolverPorLote = DRLotes("CantidadDisponible")
                                cantidadFaltante = cantidadFaltante - DRLotes("CantidadDisponible")
                            Else
                                ' Also reached when the remainder fits in the lot, so the loop
                                ' stops at the next row through Exit For.
                                cantidadFaltante = 0
                            End If

                            'Verifica si el codigo del lote ya esta registrado en la tabla temporal
                            Dim LoteRepetido = TmpDtLotes.Select($"Lote='{DRLotes("Lote")}'")
                            If LoteRepetido.Length > 0 Then
                                'Suma la cantidad con el lote ya registrado
                                LoteRepetido.First()("Cantidad") += CantidadDevolverPorLote
                                ' The converted quantity grows by the same amount times the line's
                                ' unit factor, keeping both columns in step.
                                LoteRepetido.First()("CantidadXUndMed") += CantidadDevolverPorLote * DR("ArtFactorUM")
                                'Acepta los cambios sobre el registro
                                TmpDtLotes.AcceptChanges()
                            Else
                                'Agrega el Lote a la Tabla Temporal 
                                Dim DrNvo As DataRow
                                DrNvo = TmpDtLotes.NewRow
                                DrNvo("NumNota") = DatosNotaCredito.Tables("HDR").Rows(0)("NumNota")
                                DrNvo("CodCaja") = DatosNotaCredito.Tables("HDR").Rows(0)("CodCaja")
                                DrNvo("CodApertura") = DatosNotaCredito.Tables("HDR").Rows(0)("CodApertura")
                                ' Provisional number; every NroLinea is reassigned by the
                                ' renumbering loop below.
                                DrNvo("NroLinea") = DatosNotaCredito.Tables("LOTES").Rows.Count + 1
                                ' Read before Rows.Add, so it is one past the rows already in the
                                ' temporary table.
                                DrNvo("NroLineaLote") = TmpDtLotes.Rows.Count + 1
                                DrNvo("NroLineaNotaCred") = DR("NumLineas")
                                DrNvo("NroLineaDocBase") = DRLotes("NroLineaFactura")
                                DrNvo("CodArticulo") = DR("CodArticulo")
                                DrNvo("Lote") = DRLotes("Lote")
                                DrNvo("Cantidad") = CantidadDevolverPorLote ' Asigna la cantidad a devolver por el lote
                                DrNvo("CantidadXUndMed") = CantidadDevolverPorLote * DR("ArtFactorUM")
                                TmpDtLotes.Rows.Add(DrNvo)
                                'Acepta los cambios sobre el registro
                                TmpDtLotes.AcceptChanges()
                            End If

                            'Registra el lote como usado
                            Dim DrUsado As DataRow = DLU.NewRow
                            DrUsado("Lote") = DRLotes("Lote")
                            DrUsado("CodArticulo") = DR("CodArticulo")
                            DrUsado("CodAlmacen") = DR("CodigoAlmacen")
                            ' The used quantity is stored in the same unit as
                            ' CantidadDisponible.
                            DrUsado("Cantidad") = CantidadDevolverPorLote
                            DrUsado("NroLineaFactura") = DRLotes("NroLineaFactura")
                            DLU.Rows.Add(DrUsado)
                        Else
                            ' Reached once nothing is missing; when the user entered more than the
                            ' line quantity the remainder is negative from the start, so no lot is
                            ' added and the user's rows are written back unchanged.
                            Exit For
                        End If

                    Next

                    ' Same filter as the user-lot selection, repeated so these rows can be removed
                    ' and replaced with the temporary table.
                    Dim DetLotesNC = DatosNotaCredito.Tables("LOTES").Select($"CodArticulo='{DR("CodArticulo")}' and NroLineaNotaCred = {DR("NumLineas")}")
                    For Each DrBor As DataRow In DetLotesNC
                        'Elimina el Lote incorrecto
                        DatosNotaCredito.Tables("LOTES").Rows.Remove(DrBor)
                    Next
                    DatosNotaCredito.AcceptChanges()

                    For Each item In TmpDtLotes.Rows
                        ' ImportRow copies each row into LOTES, since those rows belong to
                        ' TmpDtLotes.
                        DatosNotaCredito.Tables("LOTES").ImportRow(item)
                    Next
                    DatosNotaCredito.AcceptChanges()


                    'Asigna la numeracion de Forma Correcta
                    Dim cont2 As Int32 = 0
                    ' Numbers all LOTES rows from 1 upward in table order, so rows of other lines
                    ' are renumbered too once imported rows are appended at the end.
                    For Each DtRow As DataRow In DatosNotaCredito.Tables("LOTES").Rows
                        If Not DtRow.RowState = DataRowState.Deleted Then
                            cont2 += 1
                            DtRow("NroLinea") = cont2
                        End If
                    Next
                    DatosNotaCredito.AcceptChanges()

                Else
                    ' Quantities already match, so the user's lots are kept as entered and only
                    ' recorded as used, so later lines see reduced availability.
                    Dim DrCampBor As DataRow() = DrLote
                    For Each dr2 As DataRow In DrCampBor
                        Dim DrNvo As DataRow = DLU.NewRow
                        DrNvo("Lote") = dr2("Lote")
                        DrNvo("CodArticulo") = dr2("CodArticulo")
                        DrNvo("CodAlmacen") = DR("CodigoAlmacen")
                        DrNvo("Cantidad") = dr2("Cantidad")
                        ' The invoice line comes from NroLineaDocBase, matching the
                        ' NroLineaFactura used in the join above.
                        DrNvo("NroLineaFactura") = dr2("NroLineaDocBase")

                        DLU.Rows.Add(DrNvo)
                    Next

                End If

            Next

            Try
                ' An exception thrown inside ValidarLotes returns its message.
                If Not ValidarLotes() Then
                    Return "-1"
                End If
            Catch ex As Exception
                Return ex.Message
            End Try

            Return "0"

        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

#End Region

End Class
