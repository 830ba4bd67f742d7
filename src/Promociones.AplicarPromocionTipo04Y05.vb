' Applies quantity-tier discount promotions of types 04 and 05 to the article being added to a
' sale, keyed on the current article in DatosArticulos, the current warehouse and GCodigoCombo.
' Type 04 checks the promotion detail rows against the quantity reached after adding one unit and
' takes the first tier that quantity meets. It stores the tier's results in shared fields:
' GModPromocion, GPorcDescPro, PorcDesPromoSC, GCantidadLlevar and GCantidadPagar. Depending on
' the header's mode, those values are copied into the matching grid row or into every document
' line of the same promotion and combo. Type 05 sets the same header fields and hands the work to
' AplicarPromocionIndividual or AplicarPromocionAcumulada.
Partial Public Class Promociones

    Private Sub AplicarPromocionTipo04(RowPromoHDR As DataRow, DTPromoLine As DataTable, ByRef grd_articulos As DataGridView)
        ' The balloon is suppressed while GRecalculoPromo is set, so recalculating existing lines
        ' does not notify again.
        If Not GRecalculoPromo Then
            MsgPromocion = "El producto seleccionado esta en promoción: " & RowPromoHDR("MensajePromo")
            NotificacionBallon()
        End If

        GTienePromocion = UCase(RowPromoHDR("CodTipoPromo"))
        CodPromocion = RowPromoHDR("Codigo")
        ' TipoCondAplicar picks the mode: "I" works on one grid line, "A" sums quantities over
        ' document lines, and "D" only keeps the header fields set above.
        Select Case UCase(RowPromoHDR("TipoCondAplicar"))
            Case "I"
                Dim ListasPrecio() As String
                Dim ListaPrecioAplica As String = ""
                ' ListaPrecioAplica stays empty unless the promotion is limited to price lists and
                ' the article's list is among the semicolon-separated codes. An empty value makes
                ' the grid search below ignore price lists.
                If RowPromoHDR("SoloaListasPrecio") Then
                    ListasPrecio = Split(RowPromoHDR("ListasPrecios"), ";")
                    If ListasPrecio.Contains(CStr(DatosArticulos.Tables(0).Rows(0)("CodigoListaPrecio"))) Then
                        ListaPrecioAplica = DatosArticulos.Tables(0).Rows(0)("CodigoListaPrecio")
                    End If
                End If

                ' If Existe reports no line yet, the branch at the Else sets the shared fields
                ' from the last detail row and touches no grid row.
                If Existe(DatosArticulos.Tables(0).Rows(0)("CodArticulo"), Almacen.CodigoAlmacen, GCodigoCombo, ListaPrecioAplica) Then
                    Dim seleccion As DataGridViewRow() = If(ListaPrecioAplica = "",
                        (From Row As DataGridViewRow In grd_articulos.Rows
                         Where (Row.Cells("CodArticulo").Value = DatosArticulos.Tables(0).Rows(0)("CodArticulo") AndAlso
                                Row.Cells("CodCombo").Value = GCodigoCombo AndAlso
                                Row.Cells("CodigoAlmacen").Value = Almacen.CodigoAlmacen
                               )).ToArray(),
                        (From Row As DataGridViewRow In grd_articulos.Rows
                         Where (Row.Cells("CodArticulo").Value = DatosArticulos.Tables(0).Rows(0)("CodArticulo") AndAlso
                                Row.Cells("CodCombo").Value = GCodigoCombo AndAlso
                                Row.Cells("CodigoAlmacen").Value = Almacen.CodigoAlmacen AndAlso
                                ListasPrecio.Contains(Row.Cells("CodigoListaPrecio").Value)
                               )).ToArray()
                    )
                    Dim indice As Integer = seleccion.First().Index

                    ' The +1 counts the unit being added, giving its position within a promotion
                    ' cycle. For example, Cantidad 4 and Cantidadllevar 3 give (4+1) Mod 3 = 2. A
                    ' zero Cantidadllevar skips this step to avoid division by zero.
                    If grd_articulos.Rows(indice).Cells("Cantidadllevar").Value <> 0 Then GModPromocion = (CDec(grd_articulos.Rows(indice).Cells("Cantidad").Value) + 1) Mod grd_articulos.Rows(indice).Cells("Cantidadllevar").Value

                    If grd_articulos.Rows(indice).Cells("TienePromocion").Value = "04" Then
                        If grd_articulos.Rows(indice).Cells("Cantidadllevar").Value > 0 Then
                            Dim Encontro As Boolean
                            Encontro = False
                            ' Tiers are tested in table order and the first one reached wins, so
                            ' row order decides the tier. With tiers 6 then 3 and Cantidad 4: 5 >=
                            ' 6 fails, 5 >= 3 matches, so the remainder is 2 with Cantidadllevar
                            ' 3.
                            For Each rowdet As DataRow In DTPromoLine.Rows
                                If CDec(grd_articulos.Rows(indice).Cells("Cantidad").Value + 1) >= rowdet("CantidadVenta") AndAlso
                                    rowdet("CantidadVenta") > 0 Then
                                    GModPromocion = (CDec(grd_articulos.Rows(indice).Cells("Cantidad").Value) + 1) Mod rowdet("CantidadVenta")
                                    GPorcDescPro = rowdet("PorcDescuento")
                                    PorcDesPromoSC = CDec(rowdet("PorcDescuento"))
                                    GCantidadLlevar = rowdet("CantidadVenta")
                                    GCantidadPagar = 0
                                    grd_articulos.Rows(indice).Cells("ModPromocion").Value = Convert.ToInt32(CDec(GModPromocion))
                                    grd_articulos.Rows(indice).Cells("PorcDescPro").Value = GPorcDescPro
                                    grd_articulos.Rows(indice).Cells("Cantidadllevar").Value = GCantidadLlevar
                                    Encontro = True
                                    Exit For
                                End If
                            Next
                            ' No tier is reached yet, so the last detail row's figures are shown
                            ' but PorcDesPromoSC stays zero and the remainder is forced to 1.
                            If Not Encontro Then
                                Dim rowCount As Integer = DTPromoLine.Rows.Count - 1
                                GModPromocion = "1"
                                GPorcDescPro = DTPromoLine.Rows(rowCount)("PorcDescuento")
                                PorcDesPromoSC = Decimal.Zero
                                GCantidadLlevar = DTPromoLine.Rows(rowCount)("CantidadVenta")
                                GCantidadPagar = 0
                                grd_articulos.Rows(indice).Cells("ModPromocion").Value = Convert.ToInt32(CDec(GModPromocion))
                                grd_articulos.Rows(indice).Cells("PorcDescPro").Value = GPorcDescPro
                                grd_articulos.Rows(indice).Cells("Cantidadllevar").Value = GCantidadLlevar
                            End If
                        End If
                    End If
                Else
                    ' For a first unit, a last tier with CantidadVenta 1 already qualifies. It
                    ' gets the full discount and remainder 0; any larger tier starts with no
                    ' discount and remainder 1.
                    Dim rowCount As Integer = DTPromoLine.Rows.Count - 1
                    If DTPromoLine.Rows(rowCount)("CantidadVenta") = 1 Then
                        GModPromocion = "0"
                        GPorcDescPro = DTPromoLine.Rows(rowCount)("PorcDescuento")
                        PorcDesPromoSC = DTPromoLine.Rows(rowCount)("PorcDescuento")
                        GCantidadLlevar = DTPromoLine.Rows(rowCount)("CantidadVenta")
                        GCantidadPagar = 0
                    Else
                        GModPromocion = "1"
                        GPorcDescPro = DTPromoLine.Rows(rowCount)("PorcDescuento")
                        PorcDesPromoSC = Decimal.Zero
                        GCantidadLlevar = DTPromoLine.Rows(rowCount)("CantidadVenta")
                        GCantidadPagar = 0
                    End If
                End If
            Case "A"
                Dim ListaFilaNVPromo() As DataRow
                ' The line filter is built by string formatting and gathers every line sharing
                ' this promotion code and GCodigoCombo.
                ListaFilaNVPromo = DatosDocumento.Tables("LINE").Select(String.Format(" CodPromocion='{0}' and CodCombo='{1}'", RowPromoHDR("Codigo"), GCodigoCombo))
                Dim _CantidadAcum As Decimal = Decimal.Zero
                For Each row As DataRow In ListaFilaNVPromo
                    _CantidadAcum += row("Cantidad")
                Next
                Dim encontro As Boolean = False
                For Each rowdet As DataRow In DTPromoLine.Rows
                    ' Same first-tier-wins rule as the individual case, but the quantity is the
                    ' sum over all matching lines plus the unit being added.
                    If _CantidadAcum + 1 >= rowdet("CantidadVenta") And rowdet("CantidadVenta") > 0 Then
                        GModPromocion = (_CantidadAcum + 1) Mod rowdet("CantidadVenta")
                        GPorcDescPro = rowdet("PorcDescuento")
                        PorcDesPromoSC = rowdet("PorcDescuento")
                        GCantidadLlevar = rowdet("CantidadVenta")
                        GCantidadPagar = 0
                        encontro = True
                        Exit For
                    End If
                Next
                If Not encontro Then
                    Dim rowCount As Integer = DTPromoLine.Rows.Count - 1
                    GModPromocion = "1"
                    GPorcDescPro = DTPromoLine.Rows(rowCount)("PorcDescuento")
                    PorcDesPromoSC = Decimal.Zero
                    GCantidadLlevar = DTPromoLine.Rows(rowCount)("CantidadVenta")
                    GCantidadPagar = 0
                End If

                ' Each matching line receives the same percentage. The discount per unit is
                ' rounded to two decimals and then multiplied by quantity. For example, Precio
                ' 10.555 at 10% gives 1.0555, rounded to 1.06, and for quantity 3 that is 3.18.
                For Each row As DataRow In ListaFilaNVPromo
                    If row("PorcImpuesto") = 0 Then
                        row("PorcDescuento") = PorcDesPromoSC
                        row("MontoDescuento") = CDec(FormatNumber((row("Precio") * PorcDesPromoSC) / 100, 2)) * row("Cantidad")
                        row("DescuentoUSD") = CDec(FormatNumber((row("PrecioUSD") * PorcDesPromoSC) / 100, 2)) * row("Cantidad")
                    Else
                        row("PorcDescuento") = PorcDesPromoSC
                        row("MontoDescuento") = CDec(FormatNumber((row("Precio") * PorcDesPromoSC) / 100, 2)) * row("Cantidad")
                        row("DescuentoUSD") = CDec(FormatNumber((row("PrecioUSD") * PorcDesPromoSC) / 100, 2)) * row("Cantidad")
                        ' Tax is recomputed on the line total after the discount. Lines with a
                        ' zero tax rate keep their existing tax amounts.
                        row("MontoImpuesto") = ((row("TotalLinea") - row("MontoDescuento")) * row("PorcImpuesto")) / 100
                        row("IVAUSD") = ((row("TotalLineaUSD") - row("DescuentoUSD")) * row("PorcImpuesto")) / 100
                    End If
                    ' The promotion markers are written to every line in the group, so all lines
                    ' show the same tier and remainder.
                    row("ModPromocion") = Convert.ToInt32(CDec(GModPromocion))
                    row("PorcDescPro") = GPorcDescPro
                    row("Cantidadllevar") = GCantidadLlevar
                Next
            Case "D"
                Return
        End Select
    End Sub

    Private Sub AplicarPromocionTipo05(RowPromoHDR As DataRow, DTPromoLine As DataTable, ByRef grd_articulos As DataGridView, ByRef GoToFinal As Boolean)
        Try
            If Not GRecalculoPromo Then
                ' LLamada a la notificacion del ballon en el INICIO.
                MsgPromocion = "El producto seleccionado está en promoción: " & RowPromoHDR("MensajePromo")
                NotificacionBallon()
            End If

            GTienePromocion = UCase(RowPromoHDR("CodTipoPromo"))
            CodPromocion = RowPromoHDR("Codigo")

            Select Case UCase(RowPromoHDR("TipoCondAplicar"))
                Case "I"
                    ' The individual routine receives GoToFinal by reference and decides on it
                    ' itself.
                    AplicarPromocionIndividual(RowPromoHDR, DTPromoLine, GoToFinal)
                Case "A"
                    AplicarPromocionAcumulada(RowPromoHDR, DTPromoLine)
                    ' Accumulated application always sets GoToFinal, which tells the caller to go
                    ' straight to its final step.
                    GoToFinal = True
                ' "D" and unknown modes both end the method with no further change, because
                ' nothing follows the Select.
                Case "D"
                Case Else
                    Exit Sub
            End Select

        Catch ex As Exception
            ' Any exception is shown in a message box and not rethrown. The caller continues with
            ' whatever shared fields were already set before the failure.
            MsgBox("Error al aplicar promoción: " & ex.Message)
        End Try
    End Sub
End Class
