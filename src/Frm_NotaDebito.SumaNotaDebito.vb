' Handles a debit-note form's warehouse combo, seller search and manual-note toggle, and
' recalculates every line and the note totals in both bolivares and dollars. Changing the
' warehouse may first require approval through Frm_Autorizacion, whose outcome comes back through
' the shared Autorizado flag. The manual-note prompt and the Chk_NDManual checkbox together lock
' and unlock Btn_guardar. SumaNotaDebito writes per-line amounts into grd_articulos cells, then
' sums the LINE table of DatosNotaDebito and fills the subtotal, discount, tax, retention and
' total boxes, reading some of those boxes back as numbers to build the totals.
Imports System.Math
Partial Public Class Frm_NotaDebito
    Inherits System.Windows.Forms.Form


#Region "Botones"


    Private Sub Cmb_Alm_Click(sender As Object, e As EventArgs) Handles Cmb_Alm.Click

        ' The user is checked only when SolicitarContraseña is True, and users holding
        ' FRONT_CambioAlmacen pass straight through with no extra step.
        If SolicitarContraseña = True Then
            Dim PermisoCambioAlmacen As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_CambioAlmacen")
            If PermisoCambioAlmacen = False Then
                ' A single authorization window is used: if it already exists it is only
                ' relabelled and brought forward, and the combo is not opened from this branch.
                If Frm_Autorizacion.Created = False Then
                    Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                    Frm_Autorizacion.Caso = "CAMBIAR ALMACEN"
                    Frm_Autorizacion.lbl_Permiso.Text = "CAMBIAR ALMACEN"
                    Frm_Autorizacion.ShowDialog()
                    Frm_Autorizacion.TopMost = True

                    ' Autorizado is read after the modal dialog closes and cleared at once, so one
                    ' approval opens the list only once.
                    If Autorizado = True Then
                        Autorizado = False
                        Cmb_Alm.DroppedDown = True
                    End If
                Else
                    Frm_Autorizacion.Caso = "CAMBIAR ALMACEN"
                    Frm_Autorizacion.lbl_Permiso.Text = "CAMBIAR ALMACEN"
                    Frm_Autorizacion.BringToFront()
                    Frm_Autorizacion.TopMost = True
                End If
            End If
        End If

    End Sub

    Private Sub Cmb_Alm_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cmb_Alm.SelectedIndexChanged

        Dim x = Cmb_Alm.SelectedIndex

        ' SelectedIndex is -1 when nothing is selected, and the guard also skips indexes past the
        ' table, so combo item order must match row order in CajaAlmacen.Tables(0) for the right
        ' CodigoAlmacen to load.
        If x >= 0 AndAlso x < CajaAlmacen.Tables(0).Rows.Count Then
            Almacen.CargarAlmacen(CajaAlmacen.Tables(0).Rows(x).Item("CodigoAlmacen"))
        End If

    End Sub

    Private Sub Btn_BuscarVendedor_Click(sender As Object, e As EventArgs) Handles Btn_BuscarVendedor.Click
        ' A new search window is built on each click; the Caso string tells Frm_Busqueda which
        ' lookup to run, and ShowDialog blocks until it closes.
        Dim F As New Frm_Busqueda
        F.StartPosition = FormStartPosition.CenterScreen
        F.Caso = "BUSCAR_VENDEDOR_NOTA_DEBITO"
        F.Text = "Buscar Vendedor"
        F.Lbl_Buscar.Text = "Id.Vendedor/Nombre"
        F.TopMost = True

        F.txt_filtro.Focus()


        F.ShowDialog()
    End Sub

    Private Sub Label26_Click(sender As Object, e As EventArgs) Handles Label26.Click
        ActivarNotaDebitoManual()
    End Sub

#End Region

#Region "Checks Controles del Formulario"
    Private Sub Chk_NDManual_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_NDManual.CheckedChanged
        ' Unchecking undoes ActivarNotaDebitoManual: the box hides again and saving is re-enabled.
        If Chk_NDManual.Checked = False Then
            Chk_NDManual.Visible() = False
            Btn_guardar.Enabled = True
        End If
    End Sub

    Public Sub ActivarNotaDebitoManual()
        Dim r = FrmMensaje_AceptarCancelar.Show("¿Desea autorizar la emisión de una Nota de Débito manual?", "Información del Sistema", "Aceptar", "Cancelar")
        ' Only a result of 1 from the prompt counts as acceptance; any other answer leaves the
        ' checkbox and the save button as they were.
        If r = 1 Then
            Chk_NDManual.Visible() = True
            Chk_NDManual.Checked = True
            Btn_guardar.Enabled = False
        End If
    End Sub

#End Region
    ''' <summary>
    ''' Rebuilds every grid line's discount, tax and total cells, then the note totals. Unit prices
    ''' are treated as tax-inclusive and divided by 1 + PorcImpuesto/100 to get the net price; for
    ''' example 11.60 at 16% gives 10.00.
    ''' </summary>
    Public Sub SumaNotaDebito()

        For w = 0 To grd_articulos.RowCount - 1
            ' Items that are not measurable may not have a fractional quantity: 2.5 Mod 1 is 0.5,
            ' so the quantity becomes 1 and TotalCantidadXUndMed is recomputed with ArtFactorUM.
            ' Whole quantities keep their existing TotalCantidadXUndMed.
            If CBool(grd_articulos.Rows(w).Cells("ArtMedible").Value) = False Then
                If Not (grd_articulos.Rows(w).Cells("Cantidad").Value Mod 1 = 0) Then
                    grd_articulos.Rows(w).Cells("Cantidad").Value = 1
                    grd_articulos.Rows(w).Cells("TotalCantidadXUndMed").Value = grd_articulos.Rows(w).Cells("Cantidad").Value * grd_articulos.Rows(w).Cells("ArtFactorUM").Value
                End If
            End If

            'csm monto del descuento Dolares
            grd_articulos.Rows(w).Cells("MontoDescuentoUSD").Value = grd_articulos.Rows(w).Cells("PrecioUntUsd").Value / (1 + (grd_articulos.Rows(w).Cells("PorcImpuesto").Value / 100)) * grd_articulos.Rows(w).Cells("Cantidad").Value * (CDec(grd_articulos.Rows(w).Cells("PorcDescuento").Value) / 100)

            'CSM monto del descuento Bolivares
            grd_articulos.Rows(w).Cells("MontoDescuento").Value = grd_articulos.Rows(w).Cells("MontoDescuentoUSD").Value * ConfigPOS.TasaCambio.TasaUsd

            'csm monto del descuento fidelizacion
            grd_articulos.Rows(w).Cells("PorcDescFidel").Value = 0

            'suma el total por precio sin impuestos
            grd_articulos.Rows(w).Cells("TotalLinea").Value = grd_articulos.Rows(w).Cells("Cantidad").Value * (grd_articulos.Rows(w).Cells("PrecioUnt").Value / (1 + (grd_articulos.Rows(w).Cells("PorcImpuesto").Value / 100)))

            ' The discount is computed in dollars first and converted with TasaUsd, so the bolivar
            ' discount follows the dollar price, not PrecioUnt. Example: net 10.00 USD, quantity
            ' 2, PorcDescuento 10 gives MontoDescuentoUSD 2.00.
            grd_articulos.Rows(w).Cells("TotalLineaDespDesc").Value = grd_articulos.Rows(w).Cells("TotalLinea").Value - grd_articulos.Rows(w).Cells("MontoDescuento").Value

            'csm monto del descuento fidelizacion
            grd_articulos.Rows(w).Cells("MontoDescuentoFidel").Value = grd_articulos.Rows(w).Cells("TotalLineaDespDesc").Value * (grd_articulos.Rows(w).Cells("PorcDescFidel").Value / 100)


            ' PorcDescFidel was just forced to 0, so MontoDescuentoFidel is always 0 and this
            ' total equals TotalLineaDespDesc.
            grd_articulos.Rows(w).Cells("TotalLineaDespDescFidel").Value = grd_articulos.Rows(w).Cells("TotalLineaDespDesc").Value - grd_articulos.Rows(w).Cells("MontoDescuentoFidel").Value


            ' The payment-form discount is taken on TotalLineaDespDesc, before the loyalty step;
            ' with the loyalty discount at zero both bases agree.
            grd_articulos.Rows(w).Cells("MontoDescuentoFormPago").Value = grd_articulos.Rows(w).Cells("TotalLineaDespDesc").Value * (grd_articulos.Rows(w).Cells("PorcDescFormPago").Value / 100)

            grd_articulos.Rows(w).Cells("TotalDespDescuentos").Value = grd_articulos.Rows(w).Cells("TotalLineaDespDescFidel").Value - grd_articulos.Rows(w).Cells("MontoDescuentoFormPago").Value


            'SUMA EL TOTAL POR PRECIO USD SIN IMPUESTOS
            grd_articulos.Rows(w).Cells("TotalLineaUSD").Value = grd_articulos.Rows(w).Cells("Cantidad").Value * (grd_articulos.Rows(w).Cells("PrecioUntUsd").Value / (1 + (grd_articulos.Rows(w).Cells("PorcImpuesto").Value / 100)))

            ' The dollar chain repeats the bolivar steps with the USD columns, so a change to one
            ' chain has to be mirrored in the other.
            grd_articulos.Rows(w).Cells("TotalLineaDespDescUsd").Value = grd_articulos.Rows(w).Cells("TotalLineaUSD").Value - grd_articulos.Rows(w).Cells("MontoDescuentoUSD").Value

            'csm monto del descuento fidelizacion
            grd_articulos.Rows(w).Cells("MontoDescuentoFidelUsd").Value = grd_articulos.Rows(w).Cells("TotalLineaDespDescUsd").Value * (grd_articulos.Rows(w).Cells("PorcDescFidel").Value / 100)


            grd_articulos.Rows(w).Cells("TotalLineaDespDescFidelUsd").Value = grd_articulos.Rows(w).Cells("TotalLineaDespDescUsd").Value - grd_articulos.Rows(w).Cells("MontoDescuentoFidelUsd").Value

            grd_articulos.Rows(w).Cells("MontoDescuentoFormPagoUsd").Value = grd_articulos.Rows(w).Cells("TotalLineaDespDescUsd").Value * (grd_articulos.Rows(w).Cells("PorcDescFormPago").Value / 100)

            grd_articulos.Rows(w).Cells("TotalDespDescuentosUsd").Value = grd_articulos.Rows(w).Cells("TotalLineaDespDescFidelUsd").Value - grd_articulos.Rows(w).Cells("MontoDescuentoFormPagoUsd").Value

            ' Zero tax marks the line exempt: Exento takes Cantidad times the Precio and PrecioUsd
            ' columns. Taxed lines clear Exento and charge PorcImpuesto on the total after all
            ' discounts, e.g. 18.00 at 16% gives 2.88.
            If grd_articulos.Rows(w).Cells("PorcImpuesto").Value > 0 Then
                grd_articulos.Rows(w).Cells("Exento").Value = 0
                grd_articulos.Rows(w).Cells("ExentoUSD").Value = 0
                grd_articulos.Rows(w).Cells("MontoImpuesto").Value = grd_articulos.Rows(w).Cells("TotalDespDescuentos").Value * (grd_articulos.Rows(w).Cells("PorcImpuesto").Value / 100)
                grd_articulos.Rows(w).Cells("MontoImpuestoUSD").Value = grd_articulos.Rows(w).Cells("TotalDespDescuentosUsd").Value * (grd_articulos.Rows(w).Cells("Porcimpuesto").Value / 100)

            Else
                grd_articulos.Rows(w).Cells("Exento").Value = grd_articulos.Rows(w).Cells("Cantidad").Value * grd_articulos.Rows(w).Cells("Precio").Value
                grd_articulos.Rows(w).Cells("ExentoUSD").Value = grd_articulos.Rows(w).Cells("Cantidad").Value * grd_articulos.Rows(w).Cells("PrecioUsd").Value
                grd_articulos.Rows(w).Cells("MontoImpuesto").Value = 0
                grd_articulos.Rows(w).Cells("MontoImpuestoUSD").Value = 0
            End If

            ' The shown line total adds the tax to TotalDespDescuentos, the total after all
            ' discounts, on which the tax was charged.
            grd_articulos.Rows(w).Cells("VistaTotalLineaConImp").Value = grd_articulos.Rows(w).Cells("TotalDespDescuentos").Value + grd_articulos.Rows(w).Cells("Montoimpuesto").Value
            grd_articulos.Rows(w).Cells("VistaTotalLineaConImpUsd").Value = grd_articulos.Rows(w).Cells("TotalDespDescuentosUsd").Value + grd_articulos.Rows(w).Cells("MontoImpuestoUSD").Value


        Next

        Dim T_SubTotal = 0D
        Dim T_Iva = 0D
        Dim T_Descuentos = 0D
        Dim T_Exento = 0D
        Dim T_SubTotalUSD = 0D
        Dim T_IvaUSD = 0D
        Dim T_DescuentosUSD = 0D
        Dim T_TasaBCV = 0D

        T_Descuentos = DatosFactura.Tables("HDR").Rows(0).Item("MontoDescuento")


        ' Totals are summed from the LINE table of DatosNotaDebito, not from the grid cells, and
        ' Field(Of Decimal) cannot read DBNull, so every row needs a value in each summed column.
        ' The subtotal is the net amount before discounts.
        T_SubTotal = CDec((DatosNotaDebito.Tables("LINE").AsEnumerable().Sum(Function(c) c.Field(Of Decimal)("TotalLinea"))))
        T_Iva = CDec(DatosNotaDebito.Tables("LINE").AsEnumerable().Sum(Function(c) c.Field(Of Decimal)("MontoImpuesto")))
        ' The discount total adds the line, loyalty and payment-form discounts of each row.
        T_Descuentos = CDec(DatosNotaDebito.Tables("LINE").AsEnumerable().Sum(Function(c) c.Field(Of Decimal)("MontoDescuento") + c.Field(Of Decimal)("MontoDescuentoFidel") + c.Field(Of Decimal)("MontoDescuentoFormPago")))

        T_SubTotalUSD = CDec(DatosNotaDebito.Tables("LINE").AsEnumerable().Sum(Function(c) c.Field(Of Decimal)("TotalLineaUSD")))
        T_IvaUSD = CDec(DatosNotaDebito.Tables("LINE").AsEnumerable().Sum(Function(c) c.Field(Of Decimal)("MontoImpuestoUSD")))
        T_DescuentosUSD = CDec(DatosNotaDebito.Tables("LINE").AsEnumerable().Sum(Function(c) c.Field(Of Decimal)("MontoDescuentoUSD") + c.Field(Of Decimal)("MontoDescuentoFidelUsd") + c.Field(Of Decimal)("MontoDescuentoFormPagoUsd")))


        ' A note whose net subtotal is zero shows zeros everywhere; the total boxes get a plain
        ' number without currency symbol, as in the other branch.
        If T_SubTotal = 0 Then
            Txt_subtotal.Text = CDec(0).ToString("C2", VenezuelaFormat)
            Txt_Descuento.Text = CDec(0).ToString("C2", VenezuelaFormat)
            Txt_Iva.Text = CDec(0).ToString("C2", VenezuelaFormat)
            Txt_Retencion.Text = CDec(0).ToString("C2", VenezuelaFormat)
            Txt_Total.Text = FormatNumber(0, 2)

            ' The dollar boxes take the en-US currency symbol while the number itself is formatted
            ' by FormatNumber under the current culture.
            Txt_subtotalUSD.Text = $"{System.Globalization.CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol}{FormatNumber(0, 2)}"
            Txt_DescuentoUSD.Text = $"{System.Globalization.CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol}{FormatNumber(0, 2)}"

            Txt_IvaUSD.Text = $"{System.Globalization.CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol}{FormatNumber(0, 2)}"
            Txt_RetencionUSD.Text = $"{System.Globalization.CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol}{FormatNumber(0, 2)}"
            Txt_TotalUSD.Text = FormatNumber(0, 2)
            Txt_totalCOP.Text = FormatNumber(0, 2)

        Else

            ' FormatNumber rounds to two decimals and CDec parses the string back, so the shown
            ' subtotal, discount and tax are rounded values.
            Txt_subtotal.Text = CDec(FormatNumber(T_SubTotal, 2)).ToString("C2", VenezuelaFormat)
            Txt_Descuento.Text = CDec(FormatNumber(T_Descuentos, 2)).ToString("C2", VenezuelaFormat)
            Txt_Iva.Text = CDec(FormatNumber(T_Iva, 2)).ToString("C2", VenezuelaFormat)

            Txt_subtotalUSD.Text = $"{System.Globalization.CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol}{CDec(FormatNumber(T_SubTotalUSD, 2))}"
            Txt_DescuentoUSD.Text = $"{System.Globalization.CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol}{CDec(FormatNumber(T_DescuentosUSD, 2))}"
            Txt_IvaUSD.Text = $"{System.Globalization.CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol}{CDec(FormatNumber(T_IvaUSD, 2))}"
            ' Retention boxes are set to zero before CalcularRetenciones receives the bolivar and
            ' dollar tax totals.
            Txt_Retencion.Text = CDec(0).ToString("C2", VenezuelaFormat)
            Txt_RetencionUSD.Text = $"{System.Globalization.CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol}{FormatNumber(0, 2)}"
            CalcularRetenciones(T_Iva, T_IvaUSD)

            ' The total uses the rounded subtotal and discount read back from the boxes but the
            ' unrounded T_Iva, and subtracts retention unless ConfigPOS.SumaRetencionEnPago is
            ' True. Example: 100.00 - 10.00 + 14.40 gives 104.40, or 93.60 after a 10.80
            ' retention.
            Txt_Total.Text = (CDec(RemCurSymbol(Txt_subtotal.Text)) - CDec(RemCurSymbol(Txt_Descuento.Text)) + T_Iva) - If(ConfigPOS.SumaRetencionEnPago = True, 0D, TotalRetencion)
            Txt_TotalUSD.Text = (CDec(RemCurSymbol(Txt_subtotalUSD.Text)) - CDec(RemCurSymbol(Txt_DescuentoUSD.Text)) + T_IvaUSD) - If(ConfigPOS.SumaRetencionEnPago = True, 0D, TotalRetencion_Usd)

            ' Assigning the Decimal to Text left an unformatted string; this pass rounds it to two
            ' decimals with digit grouping.
            Txt_Total.Text = FormatNumber(CDec(RemCurSymbol(Txt_Total.Text)), 2)
            Txt_TotalUSD.Text = FormatNumber(CDec(RemCurSymbol(Txt_TotalUSD.Text)), 2)

            Dim _TotalPagarEnPesos As Decimal


            ' The pesos total is derived from the dollar total, not the bolivar one: 104.40 USD at
            ' a TasaPesos of 4000 gives 417,600.00.
            _TotalPagarEnPesos = (CDec(RemCurSymbol(Txt_TotalUSD.Text)) * ConfigPOS.TasaCambio.TasaPesos)
            _TotalPagarEnPesos = Picardecimales(_TotalPagarEnPesos, 2)

            Txt_totalCOP.Text = Format(_TotalPagarEnPesos, "###,###,##0.00")
            Txt_Total.Text = FormatNumber(CDec(RemCurSymbol(Txt_Total.Text)), 2)

        End If


    End Sub


End Class
