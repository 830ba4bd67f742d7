' Recalculates a sales line's promotional discount when its quantity changes in a document grid.
' The public entry point keeps the calling form and the document DataSet in class fields, fetches
' the promotion header and lines from the web service by the row's CodPromocion, seeds the shared
' remainder GModPromocion, and dispatches on the type code to a per-type routine. Those routines
' read group sizes and rates from the grid row or the promotion lines and write PorcDescPro,
' Porcdescuento, ModPromocion and sometimes Cantidadllevar back into the row; types 02 and 04 also
' pass a rate back through PorcDescSiCant. Type 04 in accumulating mode also rewrites discount and
' tax figures on the document's other lines of the same promotion, and the entry point then
' commits all DataSet changes.
Partial Public Class Promociones

#Region "Variables"
#End Region

#Region "Recalcular promocion por cambio de cantidad"
    ''' <summary>
    ''' The grid row must already carry its promotion code and group sizes; PorcDescSiCant is
    ''' written only by types 02 and 04, and GotoFin only by type 05.
    ''' </summary>
    Public Sub RecalcularPromocionXCambioCantidad(TipoPromo As String, Cantidad As Decimal, ByRef DatosDoc As DataSet, ByRef grd_articulosRow As DataGridViewRow, ByRef PorcDescSiCant As Decimal, FormEmisor As Form, ByRef GotoFin As Boolean)
        ' Both values are kept in class fields because the type routines take no such parameters;
        ' Tipo04 reads DatosDocumento from there.
        Formulario = FormEmisor
        DatosDocumento = DatosDoc


        Dim DSPromoHdr As New DataSet
        ' Header and lines are fetched on every call, though only types 03, 04, 05 and 07 use
        ' them, and those index Rows(0) so at least one row is expected.
        DSPromoHdr = Globales.Ws.GetPromocionHdrSelect(grd_articulosRow.Cells("CodPromocion").Value)

        Dim DSPromoLines As New DataSet
        DSPromoLines = Globales.Ws.GetPromocionLineDetalleByCodigo(grd_articulosRow.Cells("CodPromocion").Value)
        ' Remainder of the quantity over the group size, kept as text, e.g. 7 units of a 3-unit
        ' group give "1"; Tipo01 and Tipo02 test it before deciding which formula applies.
        Globales.GModPromocion = CType(Cantidad Mod grd_articulosRow.Cells("Cantidadllevar").Value, String)

        ' Any code not listed leaves the row unchanged, though GModPromocion has already been
        ' overwritten above.
        Select Case UCase(TipoPromo)
            '1 = x unid X$ De desc
            Case "01"
                RecalcularPromocionTipo01XCambioCantidad(Cantidad, grd_articulosRow)
                '2 = % Descuento Si las cantidades >=
            Case "02"
                RecalcularPromocionTipo02XCambioCantidad(Cantidad, grd_articulosRow, PorcDescSiCant)
                '3 = Requiere articulo de referencia
            Case "03"
                RecalcularPromocionTipo03XCambioCantidad(Cantidad, grd_articulosRow, DSPromoHdr.Tables(0).Rows(0), DSPromoLines.Tables(0))
                '4 = Compras de n, un descuento del n'%
            Case "04"
                RecalcularPromocionTipo04XCambioCantidad(Cantidad, PorcDescSiCant, grd_articulosRow, DSPromoHdr.Tables(0).Rows(0), DSPromoLines.Tables(0))
                '5 = Segunda Unidad al xx% de Descuento
            Case "05"
                RecalcularPromocionTipo05XCambioCantidad(Cantidad, grd_articulosRow, DSPromoHdr.Tables(0).Rows(0), DSPromoLines.Tables(0))
                ' Only type 05 raises this flag for the caller.
                GotoFin = True
                '7 = Monto de descuento fijo por todo el documento
            Case "07"
                RecalcularPromocionTipo07XCambioCantidad(Cantidad, grd_articulosRow, DSPromoHdr.Tables(0).Rows(0), DSPromoLines.Tables(0))

        End Select
        ' Hands back whatever DataSet DatosDocumento refers to now, since the type routines work
        ' on that field.
        DatosDoc = DatosDocumento
        ' AcceptChanges marks every row Unchanged, so edits made here, including Tipo04's changes
        ' to other lines, no longer show up in RowState or GetChanges.
        DatosDoc.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Take-N-pay-M: the discount is the share of units that come free. Exact multiples use 1 -
    ''' CantidadPagar/CantidadLLevar, so 3-for-2 at 6 units gives 33.33%. Quantities above the group
    ''' size with a remainder spread the free units of the whole groups over the full quantity, and
    ''' quantities below the group size get 0.
    ''' </summary>
    Private Sub RecalcularPromocionTipo01XCambioCantidad(Cantidad As Decimal, ByRef grd_articulosRow As DataGridViewRow)
        If Cantidad < grd_articulosRow.Cells("Cantidadllevar").Value Or CDec(GModPromocion) > 0 Then
            If CDec(GModPromocion) > 0 And Cantidad > CDec(grd_articulosRow.Cells("Cantidadllevar").Value) Then
                GModPromocion = CType(Cantidad Mod grd_articulosRow.Cells("Cantidadllevar").Value, String)
                If Cantidad > CDec(grd_articulosRow.Cells("CantidadLLevar").Value) Then
                    'Muchas Veces
                    Dim ModFrecuencia As String
                    Dim PagarGratis As Decimal = 0

                    ' Counts the multiples of Cantidadllevar up to the quantity, that is the whole
                    ' groups: 7 units of a 3-for-2 give 2 groups. Math.Floor drops the fraction
                    ' of a fractional quantity, so an incomplete group is not counted.
                    For Frecuencia As Integer = CInt(Math.Floor(Cantidad)) To 1 Step -1
                        ModFrecuencia = CType(CType(Frecuencia, Decimal) Mod grd_articulosRow.Cells("Cantidadllevar").Value, String)
                        If CDbl(ModFrecuencia) = 0 Then
                            PagarGratis = PagarGratis + 1
                        End If
                    Next

                    ' With one free unit per group both formulas give the same figure: 3-for-2 at
                    ' 7 units makes 2 groups, 2*100/7 = 28.57%. For 4-for-2 at 9 units, 2 groups *
                    ' 2 free * 100 / 9 = 44.44%.
                    If (CDec(grd_articulosRow.Cells("CantidadLLevar").Value) - CDec(grd_articulosRow.Cells("CantidadPagar").Value)) > 1 Then
                        GPorcDescPro = ((PagarGratis * (CDec(grd_articulosRow.Cells("CantidadLLevar").Value) - CDec(grd_articulosRow.Cells("CantidadPagar").Value))) * 100) / Cantidad
                    Else
                        GPorcDescPro = (PagarGratis * 100) / Cantidad
                    End If

                Else
                    'Una vez
                    GPorcDescPro = CDec((1 - ((grd_articulosRow.Cells("CantidadPagar").Value + CDec(GModPromocion)) / (grd_articulosRow.Cells("CantidadLLevar").Value + CDec(GModPromocion)))) * 100)
                End If
            ElseIf Cantidad < CDec(grd_articulosRow.Cells("Cantidadllevar").Value) Then
                GPorcDescPro = 0
            End If
        Else
            ' Reached when the quantity is at least the group size and divides evenly, so the
            ' remainder stored here is 0.
            GModPromocion = CType(Cantidad Mod grd_articulosRow.Cells("Cantidadllevar").Value, String)
            GPorcDescPro = CDec((1 - (grd_articulosRow.Cells("CantidadPagar").Value / grd_articulosRow.Cells("CantidadLLevar").Value)) * 100)
        End If

        grd_articulosRow.Cells("PorcDescPro").Value = GPorcDescPro
        grd_articulosRow.Cells("Porcdescuento").Value = grd_articulosRow.Cells("PorcDescPro").Value

        ' CInt rounds a fractional remainder to the nearest integer, with halves going to the even
        ' number.
        grd_articulosRow.Cells("ModPromocion").Value = CInt(CDec(GModPromocion))

    End Sub

    ''' <summary>
    ''' Percentage-if-quantity: PorcDescPro must already hold the full rate and is left as is; only
    ''' Porcdescuento changes, with the rate prorated to the units in complete groups. For a group
    ''' of 3 at 10% and 7 units, that is 3*2/7*10 = 8.57%. Exact multiples get the full rate, and
    ''' quantities below the group size get 0.
    ''' </summary>
    Private Sub RecalcularPromocionTipo02XCambioCantidad(Cantidad As Decimal, ByRef grd_articulosRow As DataGridViewRow, ByRef PorcDescSiCant As Decimal)
        If (Cantidad < grd_articulosRow.Cells("Cantidadllevar").Value) Or CDec(GModPromocion) > 0 Then
            If CDec(GModPromocion) > 0 And Cantidad > CDec(grd_articulosRow.Cells("Cantidadllevar").Value) Then
                GModPromocion = CType(Cantidad Mod grd_articulosRow.Cells("Cantidadllevar").Value, String)
                'Cantidad es mayor a lo que se debe llevar para aplicar
                If Cantidad > CDec(grd_articulosRow.Cells("Cantidadllevar").Value) Then
                    Dim ModFrecuencia As Decimal
                    Dim PagarGratis As Decimal = 0

                    For Frecuencia As Integer = CInt(Math.Floor(Cantidad)) To 1 Step -1
                        ModFrecuencia = CType(CType(Frecuencia, Decimal) Mod grd_articulosRow.Cells("Cantidadllevar").Value, Decimal)
                        If ModFrecuencia = 0 Then
                            PagarGratis = PagarGratis + 1
                        End If
                    Next

                    ' For a single group the two formulas give the same value.
                    If PagarGratis > 1 Then
                        PorcDescSiCant = CDec(((CDec(grd_articulosRow.Cells("Cantidadllevar").Value) * PagarGratis) / Cantidad)) * grd_articulosRow.Cells("PorcDescPro").Value
                    Else
                        PorcDescSiCant = CDec((CDec(grd_articulosRow.Cells("Cantidadllevar").Value) / Cantidad)) * grd_articulosRow.Cells("PorcDescPro").Value
                    End If

                Else
                    PorcDescSiCant = CDec(grd_articulosRow.Cells("PorcDescPro").Value)
                End If
            ElseIf Cantidad < CDec(grd_articulosRow.Cells("Cantidadllevar").Value) Then
                PorcDescSiCant = 0
            End If
        Else
            GModPromocion = CType(Cantidad Mod grd_articulosRow.Cells("Cantidadllevar").Value, String)
            PorcDescSiCant = CDec(grd_articulosRow.Cells("PorcDescPro").Value)
        End If
        ' The same rate also returns to the caller through the ByRef PorcDescSiCant.
        grd_articulosRow.Cells("Porcdescuento").Value = PorcDescSiCant

        grd_articulosRow.Cells("ModPromocion").Value = CInt(CDec(GModPromocion))
    End Sub

    ''' <summary>
    ''' Applies the first promotion line's PorcDescuento whatever the quantity, so only the
    ''' remainder depends on Cantidad; DTPromoLine needs at least one row.
    ''' </summary>
    Private Sub RecalcularPromocionTipo03XCambioCantidad(Cantidad As Decimal, ByRef grd_articulosRow As DataGridViewRow, RowPromoHDR As DataRow, DTPromoLine As DataTable)
        GModPromocion = CType(Cantidad Mod grd_articulosRow.Cells("Cantidadllevar").Value, String)
        GPorcDescPro = CDec(DTPromoLine.Rows(0).Item("PorcDescuento"))
        grd_articulosRow.Cells("PorcDescPro").Value = GPorcDescPro
        grd_articulosRow.Cells("Porcdescuento").Value = grd_articulosRow.Cells("PorcDescPro").Value
        grd_articulosRow.Cells("ModPromocion").Value = CInt(CDec(GModPromocion))
    End Sub

    Private Sub RecalcularPromocionTipo04XCambioCantidad(Cantidad As Decimal, ByRef PorcDescSiCant As Decimal, ByRef grd_articulosRow As DataGridViewRow, RowPromoHDR As DataRow, DTPromoLine As DataTable)
        Select Case (UCase(RowPromoHDR("TipoCondAplicar")))
            Case "I"
                'IGUALES
                If grd_articulosRow.Cells("Cantidadllevar").Value > 0 Then
                    Dim DRCondPromo As Boolean = False
                    ' The first line in table order whose CantidadVenta is positive and not above
                    ' the quantity wins, so tiers must come highest first for the best one to be
                    ' taken. With tiers 10→15% and 5→10%, 7 units skip 10, take 5, get 10% and
                    ' leave a remainder of 2.
                    For Each DRFila As DataRow In DTPromoLine.Rows
                        If Cantidad >= DRFila.Item("CantidadVenta") And DRFila.Item("CantidadVenta") > 0 Then
                            '--- Tenemos la fila que aplica para la promo
                            GModPromocion = CType(Cantidad Mod DRFila.Item("CantidadVenta"), String)
                            GPorcDescPro = DRFila.Item("PorcDescuento")
                            PorcDescSiCant = DRFila.Item("PorcDescuento")
                            GCantidadLlevar = DRFila.Item("CantidadVenta")
                            GCantidadPagar = 0
                            grd_articulosRow.Cells("ModPromocion").Value = CInt(CDec(GModPromocion))
                            grd_articulosRow.Cells("PorcDescPro").Value = GPorcDescPro
                            grd_articulosRow.Cells("Cantidadllevar").Value = GCantidadLlevar
                            DRCondPromo = True
                            Exit For
                        End If
                    Next
                    ' When no tier is reached, the row shows the last line's rate and threshold in
                    ' PorcDescPro and Cantidadllevar but gets 0% as its applied discount;
                    ' DTPromoLine must not be empty here.
                    If DRCondPromo = False Then
                        Dim UltimaFila = DTPromoLine.Rows.Count - 1
                        GModPromocion = "1"
                        GPorcDescPro = DTPromoLine.Rows(UltimaFila).Item("PorcDescuento")
                        PorcDescSiCant = 0
                        GCantidadLlevar = DTPromoLine.Rows(UltimaFila).Item("CantidadVenta")
                        GCantidadPagar = 0
                        grd_articulosRow.Cells("ModPromocion").Value = CInt(CDec(GModPromocion))
                        grd_articulosRow.Cells("PorcDescPro").Value = GPorcDescPro
                        grd_articulosRow.Cells("Cantidadllevar").Value = GCantidadLlevar
                    End If

                    grd_articulosRow.Cells("PorcDescuento").Value = PorcDescSiCant
                End If
            Case "A"
                'Se suman a las del mismo articulo
                'Funcion -> Buscar todas las lineas con el mismo articulo para sumar todas las cantidades
                Dim DRCabecera() As DataRow =
                        DatosDocumento.Tables("LINE").Select(String.Format("CodPromocion='{0}'", Convert.ToString(grd_articulosRow.Cells("CodPromocion").Value).Replace("'", "''")))
                Dim CantUnidSum As Decimal
                CantUnidSum = 0
                ' Sums every LINE row of the same promotion, the edited row included.
                For Each DRFila1 As DataRow In DRCabecera
                    CantUnidSum += DRFila1.Item("Cantidad")
                Next


                ' Takes out the edited row's grid quantity so the new Cantidad counts in its
                ' place; this only nets out when that cell equals the figure counted for the row
                ' in LINE.
                CantUnidSum = CantUnidSum - grd_articulosRow.Cells("Cantidad").Value

                'Ya sumamos las todos las cantidades
                'falta ver de los condiciones cual cumple por cantidades y asignarla
                Dim DRCondPromo As Boolean = False
                For Each DRFila As DataRow In DTPromoLine.Rows
                    If (CantUnidSum + Cantidad) >= DRFila.Item("CantidadVenta") And DRFila.Item("CantidadVenta") > 0 Then
                        '--- Tenemos la fila que aplica para la promo
                        GModPromocion = CType((CantUnidSum + Cantidad) Mod DRFila.Item("CantidadVenta"), String)
                        GPorcDescPro = DRFila.Item("PorcDescuento")
                        PorcDescSiCant = DRFila.Item("PorcDescuento")
                        GCantidadLlevar = DRFila.Item("CantidadVenta")
                        GCantidadPagar = 0
                        DRCondPromo = True
                        Exit For
                    End If
                Next
                If DRCondPromo = False Then
                    Dim UltimaFila = DTPromoLine.Rows.Count - 1
                    GModPromocion = "1"
                    GPorcDescPro = DTPromoLine.Rows(UltimaFila).Item("PorcDescuento")
                    PorcDescSiCant = 0
                    GCantidadLlevar = DTPromoLine.Rows(UltimaFila).Item("CantidadVenta")
                    GCantidadPagar = 0
                End If

                ' The filter doubles single quotes, as DataTable.Select expressions require. The
                ' edited row is matched by article, warehouse and combo and skipped, because its
                ' figures go to the grid cells after the loop.
                DRCabecera = DatosDocumento.Tables("LINE").Select(String.Format("CodPromocion='{0}'", Convert.ToString(grd_articulosRow.Cells("CodPromocion").Value).Replace("'", "''")))
                For Each DRDetail As DataRow In DRCabecera
                    'Tengo todas las filas del detalle de la misma promocion
                    'y actualizo todas las filas en el documento
                    If DRDetail("CodArticulo") = grd_articulosRow.Cells("CodArticulo").Value And
                            DRDetail("CodigoAlmacen") = grd_articulosRow.Cells("CodigoAlmacen").Value And
                            DRDetail("CodCombo") = grd_articulosRow.Cells("CodCombo").Value Then

                    Else
                        If DRDetail("PorcImpuesto") = 0 Then
                            DRDetail("PorcDescuento") = PorcDescSiCant
                            ' The per-unit discount is rounded to 2 decimals before it is
                            ' multiplied by quantity: 9.99 at 15% is 1.4985, rounded to 1.50,
                            ' times 3 gives 4.50. CDec parses FormatNumber's text back, so both
                            ' follow the current culture.
                            DRDetail("MontoDescuento") = CDec(FormatNumber(((DRDetail("Precio") * PorcDescSiCant) / 100), 2)) * DRDetail("Cantidad")
                            DRDetail("DescuentoUSD") = CDec(FormatNumber(((DRDetail("PrecioUSD") * PorcDescSiCant) / 100), 2)) * DRDetail("Cantidad")
                        Else
                            DRDetail("PorcDescuento") = PorcDescSiCant
                            DRDetail("MontoDescuento") = CDec(FormatNumber(((DRDetail("Precio") * PorcDescSiCant) / 100), 2)) * DRDetail("Cantidad")
                            DRDetail("DescuentoUSD") = CDec(FormatNumber(((DRDetail("PrecioUSD") * PorcDescSiCant) / 100), 2)) * DRDetail("Cantidad")
                            ' Tax is recomputed on the discounted total only for taxed lines;
                            ' untaxed lines keep their tax fields as they were.
                            DRDetail("MontoImpuesto") = ((DRDetail("TotalLinea") - DRDetail("MontoDescuento")) * DRDetail("PorcImpuesto")) / 100
                            DRDetail("IVAUSD") = ((DRDetail("TotalLineaUSD") - DRDetail("DescuentoUSD")) * DRDetail("PorcImpuesto")) / 100
                        End If

                        DRDetail("ModPromocion") = CInt(CDec(GModPromocion))
                        DRDetail("PorcDescPro") = GPorcDescPro
                        DRDetail("Cantidadllevar") = GCantidadLlevar

                    End If

                Next

                grd_articulosRow.Cells("Porcdescuento").Value = PorcDescSiCant
                grd_articulosRow.Cells("PorcDescPro").Value = GPorcDescPro
                grd_articulosRow.Cells("Cantidadllevar").Value = GCantidadLlevar

            Case "D"
        End Select
        grd_articulosRow.Cells("ModPromocion").Value = CInt(CDec(GModPromocion))

    End Sub

#End Region

End Class
