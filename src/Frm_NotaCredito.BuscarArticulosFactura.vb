' Builds the credit note's article lines from the loaded invoice. It picks the invoice line in
' DatosFactura's LINE table that matches the scanned article, warehouse and combo, narrowed
' further by serial, IMEI, invoice line number and sale unit when those are given. If that line is
' not yet marked returned, it either appends a new row to DatosNotaCredito's LINE table or, when
' Existe reports one already there, adds one more unit to that row. Either way the form's totals
' are then recalculated through SumaNotaCredito, and the barcode box is cleared and refocused.
' PintarCeldasEspeciales runs after every call, using the grid index left in
' UltimoIndiceGrdAgregadoModificado.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports DevComponents.DotNetBar
Imports EVSAZA.ConfiguracionEmpresa
Imports EVSAZA.DTO
Imports EVSAZA.Util
Imports Newtonsoft.Json

Partial Public Class Frm_NotaCredito
    Inherits Form


    ''' <summary>
    ''' An empty Serial, Imei or UM and a NumLinaFact of -1 each mean that criterion is left out of
    ''' the search; Codigo, Almacen and CodCombo are always matched.
    ''' </summary>
    Public Sub BuscarArticulosFactura(ByVal Codigo As String, ByVal Almacen As String, ByVal CodCombo As String, Optional ByVal Serial As String = "", Optional ByVal Imei As String = "", Optional ByVal NumLinaFact As Integer = -1, Optional ByVal UM As String = "")
        Dim filter As String = ""
        Dim IndiceGrdAgregadoModificado As Integer = -1 'Lo inicio en -1 en caso que no consiga ningun articulo
        ' The filter is a DataColumn expression string, so the values are placed inside single
        ' quotes as string literals.
        filter = String.Format("(CodArticulo = '{0}') And CodigoAlmacen = '{1}' and CodCombo = '{2}'", Codigo, Almacen, CodCombo)
        If Len(Trim(Serial)) > 0 Then
            filter += String.Format(" and Serial = '{0}' ", Serial)
        End If
        If Len(Trim(Imei)) > 0 Then
            filter += String.Format(" and Imei = '{0}' ", Imei)
        End If
        If NumLinaFact > -1 Then
            filter += String.Format("and Convert([NumLineas], System.String) = '{0}' ", NumLinaFact)
        End If
        If Len(Trim(UM)) > 0 Then
            filter += String.Format("and ArtUMVenta = '{0}' ", UM)
        End If
        ' Select returns every matching invoice line, but only the first match is used below.
        Dim ListaDT As DataRow() = DatosFactura.Tables("LINE").Select(filter)
        If ListaDT.Length > 0 Then
            Dim iFact As Integer = DatosFactura.Tables(1).Rows.IndexOf(ListaDT.First())
            Dim CodArtFact As String = ListaDT.First()("CodArticulo")
            ' An invoice line whose Devolucion flag is True is skipped entirely, so nothing is
            ' added, totals are not recalculated and the barcode text stays as it was.
            If CodArtFact.ToUpper = ListaDT.First()("CodArticulo").ToUpper() And ListaDT.First()("Devolucion") = False Then
                Dim iLinea As Integer = -1
                ' The article code is passed upper-cased, and iLinea is then used in the else
                ' branch as the row index of the matching credit-note line.
                If Existe(iLinea, CodArtFact.ToUpper(), Almacen, CodCombo, NumLinaFact, Serial, Imei, UM) = False Then
                    'Primero verifico si los productos anteriores ya fueron agregados al grid
                    Dim rowNota As DataRow = DatosNotaCredito.Tables("LINE").NewRow
                    rowNota("NumNota") = Lbl_NumNotaCredito.Text
                    ' Line numbers are assigned in sequence from the current row count, so the
                    ' first line of the note is 1.
                    rowNota("NumLineas") = DatosNotaCredito.Tables("LINE").Rows.Count + 1
                    rowNota("CodArticulo") = ListaDT.First()("CodArticulo")
                    rowNota("Descripcion") = ListaDT.First()("Descripcion")
                    ' A measurable item starts with the whole quantity still returnable (invoiced
                    ' minus pieces already returned, e.g. 5 - 2 = 3), while any other item starts
                    ' at one unit.
                    rowNota("Cantidad") = If(ListaDT.First()("ArtMedible") = True, ListaDT.First()("Cantidad") - ListaDT.First()("CantidadPiezasDevueltas"), 1)
                    rowNota("Precio") = ListaDT.First()("Precio")
                    rowNota("PorcDescuento") = ListaDT.First()("PorcDescuento")
                    ' For non-measurable items, every money amount on the new row is the invoice
                    ' line's amount divided by its quantity, i.e. one unit's share; e.g. a
                    ' discount of 30 on 3 units gives 10.
                    rowNota("MontoDescuento") = If(ListaDT.First()("ArtMedible") = True, ListaDT.First()("MontoDescuento"), ListaDT.First()("MontoDescuento") / ListaDT.First()("Cantidad"))
                    rowNota("TotalLinea") = If(ListaDT.First()("ArtMedible") = True, ListaDT.First()("TotalLinea"), ListaDT.First()("TotalLinea") / ListaDT.First()("Cantidad"))
                    rowNota("Exento") = If(ListaDT.First()("ArtMedible") = True, ListaDT.First()("Exento"), ListaDT.First()("Exento") / ListaDT.First()("Cantidad"))
                    rowNota("CodigoAlmacen") = ListaDT.First()("CodigoAlmacen")
                    rowNota("CodBarra") = ListaDT.First()("CodBarra")
                    rowNota("MontoImpuesto") = If(ListaDT.First()("ArtMedible") = True, ListaDT.First()("MontoImpuesto"), ListaDT.First()("MontoImpuesto") / ListaDT.First()("Cantidad"))
                    rowNota("CodImpuesto") = ListaDT.First()("CodImpuesto")
                    rowNota("CodCaja") = ConfigCaja.CodCaja
                    rowNota("Orden") = ListaDT.First()("Orden")
                    rowNota("PorcImpuesto") = ListaDT.First()("PorcImpuesto")
                    ' The current exchange rates from the POS configuration are stored next to the
                    ' invoice's own rates, which are read from the first HDR row.
                    rowNota("TasaUSD") = ConfigPOS.TasaCambio.TasaUsd
                    rowNota("TasaEUR") = ConfigPOS.TasaCambio.TasaEuro
                    rowNota("TasaCOP") = ConfigPOS.TasaCambio.TasaPesos
                    rowNota("TasaUSDFact") = DatosFactura.Tables("HDR").Rows(0)("TasaUSD")
                    rowNota("TasaEURFact") = DatosFactura.Tables("HDR").Rows(0)("TasaEUR")
                    rowNota("TasaCOPFact") = DatosFactura.Tables("HDR").Rows(0)("TasaCOP")
                    rowNota("CodCajaFactAfectada") = DatosFactura.Tables("HDR").Rows(0)("CodCaja")
                    rowNota("CodAperturaFactAfectada") = DatosFactura.Tables("HDR").Rows(0)("CodApertura")
                    rowNota("PrecioUSD") = ListaDT.First()("PrecioUSD")
                    rowNota("TipoNotaCredito") = ""
                    rowNota("Serial") = ListaDT.First()("Serial")
                    rowNota("Imei") = ListaDT.First()("Imei")
                    rowNota("ArtSerializado") = ListaDT.First()("ArtSerializado")
                    rowNota("ArtIMEI") = ListaDT.First()("ArtIMEI")
                    rowNota("CodCombo") = ListaDT.First()("CodCombo")
                    rowNota("TienePromocion") = ListaDT.First()("TienePromocion")
                    rowNota("CodPromocion") = ListaDT.First()("CodPromocion")
                    rowNota("ModPromocion") = ListaDT.First()("ModPromocion")
                    rowNota("PorcDescPro") = ListaDT.First()("PorcDescPro")
                    rowNota("CantidadLlevar") = ListaDT.First()("CantidadLlevar")
                    rowNota("CantidadPagar") = ListaDT.First()("CantidadPagar")
                    rowNota("CantidadMaximaExistencia") = ListaDT.First()("CantidadMaximaExistencia")
                    rowNota("CostoBs") = ListaDT.First()("CostoBs")
                    rowNota("CostoUsd") = ListaDT.First()("CostoUsd")

                    ' Keeps the invoice line number so later scans can match this row back to the
                    ' same invoice line.
                    rowNota("NumLineaFacturaAfectada") = ListaDT.First()("NumLineas")
                    rowNota("ArtMedible") = ListaDT.First()("ArtMedible")
                    rowNota("ArtUMVenta") = ListaDT.First()("ArtUMVenta")
                    rowNota("ArtFactorUM") = ListaDT.First()("ArtFactorUM")
                    rowNota("CodigoListaPrecio") = ListaDT.First()("CodigoListaPrecio")
                    rowNota("AplicoDescuentoEspecial") = ListaDT.First()("AplicoDescuentoEspecial")
                    rowNota("PrecioUnt") = ListaDT.First()("PrecioUnt")
                    rowNota("PrecioUntUSD") = ListaDT.First()("PrecioUntUSD")
                    rowNota("CodListaArtAlt") = ListaDT.First()("CodListaArtAlt")
                    ' For a non-measurable item the quantity in base units is the sale-unit
                    ' factor, e.g. 1 * 12 = 12 for a box of twelve.
                    rowNota("TotalCantidadXUndMed") = If(ListaDT.First()("ArtMedible") = True, ListaDT.First()("Cantidad") - ListaDT.First()("CantidadPiezasDevueltas"), 1 * ListaDT.First()("ArtFactorUM"))
                    rowNota("Precio_UM") = ListaDT.First()("Precio_UM")
                    rowNota("PrecioUsd_UM") = ListaDT.First()("PrecioUsd_UM")
                    rowNota("PrecioUnt_UM") = ListaDT.First()("PrecioUnt_UM")
                    rowNota("PrecioUntUSD_UM") = ListaDT.First()("PrecioUntUSD_UM")
                    rowNota("ArtPorLotes") = ListaDT.First()("ArtPorLotes")
                    rowNota("TotalLineaUSD") = If(ListaDT.First()("ArtMedible") = True, ListaDT.First()("TotalLineaUSD"), ListaDT.First()("TotalLineaUSD") / ListaDT.First()("Cantidad"))
                    rowNota("IvaUSD") = If(ListaDT.First()("ArtMedible") = True, ListaDT.First()("IvaUSD"), ListaDT.First()("IvaUSD") / ListaDT.First()("Cantidad"))
                    rowNota("DescuentoUSD") = If(ListaDT.First()("ArtMedible") = True, ListaDT.First()("DescuentoUSD"), ListaDT.First()("DescuentoUSD") / ListaDT.First()("Cantidad"))

                    ' The discounts chain from here on: base discount first, then loyalty, then
                    ' payment form. E.g. TotalLinea 100 and MontoDescuento 10 give 90; a 5%
                    ' loyalty discount takes 4.5, leaving 85.5.
                    rowNota("TotalLineaDespDesc") = rowNota("TotalLinea") - rowNota("MontoDescuento")
                    rowNota("TotalLineaDespDescUsd") = rowNota("TotalLineaUSD") - rowNota("DescuentoUSD")
                    ' The loyalty percentage comes from the form-level PorcDescFidelizacion, not
                    ' from the invoice line.
                    rowNota("PorcDescFidel") = PorcDescFidelizacion
                    rowNota("MontoDescuentoFidel") = rowNota("TotalLineaDespDesc") * (PorcDescFidelizacion / 100)
                    rowNota("MontoDescuentoFidelUsd") = rowNota("TotalLineaDespDescUsd") * (PorcDescFidelizacion / 100)
                    rowNota("TotalLineaDespDescFidel") = rowNota("TotalLineaDespDesc") - rowNota("MontoDescuentoFidel")
                    rowNota("TotalLineaDespDescFidelUsd") = rowNota("TotalLineaDespDescUsd") - rowNota("MontoDescuentoFidelUsd")
                    rowNota("PrecioDeLista") = ListaDT.First()("PrecioDeLista")
                    rowNota("PrecioDeListaUsd") = ListaDT.First()("PrecioDeListaUsd")
                    rowNota("PorcDescFormPago") = ListaDT.First()("PorcDescFormPago")

                    ' The payment-form discount is taken from the amount after the base discount,
                    ' not after loyalty. Continuing the example, 2% of 90 is 1.8.
                    rowNota("MontoDescuentoFormPago") = rowNota("TotalLineaDespDesc") * (rowNota("PorcDescFormPago") / 100)
                    rowNota("MontoDescuentoFormPagoUsd") = rowNota("TotalLineaDespDescUsd") * (rowNota("PorcDescFormPago") / 100)

                    ' Continuing the example, 85.5 - 1.8 leaves 83.7 as the line total after all
                    ' discounts.
                    rowNota("TotalDespDescuentos") = rowNota("TotalLineaDespDescFidel") - rowNota("MontoDescuentoFormPago")
                    rowNota("TotalDespDescuentosUsd") = rowNota("TotalLineaDespDescFidelUsd") - rowNota("MontoDescuentoFormPagoUsd")

                    rowNota("SerialDespachado") = ListaDT.First()("SerialDespachado")
                    rowNota("IMEIDespachado") = ListaDT.First()("IMEIDespachado")
                    rowNota("ArtServicio") = ListaDT.First()("ArtServicio")
                    rowNota("AplicaISLR") = ListaDT.First()("AplicaISLR")
                    rowNota("CodRetISLR") = ListaDT.First()("CodRetISLR")
                    rowNota("AplicaRRMM") = ListaDT.First()("AplicaRRMM")
                    rowNota("CodRetRRMM") = ListaDT.First()("CodRetRRMM")
                    rowNota("RequiereUbicacion") = ListaDT.First()("RequiereUbicacion")
                    rowNota("Donativo") = ListaDT.First()("Donativo")
                    rowNota("CodDonativo") = ListaDT.First()("CodDonativo")
                    DatosNotaCredito.Tables("LINE").Rows.Add(rowNota)
                    ' AcceptChanges marks the new row Unchanged, so it is not left in the Added
                    ' state.
                    DatosNotaCredito.AcceptChanges()
                    ' Stamps the source invoice line with this note's number, which links the
                    ' invoice line to the note.
                    ListaDT.First()("NumNotaCredito") = Lbl_NumNotaCredito.Text
                    'INDEXACION EN EL MOMENTO EN QUE SE AGREGA
                    IndiceGrdAgregadoModificado = grd_articulos.Rows.Count - 1
                    ' The form-level copy outlives this call and is what marks the added or
                    ' changed row for repainting.
                    UltimoIndiceGrdAgregadoModificado = IndiceGrdAgregadoModificado
                Else 'Si el producto ya fue agregado anteriormente solo se le suma 1 a la cantidad y se calcula el precio de lista
                    ' The increment is skipped if the row at iLinea is in the Deleted state.
                    If DatosNotaCredito.Tables("LINE").Rows(iLinea).RowState <> DataRowState.Deleted Then

                        ' The stored code is compared with the upper-cased scanned code, so a row
                        ' is only incremented for the same article.
                        If DatosNotaCredito.Tables("LINE").Rows(iLinea)("CodArticulo") = Codigo.ToUpper Then
                            ' When an invoice line number was given, the row must also point at
                            ' that same invoice line; otherwise this check passes.
                            If If(NumLinaFact > -1, DatosNotaCredito.Tables("LINE").Rows(iLinea)("NumLineaFacturaAfectada") = NumLinaFact, True) Then
                                ' If the quantity on the note plus pieces already returned equals
                                ' the invoiced quantity, nothing is left to return and the row is
                                ' left unchanged; e.g. invoiced 3, returned 1, on the note 2 gives
                                ' 2 + 1 = 3.
                                If DatosNotaCredito.Tables("LINE").Rows(iLinea)("Cantidad") + ListaDT.First()("CantidadPiezasDevueltas") = ListaDT.First()("Cantidad") Then
                                Else
                                    ' One unit is added, and each money column grows by one unit's
                                    ' share of the invoice line (amount divided by invoiced
                                    ' quantity).
                                    DatosNotaCredito.Tables("LINE").Rows(iLinea)("Cantidad") += 1
                                    DatosNotaCredito.Tables("LINE").Rows(iLinea)("MontoDescuento") += ListaDT.First()("MontoDescuento") / ListaDT.First()("Cantidad")
                                    DatosNotaCredito.Tables("LINE").Rows(iLinea)("TotalLinea") += ListaDT.First()("TotalLinea") / ListaDT.First()("Cantidad")
                                    DatosNotaCredito.Tables("LINE").Rows(iLinea)("Exento") += ListaDT.First()("Exento") / ListaDT.First()("Cantidad")
                                    DatosNotaCredito.Tables("LINE").Rows(iLinea)("MontoImpuesto") += ListaDT.First()("MontoImpuesto") / ListaDT.First()("Cantidad")
                                    DatosNotaCredito.Tables("LINE").Rows(iLinea)("TotalLineaUSD") += ListaDT.First()("TotalLineaUSD") / ListaDT.First()("Cantidad")
                                    DatosNotaCredito.Tables("LINE").Rows(iLinea)("IvaUSD") += ListaDT.First()("IvaUSD") / ListaDT.First()("Cantidad")
                                    DatosNotaCredito.Tables("LINE").Rows(iLinea)("DescuentoUSD") += ListaDT.First()("DescuentoUSD") / ListaDT.First()("Cantidad")
                                    ' The after-discount totals are recomputed from the updated
                                    ' sums with the same chain used for a new row, not
                                    ' incremented, so they stay consistent with TotalLinea and
                                    ' MontoDescuento.
                                    DatosNotaCredito.Tables("LINE").Rows(iLinea)("TotalLineaDespDesc") = DatosNotaCredito.Tables("LINE").Rows(iLinea)("TotalLinea") - DatosNotaCredito.Tables("LINE").Rows(iLinea)("MontoDescuento")
                                    DatosNotaCredito.Tables("LINE").Rows(iLinea)("TotalLineaDespDescUsd") = DatosNotaCredito.Tables("LINE").Rows(iLinea)("TotalLineaUSD") - DatosNotaCredito.Tables("LINE").Rows(iLinea)("DescuentoUSD")
                                    DatosNotaCredito.Tables("LINE").Rows(iLinea)("MontoDescuentoFidel") = DatosNotaCredito.Tables("LINE").Rows(iLinea)("TotalLineaDespDesc") * (PorcDescFidelizacion / 100)
                                    DatosNotaCredito.Tables("LINE").Rows(iLinea)("MontoDescuentoFidelUsd") = DatosNotaCredito.Tables("LINE").Rows(iLinea)("TotalLineaDespDescUsd") * (PorcDescFidelizacion / 100)
                                    DatosNotaCredito.Tables("LINE").Rows(iLinea)("TotalLineaDespDescFidel") = DatosNotaCredito.Tables("LINE").Rows(iLinea)("TotalLineaDespDesc") - DatosNotaCredito.Tables("LINE").Rows(iLinea)("MontoDescuentoFidel")
                                    DatosNotaCredito.Tables("LINE").Rows(iLinea)("TotalLineaDespDescFidelUsd") = DatosNotaCredito.Tables("LINE").Rows(iLinea)("TotalLineaDespDescUsd") - DatosNotaCredito.Tables("LINE").Rows(iLinea)("MontoDescuentoFidelUsd")
                                    DatosNotaCredito.Tables("LINE").Rows(iLinea)("MontoDescuentoFormPago") = DatosNotaCredito.Tables("LINE").Rows(iLinea)("TotalLineaDespDesc") * (DatosNotaCredito.Tables("LINE").Rows(iLinea)("PorcDescFormPago") / 100)
                                    DatosNotaCredito.Tables("LINE").Rows(iLinea)("MontoDescuentoFormPagoUsd") = DatosNotaCredito.Tables("LINE").Rows(iLinea)("TotalLineaDespDescUsd") * (DatosNotaCredito.Tables("LINE").Rows(iLinea)("PorcDescFormPago") / 100)
                                    DatosNotaCredito.Tables("LINE").Rows(iLinea)("TotalDespDescuentos") = DatosNotaCredito.Tables("LINE").Rows(iLinea)("TotalLineaDespDescFidel") - DatosNotaCredito.Tables("LINE").Rows(iLinea)("MontoDescuentoFormPago")
                                    DatosNotaCredito.Tables("LINE").Rows(iLinea)("TotalDespDescuentosUsd") = DatosNotaCredito.Tables("LINE").Rows(iLinea)("TotalLineaDespDescFidelUsd") - DatosNotaCredito.Tables("LINE").Rows(iLinea)("MontoDescuentoFormPagoUsd")
                                    ' For a non-measurable item the base-unit quantity is the new
                                    ' quantity times the factor, e.g. 2 * 12 = 24.
                                    DatosNotaCredito.Tables("LINE").Rows(iLinea)("TotalCantidadXUndMed") = If(ListaDT.First()("ArtMedible") = True, DatosNotaCredito.Tables("LINE").Rows(iLinea)("Cantidad"), DatosNotaCredito.Tables("LINE").Rows(iLinea)("Cantidad") * DatosNotaCredito.Tables("LINE").Rows(iLinea)("ArtFactorUM"))

                                    'indexo la fila editada para mandar a pintarla
                                    Dim filaGrillaNotaCredito = grd_articulos.Rows.OfType(Of DataGridViewRow).Where(Function(grdrow As DataGridViewRow) grdrow.DataBoundItem.Table.Rows(grdrow.DataBoundItem.Table.Rows.IndexOf(grdrow.DataBoundItem)) Is DatosNotaCredito.Tables("LINE").Rows(iLinea)).Select(Function(grdrow As DataGridViewRow) grdrow).ToArray().First
                                    ' The grid row used here is the one whose bound item refers to
                                    ' the same DataRow object as row iLinea, so its index is taken
                                    ' from the grid rather than from the table.
                                    IndiceGrdAgregadoModificado = grd_articulos.Rows.IndexOf(filaGrillaNotaCredito)
                                    UltimoIndiceGrdAgregadoModificado = IndiceGrdAgregadoModificado
                                End If
                            End If
                        End If

                    End If

                End If
                ' The refresh runs after both adding and incrementing, and also when the quantity
                ' limit left the row unchanged.
                SumaNotaCredito()
                txt_barra.Text = ""
                txt_barra.Focus()
            End If
        Else
            ' When no invoice line matches, totals are still recalculated and the barcode box is
            ' cleared for the next scan.
            SumaNotaCredito()
            txt_barra.Text = ""
            txt_barra.Focus()
        End If

        ' Runs on every path, including when no invoice line was found or the line was already
        ' returned.
        PintarCeldasEspeciales()
    End Sub
End Class
