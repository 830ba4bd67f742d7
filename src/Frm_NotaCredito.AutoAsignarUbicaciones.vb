' Fills in the location and serial child tables of a credit-note DataSet. AutoAsignarUbicaciones
' walks each line flagged as needing a location. For each one it asks the web service Ws which
' locations are available for that article on the affected invoice line. It then tops up the
' line's UBICACIONES rows until their total matches the line quantity, keeping a running table of
' quantities already taken so that later lines see less availability.
' AgregarRegistrosSerialesNoAgrupados rebuilds the SERIAL table from scratch from the serialised
' or IMEI lines. Both expect the LINE, HDR, UBICACIONES and SERIAL tables to exist with the
' columns used here.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Printing = System.Drawing.Printing
Imports EVSAZA.Funciones
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class Frm_NotaCredito
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns "0" on success, "-1" when ValidarUbicaciones returns False, or the exception message
    ''' when anything else throws. The DataSet is changed in place and AcceptChanges is called on
    ''' it, so row states do not mark what this method added or removed.
    ''' </summary>
    Private Function AutoAsignarUbicaciones(ByRef DatosNotaCredito As DataSet) As String
        Try
            ' Running record of quantities assigned by earlier lines in this call, keyed by
            ' location, article, warehouse and invoice line; it starts empty on each call.
            Dim dtUbicacionesUsadas As New DataTable
            dtUbicacionesUsadas.TableName = "UbicacionesUsadas"
            dtUbicacionesUsadas.Columns.Add("CodUbicacion", GetType(System.String))
            dtUbicacionesUsadas.Columns.Add("CodArticulo", GetType(System.String))
            dtUbicacionesUsadas.Columns.Add("CodAlmacen", GetType(String))
            dtUbicacionesUsadas.Columns.Add("Cantidad", GetType(Decimal))
            dtUbicacionesUsadas.Columns.Add("NroLineaFactura", GetType(Integer))
            dtUbicacionesUsadas.Clear()

            ' The filter text becomes "RequiereUbicacion = True"; lines without the flag are left
            ' untouched.
            For Each itemLine As DataRow In DatosNotaCredito.Tables("LINE").Select(String.Format("RequiereUbicacion = {0}", True))
                Dim CantidadRequerida As Decimal = itemLine("Cantidad")
                Dim CantidadDisponibles As DataSet
                CantidadDisponibles = New DataSet
                ' The affected invoice comes from the first HDR row; an empty HDR table throws,
                ' and the outer Catch returns the message.
                CantidadDisponibles = Ws.GetUbicacionesByCodArticuloNC(itemLine("CodArticulo"), DatosNotaCredito.Tables("HDR").Rows(0)("FacturaAfectada"), itemLine("NumLineaFacturaAfectada"))
                ' An inner join, case-insensitive on the string keys, so only locations already
                ' used in this call are paired; if several used rows share one key, each pair
                ' subtracts its own amount.
                Dim CantidadDisponiblesActual = From p In CantidadDisponibles.Tables(0)
                                                Join f In dtUbicacionesUsadas
                                                On p.Field(Of String)("CodArticulo").ToUpper Equals f.Field(Of String)("CodArticulo").ToUpper _
                                                And p.Field(Of String)("CodigoAlmacen").ToUpper Equals f.Field(Of String)("CodAlmacen").ToUpper _
                                                And p.Field(Of String)("CodUbicacion").ToUpper Equals f.Field(Of String)("CodUbicacion").ToUpper _
                                                And p.Field(Of Integer)("NroLineaFactura") Equals f.Field(Of Integer)("NroLineaFactura")

                For Each Ubicaciones In CantidadDisponiblesActual
                    If Not IsDBNull(Ubicaciones.p("CantidadDisponible")) AndAlso Not IsDBNull(Ubicaciones.f("Cantidad")) Then
                        Dim TempCantidadDisponible As Decimal = Ubicaciones.p.Field(Of Decimal)("CantidadDisponible")
                        Dim TempCantidadUsada As Decimal = Ubicaciones.f.Field(Of Decimal)("Cantidad")
                        ' Changes the fetched row in place so the allocation loop below sees what
                        ' is left, e.g. 8 available with 3 taken by an earlier line leaves 5.
                        Ubicaciones.p("CantidadDisponible") = TempCantidadDisponible - TempCantidadUsada
                    End If
                Next

                Dim UbicacionesEnFactura As DataRow() = DatosNotaCredito.Tables("UBICACIONES").Select(String.Format("CodArticulo = '{0}' and NroLineaNotaCred = {1}", itemLine("CodArticulo"), itemLine("NumLineas")))
                Dim SumaCantidad As Decimal = 0
                ' Sum of what is already assigned to this credit-note line; with no rows it is 0.
                SumaCantidad = UbicacionesEnFactura.Sum(Function(x) x.Field(Of Decimal)("Cantidad"))

                ' When the assigned total already equals the requirement, the existing rows are
                ' kept and only recorded as used in the Else branch.
                If Not CantidadRequerida = SumaCantidad Then
                    Dim UbicacionViejas As New DataTable
                    UbicacionViejas = DatosNotaCredito.Tables("UBICACIONES").Clone

                    ' Works on a copy of this line's rows so new amounts can be merged into them;
                    ' with none, an empty clone supplies the same columns.
                    If UbicacionesEnFactura.Length > 0 Then UbicacionViejas = UbicacionesEnFactura.CopyToDataTable

                    ' If existing rows exceed the requirement the balance is negative, the loop
                    ' exits on its first pass, and the rows are only written back and renumbered.
                    Dim BalanceCantidad As Decimal = CantidadRequerida - SumaCantidad
                    Dim Posicion As Integer = 0
                    For Each itemUbicaciones As DataRow In CantidadDisponibles.Tables(0).Rows
                        Posicion += 1
                        If BalanceCantidad <= 0 Then Exit For

                        ' "Posicion = Count = False" evaluates as (Posicion = Count) = False,
                        ' which is True for every row but the last, so empty locations are skipped
                        ' except the last one.
                        If (itemUbicaciones("CantidadDisponible") <= 0) And (Posicion = CantidadDisponibles.Tables(0).Rows.Count = False) Then
                            Continue For
                        End If

                        Dim CantidadAMover As Decimal = BalanceCantidad
                        ' The last row takes whatever balance remains, even beyond its
                        ' availability. Example: need 10, assigned 4, balance 6; A has 0 and is
                        ' skipped, B has 5 and gives 5, and the last row C has 0 but takes the
                        ' remaining 1.
                        If BalanceCantidad > itemUbicaciones("CantidadDisponible") And (Posicion = CantidadDisponibles.Tables(0).Rows.Count = False) Then
                            CantidadAMover = itemUbicaciones("CantidadDisponible")
                            BalanceCantidad = BalanceCantidad - itemUbicaciones("CantidadDisponible")
                        Else
                            BalanceCantidad = 0
                        End If

                        ' Rows are merged by CodUbicacion alone, within this line's rows only.
                        Dim UbicacionAgrupacion As DataRow() = UbicacionViejas.Select(String.Format("CodUbicacion='{0}'", itemUbicaciones("CodUbicacion")))
                        If UbicacionAgrupacion.Length > 0 Then
                            With UbicacionAgrupacion.First
                                .Item("Cantidad") += CantidadAMover
                                .Item("CantidadXUndMed") += CantidadAMover * itemLine("ArtFactorUM")
                            End With
                            UbicacionViejas.AcceptChanges()
                        Else
                            Dim newUbicaciones As DataRow = UbicacionViejas.NewRow()
                            newUbicaciones("NumNota") = DatosNotaCredito.Tables("HDR").Rows(0)("NumNota")
                            newUbicaciones("CodCaja") = DatosNotaCredito.Tables("HDR").Rows(0)("CodCaja")
                            newUbicaciones("CodApertura") = DatosNotaCredito.Tables("HDR").Rows(0)("CodApertura")
                            ' Provisional value; every NroLinea is renumbered below once the rows
                            ' are written back.
                            newUbicaciones("NroLinea") = DatosNotaCredito.Tables("UBICACIONES").Rows.Count + 1
                            newUbicaciones("NroLineaUbic") = UbicacionViejas.Rows.Count + 1
                            newUbicaciones("NroLineaNotaCred") = itemLine("NumLineas")
                            newUbicaciones("NroLineaDocBase") = itemUbicaciones("NroLineaFactura")
                            newUbicaciones("CodArticulo") = itemLine("CodArticulo")
                            newUbicaciones("CodUbicacion") = itemUbicaciones("CodUbicacion")
                            newUbicaciones("Cantidad") = CantidadAMover
                            newUbicaciones("CantidadXUndMed") = CantidadAMover * itemLine("ArtFactorUM")
                            UbicacionViejas.Rows.Add(newUbicaciones)
                            UbicacionViejas.AcceptChanges()
                        End If

                        Dim drUbicacionesUsadas As DataRow = dtUbicacionesUsadas.NewRow()
                        drUbicacionesUsadas("CodUbicacion") = itemUbicaciones("CodUbicacion")
                        drUbicacionesUsadas("CodArticulo") = itemLine("CodArticulo")
                        drUbicacionesUsadas("CodAlmacen") = itemLine("CodigoAlmacen")
                        ' The used amount is stored in line units, the same unit as CantidadDisponible,
                        ' and later lines subtract it from CantidadDisponible in that unit.
                        drUbicacionesUsadas("Cantidad") = CantidadAMover
                        drUbicacionesUsadas("NroLineaFactura") = itemUbicaciones("NroLineaFactura")
                        dtUbicacionesUsadas.Rows.Add(drUbicacionesUsadas)
                    Next

                    ' The old rows are removed and the merged copies imported, so the table ends
                    ' up holding exactly the merged set for this line.
                    Dim UbicacionesEnFacturaBorrar As DataRow() = DatosNotaCredito.Tables("UBICACIONES").Select(String.Format("CodArticulo='{0}' and NroLineaNotaCred = {1}", itemLine("CodArticulo"), itemLine("NumLineas")))
                    For Each Ubicacion As DataRow In UbicacionesEnFacturaBorrar
                        DatosNotaCredito.Tables("UBICACIONES").Rows.Remove(Ubicacion)
                    Next
                    DatosNotaCredito.AcceptChanges()

                    For Each line As Object In UbicacionViejas.Rows
                        DatosNotaCredito.Tables("UBICACIONES").ImportRow(line)
                    Next

                    DatosNotaCredito.AcceptChanges()
                    Dim Contador As Integer = 0
                    ' Renumbers NroLinea 1..n in table order, since re-imported rows are appended
                    ' at the end.
                    For Each row As DataRow In DatosNotaCredito.Tables("UBICACIONES").Rows
                        If row.RowState <> DataRowState.Deleted Then
                            Contador = Contador + 1
                            row("NroLinea") = Contador
                        End If
                    Next
                    DatosNotaCredito.AcceptChanges()
                Else
                    ' Existing assignments still count as used, so later lines sharing these
                    ' locations see reduced availability.
                    For Each itemUbicaciones As DataRow In UbicacionesEnFactura
                        Dim drUbicacionesUsadas As DataRow = dtUbicacionesUsadas.NewRow()
                        drUbicacionesUsadas("CodUbicacion") = itemUbicaciones("CodUbicacion")
                        drUbicacionesUsadas("CodArticulo") = itemUbicaciones("CodArticulo")
                        drUbicacionesUsadas("CodAlmacen") = itemLine("CodigoAlmacen")
                        drUbicacionesUsadas("Cantidad") = itemUbicaciones("Cantidad")
                        drUbicacionesUsadas("NroLineaFactura") = itemUbicaciones("NroLineaDocBase")
                        dtUbicacionesUsadas.Rows.Add(drUbicacionesUsadas)
                    Next

                End If
            Next

            ' Exceptions from ValidarUbicaciones are swallowed and the method goes on to return
            ' "0".
            Try
                If Not ValidarUbicaciones() Then Return "-1"
            Catch ex As Exception
                'Ignorar si no valida ubicaciones
            End Try

            Return "0"
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Reads the form's DatosNotaCredito rather than a parameter; the header values come from form
    ''' controls and fields.
    ''' </summary>
    Private Sub AgregarRegistrosSerialesNoAgrupados()
        ' Clearing first means repeated calls rebuild the table instead of adding duplicate rows.
        DatosNotaCredito.Tables("SERIAL").Clear()
        DatosNotaCredito.Tables("SERIAL").AcceptChanges()

        Dim ArticulosSerializadosNotaCredito = DatosNotaCredito.Tables("LINE").Select($"ArtSerializado = {True} or ArtIMEI = {True}")


        If ArticulosSerializadosNotaCredito.Count > 0 Then


            For Each Item As DataRow In ArticulosSerializadosNotaCredito
                ' Lines where both Serial and IMEI are blank add no row.
                Dim Serial As String = Item.Item("Serial")
                Dim Imei As String = Item.Item("IMEI")
                'Si no hay nada se valida
                If String.IsNullOrWhiteSpace(Serial.ToString()) And String.IsNullOrWhiteSpace(Imei.ToString()) Then


                Else
                    'Si Hay algo hay que agregarlo a la tabla pa que se inserte
                    Dim row As DataRow = DatosNotaCredito.Tables("SERIAL").NewRow
                    row("NumNota") = Lbl_NumNotaCredito.Text
                    row("CodCaja") = ConfigCaja.CodCaja
                    row("CodApertura") = CodApertura
                    ' NroLinea runs 1..n because the table was cleared above; NroLineaSerial is
                    ' always 1 because each line adds at most one serial row.
                    row("NroLinea") = DatosNotaCredito.Tables("SERIAL").Rows.Count + 1
                    row("NroLineaSerial") = 1
                    row("NroLineaNotaCred") = Item.Item("NumLineas")
                    row("NroLineaDocBase") = Item.Item("NumLineaFacturaAfectada")
                    row("CodArticulo") = Item.Item("CodArticulo")
                    row("Serial") = Serial
                    row("IMEI") = Imei
                    DatosNotaCredito.Tables("SERIAL").Rows.Add(row)
                    DatosNotaCredito.Tables("SERIAL").AcceptChanges()


                End If

            Next

        End If

    End Sub

End Class
