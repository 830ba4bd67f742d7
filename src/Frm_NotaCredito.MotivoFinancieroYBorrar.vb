' Builds and edits the lines of a credit note held in the DatosNotaCredito data set, working
' against the invoice loaded into DatosFactura. A financial concept is fetched from the web
' service, priced in USD and bolivars with the current ConfigPOS rates, checked against existing
' lines with Existe and appended to the LINE table. Combo items are expanded into one
' BuscarArticulosFactura call per piece still returnable. Deleting a line removes it, along with
' its SERIAL, LOTES and UBICACIONES rows for partial notes, and renumbers what remains. The text
' of Cbo_TipoNotaCredito, Parcial or Financiera, chooses each path, and SumaNotaCredito is called
' after changes to refresh the totals.
Imports DevComponents.DotNetBar.Controls
Imports KASHIER
Imports EVSAZA.CLS

Partial Public Class Frm_NotaCredito
    Inherits System.Windows.Forms.Form

#Region "Funciones/Procedimientos"

    ''' <summary>
    ''' Adds one line for the financial concept found by Codigo in the price list set in ConfigPOS.
    ''' A blocked concept is rejected, and the method exits before SumaNotaCredito and
    ''' PintarCeldasEspeciales run. An unknown code only recalculates totals and clears the barcode
    ''' box. Quantity is fixed at 1 and no article discount is applied, so PorcDescuento,
    ''' MontoDescuento and DescuentoUSD of the new row are zero.
    ''' </summary>
    Public Sub BuscarMotivoNotaFinaciera(Codigo As String)
        Dim Resultado As New DataSet
        Dim IndiceBuscar As Integer = -1
        Resultado = Ws.GetConceptosNotaCreditoDebitoFinancierasByCodigo(Codigo, ConfigPOS.ListaPrecio.CodListaPrecioSap)

        ' Only the first returned row is used. A result with no tables or no rows goes to the
        ' outer Else branch.
        If Resultado.Tables.Count > 0 AndAlso Resultado.Tables(0).Rows.Count > 0 Then
            ' Bloqueado is read as a Boolean. For a blocked concept the barcode box is cleared and
            ' refocused so the cashier can scan again.
            If Resultado.Tables(0).Rows(0).Item("Bloqueado") Then
                'El articulo se encuentra inactivo
                FrmMensaje_SoloAceptar.Show("El servicio/motivo se encuentra bloquedo", "Información de sistema")
                txt_barra.Text = ""
                txt_barra.Focus()
                Exit Sub
            Else
                'Declaracion de Variables 
                Dim IndiceGrd As Integer = -1

                ' MovDescuentoUsd stays zero and Cantidad stays one, so in the formulas below each
                ' line amount equals the unit amount.
                Dim Cantidad As Decimal = 1D
                Dim MovExento As Decimal = 0D  'Variable para Movimiento Exento
                Dim MovGravable As Decimal = 0D  'Variable para Movimiento Gravable
                Dim MovPrecioBs As Decimal = 0D  'Variable para Movimiento Unitario Bs
                Dim MovPrecioUsd As Decimal = 0D
                Dim MovPrecioUntUSDsivadescuento As Decimal
                Dim MovDescuentoUsd As Decimal = 0D  'Variable para Movimiento Descuento Usd
                Dim MovExentoBs As Decimal = 0D  'Variable para Movimiento Exento Bs
                Dim PorcImpuesto As Decimal = 0D  'variable para el porcentaje del impuesto
                Dim MovIva As Decimal = 0D  'Variable para Movimiento Del iVa
                Dim Impuesto As String = ""  'Nombre del impuesto (IVA)
                Dim MovPorcDescuentoArticulo As Decimal
                Dim MovMontoDescuentoArticulo As Decimal = 0D

                Impuesto = Resultado.Tables(0).Rows(0).Item("Impuesto")
                PorcImpuesto = Resultado.Tables(0).Rows(0).Item("PorcImpuesto")
                MovPrecioUsd = Resultado.Tables(0).Rows(0).Item("PrecioUsd")
                MovPrecioBs = FormatNumber(Resultado.Tables(0).Rows(0).Item("PrecioUsd") * ConfigPOS.TasaCambio.TasaUsd, 2)
                ' This is the unit price with tax in USD. Example: PrecioUsd 10 with PorcImpuesto
                ' 16 gives 10 + 1.6 = 11.6. With PorcImpuesto 0 the value stays 10.
                MovPrecioUntUSDsivadescuento = MovPrecioUsd + (MovPrecioUsd * (PorcImpuesto / 100))


                'se verifica si el resultado se debe redondear hacia arriba
                If IsRedondearMonto(MovPrecioUntUSDsivadescuento) Then
                    ' The 0.01 is added only after Picardecimales at 2 places when
                    ' IsRedondearMonto returns True. In both cases the value goes through
                    ' Picardecimales once more below.
                    MovPrecioUntUSDsivadescuento = Picardecimales(MovPrecioUntUSDsivadescuento, 2)
                    MovPrecioUntUSDsivadescuento += 0.01D
                End If
                MovPrecioUntUSDsivadescuento = Picardecimales(MovPrecioUntUSDsivadescuento, 2)
                ' The tax-included unit price in bolivars comes from the already adjusted USD
                ' price times the current USD rate. It is not rounded here.
                Dim MovPrecioUnt As Decimal = MovPrecioUntUSDsivadescuento * ConfigPOS.TasaCambio.TasaUsd


                ' The net USD price is recovered from the adjusted tax-included price, so any 0.01
                ' added above is carried back into the net price. Example: 11.6 / 1.16 = 10, while
                ' 11.61 / 1.16 is about 10.0086. MovPrecioBs is then recomputed from this net
                ' value and replaces the earlier rounded list value.
                MovPrecioUsd = MovPrecioUntUSDsivadescuento / (1 + (PorcImpuesto / 100))
                MovPrecioBs = MovPrecioUsd * ConfigPOS.TasaCambio.TasaUsd
                ' A zero tax rate makes the line exempt. The net USD amount goes to MovExento and
                ' its bolivar value, rounded to 2 decimals, goes to MovExentoBs. MovIva stays
                ' zero.
                If Resultado.Tables(0).Rows(0).Item("PorcImpuesto") = 0 Then
                    MovExento = (MovPrecioUsd * Cantidad)
                    MovExentoBs = FormatNumber((MovExento * ConfigPOS.TasaCambio.TasaUsd), 2)
                Else
                    ' MovGravable ends up holding the tax amount in USD, computed as (price ×
                    ' quantity − discount × quantity) × rate / 100. Example: 10 × 16 / 100 = 1.6.
                    ' It is stored as IvaUSD, and its bolivar value rounded to 2 decimals becomes
                    ' MovIva.
                    MovGravable = (((MovPrecioUsd * Cantidad) - (MovDescuentoUsd * Cantidad)) * (Resultado.Tables(0).Rows(0).Item("PorcImpuesto") / 100))
                    MovIva = FormatNumber((MovGravable * ConfigPOS.TasaCambio.TasaUsd), 2)

                End If

                ' Duplicates are detected by CodArticulo alone, so a concept can be on the note at
                ' most once. IndiceGrd receives the index of the matching row from Existe.
                If Not Existe(IndiceGrd, Resultado.Tables(0).Rows(0).Item("CodArticulo")) Then


                    'Agregar los datos a la capa de datos------------------------------------------------------------------------
                    Dim filaDeNotaCreditoAgarada As DataRow
                    ' NewRow only creates a detached row with the LINE schema. The row joins the
                    ' table at Rows.Add further down.
                    filaDeNotaCreditoAgarada = DatosNotaCredito.Tables("LINE").NewRow

                    filaDeNotaCreditoAgarada("NumNota") = Lbl_NumNotaCredito.Text
                    ' Line numbers follow the current row count. Example: a note with 2 lines
                    ' gives the new line number 3. Btn_borrar_Click renumbers the lines after a
                    ' delete, so the numbers stay consecutive.
                    filaDeNotaCreditoAgarada("NumLineas") = DatosNotaCredito.Tables("LINE").Rows.Count + 1
                    filaDeNotaCreditoAgarada("CodArticulo") = Resultado.Tables(0).Rows(0).Item("CodArticulo")
                    filaDeNotaCreditoAgarada("Descripcion") = Resultado.Tables(0).Rows(0).Item("NomArticulo")
                    filaDeNotaCreditoAgarada("Cantidad") = Cantidad
                    filaDeNotaCreditoAgarada("Precio") = MovPrecioBs
                    filaDeNotaCreditoAgarada("PorcDescuento") = MovPorcDescuentoArticulo
                    filaDeNotaCreditoAgarada("MontoDescuento") = MovMontoDescuentoArticulo
                    ' TotalLinea is the net bolivar amount before tax, because MovPrecioBs holds
                    ' the net price.
                    filaDeNotaCreditoAgarada("TotalLinea") = MovPrecioBs * Cantidad
                    filaDeNotaCreditoAgarada("Exento") = MovExentoBs
                    filaDeNotaCreditoAgarada("CodigoAlmacen") = CodAlmacenDefault
                    filaDeNotaCreditoAgarada("CodBarra") = Resultado.Tables(0).Rows(0).Item("CodBarra")
                    filaDeNotaCreditoAgarada("MontoImpuesto") = MovIva
                    filaDeNotaCreditoAgarada("CodImpuesto") = Impuesto
                    filaDeNotaCreditoAgarada("CodCaja") = ConfigCaja.CodCaja
                    filaDeNotaCreditoAgarada("Orden") = Orden
                    filaDeNotaCreditoAgarada("PorcImpuesto") = PorcImpuesto
                    filaDeNotaCreditoAgarada("TasaUSD") = ConfigPOS.TasaCambio.TasaUsd
                    filaDeNotaCreditoAgarada("TasaEUR") = ConfigPOS.TasaCambio.TasaEuro
                    filaDeNotaCreditoAgarada("TasaCOP") = ConfigPOS.TasaCambio.TasaPesos
                    ' The rates, register and opening of the affected invoice are copied from its
                    ' HDR header. Rows(0) requires that header to hold at least one row.
                    filaDeNotaCreditoAgarada("TasaUSDFact") = DatosFactura.Tables("HDR").Rows(0).Item("TasaUSD")
                    filaDeNotaCreditoAgarada("TasaEURFact") = DatosFactura.Tables("HDR").Rows(0).Item("TasaEUR")
                    filaDeNotaCreditoAgarada("TasaCOPFact") = DatosFactura.Tables("HDR").Rows(0).Item("TasaCOP")
                    filaDeNotaCreditoAgarada("CodCajaFactAfectada") = DatosFactura.Tables("HDR").Rows(0).Item("CodCaja")
                    filaDeNotaCreditoAgarada("CodAperturaFactAfectada") = DatosFactura.Tables("HDR").Rows(0).Item("CodApertura")
                    filaDeNotaCreditoAgarada("PrecioUSD") = MovPrecioUsd
                    filaDeNotaCreditoAgarada("TipoNotaCredito") = Cbo_TipoNotaCredito.Text
                    ' Serial, IMEI, combo, promotion, cost and lot fields get empty, zero or False
                    ' values. NumLineaFacturaAfectada gets -1, the same value Existe treats as no
                    ' invoice-line filter.
                    filaDeNotaCreditoAgarada("Serial") = ""
                    filaDeNotaCreditoAgarada("Imei") = ""
                    filaDeNotaCreditoAgarada("ArtSerializado") = False
                    filaDeNotaCreditoAgarada("ArtIMEI") = False
                    filaDeNotaCreditoAgarada("CodCombo") = ""
                    filaDeNotaCreditoAgarada("TienePromocion") = ""
                    filaDeNotaCreditoAgarada("CodPromocion") = ""
                    filaDeNotaCreditoAgarada("ModPromocion") = 0
                    filaDeNotaCreditoAgarada("PorcDescPro") = 0 'En la primera venta no trae descuento
                    filaDeNotaCreditoAgarada("CantidadLlevar") = 0
                    filaDeNotaCreditoAgarada("CantidadPagar") = 0
                    filaDeNotaCreditoAgarada("CantidadMaximaExistencia") = -1
                    filaDeNotaCreditoAgarada("CostoBs") = 0
                    filaDeNotaCreditoAgarada("CostoUsd") = 0
                    filaDeNotaCreditoAgarada("NumLineaFacturaAfectada") = -1
                    filaDeNotaCreditoAgarada("ArtMedible") = False
                    filaDeNotaCreditoAgarada("ArtUMVenta") = Resultado.Tables(0).Rows(0).Item("UMVenta")
                    filaDeNotaCreditoAgarada("ArtFactorUM") = 1
                    filaDeNotaCreditoAgarada("CodigoListaPrecio") = Resultado.Tables(0).Rows(0).Item("CodigoListaPrecio")
                    filaDeNotaCreditoAgarada("AplicoDescuentoEspecial") = False
                    filaDeNotaCreditoAgarada("PrecioUnt") = MovPrecioUnt
                    filaDeNotaCreditoAgarada("PrecioUntUSD") = MovPrecioUntUSDsivadescuento
                    filaDeNotaCreditoAgarada("CodListaArtAlt") = ""
                    filaDeNotaCreditoAgarada("TotalCantidadXUndMed") = Cantidad
                    filaDeNotaCreditoAgarada("Precio_UM") = MovPrecioBs
                    filaDeNotaCreditoAgarada("PrecioUsd_UM") = MovPrecioUsd
                    filaDeNotaCreditoAgarada("PrecioUnt_UM") = MovPrecioUnt
                    filaDeNotaCreditoAgarada("PrecioUntUSD_UM") = MovPrecioUntUSDsivadescuento
                    filaDeNotaCreditoAgarada("ArtPorLotes") = False


                    'NUEVOS CAMPOS PARA USAR EN ADELANTE

                    filaDeNotaCreditoAgarada("TotalLineaUSD") = MovPrecioUsd * Cantidad
                    filaDeNotaCreditoAgarada("IvaUSD") = MovGravable
                    filaDeNotaCreditoAgarada("DescuentoUSD") = MovDescuentoUsd

                    ' The totals cascade in both currencies: line total minus article discount,
                    ' then minus the loyalty discount, then minus the payment-form discount.
                    ' Example with TotalLineaUSD 10 and PorcDescFidelizacion 5: 10 − 0 = 10, the
                    ' loyalty discount is 0.5, which leaves 9.5. With PorcDescFormPago 0 the final
                    ' total stays 9.5.
                    filaDeNotaCreditoAgarada("TotalLineaDespDesc") = filaDeNotaCreditoAgarada("TotalLinea") - filaDeNotaCreditoAgarada("MontoDescuento")
                    filaDeNotaCreditoAgarada("TotalLineaDespDescUsd") = filaDeNotaCreditoAgarada("TotalLineaUSD") - filaDeNotaCreditoAgarada("DescuentoUSD")

                    filaDeNotaCreditoAgarada("PorcDescFidel") = PorcDescFidelizacion

                    filaDeNotaCreditoAgarada("MontoDescuentoFidel") = filaDeNotaCreditoAgarada("TotalLineaDespDesc") * (PorcDescFidelizacion / 100)
                    filaDeNotaCreditoAgarada("MontoDescuentoFidelUsd") = filaDeNotaCreditoAgarada("TotalLineaDespDescUsd") * (PorcDescFidelizacion / 100)

                    filaDeNotaCreditoAgarada("TotalLineaDespDescFidel") = filaDeNotaCreditoAgarada("TotalLineaDespDesc") - filaDeNotaCreditoAgarada("MontoDescuentoFidel")
                    filaDeNotaCreditoAgarada("TotalLineaDespDescFidelUsd") = filaDeNotaCreditoAgarada("TotalLineaDespDescUsd") - filaDeNotaCreditoAgarada("MontoDescuentoFidelUsd")


                    ' PrecioDeLista keeps the catalog USD price and its bolivar value rounded to 2
                    ' decimals, taken before tax and before any 0.01 adjustment.
                    filaDeNotaCreditoAgarada("PrecioDeLista") = FormatNumber(Resultado.Tables(0).Rows(0).Item("PrecioUsd") * ConfigPOS.TasaCambio.TasaUsd, 2)
                    filaDeNotaCreditoAgarada("PrecioDeListaUsd") = Resultado.Tables(0).Rows(0).Item("PrecioUsd")

                    'ESTOS PUEDEN DEPENDER DE UN MEDIO DE PAGO ESPECIAL O DE AUTORIZADO POR ID

                    filaDeNotaCreditoAgarada("PorcDescFormPago") = 0
                    ' PorcDescFormPago is set to zero just above, so both payment-form discount
                    ' amounts are zero. TotalDespDescuentos therefore equals the total after the
                    ' loyalty discount.
                    filaDeNotaCreditoAgarada("MontoDescuentoFormPago") = filaDeNotaCreditoAgarada("TotalLineaDespDesc") * (filaDeNotaCreditoAgarada("PorcDescFormPago") / 100)
                    filaDeNotaCreditoAgarada("MontoDescuentoFormPagoUsd") = filaDeNotaCreditoAgarada("TotalLineaDespDescUsd") * (filaDeNotaCreditoAgarada("PorcDescFormPago") / 100)


                    filaDeNotaCreditoAgarada("TotalDespDescuentos") = filaDeNotaCreditoAgarada("TotalLineaDespDescFidel") - filaDeNotaCreditoAgarada("MontoDescuentoFormPago")
                    filaDeNotaCreditoAgarada("TotalDespDescuentosUsd") = filaDeNotaCreditoAgarada("TotalLineaDespDescFidelUsd") - filaDeNotaCreditoAgarada("MontoDescuentoFormPagoUsd")


                    filaDeNotaCreditoAgarada("SerialDespachado") = ""
                    filaDeNotaCreditoAgarada("IMEIDespachado") = ""
                    ' ArtServicio and AplicaISLR are True exactly when ArtInv is False. If returns
                    ' 0 for an inventory item and 1 otherwise, and CBool turns 1 into True.
                    filaDeNotaCreditoAgarada("ArtServicio") = CBool(If(Resultado.Tables(0).Rows(0).Item("ArtInv"), 0, 1))

                    filaDeNotaCreditoAgarada("AplicaISLR") = CBool(If(Resultado.Tables(0).Rows(0).Item("ArtInv"), 0, 1))
                    filaDeNotaCreditoAgarada("CodRetISLR") = ""
                    filaDeNotaCreditoAgarada("AplicaRRMM") = Resultado.Tables(0).Rows(0).Item("AplicaRRMM")
                    filaDeNotaCreditoAgarada("CodRetRRMM") = ""
                    filaDeNotaCreditoAgarada("CodRetRRMM") = ""
                    filaDeNotaCreditoAgarada("RequiereUbicacion") = False
                    filaDeNotaCreditoAgarada("Donativo") = False
                    filaDeNotaCreditoAgarada("CodDonativo") = ""

                    ' Rows.Add appends the row, and AcceptChanges commits every pending change in
                    ' the whole data set, so the new row becomes Unchanged. The last grid index is
                    ' then recorded as the most recently added row.
                    DatosNotaCredito.Tables("LINE").Rows.Add(filaDeNotaCreditoAgarada)
                    DatosNotaCredito.AcceptChanges()
                    IndiceBuscar = grd_articulos.Rows.Count - 1
                    UltimoIndiceGrdAgregadoModificado = IndiceBuscar
                Else
                    FrmMensaje_SoloAceptar.Show("El Concepto/Servicio ya se encuentra agregado", "Información de sistema")

                End If

                ' Totals are refreshed both after an add and after the duplicate warning.
                SumaNotaCredito()


                txt_barra.Text = ""
                txt_barra.Focus()

            End If
        Else
            SumaNotaCredito()
            txt_barra.Text = ""
            txt_barra.Focus()
        End If

        ' This is reached after the add path and after the empty-result path. It is not reached
        ' for a blocked concept, which exits earlier.
        PintarCeldasEspeciales()

    End Sub

    ''' <summary>
    ''' Reports whether the note already has a live LINE row matching IdArticulo and each optional
    ''' criterion given. A blank or whitespace string, or NumLinaFact -1, leaves that criterion out.
    ''' On True, indice holds the position of the first matching row not marked Deleted. On False,
    ''' indice holds the position of the last match examined, or is left unchanged when nothing
    ''' matched.
    ''' </summary>
    Function Existe(ByRef indice As Integer, ByVal IdArticulo As String, Optional ByVal Almacen As String = "", Optional ByVal CodCombo As String = "", Optional ByVal NumLinaFact As Integer = -1, Optional ByVal Serial As String = "", Optional ByVal Imei As String = "", Optional ByVal UndMed As String = "") As Boolean
        Dim Filtro As String = ""
        Dim ResultadoFiltro() As DataRow
        ' Each value is placed between single quotes in a DataTable.Select expression, and the
        ' criteria are joined with And. Example: IdArticulo A1 and Almacen 01 give (CodArticulo =
        ' 'A1') And CodigoAlmacen = '01'.
        Filtro = $"(CodArticulo = '{IdArticulo}') "

        If Len(Trim(Almacen)) > 0 Then
            Filtro &= $"And CodigoAlmacen = '{Almacen}' "
        End If
        If Len(Trim(CodCombo)) > 0 Then
            Filtro &= $"and CodCombo = '{CodCombo}' "
        End If
        If NumLinaFact > -1 Then
            Filtro &= $"and Convert([NumLineaFacturaAfectada], System.String) = '{NumLinaFact}' "
        End If
        If Len(Trim(Serial)) > 0 Then
            Filtro &= $"and Serial = '{Serial}' "
        End If
        If Len(Trim(Imei)) > 0 Then
            Filtro &= $"and Imei = '{Imei}' "
        End If
        If Len(Trim(UndMed)) > 0 Then
            Filtro &= $"and ArtUMVenta = '{UndMed}' "
        End If


        ResultadoFiltro = DatosNotaCredito.Tables("LINE").Select(Filtro)
        For Each fila In ResultadoFiltro
            indice = DatosNotaCredito.Tables("LINE").Rows.IndexOf(fila)
            ' Rows marked Deleted are skipped, and the first live match ends the search.
            If DatosNotaCredito.Tables("LINE").Rows.Item(indice).RowState <> DataRowState.Deleted Then
                Return True
            End If
        Next

        Return False

    End Function

    ''' <summary>
    ''' Adds a combo and its components to the note from the invoice. The combo itself goes in
    ''' first, with no serial, IMEI or unit of measure. Then each invoice line whose CodCombo equals
    ''' the combo's article code in the same warehouse is added once per piece not yet returned.
    ''' </summary>
    Sub AgregarComboNC(Id_Articulo As String, Almacen As String, CodCombo As String, Optional NumLinaFact As Integer = -1)

        BuscarArticulosFactura(Id_Articulo, Almacen, CodCombo, "", "", NumLinaFact, "")
        'Aqui se debe de agregar por cada componente del combo tantas Articulos como Articulos haya en la cantidad
        'Obtener todas los articulos que corresponden al combooo
        Dim RegistrosCombos As DataRow() = DatosFactura.Tables("LINE").[Select]("(CodCombo = '" + Id_Articulo + "') and CodigoAlmacen = '" & Almacen & "'")
        'se obtiene la cantidad facturada de cada componente y se resta la cantidad que la nota la devolucion
        If RegistrosCombos.Length > 0 Then
            For Each row As DataRow In RegistrosCombos
                ' The loop runs from the remaining quantity down to 1 inclusive, so it makes
                ' one call per remaining piece. For example, Cantidad 3 with 1 piece returned
                ' gives 2, 1, which is two calls. A remaining of 0 or less makes none.
                For index As Object = row("Cantidad") - row("CantidadPiezasDevueltas") To 1 Step -1
                    ' Each call passes the component's own invoice line number, serial, IMEI and
                    ' sales unit, so BuscarArticulosFactura works on that exact invoice line.
                    BuscarArticulosFactura(row("CodArticulo"), row("CodigoAlmacen"), row("CodCombo"), row("Serial"), row("Imei"), row("NumLineas"), row("ArtUMVenta"))
                Next
            Next
        End If

    End Sub

    ''' <summary>
    ''' Removes the line selected in grd_articulos, found by comparing the NumLineas cell of the
    ''' current grid row with each LINE row, from last to first. Parcial notes also release the
    ''' invoice line and drop the child rows, while Financiera notes only remove and renumber. Any
    ''' other type is refused with a message.
    ''' </summary>
    Private Sub Btn_borrar_Click(sender As System.Object, e As System.EventArgs) Handles Btn_borrar.Click
        If Cbo_TipoNotaCredito.Text = "Parcial" Then
            Try
                Dim filas, i As Integer

                '''''Filtrar en los daots table


                filas = DatosNotaCredito.Tables("LINE").Rows.Count - 1

                For i = filas To 0 Step -1
                    If DatosNotaCredito.Tables("LINE").Rows(i).RowState <> DataRowState.Deleted Then
                        ' Only the first live row with the selected number, seen from the end, is
                        ' handled. Exit Sub then ends the method, so a second row with the same
                        ' number would remain.
                        If DatosNotaCredito.Tables("LINE").Rows(i).Item("NumLineas") = grd_articulos.CurrentRow.Cells("NumLineas").Value Then
                            'primer eliminas lo de A
                            Dim Indices, filasB As Integer
                            'cambiar la cantidad permitida a devolver a Cero
                            filasB = DatosFactura.Tables("LINE").Rows.Count - 1
                            ' Every invoice line whose NumLineas equals this note line's
                            ' NumLineaFacturaAfectada gets Devolucion 0 and an empty
                            ' NumNotaCredito. The table is read by index 1 while its row count
                            ' comes from the LINE name, so both must refer to the same table.
                            For Indices = 0 To filasB
                                If DatosFactura.Tables(1).Rows(Indices).Item("NumLineas") = DatosNotaCredito.Tables("LINE").Rows(i).Item("NumLineaFacturaAfectada") Then
                                    DatosFactura.Tables(1).Rows(Indices).Item("Devolucion") = 0
                                    DatosFactura.Tables(1).Rows(Indices).Item("NumNotaCredito") = ""
                                End If
                            Next
                            ' Serial, lot and location rows are tied to the note line through
                            ' NroLineaNotaCred. They are removed before the line itself, while its
                            ' NumLineas can still be read.
                            Dim ResultadoFiltroA() As DataRow = DatosNotaCredito.Tables("SERIAL").Select($"NroLineaNotaCred = {DatosNotaCredito.Tables("LINE").Rows(i).Item("NumLineas")} ")
                            For Each filaBorrarA In ResultadoFiltroA
                                DatosNotaCredito.Tables("SERIAL").Rows.Remove(filaBorrarA)
                            Next
                            Dim ResultadoFiltroO() As DataRow = DatosNotaCredito.Tables("LOTES").Select($"NroLineaNotaCred = {DatosNotaCredito.Tables("LINE").Rows(i).Item("NumLineas")} ")
                            For Each filaBorrarO In ResultadoFiltroO
                                DatosNotaCredito.Tables("LOTES").Rows.Remove(filaBorrarO)
                            Next

                            Dim ResultadoFiltroU() As DataRow = DatosNotaCredito.Tables("UBICACIONES").Select($"NroLineaNotaCred = {DatosNotaCredito.Tables("LINE").Rows(i).Item("NumLineas")} ")
                            For Each filaBorrarU In ResultadoFiltroU
                                DatosNotaCredito.Tables("UBICACIONES").Rows.Remove(filaBorrarU)
                            Next

                            ' RemoveAt takes the row out of the collection, and AcceptChanges
                            ' commits the data set. As a result, the loops below run over the
                            ' remaining rows only.
                            DatosNotaCredito.Tables("LINE").Rows.RemoveAt(i)
                            DatosNotaCredito.AcceptChanges()

                            Dim Indice As Integer = 0

                            'Generamos de nuevo el NumLienas
                            Dim UltimoId As Integer = 0
                            For j = 0 To DatosNotaCredito.Tables("LINE").Rows.Count - 1
                                If DatosNotaCredito.Tables("LINE").Rows(j).RowState <> DataRowState.Deleted Then
                                    Indice += 1
                                    UltimoId = DatosNotaCredito.Tables("LINE").Rows(j).Item("NumLineas")
                                    DatosNotaCredito.Tables("LINE").Rows(j).Item("NumLineas") = Indice


                                    'AQUI HAGO QUE LOS SERIALES LOTES Y UBICACIONES CAMBIEN A ESTE NUEVO NUMLINEA

                                    For Each SerialRow As DataRow In DatosNotaCredito.Tables("SERIAL").Rows
                                        If CInt(SerialRow("NroLineaNotaCred")) = UltimoId Then
                                            SerialRow("NroLineaNotaCred") = Indice
                                        End If
                                    Next

                                    For Each LotesRow As DataRow In DatosNotaCredito.Tables("LOTES").Rows
                                        If CInt(LotesRow("NroLineaNotaCred")) = UltimoId Then
                                            LotesRow("NroLineaNotaCred") = Indice
                                        End If
                                    Next

                                    For Each UbicacionesRow As DataRow In DatosNotaCredito.Tables("UBICACIONES").Rows
                                        If CInt(UbicacionesRow("NroLineaNotaCred")) = UltimoId Then
                                            UbicacionesRow("NroLineaNotaCred") = Indice
                                        End If
                                    Next

                                End If
                            Next

                            '---------------------------------------------------------------------------------------------------
                            Indice = 0
                            ' NroLinea is each child table's own sequence. It is renumbered from 1
                            ' separately in every table, independent of the note line a row
                            ' belongs to.
                            If DatosNotaCredito.Tables("SERIAL").Rows.Count > 0 Then
                                For A = 0 To DatosNotaCredito.Tables("SERIAL").Rows.Count - 1
                                    If DatosNotaCredito.Tables("SERIAL").Rows(A).RowState <> DataRowState.Deleted Then
                                        Indice += 1
                                        DatosNotaCredito.Tables("SERIAL").Rows(A).Item("NroLinea") = Indice
                                    End If
                                Next
                            End If

                            Indice = 0
                            If DatosNotaCredito.Tables("LOTES").Rows.Count > 0 Then
                                For O = 0 To DatosNotaCredito.Tables("LOTES").Rows.Count - 1
                                    If DatosNotaCredito.Tables("LOTES").Rows(O).RowState <> DataRowState.Deleted Then
                                        Indice += 1
                                        DatosNotaCredito.Tables("LOTES").Rows(O).Item("NroLinea") = Indice
                                    End If
                                Next
                            End If


                            Indice = 0
                            If DatosNotaCredito.Tables("UBICACIONES").Rows.Count > 0 Then
                                For U = 0 To DatosNotaCredito.Tables("UBICACIONES").Rows.Count - 1
                                    If DatosNotaCredito.Tables("UBICACIONES").Rows(U).RowState <> DataRowState.Deleted Then
                                        Indice += 1
                                        DatosNotaCredito.Tables("UBICACIONES").Rows(U).Item("NroLinea") = Indice
                                    End If
                                Next
                            End If

                            ' Totals are refreshed, and the method ends so that no other row is
                            ' examined.
                            SumaNotaCredito()
                            Exit Sub
                        End If
                    End If
                Next
            Catch ex As Exception
                ' On failure the totals are still recalculated, so they reflect whatever was
                ' already removed, and the exception message is shown.
                SumaNotaCredito()
                FrmMensaje_SoloAceptar.Show("No se pudo eliminar la línea: " & ex.Message, "Información de sistema")
            End Try
        ElseIf Cbo_TipoNotaCredito.Text = "Financiera" Then
            Try
                Dim filasB, iB As Integer

                '''''Filtrar en los daots table

                filasB = DatosNotaCredito.Tables("LINE").Rows.Count - 1

                For iB = filasB To 0 Step -1
                    If DatosNotaCredito.Tables("LINE").Rows(iB).RowState <> DataRowState.Deleted Then
                        ' Financiera lines have no invoice link or child rows, so only NumLineas
                        ' is renumbered and no AcceptChanges follows. Any exception in this branch
                        ' is discarded with no message and no recalculation.
                        If DatosNotaCredito.Tables("LINE").Rows(iB).Item("NumLineas") = grd_articulos.CurrentRow.Cells("NumLineas").Value Then
                            'primero se elimina la lineafin y se cambio los Numlineas
                            DatosNotaCredito.Tables("LINE").Rows.RemoveAt(iB)
                            Dim IndiceB As Integer = 0
                            'Generamos de nuevo el NumLienas
                            For B = 0 To DatosNotaCredito.Tables("LINE").Rows.Count - 1
                                If DatosNotaCredito.Tables("LINE").Rows(B).RowState <> DataRowState.Deleted Then
                                    IndiceB += 1
                                    DatosNotaCredito.Tables("LINE").Rows(B).Item("NumLineas") = IndiceB
                                End If
                            Next
                            SumaNotaCredito()
                            Exit Sub

                        End If
                    End If
                Next
            Catch ex As Exception
            End Try
        Else
            FrmMensaje_SoloAceptar.Show("Esta opción solo esta disponible para natas de crédito parciales", "Información de sistema")
        End If

    End Sub

    ''' <summary>
    ''' Returns the serial-port manager instance for the configured scale model. Codes 1, 4, and 5
    ''' or 6 each map to one manager. Any other code gives Nothing, which callers must check for.
    ''' </summary>
    Private Function GetCurrentPortManager() As ISerialPortManager
        Select Case ConfigBalanza.CodModeloBalanza
            Case "1"
                Return SerialPortManagerDataLogic.GetInstance()
            Case "4"
                Return SerialPortManagerAclas.GetInstance()
            Case "5", "6"
                Return SerialPortManagerTecniscale.GetInstance()
            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Handles a code that arrives as text. The code is trimmed and put in txt_barra. For a Parcial
    ''' note with a loaded invoice, it is then processed by simulating an Enter key on the barcode
    ''' box.
    ''' </summary>
    Public Sub ProcessReceivedMessageFrm_NotaCredito(message As String)
        Dim miCodigoBarra As String = message.Trim()
        txt_barra.Text = miCodigoBarra

        ' With no note type chosen, the method returns before PesoProdBalanza is reset.
        If Cbo_TipoNotaCredito.Text = "" Then
            txt_barra.Text = ""
            FrmMensaje_SoloAceptar.Show("Debe seleccionar el tipo de nota de crédito", "Información de sistema")
            Cbo_TipoNotaCredito.Focus()
            Return
        Else
            If Cbo_TipoNotaCredito.Text = "Parcial" Then
                If DatosFactura.Tables.Count > 0 Then
                    ' If DatosFactura has tables but the first one is empty, nothing happens: the
                    ' code stays in the box and no message appears.
                    If DatosFactura.Tables(0).Rows.Count > 0 Then
                        txt_barra_KeyDown(txt_barra, New KeyEventArgs(Keys.Enter))
                    End If
                Else
                    txt_barra.Text = ""
                    FrmMensaje_SoloAceptar.Show("Debe de seleccionar una factura", "Información de sistema")
                End If
            Else
                ' Any type other than Parcial, including Financiera, clears the code and shows the
                ' invoice message.
                txt_barra.Text = ""
                FrmMensaje_SoloAceptar.Show("Debe de seleccionar una factura", "Información de sistema")
            End If

            ' The scale weight is reset on every path where a note type is chosen.
            PesoProdBalanza = 0
        End If

    End Sub
#End Region

End Class
