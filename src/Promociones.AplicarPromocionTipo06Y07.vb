' Re-applies and evaluates promotions on the lines of a sales document. It works through shared
' state such as Formulario, GCodListaPrecioActual, GRecalculoPromo, GModPromocion and related
' globals, not return values. AplicarPromocionTipo06 removes the given promotional lines and
' re-adds each article by calling BuscarProducto on whichever of Frm_Main, Frm_Cotizacion or
' Frm_NotaDeEntrega matches the emitting form, switching warehouse and price list per line and
' restoring both afterwards. AplicarPromocionTipo07 handles quantity-triggered promotions: once an
' article's accumulated quantity reaches the threshold, it swaps in the promotion list's prices
' and reprices every matching line, recomputing discounts, totals and tax. While Tipo06 runs
' GRecalculoPromo is True, which stops Tipo07 from showing its promotion balloon.
Imports EVSAZA.Buscar
Imports EVSAZA.Facturas
Imports System.Data.SqlClient
Imports System.Transactions

Partial Public Class Promociones

#Region "Inicializar Variables"

#End Region

    ''' <summary>
    ''' DatosDoc.Tables(1) must hold a row with the same NumLineas for every row in
    ''' ArticuloReAgregar, otherwise First throws; an empty ArticuloReAgregar makes CopyToDataTable
    ''' throw before anything is changed.
    ''' </summary>
    Public Sub AplicarPromocionTipo06(ByRef DatosDoc As DataSet, ByVal ArticuloReAgregar() As DataRow, ByVal FormEmisor As Form, ByVal FormularioActivo As Form)
        Dim prmDvaPromoHdr As DataSet
        Formulario = FormEmisor
        FormActivo = FormularioActivo
        CVendedor = CodigoVendedorSAP
        Dim DTArticuloR As DataTable
        ' Works on copies, so the price-list overwrite below changes DTArticuloR only, and the
        ' copied values stay readable even if the source rows are removed from the document.
        DTArticuloR = ArticuloReAgregar.CopyToDataTable
        For Each row In DTArticuloR.Rows
            Dim RowDatosPromoLines() As DataRow
            RowDatosPromoLines = DatosDoc.Tables(1).Select(String.Format("NumLineas='{0}'", row("NumLineas")))
            prmDvaPromoHdr = Ws.GetPromocionHdrSelect(row("CodPromocion"))
            ' Whatever the header lookup returns, the first document line with that NumLineas is
            ' removed; only when a header row exists is the copy's price list replaced by the
            ' promotion's, so the re-add below uses that list.
            If prmDvaPromoHdr.Tables.Count > 0 Then
                If prmDvaPromoHdr.Tables(0).Rows.Count > 0 Then
                    row("CodigoListaPrecio") = prmDvaPromoHdr.Tables(0).Rows(0)("CodigoListaPrecio")
                    DatosDoc.Tables(1).Rows.Remove(RowDatosPromoLines.First)
                Else
                    DatosDoc.Tables(1).Rows.Remove(RowDatosPromoLines.First)
                End If
            Else
                DatosDoc.Tables(1).Rows.Remove(RowDatosPromoLines.First)
            End If
        Next
        ' Commits the removals so the deleted lines do not linger as Deleted rows while the
        ' articles are re-added.
        DatosDoc.AcceptChanges()
        ' The global price list is saved here and restored at the end, because each re-added line
        ' overwrites it with its own list.
        Dim CodListaPrecioActual = GCodListaPrecioActual
        ' Marks the re-add as a recalculation; AplicarPromocionTipo07 checks this flag to skip its
        ' promotion balloon.
        GRecalculoPromo = True
        Dim CodAlmActual As String
        CodAlmActual = ""
        ' Remembers the emitting form's selected warehouse, since the loop below points the combo
        ' at each line's own warehouse before searching.
        Select Case Formulario.Name
            Case Frm_Main.Name
                CodAlmActual = Frm_Main.Cmb_Alm.SelectedValue
            Case Frm_Cotizacion.Name
                CodAlmActual = Frm_Cotizacion.Cmb_Alm.SelectedValue
            Case Frm_NotaDeEntrega.Name
                CodAlmActual = Frm_NotaDeEntrega.Cmb_Alm.SelectedValue
        End Select

        For Each row In DTArticuloR.Rows
            ' Loads the line's price list, promotion code and CantidadLlevar into the shared
            ' globals and forces GModPromocion to "1" before the product search for this line.
            GCodListaPrecioActual = row.Item("CodigoListaPrecio")
            GTienePromocion = UCase(row.Item("TienePromocion"))
            CodPromocion = row.Item("CodPromocion")
            GModPromocion = "1"
            GCantidadLlevar = row.Item("CantidadLlevar")
            Select Case Formulario.Name
                Case Frm_Main.Name
                    Frm_Main.Cmb_Alm.SelectedValue = row.Item("CodigoAlmacen")
                Case Frm_Cotizacion.Name
                    Frm_Cotizacion.Cmb_Alm.SelectedValue = row.Item("CodigoAlmacen")
                Case Frm_NotaDeEntrega.Name
                    Frm_NotaDeEntrega.Cmb_Alm.SelectedValue = row.Item("CodigoAlmacen")
            End Select
            ' One search per unit, so a Cantidad of 3 makes three calls. A measurable (weighed) line
            ' is searched once, with its quantity passed as the weight.
            For i As Integer = 0 To If(row.Item("ArtMedible"), 0, row.Item("Cantidad") - 1)
                Select Case Formulario.Name
                    Case Frm_Main.Name
                        Frm_Main.BuscarProducto(row.Item("CodArticulo"), row.Item("ArtUMVenta"), False, If(row.Item("ArtMedible"), row.Item("Cantidad"), 0), False, "", "", -1)
                    Case Frm_Cotizacion.Name
                        Frm_Cotizacion.BuscarProducto(row.Item("CodArticulo"), row.Item("ArtUMVenta"), False, If(row.Item("ArtMedible"), row.Item("Cantidad"), 0), -1)
                    Case Frm_NotaDeEntrega.Name
                        Frm_NotaDeEntrega.BuscarProducto(row.Item("CodArticulo"), row.Item("ArtUMVenta"), False, If(row.Item("ArtMedible"), row.Item("Cantidad"), 0), "", "", -1)
                End Select
            Next
        Next
        Select Case Formulario.Name
            Case Frm_Main.Name
                Frm_Main.Cmb_Alm.SelectedValue = CodAlmActual
            Case Frm_Cotizacion.Name
                Frm_Cotizacion.Cmb_Alm.SelectedValue = CodAlmActual
            Case Frm_NotaDeEntrega.Name
                Frm_NotaDeEntrega.Cmb_Alm.SelectedValue = CodAlmActual
        End Select

        ' Clears the recalculation flag and reinstates the price list that was active on entry,
        ' after the warehouse combo was put back above.
        GRecalculoPromo = False
        GCodListaPrecioActual = CodListaPrecioActual
    End Sub

    ''' <summary>
    ''' Only quantity conditions (TipoCondAplicar "I") are handled; any other value changes nothing.
    ''' Row 0 of DsArt is the article being added, and DsArt is replaced by the promotion-priced
    ''' article when the threshold is met.
    ''' </summary>
    Private Sub AplicarPromocionTipo07(ByVal RowPromoHDR As DataRow, ByVal DTPromoLine As DataTable, ByRef grd_articulos As DataGridView, ByRef DsArt As DataSet)

        If UCase(RowPromoHDR("TipoCondAplicar")) = "I" Then 'SI ES POR CANTIDAD

            Dim CadenaListaPrecios As String = ""
            ' When the promotion is limited to price lists, ListasPrecios is ";"-separated; if the
            ' article's current list is among them, the separators become "','" to fit an IN
            ' clause, e.g. "01;02" becomes IN ('01','02').
            If RowPromoHDR("SoloaListasPrecio") Then
                Dim ListaPrecio = Split(RowPromoHDR("ListasPrecios"), ";")
                'Primero Descomponemos las listas de precios
                If ListaPrecio.Contains(DsArt.Tables(0).Rows(0).Item("CodigoListaPrecio")) Then
                    CadenaListaPrecios = RowPromoHDR("ListasPrecios")
                    CadenaListaPrecios = CadenaListaPrecios.Replace(";", "','")
                End If
            End If

            Dim ArticuloPromocional As DataSet = New DataSet

            ArticuloPromocional = Ws.GetArticuloConsultaPrecioByListaPrecio(DsArt.Tables(0).Rows(0).Item("CodArticulo"), RowPromoHDR("CodigoListaPrecio"))
            Dim Selectt As String = ""
            ' Selects document lines of the same article, warehouse, combo and promotion; their
            ' quantities are summed against the promotion threshold.
            Selectt = String.Format("CodArticulo='{0}' And CodigoAlmacen = '{1}' and CodCombo='{2}' and CodPromocion='{3}'", _
                                    DsArt.Tables(0).Rows(0).Item("CodArticulo"), Almacen.CodigoAlmacen, GCodigoCombo, RowPromoHDR("Codigo"))

            ' Added only when the article's list matched above; lines then count if they are on an
            ' allowed list or already on the promotion's own list.
            If Len(Trim(CadenaListaPrecios)) > 0 Then
                Selectt = Selectt + String.Format(" and (CodigoListaPrecio IN ('{0}') Or CodigoListaPrecio = '{1}')", CadenaListaPrecios, RowPromoHDR("CodigoListaPrecio"))
            End If

            If ArticuloPromocional.Tables.Count > 0 Then
                If ArticuloPromocional.Tables(0).Rows.Count > 0 Then
                    Dim PorcImpuesto As Decimal = ArticuloPromocional.Tables(0).Rows(0).Item("PorcImpuesto")
                    Dim Precio As Decimal = 0
                    Dim PrecioUSD As Decimal = 0
                    Dim PrecioUnt As Decimal = 0
                    Dim PrecioUntUSD As Decimal = 0

                    ' Names with USD hold amounts not divided by TasaUsd, while Precio and
                    ' PrecioUntUSD hold the divided ones. Both branches compute tax-inclusive
                    ' prices first and derive net prices back from them.
                    If ArticuloPromocional.Tables(0).Rows(0).Item("PrecioFijo") Then

                        ' Example with Precio 100, tax 16, rate 40 and no rounding: PrecioUnt 116,
                        ' PrecioUntUSD 2.9, then net Precio 2.5 and PrecioUSD 100.
                        PrecioUSD = ArticuloPromocional.Tables(0).Rows(0).Item("Precio")
                        Precio = FormatNumber(PrecioUSD / ConfigPOS.TasaCambio.TasaUsd, 2)
                        PrecioUnt = PrecioUSD + (PrecioUSD * (PorcImpuesto / 100))
                        PrecioUntUSD = (PrecioUSD + (PrecioUSD * (PorcImpuesto / 100))) / ConfigPOS.TasaCambio.TasaUsd
                        ' If IsRedondearMonto accepts the taxed amount, it goes through
                        ' Picardecimales to two decimals and is raised by 0.01.
                        If IsRedondearMonto(PrecioUnt) Then
                            PrecioUnt = Picardecimales(PrecioUnt, 2)
                            PrecioUnt = PrecioUnt + 0.01D
                        End If
                        PrecioUntUSD = Picardecimales(PrecioUntUSD, 2)
                        'SE PASA A LA INVERSA PARA  24/09/2024
                        Precio = PrecioUntUSD / (1 + (PorcImpuesto / 100))
                        PrecioUSD = PrecioUnt / (1 + (PorcImpuesto / 100))

                    Else
                        ' PrecioUsd is the base here and the PrecioUSD set on the next line is
                        ' overwritten at the end of the branch. Example PrecioUsd 2.5, tax 16,
                        ' rate 40: PrecioUntUSD 2.9, PrecioUnt 116, Precio 2.5, PrecioUSD 100.
                        Precio = ArticuloPromocional.Tables(0).Rows(0).Item("PrecioUsd")
                        PrecioUSD = FormatNumber(ArticuloPromocional.Tables(0).Rows(0).Item("PrecioUsd") * ConfigPOS.TasaCambio.TasaUsd, 2)
                        PrecioUntUSD = Precio + (Precio * (PorcImpuesto / 100))
                        PrecioUnt = PrecioUntUSD * ConfigPOS.TasaCambio.TasaUsd
                        Precio = PrecioUntUSD / (1 + (PorcImpuesto / 100))
                        PrecioUSD = Precio * ConfigPOS.TasaCambio.TasaUsd
                    End If

                    ' A zero price resets the globals to a normal sale using the first promo
                    ' line's CantidadVenta and leaves DsArt and the document untouched.
                    If Precio = 0 Then
                        GTienePromocion = ""
                        CodPromocion = ""
                        GModPromocion = "1"
                        GPorcDescPro = 0
                        PorcDesPromoSC = 0
                        GCantidadLlevar = DTPromoLine.Rows(0).Item("CantidadVenta")
                        GCantidadPagar = 1
                        Exit Sub
                    End If

                    GTienePromocion = UCase(RowPromoHDR("CodTipoPromo"))
                    CodPromocion = RowPromoHDR("Codigo")

                    If GRecalculoPromo = False Then
                        MsgPromocion = "El producto seleccionado esta en promocion: " & RowPromoHDR("MensajePromo")
                        NotificacionBallon()
                    End If

                    Dim PromoConPeso As Decimal = 0
                    Dim Cantidad As Decimal = 0

                    ' Non-weighed articles add one unit to the count; weighed ones add the shared
                    ' Peso value.
                    If UCase(ArticuloPromocional.Tables(0).Rows(0).Item("Pesable")) = "NO" Then
                        PromoConPeso = 1
                    Else
                        PromoConPeso = Peso
                    End If

                    Dim QueryRows As DataRow() = DatosDocumento.Tables("LINE").Select(Selectt)
                    ' Example: CantidadListaPrecio 6, matching lines already totalling 5, plus one
                    ' more unit makes 6, so the promotion applies to all those lines.
                    Cantidad = QueryRows.Sum(Function(s) s.Field(Of Decimal)("Cantidad")) + PromoConPeso
                    If Cantidad >= RowPromoHDR("CantidadListaPrecio") Then

                        Dim PosicionITEM As Integer
                        ' The quantity to take comes from the last promotion line, while the
                        ' below-threshold path uses the first.
                        PosicionITEM = DTPromoLine.Rows.Count - 1

                        GModPromocion = 0
                        GCantidadLlevar = DTPromoLine.Rows(PosicionITEM).Item("CantidadVenta")
                        GPorcDescPro = 0
                        PorcDesPromoSC = 0
                        GCantidadPagar = 1

                        ' Returning the promotion-priced article through the ByRef DsArt makes the
                        ' caller add the new unit at promotion prices.
                        DsArt = ArticuloPromocional
                        DsArt.AcceptChanges()

                        With QueryRows
                            If .Length > 0 Then
                                For Each Row As DataRow In QueryRows
                                    Row("ModPromocion") = GModPromocion
                                    Row("PorcDescPro") = GPorcDescPro
                                    Row("CantidadLlevar") = GCantidadLlevar
                                    Row("CantidadPagar") = GCantidadPagar
                                    Row("CodigoListaPrecio") = RowPromoHDR("CodigoListaPrecio")
                                    Row("PrecioDeLista") = PrecioUSD
                                    Row("PrecioDeListaUsd") = Precio

                                    'precios en unidad de venta
                                    Row("Precio") = PrecioUSD * Row("ArtFactorUM")
                                    Row("PrecioUSD") = Precio * Row("ArtFactorUM")
                                    Row("PrecioUnt") = PrecioUnt * Row("ArtFactorUM")
                                    Row("PrecioUntUSD") = PrecioUntUSD * Row("ArtFactorUM")
                                    'precios en unidad base
                                    Row("Precio_UM") = PrecioUSD
                                    Row("PrecioUsd_UM") = Precio
                                    Row("PrecioUnt_UM") = PrecioUnt
                                    Row("PrecioUntUSD_UM") = PrecioUntUSD

                                    ' Discounts are recomputed from the new price only when
                                    ' PorcDescuento is positive; otherwise the stored DescuentoUSD
                                    ' and MontoDescuento stay and feed the totals below.
                                    If Row("PorcDescuento") > 0 Then
                                        Row("DescuentoUSD") = FormatNumber((CDec(Row("PrecioUSD")) * CDec(Row("Cantidad"))) * CDec(Row("PorcDescuento")) / 100, 2)
                                        Row("MontoDescuento") = FormatNumber(CDec(FormatNumber((CDec(Row("PrecioUSD")) * CDec(Row("Cantidad"))) * CDec(Row("PorcDescuento")) / 100, 2)) * ConfigPOS.TasaCambio.TasaUsd, 2)
                                    End If

                                    ' Totals cascade through discount, loyalty and payment-form
                                    ' steps, the payment-form percentage being taken on
                                    ' TotalLineaDespDesc. Example Precio 100, Cantidad 2,
                                    ' MontoDescuento 20, PorcDescFidel 5, PorcDescFormPago 2: 200,
                                    ' 180, 171, then 3.6, so TotalDespDescuentos 167.4.
                                    Row("TotalLinea") = (CDec(Row("Precio"))) * CDec(Row("Cantidad"))
                                    Row("TotalLineaUSD") = (CDec(Row("PrecioUSD"))) * CDec(Row("Cantidad"))
                                    Row("TotalLineaDespDesc") = Row("TotalLinea") - Row("MontoDescuento")
                                    Row("MontoDescuentoFidel") = Row("TotalLineaDespDesc") * (Row("PorcDescFidel") / 100)
                                    Row("TotalLineaDespDescFidel") = Row("TotalLineaDespDesc") - Row("MontoDescuentoFidel")

                                    Row("MontoDescuentoFormPago") = Row("TotalLineaDespDesc") * (Row("PorcDescFormPago") / 100)
                                    Row("TotalDespDescuentos") = Row("TotalLineaDespDescFidel") - Row("MontoDescuentoFormPago")

                                    Row("TotalLineaDespDescUsd") = Row("TotalLineaUSD") - Row("DescuentoUSD")
                                    Row("MontoDescuentoFidelUsd") = Row("TotalLineaDespDescUsd") * (Row("PorcDescFidel") / 100)
                                    Row("TotalLineaDespDescFidelUsd") = Row("TotalLineaDespDescUsd") - Row("MontoDescuentoFidelUsd")

                                    Row("MontoDescuentoFormPagoUsd") = Row("TotalLineaDespDescUsd") * (Row("PorcDescFormPago") / 100)
                                    Row("TotalDespDescuentosUsd") = Row("TotalLineaDespDescFidelUsd") - Row("MontoDescuentoFormPagoUsd")

                                    ' Tax is charged on TotalDespDescuentos, so 16% on 167.4 gives
                                    ' 26.784; untaxed lines record the undiscounted Precio times
                                    ' Cantidad as Exento.
                                    If Row("PorcImpuesto") > 0 Then
                                        Row("Exento") = 0
                                        Row("MontoImpuesto") = (Row("TotalDespDescuentos") * Row("PorcImpuesto")) / 100
                                        Row("IVAUSD") = (Row("TotalDespDescuentosUsd") * Row("PorcImpuesto")) / 100
                                    Else
                                        Row("Exento") = CDec(Row("Precio")) * CDec(Row("Cantidad"))
                                        Row("MontoImpuesto") = 0
                                        Row("IVAUSD") = 0
                                    End If
                                Next
                            End If
                        End With
                    Else
                        ' Below the threshold no line is touched and the globals describe a normal
                        ' sale with the first promo line's CantidadVenta, while GTienePromocion
                        ' and CodPromocion keep the promotion set above.
                        GModPromocion = "1"
                        GPorcDescPro = 0
                        PorcDesPromoSC = 0
                        GCantidadLlevar = DTPromoLine.Rows(0).Item("CantidadVenta")
                        GCantidadPagar = 1
                    End If

                End If
            End If

        End If

    End Sub

End Class
