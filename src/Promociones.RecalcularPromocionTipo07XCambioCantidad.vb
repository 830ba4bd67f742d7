' Recalculates prices, discounts, taxes and totals of sale document lines when the quantity
' changes on a type 07 promotion, and recomputes discount, totals and tax directly on a grid row
' for weighed articles. The private routine writes the new quantity to the grid row and looks up
' prices through Ws. It then totals the quantity of every LINE row in DatosDocumento that shares
' the article, warehouse, combo and promotion. That total decides whether the promotion's price
' list or GCodListaPrecioActual supplies the price, and each matching LINE row is then rewritten
' in local currency and USD. Both branches also set the class-level G* promotion values and
' PorcDesPromoSC, which stay set after the call.
Partial Public Class Promociones

    ''' <summary>
    ''' Only the "I" (individual amount) condition is handled. DTPromoLine must have at least one
    ''' row, because the CantidadVenta of its last row becomes CantidadLlevar. RowPromoHDR supplies
    ''' the promotion code, its price list, the quantity threshold and the optional list
    ''' restriction.
    ''' </summary>
    Private Sub RecalcularPromocionTipo07XCambioCantidad(Cantidad As Decimal, ByRef grd_articulosRow As DataGridViewRow, RowPromoHDR As DataRow, DTPromoLine As DataTable)

        ' UCase makes the comparison case-insensitive. Any other TipoCondAplicar value leaves the
        ' grid row and the document untouched.
        Select Case UCase(RowPromoHDR("TipoCondAplicar"))
            Case "I" 'Monto Individual
                grd_articulosRow.Cells("Cantidad").Value = Cantidad
                ' The quantity is expressed in base units through the unit factor, e.g. 3 units
                ' with ArtFactorUM 12 gives 36.
                grd_articulosRow.Cells("TotalCantidadXUndMed").Value = Cantidad * grd_articulosRow.Cells("ArtFactorUM").Value

                Dim DsPrecioBase As New DataSet
                ' The first row of this result gives the article code and the article's current
                ' price list, both used below.
                DsPrecioBase = Ws.GetArticuloConsultaPrecioByListaPrecio(grd_articulosRow.Cells("CodArticulo").Value, grd_articulosRow.Cells("CodigoListaPrecio").Value)

                Dim ListaPreciosP As String = ""
                If RowPromoHDR("SoloaListasPrecio") = True Then
                    Dim SplitListas() As String = Split(RowPromoHDR("ListasPrecios"), ";")
                    If SplitListas.Contains(DsPrecioBase.Tables(0).Rows(0)("CodigoListaPrecio")) Then
                        ListaPreciosP = RowPromoHDR("ListasPrecios")
                        ListaPreciosP = ListaPreciosP.Replace(";", "','")
                    End If
                End If

                Dim DtsMonto As New DataSet
                ' Prices the same article on the promotion's own list. This result supplies the
                ' tax percentage and the promotion price.
                DtsMonto = Ws.GetArticuloConsultaPrecioByListaPrecio(DsPrecioBase.Tables(0).Rows(0)("CodArticulo"), RowPromoHDR("CodigoListaPrecio"))
                ' Values are placed inside single quotes in a DataTable.Select expression. The
                ' filter gathers every document line of this article in the current warehouse,
                ' combo (GCodigoCombo) and promotion.
                Dim FilterSearch As String = String.Format("CodArticulo='{0}' And CodigoAlmacen = '{1}' and CodCombo='{2}' and CodPromocion='{3}'", DsPrecioBase.Tables(0).Rows(0)("CodArticulo"), Almacen.CodigoAlmacen, GCodigoCombo, RowPromoHDR("Codigo"))
                If Len(Trim(ListaPreciosP)) > 0 Then
                    ' Widens the filter to lines priced on any of the allowed lists or on the
                    ' promotion list.
                    FilterSearch = FilterSearch & String.Format(" and (CodigoListaPrecio IN ('{0}') Or CodigoListaPrecio = '{1}')", ListaPreciosP, RowPromoHDR("CodigoListaPrecio"))
                End If
                ' With no price on the promotion list, only the grid quantity changes.
                If DtsMonto.Tables.Count > 0 Then
                    If DtsMonto.Tables(0).Rows.Count > 0 Then

                        ' This tax rate is reused in both branches, including when the price comes
                        ' from GCodListaPrecioActual.
                        Dim PorcImpuesto As Decimal = DtsMonto.Tables(0).Rows(0)("PorcImpuesto")
                        Dim PrecioUsdBD As Decimal = 0.00
                        Dim PrecioBD As Decimal = 0.00
                        Dim PrecioUintUsdBD As Decimal = 0.00
                        Dim PrecioUintBD As Decimal = 0.00

                        If DtsMonto.Tables(0).Rows(0)("PrecioFijo") Then
                            PrecioBD = DtsMonto.Tables(0).Rows(0)("Precio")
                            PrecioUsdBD = FormatNumber(PrecioBD / ConfigPOS.TasaCambio.TasaUsd, 2)
                            PrecioUintBD = PrecioBD + (PrecioBD * (PorcImpuesto / 100))
                            PrecioUintUsdBD = (PrecioBD + (PrecioBD * (PorcImpuesto / 100))) / ConfigPOS.TasaCambio.TasaUsd

                            ' When IsRedondearMonto accepts the gross local price, it is passed
                            ' through Picardecimales with 2 and then raised by one hundredth.
                            If IsRedondearMonto(PrecioUintBD) Then
                                PrecioUintBD = Picardecimales(PrecioUintBD, 2)
                                PrecioUintBD = PrecioUintBD + 0.01D
                            End If

                            PrecioUintUsdBD = Picardecimales(PrecioUintUsdBD, 2)

                            ' Net prices are recovered from the adjusted gross prices by dividing
                            ' by 1 + rate, so net and gross stay consistent after rounding.
                            PrecioUsdBD = (PrecioUintUsdBD / (1 + (PorcImpuesto / 100)))
                            PrecioBD = (PrecioUintBD / (1 + (PorcImpuesto / 100)))

                        Else
                            PrecioUsdBD = DtsMonto.Tables(0).Rows(0)("PrecioUsd")
                            PrecioBD = FormatNumber(DtsMonto.Tables(0).Rows(0)("PrecioUsd") * ConfigPOS.TasaCambio.TasaUsd, 2)
                            PrecioUintUsdBD = PrecioUsdBD + (PrecioUsdBD * (PorcImpuesto / 100))
                            PrecioUintBD = PrecioUintUsdBD * ConfigPOS.TasaCambio.TasaUsd

                            PrecioUsdBD = (PrecioUintUsdBD / (1 + (PorcImpuesto / 100)))
                            PrecioBD = PrecioUsdBD * ConfigPOS.TasaCambio.TasaUsd

                        End If
                        ' A zero USD price stops here, after the grid quantity was written but
                        ' before any document line changes.
                        If PrecioUsdBD = 0 Then Exit Sub
                        Dim SumCantidadOrig As Decimal = 0.00
                        ' Sum gives 0 when no line matches the filter.
                        Dim rows() As DataRow = DatosDocumento.Tables("LINE").Select(FilterSearch)
                        SumCantidadOrig = rows.Sum(Function(s) s.Field(Of Decimal)("Cantidad"))

                        ' The promotion price applies once the combined quantity reaches
                        ' CantidadListaPrecio, with ModPromocion 0. Example: threshold 6 and lines
                        ' of 4 and 3 give 7, so the promotion price applies. Below the threshold,
                        ' ModPromocion is 1 and the current list's price is used.
                        If SumCantidadOrig >= RowPromoHDR("CantidadListaPrecio") Then
                            ' The last promotion line gives the quantity to take, while the
                            ' quantity to pay is fixed at 1.
                            Dim lin As Integer = DTPromoLine.Rows.Count - 1
                            GModPromocion = 0
                            GCantidadLlevar = DTPromoLine.Rows(lin)("CantidadVenta")
                            GPorcDescPro = 0.00
                            PorcDesPromoSC = 0.00
                            GCantidadPagar = 1.00

                            If rows.Length > 0 Then
                                For Each row As DataRow In rows
                                    row("ModPromocion") = GModPromocion
                                    row("PorcDescPro") = GPorcDescPro
                                    row("CantidadLlevar") = GCantidadLlevar
                                    row("CantidadPagar") = GCantidadPagar
                                    row("CodigoListaPrecio") = RowPromoHDR("CodigoListaPrecio")

                                    ' Values kept per unit of measure are stored unscaled, while
                                    ' Precio* columns are multiplied by ArtFactorUM. Example:
                                    ' PrecioBD 100 with factor 12 gives Precio 1200.
                                    row("PrecioDeLista") = PrecioBD
                                    row("PrecioDeListaUsd") = PrecioUsdBD
                                    row("Precio") = PrecioBD * row("ArtFactorUM")
                                    row("PrecioUSD") = PrecioUsdBD * row("ArtFactorUM")
                                    row("PrecioUnt") = PrecioUintBD * row("ArtFactorUM")
                                    row("PrecioUntUSD") = PrecioUintUsdBD * row("ArtFactorUM")

                                    row("Precio_UM") = PrecioBD
                                    row("PrecioUsd_UM") = PrecioUsdBD
                                    row("PrecioUnt_UM") = PrecioUintBD
                                    row("PrecioUntUSD_UM") = PrecioUintUsdBD

                                    ' The discount is computed in USD, rounded to two decimals,
                                    ' then converted and rounded again, so the local discount
                                    ' follows the USD figure. Example: 2.50 USD × 4 × 10% = 1.00
                                    ' USD, and 1.00 × 40 = 40.00 local. With PorcDescuento 0, the
                                    ' existing discount values are kept.
                                    If row("PorcDescuento") > 0 Then
                                        row("DescuentoUSD") = FormatNumber((CDec(row("PrecioUSD")) * CDec(row("Cantidad"))) * CDec(row("PorcDescuento")) / 100, 2)
                                        row("MontoDescuento") = FormatNumber(CDec(FormatNumber((CDec(row("PrecioUSD")) * CDec(row("Cantidad"))) * CDec(row("PorcDescuento")) / 100, 2)) * ConfigPOS.TasaCambio.TasaUsd, 2)
                                    End If
                                    row("TotalLinea") = CDec(row("Precio")) * CDec(row("Cantidad"))
                                    row("TotalLineaUSD") = CDec(row("PrecioUSD")) * CDec(row("Cantidad"))

                                    ' The loyalty and payment-form percentages are both applied to
                                    ' the total after the line discount, not compounded. Example:
                                    ' 400 − 40 = 360, loyalty 5% = 18 gives 342, and payment 2% of
                                    ' 360 = 7.2 gives 334.8.
                                    row("TotalLineaDespDesc") = row("TotalLinea") - row("MontoDescuento")
                                    row("MontoDescuentoFidel") = row("TotalLineaDespDesc") * (row("PorcDescFidel") / 100)
                                    row("TotalLineaDespDescFidel") = row("TotalLineaDespDesc") - row("MontoDescuentoFidel")
                                    row("MontoDescuentoFormPago") = row("TotalLineaDespDesc") * (row("PorcDescFormPago") / 100)
                                    row("TotalDespDescuentos") = row("TotalLineaDespDescFidel") - row("MontoDescuentoFormPago")

                                    row("TotalLineaDespDescUsd") = row("TotalLineaUSD") - row("DescuentoUSD")
                                    row("MontoDescuentoFidelUsd") = row("TotalLineaDespDescUsd") * (row("PorcDescFidel") / 100)
                                    row("TotalLineaDespDescFidelUsd") = row("TotalLineaDespDescUsd") - row("MontoDescuentoFidelUsd")
                                    row("MontoDescuentoFormPagoUsd") = row("TotalLineaDespDescUsd") * (row("PorcDescFormPago") / 100)
                                    row("TotalDespDescuentosUsd") = row("TotalLineaDespDescFidelUsd") - row("MontoDescuentoFormPagoUsd")

                                    ' Tax is charged on the amount after all discounts, e.g. 334.8
                                    ' × 16 / 100 = 53.568. Untaxed lines record the undiscounted
                                    ' line total as Exento.
                                    If row("PorcImpuesto") > 0 Then
                                        row("Exento") = 0
                                        row("MontoImpuesto") = (row("TotalDespDescuentos") * row("PorcImpuesto")) / 100
                                        row("IVAUSD") = (row("TotalDespDescuentosUsd") * row("PorcImpuesto")) / 100
                                    Else
                                        row("Exento") = CDec(row("Precio")) * CDec(row("Cantidad"))
                                        row("MontoImpuesto") = 0
                                        row("IVAUSD") = 0
                                    End If
                                Next
                            End If
                        Else
                            ' Below the threshold the line is marked as not reaching the
                            ' promotion, and pricing reverts to GCodListaPrecioActual.
                            Dim lin As Integer = DTPromoLine.Rows.Count - 1
                            GModPromocion = 1
                            GPorcDescPro = 0.00
                            PorcDesPromoSC = 0.00
                            GCantidadLlevar = DTPromoLine.Rows(lin)("CantidadVenta")
                            GCantidadPagar = 1.00

                            '----------------------------------------------------------------------------------------------------------
                            'GCodListaPrecioactual
                            DtsMonto = Ws.GetArticuloConsultaPrecioByListaPrecio(DsPrecioBase.Tables(0).Rows(0)("CodArticulo"), GCodListaPrecioActual)
                            If DtsMonto.Tables(0).Rows(0)("PrecioFijo") Then
                                PrecioBD = DtsMonto.Tables(0).Rows(0)("Precio")
                                PrecioUsdBD = FormatNumber(PrecioBD / ConfigPOS.TasaCambio.TasaUsd, 2)
                                PrecioUintBD = PrecioBD + (PrecioBD * (PorcImpuesto / 100))
                                PrecioUintUsdBD = (PrecioBD + (PrecioBD * (PorcImpuesto / 100))) / ConfigPOS.TasaCambio.TasaUsd

                                If IsRedondearMonto(PrecioUintBD) Then
                                    PrecioUintBD = Picardecimales(PrecioUintBD, 2)
                                    PrecioUintBD = PrecioUintBD + 0.01D
                                End If

                                PrecioUintUsdBD = Picardecimales(PrecioUintUsdBD, 2)

                                PrecioUsdBD = (PrecioUintUsdBD / (1 + (PorcImpuesto / 100)))
                                PrecioBD = (PrecioUintBD / (1 + (PorcImpuesto / 100)))

                            Else
                                PrecioUsdBD = DtsMonto.Tables(0).Rows(0)("PrecioUsd")
                                PrecioBD = FormatNumber(DtsMonto.Tables(0).Rows(0)("PrecioUsd") * ConfigPOS.TasaCambio.TasaUsd, 2)
                                PrecioUintUsdBD = PrecioUsdBD + (PrecioUsdBD * (PorcImpuesto / 100))
                                PrecioUintBD = PrecioUintUsdBD * ConfigPOS.TasaCambio.TasaUsd

                                PrecioUsdBD = (PrecioUintUsdBD / (1 + (PorcImpuesto / 100)))
                                PrecioBD = PrecioUsdBD * ConfigPOS.TasaCambio.TasaUsd

                            End If
                            '------------------------------------------------------------------------------------------------------------

                            If rows.Length > 0 Then
                                ' Rewrites every matching line exactly as the branch above does,
                                ' using the current-list prices.
                                For Each row As DataRow In rows
                                    row("ModPromocion") = GModPromocion
                                    row("PorcDescPro") = GPorcDescPro
                                    row("CantidadLlevar") = GCantidadLlevar
                                    row("CantidadPagar") = GCantidadPagar
                                    row("CodigoListaPrecio") = RowPromoHDR("CodigoListaPrecio")

                                    row("PrecioDeLista") = PrecioBD
                                    row("PrecioDeListaUsd") = PrecioUsdBD
                                    row("Precio") = PrecioBD * row("ArtFactorUM")
                                    row("PrecioUSD") = PrecioUsdBD * row("ArtFactorUM")
                                    row("PrecioUnt") = PrecioUintBD * row("ArtFactorUM")
                                    row("PrecioUntUSD") = PrecioUintUsdBD * row("ArtFactorUM")

                                    row("Precio_UM") = PrecioBD
                                    row("PrecioUsd_UM") = PrecioUsdBD
                                    row("PrecioUnt_UM") = PrecioUintBD
                                    row("PrecioUntUSD_UM") = PrecioUintUsdBD

                                    If row("PorcDescuento") > 0 Then
                                        row("DescuentoUSD") = FormatNumber((CDec(row("PrecioUSD")) * CDec(row("Cantidad"))) * CDec(row("PorcDescuento")) / 100, 2)
                                        row("MontoDescuento") = FormatNumber(CDec(FormatNumber((CDec(row("PrecioUSD")) * CDec(row("Cantidad"))) * CDec(row("PorcDescuento")) / 100, 2)) * ConfigPOS.TasaCambio.TasaUsd, 2)
                                    End If
                                    row("TotalLinea") = CDec(row("Precio")) * CDec(row("Cantidad"))
                                    row("TotalLineaUSD") = CDec(row("PrecioUSD")) * CDec(row("Cantidad"))

                                    row("TotalLineaDespDesc") = row("TotalLinea") - row("MontoDescuento")
                                    row("MontoDescuentoFidel") = row("TotalLineaDespDesc") * (row("PorcDescFidel") / 100)
                                    row("TotalLineaDespDescFidel") = row("TotalLineaDespDesc") - row("MontoDescuentoFidel")
                                    row("MontoDescuentoFormPago") = row("TotalLineaDespDesc") * (row("PorcDescFormPago") / 100)
                                    row("TotalDespDescuentos") = row("TotalLineaDespDescFidel") - row("MontoDescuentoFormPago")

                                    row("TotalLineaDespDescUsd") = row("TotalLineaUSD") - row("DescuentoUSD")
                                    row("MontoDescuentoFidelUsd") = row("TotalLineaDespDescUsd") * (row("PorcDescFidel") / 100)
                                    row("TotalLineaDespDescFidelUsd") = row("TotalLineaDespDescUsd") - row("MontoDescuentoFidelUsd")
                                    row("MontoDescuentoFormPagoUsd") = row("TotalLineaDespDescUsd") * (row("PorcDescFormPago") / 100)
                                    row("TotalDespDescuentosUsd") = row("TotalLineaDespDescFidelUsd") - row("MontoDescuentoFormPagoUsd")

                                    If row("PorcImpuesto") > 0 Then
                                        row("Exento") = 0
                                        row("MontoImpuesto") = (row("TotalDespDescuentos") * row("PorcImpuesto")) / 100
                                        row("IVAUSD") = (row("TotalDespDescuentosUsd") * row("PorcImpuesto")) / 100
                                    Else
                                        row("Exento") = CDec(row("Precio")) * CDec(row("Cantidad"))
                                        row("MontoImpuesto") = 0
                                        row("IVAUSD") = 0
                                    End If
                                Next
                            End If
                        End If
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Recomputes discount, line totals and tax on one grid row. Local-currency and USD amounts are
    ''' each derived from their own price cell, and both discounts are rounded to two decimals.
    ''' </summary>
    Public Sub RecalcularDescuentoPromoArtPesable(ByRef grd_articulosRow As DataGridViewRow)
        Dim MontoDescuentoDolar As Decimal = 0.00
        Dim MontoDescuentoBs As Decimal = 0.00

        ' Example: PrecioUSD 2.50, Cantidad 1.5 and 10% give a discount of 0.375, formatted to
        ' 0.38.
        MontoDescuentoDolar = FormatNumber((((grd_articulosRow.Cells("PrecioUSD").Value * grd_articulosRow.Cells("Cantidad").Value) * (CDec(grd_articulosRow.Cells("PorcDescuento").Value) / 100))), 2)
        MontoDescuentoBs = FormatNumber((((grd_articulosRow.Cells("Precio").Value * grd_articulosRow.Cells("Cantidad").Value) * (CDec(grd_articulosRow.Cells("PorcDescuento").Value) / 100))), 2)
        ' Taxed example: Precio 100, Cantidad 1.5 and 10% give a total of 150 and a discount of
        ' 15. With 16% tax, MontoImpuesto is (150 − 15) × 16 / 100 = 21.6.
        If grd_articulosRow.Cells("PorcImpuesto").Value > 0 Then
            grd_articulosRow.Cells("MontoDescuento").Value = MontoDescuentoBs
            grd_articulosRow.Cells("DescuentoUSD").Value = MontoDescuentoDolar

            grd_articulosRow.Cells("TotalLinea").Value = (grd_articulosRow.Cells("Cantidad").Value * grd_articulosRow.Cells("Precio").Value)
            grd_articulosRow.Cells("TotalLineaUSD").Value = (grd_articulosRow.Cells("Cantidad").Value * grd_articulosRow.Cells("PrecioUsd").Value)

            grd_articulosRow.Cells("MontoImpuesto").Value = (((grd_articulosRow.Cells("TotalLinea").Value - MontoDescuentoBs) * grd_articulosRow.Cells("PorcImpuesto").Value) / 100)
            grd_articulosRow.Cells("IVAUSD").Value = (((grd_articulosRow.Cells("TotalLineaUSD").Value - MontoDescuentoDolar) * grd_articulosRow.Cells("PorcImpuesto").Value) / 100)
        Else
            ' Exempt rows get the undiscounted total as Exento, and their MontoImpuesto and IVAUSD
            ' cells are left as they were.
            grd_articulosRow.Cells("Exento").Value = grd_articulosRow.Cells("Cantidad").Value * grd_articulosRow.Cells("Precio").Value

            grd_articulosRow.Cells("TotalLinea").Value = grd_articulosRow.Cells("Cantidad").Value * grd_articulosRow.Cells("Precio").Value
            grd_articulosRow.Cells("MontoDescuento").Value = MontoDescuentoBs

            grd_articulosRow.Cells("TotalLineaUSD").Value = (grd_articulosRow.Cells("Cantidad").Value * grd_articulosRow.Cells("PrecioUsd").Value)
            grd_articulosRow.Cells("DescuentoUSD").Value = MontoDescuentoDolar


        End If

    End Sub

End Class
