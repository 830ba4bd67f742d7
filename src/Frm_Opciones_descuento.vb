''' <summary>
''' Dialog that applies a discount on one of four document grids, chosen by Caso: invoice,
''' quotation, delivery note or debit note. The discount goes either on the selected line or on
''' every line. The three text boxes hold the same discount as a percentage, a local-currency amount
''' and a USD amount. Whichever box has focus drives the other two through its TextChanged handler,
''' using the current row or the document totals and ConfigPOS.TasaCambio.TasaUsd. Saving re-reads
''' the boxes, can ask for a reason and a supervisor authorization, writes the discount columns into
''' the target grid, records an audit entry and has the owning form recompute its totals. Caso must
''' be set before the user types or saves, because every calculation branches on it.
''' </summary>
Public Class Frm_Opciones_descuento
    ''' <summary>
    ''' Selects the target document: "1" works on Frm_Main, "2" on Frm_Cotizacion, "3" on
    ''' Frm_NotaDeEntrega and "4" on Frm_NotaDebito. With any other value, saving writes nothing to
    ''' any grid but still closes both forms.
    ''' </summary>
    Public Caso As String
    ''' <summary>
    ''' Read back after Frm_Motivo closes during saving. Saving clears it first, so if nothing sets
    ''' it while that dialog is open it stays blank and the save stops.
    ''' </summary>
    Public Motivo As String = ""
    ''' <summary>
    ''' Percentage kept in step with txt_porc by the TextChanged handlers. Saving reads the text
    ''' boxes, not these fields.
    ''' </summary>
    Public PorcDescuento As Decimal = 0
    ''' <summary>
    ''' Local-currency amount kept in step with txt_pormonto.
    ''' </summary>
    Public MontoDescuento As Decimal = 0
    ''' <summary>
    ''' USD amount kept in step with txt_pormonto_usd. When it is derived from MontoDescuento it is
    ''' stored unrounded and only the box shows two decimals. Btn_guardar_Click declares locals of
    ''' the same name that hide this field.
    ''' </summary>
    Public MontoDescuentoUsd As Decimal = 0

    ''' <summary>
    ''' Switches to per-line mode and zeroes all three boxes. The button holds focus while the texts
    ''' change, so the ContainsFocus test in each TextChanged handler skips recalculation. The
    ''' fields keep their previous values until the user types again.
    ''' </summary>
    Private Sub btn_consultar_Click(sender As Object, e As EventArgs) Handles Btn_PorLinea.Click
        Btn_PorLinea.Checked = True
        btn_descuentototal.Checked = False
        txt_porc.Text = FormatNumber(0, 2)
        txt_pormonto.Text = FormatNumber(0, 2)
        txt_pormonto_usd.Text = FormatNumber(0, 2)
        txt_porc.Focus()
        txt_porc.SelectAll()
    End Sub

    ''' <summary>
    ''' Whole-document counterpart of the per-line button. The boxes are zeroed because the handlers
    ''' derive amounts from the current row in one mode and from the document totals in the other.
    ''' </summary>
    Private Sub Btn_DescuentoTotal_Click(sender As Object, e As EventArgs) Handles btn_descuentototal.Click
        Btn_PorLinea.Checked = False
        btn_descuentototal.Checked = True
        txt_porc.Text = FormatNumber(0, 2)
        txt_pormonto.Text = FormatNumber(0, 2)
        txt_pormonto_usd.Text = FormatNumber(0, 2)
        txt_porc.Focus()
        txt_porc.SelectAll()
    End Sub

#Region "Porcentaje"
    ''' <summary>
    ''' Selecting on click and on focus lets typed digits replace the whole value instead of
    ''' appending to it.
    ''' </summary>
    Private Sub txt_porc_Click(sender As Object, e As EventArgs) Handles txt_porc.Click
        txt_porc.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter moves on to the amount box instead of saving. Handled keeps the text box from
    ''' processing the key any further.
    ''' </summary>
    Private Sub txt_porc_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_porc.KeyDown
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            txt_pormonto.Focus()
            txt_pormonto.SelectAll()
        End If
    End Sub
    Private Sub txt_porc_GotFocus(sender As Object, e As EventArgs) Handles txt_porc.GotFocus
        txt_porc.SelectAll()
    End Sub
#End Region

#Region "Monto Bs"
    Private Sub txt_pormonto_Click(sender As Object, e As EventArgs) Handles txt_pormonto.Click
        txt_pormonto.SelectAll()
    End Sub
    ''' <summary>
    ''' Enter here saves directly through Btn_guardar, the same path as F3 and the save button.
    ''' </summary>
    Private Sub txt_pormonto_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_pormonto.KeyDown
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Btn_guardar.PerformClick()
        End If
    End Sub
    Private Sub txt_pormonto_GotFocus(sender As Object, e As EventArgs) Handles txt_pormonto.GotFocus
        txt_pormonto.SelectAll()
    End Sub
#End Region
#Region "Aplicar"
    ''' <summary>
    ''' Validates the percentage, collects the optional reason and authorization, then writes the
    ''' discount into the grid picked by Caso and closes this form and Frm_Opciones. An exception
    ''' from parsing a box or reading a grid shows its message and leaves both forms open. Cell
    ''' values already written before the exception stay in place.
    ''' </summary>
    Private Sub Btn_guardar_Click(sender As Object, e As EventArgs) Handles Btn_guardar.Click
        Try

            ' A zero percentage skips the upper-bound test. 100 or more is rejected here even
            ' though txt_porc_TextChanged lets the box reach 100.00, so the highest percentage
            ' that can be saved is just under 100.
            If CDec(txt_porc.Text) <> 0 Then
                If CDec(txt_porc.Text) >= 100 Then
                    FrmMensaje_SoloAceptar.Show("El descuento que se desea aplicar es mayor al permitido", "Informacion del Sistema")
                    Exit Sub

                End If
            End If

            ' Suffix appended to every audit text. It stays empty when discount reasons are not
            ' managed.
            Dim StrMotivo As String = ""

            If ConfigPOS.ManejaMotivosDescuentos Then
                ' Motivo is cleared so that only a value set during this dialog counts. If
                ' Frm_Motivo already exists it is only brought forward, without a modal wait, so
                ' Motivo is still blank at the check below and the save stops.
                Motivo = ""
                If Not Frm_Motivo.Created Then
                    Frm_Motivo.StartPosition = FormStartPosition.CenterScreen
                    ' ShowDialog blocks until the reason form closes, which is why Motivo can be
                    ' tested right after this branch.
                    Frm_Motivo.Caso = "DESCUENTO"
                    Frm_Motivo.TopMost = True
                    Frm_Motivo.BringToFront()
                    Frm_Motivo.Txt_Motivo.Focus()
                    Frm_Motivo.ShowDialog()


                Else
                    Frm_Motivo.Caso = "DESCUENTO"
                    Frm_Motivo.BringToFront()
                    Frm_Motivo.Txt_Motivo.Focus()
                End If

                ' A blank or whitespace reason cancels the save without a message, and this dialog
                ' stays open for another try.
                If String.IsNullOrWhiteSpace(Motivo) Then Exit Sub
                StrMotivo = " Motivo: " & Trim(Motivo)
            End If

            ' Authorization is asked only when the percentage exceeds ConfigPOS.MaxPorcentajeDesc
            ' and the SMS option is on. With the option off, a higher percentage goes straight on
            ' to the writes.
            If CDec(txt_porc.Text) > ConfigPOS.MaxPorcentajeDesc Then

                If ConfigPOS.SMS.ActivarSmsMaxPorcDesc Then
                    ' Autorizado is a shared flag. It is reset before the dialog so an earlier
                    ' approval cannot carry over, read after the dialog returns, and reset again
                    ' after a successful check so the next discount needs its own approval.
                    Autorizado = False
                    If Not Frm_Autorizacion.Created Then
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        Frm_Autorizacion.Caso = "APLICAR DESCUENTO ESPECIAL"
                        Frm_Autorizacion.lbl_Permiso.Text = "AUTORIZAR DESCUENTO MAYOR A PERMITIDO"
                        ' ShowDialog blocks until the authorization form closes, so Autorizado is
                        ' read only after the user has answered.
                        Frm_Autorizacion.ShowDialog()
                        Frm_Autorizacion.TopMost = True
                    Else
                        ' An authorization form that already exists is only brought forward, with
                        ' no modal wait, so Autorizado stays False and the save stops below.
                        Frm_Autorizacion.BringToFront()
                        Frm_Autorizacion.Caso = "APLICAR DESCUENTO ESPECIAL"
                        Frm_Autorizacion.lbl_Permiso.Text = "AUTORIZAR DESCUENTO MAYOR A PERMITIDO"
                        Frm_Autorizacion.TopMost = True
                    End If

                    If Not Autorizado Then
                        Exit Sub
                    End If
                    Autorizado = False
                End If
            End If

            ' Each case repeats the same two modes against a different form's grid. Only the
            ' control, column, label and audit names differ, and so does the way the
            ' whole-document amounts are derived.
            Select Case Caso

                    '*** FACTURA
                Case "1"
                    '******* PORCENTAJE DE DESCUENTO POR LINEA**********
                    If Btn_PorLinea.Checked Then
                        ' Per-line mode acts on CurrentRow only. A non-empty TienePromocion cell
                        ' blocks the change with a message, and nothing is written.
                        If Frm_Main.grd_articulos.CurrentRow.Cells("TienePromocion").Value <> "" Then
                            FrmMensaje_SoloAceptar.Show("No se puede modificar el descuento de articulos en promoción", "Informacion del Sistema")
                            Exit Sub
                        End If

                        Dim Dataart As New DataSet
                        ' The article's PorcDescAuto is looked up by its code, and a value above
                        ' zero marks an automatic discount. An empty DataSet or empty first table
                        ' counts as no automatic discount.
                        Dataart = Ws.GetArticuloConsultaPrecio(Frm_Main.grd_articulos.CurrentRow.Cells("CodArticulo").Value)
                        Dim TieneDescAuto As Boolean = False
                        If Dataart.Tables.Count > 0 Then
                            If Dataart.Tables(0).Rows.Count > 0 Then
                                If Dataart.Tables(0).Rows(0).Item("PorcDescAuto") > 0 Then
                                    TieneDescAuto = True
                                End If
                            End If
                        End If

                        ' A line with an automatic discount is left untouched and gets no audit
                        ' entry. The method still recomputes totals and closes the form, with no
                        ' message to the user.
                        If Not TieneDescAuto Then
                            Dim MontoDescuentoUsd As Decimal = 0
                            ' The USD amount is the typed local amount divided by the rate and
                            ' rounded to two decimals, e.g. 4.50 at TasaUsd 40 gives 0.11. This
                            ' local hides the MontoDescuentoUsd field, which stays as the
                            ' TextChanged handlers left it.
                            MontoDescuentoUsd = CDec(FormatNumber(CDec(txt_pormonto.Text) / ConfigPOS.TasaCambio.TasaUsd, 2))

                            ' Percentage and local amount are copied straight from the boxes, so
                            ' they are saved as displayed and not recomputed from the row.
                            Frm_Main.grd_articulos.CurrentRow.Cells("PorcDescuento").Value = CDec(txt_porc.Text)
                            Frm_Main.grd_articulos.CurrentRow.Cells("MontoDescuento").Value = CDec(txt_pormonto.Text)

                            Frm_Main.grd_articulos.CurrentRow.Cells("DescuentoUSD").Value = MontoDescuentoUsd
                            ' TipoDescuento and PorcentajeDescuentoCabecera are shared state.
                            ' Per-line mode sets the header percentage to zero, so a previous
                            ' whole-document percentage is no longer recorded there.
                            TipoDescuento = "PorLinea"
                            PorcentajeDescuentoCabecera = 0
                            ' NombreAutorizado is written whether or not authorization was asked
                            ' during this save, so the cell gets whatever that shared variable
                            ' holds at this moment.
                            Frm_Main.grd_articulos.CurrentRow.Cells("AutorizaDesc").Value = NombreAutorizado
                            ' Audit failures are swallowed, so a logging problem cannot block or
                            ' undo the discount already written to the grid.
                            Try
                                Dim DetalleAuditoria As String = ("Descuento por línea en Factura #: " & Trim(Frm_Main.Lbl_NroFactura.Text) & " - Cliente: " & Trim(Frm_Main.txt_cedula.Text) & " - Artículo: " & Trim(Frm_Main.grd_articulos.CurrentRow.Cells("CodArticulo").Value) & " - Porc: " & FormatNumber(CDec(txt_porc.Text), 2) & "% - Monto: " & FormatNumber(CDec(txt_pormonto.Text), 2) & StrMotivo & String.Format(" en Caja: {0}", ConfigCaja.NomCaja))
                                CreateAuditoria(Usuario, "Factura de clientes", DetalleAuditoria, Date.Now, "Descuento Por Linea", NombreAutorizado)
                            Catch

                            End Try
                        End If

                    Else

                        '*** PORCENTAJE POR TOTAL
                        'Observar aqui se maneja la logica de con respecto al descuento automtico
                        If (From row As DataGridViewRow In Frm_Main.grd_articulos.Rows
                            Where Len(row.Cells("TienePromocion").Value) > 0
                            Select row).ToArray.Length > 0 Then
                            ' Whole-document mode is refused when any row has a non-empty
                            ' TienePromocion; Len of a missing value is 0. No row is changed in
                            ' that case.
                            FrmMensaje_SoloAceptar.Show("No se aplicar descuentos totales a facturas que contienen artículos con promocines aplicadas, realize descuentos por linea o verifique ", "Informacion del Sistema")
                            Exit Sub
                        End If

                        ' Every row is visited, with one GetArticuloConsultaPrecio call each. Rows
                        ' whose article carries an automatic discount are skipped and keep their
                        ' own discount; all other rows have any earlier per-line discount
                        ' overwritten.
                        For i As Integer = 0 To Frm_Main.grd_articulos.Rows.Count - 1
                            Dim Dataart As New DataSet
                            Dataart = Ws.GetArticuloConsultaPrecio(Frm_Main.grd_articulos.Rows(i).Cells("CodArticulo").Value)
                            If Dataart.Tables.Count > 0 Then
                                If Dataart.Tables(0).Rows.Count > 0 Then
                                    If Dataart.Tables(0).Rows(0).Item("PorcDescAuto") > 0 Then
                                        Continue For
                                    End If
                                End If
                            End If
                            Dim desc As Decimal = 0
                            Dim mont As Decimal = 0
                            Dim MontoDescuentoUsd As Decimal = 0

                            ' Every eligible row gets the same percentage, read from the box.
                            desc = CDec(txt_porc.Text)
                            ' For the invoice, the USD amount is computed first from PrecioUsd and
                            ' then converted, so both currencies follow the rate. PrecioUsd 2.50,
                            ' Cantidad 4 and 10% give 1.00 USD, which at TasaUsd 36.50 is 36.50
                            ' local.
                            MontoDescuentoUsd = CDec(FormatNumber((Frm_Main.grd_articulos.Rows(i).Cells("PrecioUsd").Value * Frm_Main.grd_articulos.Rows(i).Cells("Cantidad").Value) * desc / 100, 2))
                            mont = CDec(FormatNumber(MontoDescuentoUsd * ConfigPOS.TasaCambio.TasaUsd, 2))

                            Frm_Main.grd_articulos.Rows(i).Cells("MontoDescuento").Value = mont
                            Frm_Main.grd_articulos.Rows(i).Cells("PorcDescuento").Value = desc
                            Frm_Main.grd_articulos.Rows(i).Cells("DescuentoUSD").Value = MontoDescuentoUsd
                            Frm_Main.grd_articulos.Rows(i).Cells("AutorizaDesc").Value = NombreAutorizado
                            mont = Nothing
                        Next
                        ' The header percentage records the whole-document rate even when some
                        ' rows were skipped for automatic discounts.
                        TipoDescuento = "Total"
                        PorcentajeDescuentoCabecera = CDec(txt_porc.Text)
                        Try
                            ' The logged amount is the box value, which was derived from the
                            ' document totals, not the sum of the row amounts written above. The
                            ' two can differ when rows were skipped or rounded.
                            Dim DetalleAuditoria As String = ("Descuento total en Factura #: " & Trim(Frm_Main.Lbl_NroFactura.Text) & " - Cliente: " & Trim(Frm_Main.txt_cedula.Text) & " - Porc: " & FormatNumber(CDec(txt_porc.Text), 2) & "% - Monto: " & FormatNumber(CDec(txt_pormonto.Text), 2) & StrMotivo & String.Format(" en Caja: {0}", ConfigCaja.NomCaja))
                            CreateAuditoria(Usuario, "Factura de clientes", DetalleAuditoria, Date.Now, "Descuento Total", NombreAutorizado)
                        Catch

                        End Try
                    End If

                    ' The recompute runs in both modes, including when a per-line save skipped an
                    ' automatic-discount line.
                    Frm_Main.SumaFactura()
                    Try
                        ' The customer display is refreshed only if it is open. It shows the new
                        ' totals with the current row's code, description and price, and any
                        ' failure, such as no current row, is ignored.
                        If Frm_Visor.Created Then
                            Frm_Visor.Mostrar(CDec(Globales.RemCurSymbol(Frm_Main.txt_total.Text)), CDec(Globales.RemCurSymbol(Frm_Main.Txt_TotalUSD.Text)), Frm_Main.grd_articulos.CurrentRow.Cells("CodArticulo").Value, Frm_Main.grd_articulos.CurrentRow.Cells("Descripcion").Value, Frm_Main.grd_articulos.CurrentRow.Cells("Precio").Value, Frm_Main.grd_articulos.CurrentRow.Index, "")
                        End If

                    Catch

                    End Try


                    '**** COTIZACION
                Case "2"
                    '******* PORCENTAJE DE DESCUENTO POR LINEA**********
                    If Btn_PorLinea.Checked Then
                        ' Quotation path: the same promotion and automatic-discount rules as the
                        ' invoice, applied to Frm_Cotizacion's grid and audited under Cotización.
                        If Frm_Cotizacion.Grd_Articulos.CurrentRow.Cells("TienePromocion").Value <> "" Then
                            FrmMensaje_SoloAceptar.Show("No se puede modificar el descuento de articulos en promoción", "Informacion del Sistema")
                            Exit Sub
                        End If

                        Dim Dataart As New DataSet
                        Dataart = Ws.GetArticuloConsultaPrecio(Frm_Cotizacion.Grd_Articulos.CurrentRow.Cells("CodArticulo").Value)
                        Dim TieneDescAuto As Boolean = False
                        If Dataart.Tables.Count > 0 Then
                            If Dataart.Tables(0).Rows.Count > 0 Then
                                If Dataart.Tables(0).Rows(0).Item("PorcDescAuto") > 0 Then
                                    TieneDescAuto = True
                                End If
                            End If
                        End If

                        If Not TieneDescAuto Then
                            Dim MontoDescuentoUsd As Decimal = 0
                            MontoDescuentoUsd = CDec(FormatNumber(CDec(txt_pormonto.Text) / ConfigPOS.TasaCambio.TasaUsd, 2))

                            Frm_Cotizacion.Grd_Articulos.CurrentRow.Cells("PorcDescuento").Value = CDec(txt_porc.Text)
                            Frm_Cotizacion.Grd_Articulos.CurrentRow.Cells("MontoDescuento").Value = CDec(txt_pormonto.Text)

                            Frm_Cotizacion.Grd_Articulos.CurrentRow.Cells("DescuentoUSD").Value = MontoDescuentoUsd
                            TipoDescuento = "PorLinea"
                            PorcentajeDescuentoCabecera = 0
                            Frm_Cotizacion.Grd_Articulos.CurrentRow.Cells("AutorizaDesc").Value = NombreAutorizado

                            Try
                                Dim DetalleAuditoria As String = ("Descuento por línea en Cotización #: " & Trim(Frm_Cotizacion.Lbl_Ncotizacion.Text) & " - Cliente: " & Trim(Frm_Cotizacion.Txt_cedula.Text) & " - Artículo: " & Trim(Frm_Cotizacion.Grd_Articulos.CurrentRow.Cells("CodArticulo").Value) & " - Porc: " & FormatNumber(CDec(txt_porc.Text), 2) & "% - Monto: " & FormatNumber(CDec(txt_pormonto.Text), 2) & StrMotivo & String.Format(" en Caja: {0}", ConfigCaja.NomCaja))
                                CreateAuditoria(Usuario, "Cotización", DetalleAuditoria, Date.Now, "Descuento Por Linea Cotizacion", NombreAutorizado)

                            Catch

                            End Try
                        End If


                    Else

                        '*** PORCENTAJE POR TOTAL
                        'Observar aqui se maneja la logica de con respecto al descuento automtico
                        If (From row As DataGridViewRow In Frm_Cotizacion.Grd_Articulos.Rows
                            Where Len(row.Cells("TienePromocion").Value) > 0
                            Select row).ToArray.Length > 0 Then
                            ' The refusal text is shared with the invoice path.
                            FrmMensaje_SoloAceptar.Show("No se aplicar descuentos totales a facturas que contienen artículos con promocines aplicadas, realize descuentos por linea o verifique ", "Informacion del Sistema")
                            Exit Sub
                        End If

                        For i As Integer = 0 To Frm_Cotizacion.Grd_Articulos.Rows.Count - 1

                            Dim Dataart As New DataSet
                            Dataart = Ws.GetArticuloConsultaPrecio(Frm_Cotizacion.Grd_Articulos.Rows(i).Cells("CodArticulo").Value)
                            If Dataart.Tables.Count > 0 Then
                                If Dataart.Tables(0).Rows.Count > 0 Then
                                    If Dataart.Tables(0).Rows(0).Item("PorcDescAuto") > 0 Then
                                        Continue For
                                    End If
                                End If
                            End If

                            Dim desc As Decimal = 0
                            Dim mont As Decimal = 0
                            Dim MontoDescuentoUsd As Decimal = 0


                            desc = CDec(txt_porc.Text)

                            ' Unlike the invoice path, the local amount comes from Precio and the
                            ' USD amount from PrecioUSD independently, so the two need not match
                            ' the current rate. Precio 91.25, PrecioUSD 2.50, Cantidad 4 and 10%
                            ' give 36.50 local and 1.00 USD.
                            mont = CDec(FormatNumber((Frm_Cotizacion.Grd_Articulos.Rows(i).Cells("Precio").Value * Frm_Cotizacion.Grd_Articulos.Rows(i).Cells("Cantidad").Value) * desc / 100, 2))
                            MontoDescuentoUsd = CDec((Frm_Cotizacion.Grd_Articulos.Rows(i).Cells("PrecioUSD").Value * Frm_Cotizacion.Grd_Articulos.Rows(i).Cells("Cantidad").Value) * desc / 100)
                            ' FormatNumber returns a string, and assigning it back to the Decimal
                            ' keeps the two-decimal value through implicit conversion.
                            MontoDescuentoUsd = FormatNumber(MontoDescuentoUsd, 2)
                            Frm_Cotizacion.Grd_Articulos.Rows(i).Cells("PorcDescuento").Value = desc
                            Frm_Cotizacion.Grd_Articulos.Rows(i).Cells("MontoDescuento").Value = mont
                            Frm_Cotizacion.Grd_Articulos.Rows(i).Cells("DescuentoUSD").Value = MontoDescuentoUsd
                            Frm_Cotizacion.Grd_Articulos.Rows(i).Cells("AutorizaDesc").Value = NombreAutorizado

                            mont = Nothing
                            MontoDescuentoUsd = Nothing
                        Next
                        TipoDescuento = "Total"
                        ' The header percentage is set as for the invoice.
                        PorcentajeDescuentoCabecera = CDec(txt_porc.Text)
                        Try
                            Dim DetalleAuditoria As String = ("Descuento total en Cotización #: " & Trim(Frm_Cotizacion.Lbl_Ncotizacion.Text) & " - Cliente: " & Trim(Frm_Cotizacion.Txt_cedula.Text) & " - Porc: " & FormatNumber(CDec(txt_porc.Text), 2) & "% - Monto: " & FormatNumber(CDec(txt_pormonto.Text), 2) & StrMotivo & String.Format(" en Caja: {0}", ConfigCaja.NomCaja))
                            CreateAuditoria(Usuario, "Cotización", DetalleAuditoria, Date.Now, "Descuento Total Cotizacion", NombreAutorizado)

                        Catch

                        End Try
                    End If
                    ' The quotation form recomputes its own totals. This path does not update the
                    ' customer display.
                    Frm_Cotizacion.SumaCotizacion()

                    '** ORDEN DE ENTREGA
                Case "3"
                    '******* PORCENTAJE DE DESCUENTO POR LINEA**********
                    If Btn_PorLinea.Checked Then
                        ' Delivery note path: the same checks and per-line writes on
                        ' Frm_NotaDeEntrega, audited under Orden de Entrega.
                        If Frm_NotaDeEntrega.grd_articulos.CurrentRow.Cells("TienePromocion").Value <> "" Then
                            FrmMensaje_SoloAceptar.Show("No se puede modificar el descuento de articulos en promoción", "Informacion del Sistema")
                            Exit Sub
                        End If

                        Dim Dataart As New DataSet
                        Dataart = Ws.GetArticuloConsultaPrecio(Frm_NotaDeEntrega.grd_articulos.CurrentRow.Cells("CodArticulo").Value)
                        Dim TieneDescAuto As Boolean = False
                        If Dataart.Tables.Count > 0 Then
                            If Dataart.Tables(0).Rows.Count > 0 Then
                                If Dataart.Tables(0).Rows(0).Item("PorcDescAuto") > 0 Then
                                    TieneDescAuto = True
                                End If
                            End If
                        End If

                        If Not TieneDescAuto Then
                            Dim MontoDescuentoUsd As Decimal = 0
                            MontoDescuentoUsd = CDec(FormatNumber(CDec(txt_pormonto.Text) / ConfigPOS.TasaCambio.TasaUsd, 2))

                            Frm_NotaDeEntrega.grd_articulos.CurrentRow.Cells("PorcDescuento").Value = CDec(txt_porc.Text)
                            Frm_NotaDeEntrega.grd_articulos.CurrentRow.Cells("MontoDescuento").Value = CDec(txt_pormonto.Text)

                            Frm_NotaDeEntrega.grd_articulos.CurrentRow.Cells("DescuentoUSD").Value = MontoDescuentoUsd
                            TipoDescuento = "PorLinea"
                            PorcentajeDescuentoCabecera = 0
                            Frm_NotaDeEntrega.grd_articulos.CurrentRow.Cells("AutorizaDesc").Value = NombreAutorizado
                            Try
                                Dim DetalleAuditoria As String = ("Descuento por línea en Nota de Entrega #: " & Trim(Frm_NotaDeEntrega.Lbl_NroEntrega.Text) & " - Cliente: " & Trim(Frm_NotaDeEntrega.Txt_cedula.Text) & " - Artículo: " & Trim(Frm_NotaDeEntrega.grd_articulos.CurrentRow.Cells("CodArticulo").Value) & " - Porc: " & FormatNumber(CDec(txt_porc.Text), 2) & "% - Monto: " & FormatNumber(CDec(txt_pormonto.Text), 2) & StrMotivo & String.Format(" en Caja: {0}", ConfigCaja.NomCaja))
                                CreateAuditoria(Usuario, "Orden de Entrega", DetalleAuditoria, Date.Now, "Descuento Por Linea Orden de Entrega", NombreAutorizado)
                            Catch
                            End Try
                        End If

                    Else

                        '*** PORCENTAJE POR TOTAL
                        'Observar aqui se maneja la logica de con respecto al descuento automtico
                        If (From row As DataGridViewRow In Frm_NotaDeEntrega.grd_articulos.Rows
                            Where Len(row.Cells("TienePromocion").Value) > 0
                            Select row).ToArray.Length > 0 Then
                            FrmMensaje_SoloAceptar.Show("No se aplicar descuentos totales a facturas que contienen artículos con promocines aplicadas, realize descuentos por linea o verifique ", "Informacion del Sistema")
                            Exit Sub
                        End If

                        For i As Integer = 0 To Frm_NotaDeEntrega.grd_articulos.Rows.Count - 1
                            Dim Dataart As New DataSet
                            Dataart = Ws.GetArticuloConsultaPrecio(Frm_NotaDeEntrega.grd_articulos.Rows(i).Cells("CodArticulo").Value)
                            If Dataart.Tables.Count > 0 Then
                                If Dataart.Tables(0).Rows.Count > 0 Then
                                    If Dataart.Tables(0).Rows(0).Item("PorcDescAuto") > 0 Then
                                        Continue For
                                    End If
                                End If
                            End If

                            Dim desc As Decimal = 0
                            Dim mont As Decimal = 0
                            Dim MontoDescuentoUsd As Decimal = 0

                            desc = CDec(txt_porc.Text)
                            ' Same independent Precio and PrecioUSD computation as the quotation.
                            mont = CDec(FormatNumber((Frm_NotaDeEntrega.grd_articulos.Rows(i).Cells("Precio").Value * Frm_NotaDeEntrega.grd_articulos.Rows(i).Cells("Cantidad").Value) * desc / 100, 2))
                            MontoDescuentoUsd = CDec((Frm_NotaDeEntrega.grd_articulos.Rows(i).Cells("PrecioUSD").Value * Frm_NotaDeEntrega.grd_articulos.Rows(i).Cells("Cantidad").Value) * desc / 100)
                            MontoDescuentoUsd = FormatNumber(MontoDescuentoUsd, 2)
                            Frm_NotaDeEntrega.grd_articulos.Rows(i).Cells("PorcDescuento").Value = desc
                            Frm_NotaDeEntrega.grd_articulos.Rows(i).Cells("MontoDescuento").Value = mont
                            Frm_NotaDeEntrega.grd_articulos.Rows(i).Cells("DescuentoUSD").Value = MontoDescuentoUsd
                            Frm_NotaDeEntrega.grd_articulos.Rows(i).Cells("AutorizaDesc").Value = NombreAutorizado

                            mont = Nothing
                            MontoDescuentoUsd = Nothing
                        Next
                        TipoDescuento = "Total"
                        PorcentajeDescuentoCabecera = CDec(txt_porc.Text)
                        Try
                            Dim DetalleAuditoria As String = ("Descuento total en Nota de Entrega #: " & Trim(Frm_NotaDeEntrega.Lbl_NroEntrega.Text) & " - Cliente: " & Trim(Frm_NotaDeEntrega.Txt_cedula.Text) & " - Porc: " & FormatNumber(CDec(txt_porc.Text), 2) & "% - Monto: " & FormatNumber(CDec(txt_pormonto.Text), 2) & StrMotivo & String.Format(" en Caja: {0}", ConfigCaja.NomCaja))
                            CreateAuditoria(Usuario, "Orden de Entrega", DetalleAuditoria, Date.Now, "Descuento Total Orden de Entrega", NombreAutorizado)
                        Catch

                        End Try
                    End If
                    Frm_NotaDeEntrega.SumaNotaEntrega()

                    '*** NotaDebito
                Case "4"
                    '******* PORCENTAJE DE DESCUENTO POR LINEA**********
                    If Btn_PorLinea.Checked Then
                        ' Debit note path: the same rules, but this grid stores the USD amount in
                        ' a MontoDescuentoUSD column instead of DescuentoUSD.
                        If Frm_NotaDebito.grd_articulos.CurrentRow.Cells("TienePromocion").Value <> "" Then
                            FrmMensaje_SoloAceptar.Show("No se puede modificar el descuento de articulos en promoción", "Informacion del Sistema")
                            Exit Sub
                        End If

                        Dim Dataart As New DataSet
                        Dataart = Ws.GetArticuloConsultaPrecio(Frm_NotaDebito.grd_articulos.CurrentRow.Cells("CodArticulo").Value)
                        Dim TieneDescAuto As Boolean = False
                        If Dataart.Tables.Count > 0 Then
                            If Dataart.Tables(0).Rows.Count > 0 Then
                                If Dataart.Tables(0).Rows(0).Item("PorcDescAuto") > 0 Then
                                    TieneDescAuto = True
                                End If
                            End If
                        End If

                        If Not TieneDescAuto Then
                            Dim MontoDescuentoUsd As Decimal = 0
                            MontoDescuentoUsd = CDec(FormatNumber(CDec(txt_pormonto.Text) / ConfigPOS.TasaCambio.TasaUsd, 2))

                            Frm_NotaDebito.grd_articulos.CurrentRow.Cells("PorcDescuento").Value = CDec(txt_porc.Text)
                            Frm_NotaDebito.grd_articulos.CurrentRow.Cells("MontoDescuento").Value = CDec(txt_pormonto.Text)
                            ' The column name here is MontoDescuentoUSD, unlike in the other three
                            ' grids.
                            Frm_NotaDebito.grd_articulos.CurrentRow.Cells("MontoDescuentoUSD").Value = MontoDescuentoUsd
                            TipoDescuento = "PorLinea"
                            PorcentajeDescuentoCabecera = 0
                            Frm_NotaDebito.grd_articulos.CurrentRow.Cells("AutorizaDesc").Value = NombreAutorizado
                            Try
                                Dim DetalleAuditoria As String = ("Descuento por línea en Nota de Débito #: " & Trim(Frm_NotaDebito.Lbl_NumNotaDebitoFiscal.Text) & " - Cliente: " & Trim(Frm_NotaDebito.txt_cedula.Text) & " - Artículo: " & Trim(Frm_NotaDebito.grd_articulos.CurrentRow.Cells("CodArticulo").Value) & " - Porc: " & FormatNumber(CDec(txt_porc.Text), 2) & "% - Monto: " & FormatNumber(CDec(txt_pormonto.Text), 2) & StrMotivo & String.Format(" en Caja: {0}", ConfigCaja.NomCaja))
                                CreateAuditoria(Usuario, "Nota de Débito", DetalleAuditoria, Date.Now, "Descuento Por Linea Nota Debito", NombreAutorizado)


                            Catch

                            End Try
                        End If


                    Else

                        '*** PORCENTAJE POR TOTAL
                        'Observar aqui se maneja la logica de con respecto al descuento automtico
                        If (From row As DataGridViewRow In Frm_NotaDebito.grd_articulos.Rows
                            Where Len(row.Cells("TienePromocion").Value) > 0
                            Select row).ToArray.Length > 0 Then
                            FrmMensaje_SoloAceptar.Show("No se aplicar descuentos totales a facturas que contienen artículos con promocines aplicadas, realize descuentos por linea o verifique ", "Informacion del Sistema")
                            Exit Sub
                        End If

                        For i As Integer = 0 To Frm_NotaDebito.grd_articulos.Rows.Count - 1
                            Dim Dataart As New DataSet
                            Dataart = Ws.GetArticuloConsultaPrecio(Frm_NotaDebito.grd_articulos.Rows(i).Cells("CodArticulo").Value)
                            If Dataart.Tables.Count > 0 Then
                                If Dataart.Tables(0).Rows.Count > 0 Then
                                    If Dataart.Tables(0).Rows(0).Item("PorcDescAuto") > 0 Then
                                        Continue For
                                    End If
                                End If
                            End If

                            Dim desc As Decimal = 0
                            Dim mont As Decimal = 0
                            Dim MontoDescuentoUsd As Decimal = 0

                            desc = CDec(txt_porc.Text)
                            mont = CDec(FormatNumber((Frm_NotaDebito.grd_articulos.Rows(i).Cells("Precio").Value * Frm_NotaDebito.grd_articulos.Rows(i).Cells("Cantidad").Value) * desc / 100, 2))
                            ' Local and USD amounts are computed independently, as in the
                            ' quotation path.
                            MontoDescuentoUsd = CDec((Frm_NotaDebito.grd_articulos.Rows(i).Cells("PrecioUSD").Value * Frm_NotaDebito.grd_articulos.Rows(i).Cells("Cantidad").Value) * desc / 100)
                            MontoDescuentoUsd = FormatNumber(MontoDescuentoUsd, 2)
                            Frm_NotaDebito.grd_articulos.Rows(i).Cells("PorcDescuento").Value = desc
                            Frm_NotaDebito.grd_articulos.Rows(i).Cells("MontoDescuento").Value = mont
                            Frm_NotaDebito.grd_articulos.Rows(i).Cells("MontoDescuentoUSD").Value = MontoDescuentoUsd
                            Frm_NotaDebito.grd_articulos.Rows(i).Cells("AutorizaDesc").Value = NombreAutorizado

                            mont = Nothing
                            MontoDescuentoUsd = Nothing
                        Next

                        TipoDescuento = "Total"
                        PorcentajeDescuentoCabecera = CDec(txt_porc.Text)

                        Try
                            Dim DetalleAuditoria As String = ("Descuento total en Nota de Débito #: " & Trim(Frm_NotaDebito.Lbl_NumNotaDebitoFiscal.Text) & " - Cliente: " & Trim(Frm_NotaDebito.txt_cedula.Text) & " - Porc: " & FormatNumber(CDec(txt_porc.Text), 2) & "% - Monto: " & FormatNumber(CDec(txt_pormonto.Text), 2) & StrMotivo & String.Format(" en Caja: {0}", ConfigCaja.NomCaja))
                            CreateAuditoria(Usuario, "Nota de Débito", DetalleAuditoria, Date.Now, "Descuento Total Nota Debito", NombreAutorizado)
                        Catch

                        End Try
                    End If
                    ' The debit note totals are recomputed before closing.
                    Frm_NotaDebito.SumaNotaDebito()
            End Select
            ' Frm_Opciones is closed together with this form. Close followed by Dispose means this
            ' instance cannot be shown again.
            Frm_Opciones.Close()
            Me.Close()
            Me.Dispose()

        Catch ex As Exception
            ' Text that CDec cannot read lands here. The message is shown and the form stays open.
            FrmMensaje_SoloAceptar.Show(ex.Message, "Información del Sistema")
        End Try
    End Sub
#End Region


    ''' <summary>
    ''' F1 and F2 switch modes, F3 saves and Escape closes without saving. Unlike Btn_Cancelar,
    ''' Escape leaves Frm_Opciones open.
    ''' </summary>
    Private Sub Frm_Opciones_descuento_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F1
                Btn_PorLinea.PerformClick()
            Case Keys.F2
                btn_descuentototal.PerformClick()
            Case Keys.F3
                Btn_guardar.PerformClick()
            Case Keys.Escape
                Me.Close()
                Me.Dispose()
        End Select
    End Sub

    ''' <summary>
    ''' Load applies shortcut visibility and seeds the three fields from whatever the boxes hold.
    ''' </summary>
    Private Sub Frm_Opciones_descuento_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Aplica atajos visibles según configuración del punto de venta
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)

        Try
            ' All three parses share one Try, so a box that does not parse stops the remaining
            ' assignments, and those fields keep their current values.
            PorcDescuento = CDec(txt_porc.Text)
            MontoDescuento = CDec(txt_pormonto.Text)
            MontoDescuentoUsd = CDec(txt_pormonto_usd.Text)
        Catch ex As Exception

        End Try

        ' Focus starts on the percentage box with its text selected.
        txt_porc.Focus()
        txt_porc.SelectAll()
    End Sub

    ''' <summary>
    ''' Cancel closes this form and Frm_Opciones without writing anything.
    ''' </summary>
    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Frm_Opciones.Close()
        Me.Close()
        Me.Dispose()
    End Sub

    ' SOLO NUMEROS DECIMALES
    Private Sub txt_porc_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_porc.KeyPress
        ' DecimalPointComa filters the typed characters. The same filter serves all three boxes.
        DecimalPointComa(sender, e)
    End Sub

    Private Sub txt_pormonto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_pormonto.KeyPress
        DecimalPointComa(sender, e)
    End Sub

#Region "Monto Usd"
    ''' <summary>
    ''' USD box: Enter saves directly, like the local amount box.
    ''' </summary>
    Private Sub txt_pormonto_usd_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_pormonto_usd.KeyDown
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Btn_guardar.PerformClick()
        End If
    End Sub

    Private Sub txt_pormonto_usd_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_pormonto_usd.KeyPress
        DecimalPointComa(sender, e)
    End Sub

#End Region

#Region "TextChanged"
    ''' <summary>
    ''' The percentage drives both amounts. The handler runs only while its box has focus, so the
    ''' text assignments to the other boxes below do not fire their own recalculation back into this
    ''' one.
    ''' </summary>
    Private Sub txt_porc_TextChanged(sender As Object, e As EventArgs) Handles txt_porc.TextChanged
        Try
            If sender.ContainsFocus Then
                If IsNumeric(sender.Text) Then
                    ' Values above 100 are clamped. The assignment re-enters this handler with
                    ' 100.00, which computes the amounts, and the outer call then repeats the
                    ' computation with the same text.
                    If CDec(sender.Text) > 100 Then
                        sender.Text = FormatNumber(100, 2)

                    End If
                    ' The field takes the possibly clamped percentage before the amount is
                    ' derived.
                    PorcDescuento = CDec(sender.Text)
                    Select Case Caso
                        Case "1"
                            If Btn_PorLinea.Checked Then
                                ' The per-line amount rounds the per-unit discount to two decimals
                                ' before multiplying by quantity. Precio 2.33, 10% and Cantidad 10
                                ' give 0.23 × 10 = 2.30, not 2.33. With no current row this
                                ' throws, and the empty Catch leaves the other boxes as they were.
                                MontoDescuento = CDec(FormatNumber(CDec(Frm_Main.grd_articulos.CurrentRow.Cells("Precio").Value) * (CDec(sender.Text) / 100), 2) * Frm_Main.grd_articulos.CurrentRow.Cells("Cantidad").Value)
                            Else
                                ' The whole-document amount is the subtotal box text, with its
                                ' currency symbol removed, times the percentage: a subtotal of
                                ' 200.00 at 12.5% gives 25.00.
                                MontoDescuento = CDec(FormatNumber(CDec(Globales.RemCurSymbol(Frm_Main.txt_subtotal.Text)) * (CDec(sender.Text) / 100), 2))
                                ' desctemp is shared state holding the percentage as an integer.
                                ' CInt rounds half to even, so 12.5 stores 12 and 13.5 stores 14.
                                desctemp = CInt(sender.Text)
                            End If


                        Case "2"
                            If Btn_PorLinea.Checked Then
                                ' Quotation per-line amount, with the same per-unit rounding as
                                ' the invoice.
                                MontoDescuento = CDec(FormatNumber(CDec(Frm_Cotizacion.Grd_Articulos.CurrentRow.Cells("Precio").Value) * (CDec(sender.Text) / 100), 2) * Frm_Cotizacion.Grd_Articulos.CurrentRow.Cells("Cantidad").Value)
                            Else
                                MontoDescuento = CDec(FormatNumber(CDec(Globales.RemCurSymbol(Frm_Cotizacion.txt_subtotal.Text)) * (CDec(sender.Text) / 100), 2))
                                desctemp = CInt(sender.Text)
                            End If


                        Case "3"
                            If Btn_PorLinea.Checked Then
                                MontoDescuento = CDec(FormatNumber(CDec(Frm_NotaDeEntrega.grd_articulos.CurrentRow.Cells("Precio").Value) * (CDec(sender.Text) / 100), 2) * Frm_NotaDeEntrega.grd_articulos.CurrentRow.Cells("Cantidad").Value)
                            Else
                                MontoDescuento = CDec(FormatNumber(CDec(Globales.RemCurSymbol(Frm_NotaDeEntrega.txt_subtotal.Text)) * (CDec(sender.Text) / 100), 2))
                                desctemp = CInt(sender.Text)
                            End If


                        Case "4"
                            If Btn_PorLinea.Checked Then
                                MontoDescuento = CDec(FormatNumber(CDec(Frm_NotaDebito.grd_articulos.CurrentRow.Cells("Precio").Value) * (CDec(sender.Text) / 100), 2) * Frm_NotaDebito.grd_articulos.CurrentRow.Cells("Cantidad").Value)
                            Else
                                ' Frm_NotaDebito's subtotal box is named Txt_subtotal.
                                MontoDescuento = CDec(FormatNumber(CDec(Globales.RemCurSymbol(Frm_NotaDebito.Txt_subtotal.Text)) * (CDec(sender.Text) / 100), 2))
                                desctemp = CInt(sender.Text)
                            End If

                    End Select

                    ' The USD equivalent stays unrounded in the field, and only the box shows two
                    ' decimals. A zero rate throws, and the Catch swallows it.
                    MontoDescuentoUsd = MontoDescuento / ConfigPOS.TasaCambio.TasaUsd

                    ' Writing the other boxes fires their TextChanged handlers, which return at
                    ' once because those boxes lack focus.
                    txt_pormonto.Text = FormatNumber(MontoDescuento, 2)
                    txt_pormonto_usd.Text = FormatNumber(MontoDescuentoUsd, 2)
                Else
                    ' Non-numeric text, including an empty box, resets everything to zero. Writing
                    ' 0 into the focused box re-enters the handler, which then computes zero
                    ' amounts through the numeric branch.
                    PorcDescuento = 0
                    MontoDescuento = 0
                    MontoDescuentoUsd = 0
                    sender.Text = 0
                    txt_pormonto.Text = FormatNumber(MontoDescuento, 2)
                    txt_pormonto_usd.Text = FormatNumber(MontoDescuentoUsd, 2)
                End If
            End If
        Catch
        End Try
    End Sub


    ''' <summary>
    ''' The local amount drives the percentage and the USD amount. The same focus guard keeps the
    ''' boxes from feeding each other.
    ''' </summary>
    Private Sub txt_pormonto_TextChanged(sender As Object, e As EventArgs) Handles txt_pormonto.TextChanged
        Try
            If sender.ContainsFocus Then
                If IsNumeric(sender.Text) Then
                    ' The field is set first and overwritten below if the amount gets capped.
                    MontoDescuento = CDec(sender.Text)
                    Select Case Caso
                        Case "1"
                            If Btn_PorLinea.Checked Then
                                ' The per-line cap is Precio × Cantidad of the current row. The
                                ' percentage is amount × 100 / line total, passed to
                                ' Globales.Picardecimales with 2. With Precio 10 and Cantidad 3,
                                ' an amount of 6 gives 20, and 45 is capped to 30.00, giving 100.
                                If CDec(sender.Text) > CDec(Frm_Main.grd_articulos.CurrentRow.Cells("Precio").Value * Frm_Main.grd_articulos.CurrentRow.Cells("Cantidad").Value) Then
                                    sender.Text = FormatNumber(CDec(Frm_Main.grd_articulos.CurrentRow.Cells("Precio").Value * Frm_Main.grd_articulos.CurrentRow.Cells("Cantidad").Value), 2)
                                    MontoDescuento = CDec(sender.Text)
                                End If
                                PorcDescuento = Globales.Picardecimales(CDec(sender.Text) * 100 / CDec(Frm_Main.grd_articulos.CurrentRow.Cells("Precio").Value * Frm_Main.grd_articulos.CurrentRow.Cells("Cantidad").Value), 2)
                            Else
                                ' The whole-document cap is the sum of TotalLinea in table 1 of
                                ' the document's DataSet, not the subtotal box the percentage
                                ' handler uses. An empty table gives 0, and the division below
                                ' then throws and is swallowed, leaving the other boxes unchanged.
                                Dim sumafact As Decimal = 0
                                sumafact = (From c In Frm_Main.DatosFactura.Tables(1) Select CDec(c.Field(Of Decimal)("TotalLinea"))).Sum()
                                If CDec(sender.Text) > sumafact Then
                                    ' The capping assignment re-enters this handler with the total
                                    ' before the outer call continues.
                                    sender.Text = sumafact
                                    MontoDescuento = CDec(sender.Text)
                                End If
                                PorcDescuento = CDec(FormatNumber((CDec(sender.Text) / sumafact) * 100, 2))
                                ' Convert.ToInt32 on a Decimal rounds half to even, like CInt in
                                ' the percentage handler.
                                desctemp = Convert.ToInt32(PorcDescuento)
                            End If

                        Case "2"
                            If Btn_PorLinea.Checked Then
                                If CDec(sender.Text) > CDec(Frm_Cotizacion.Grd_Articulos.CurrentRow.Cells("Precio").Value * Frm_Cotizacion.Grd_Articulos.CurrentRow.Cells("Cantidad").Value) Then
                                    ' Here the cap is written unformatted, whereas the invoice
                                    ' path formats it to two decimals.
                                    sender.Text = CDec(Frm_Cotizacion.Grd_Articulos.CurrentRow.Cells("Precio").Value * Frm_Cotizacion.Grd_Articulos.CurrentRow.Cells("Cantidad").Value)
                                    MontoDescuento = CDec(sender.Text)
                                End If
                                PorcDescuento = Globales.Picardecimales(CDec(sender.Text) * 100 / CDec(Frm_Cotizacion.Grd_Articulos.CurrentRow.Cells("Precio").Value * Frm_Cotizacion.Grd_Articulos.CurrentRow.Cells("Cantidad").Value), 2)
                            Else
                                Dim sumafact As Decimal = 0
                                ' The quotation sums come from DatosCotizacion, table 1.
                                sumafact = (From c In Frm_Cotizacion.DatosCotizacion.Tables(1) Select CDec(c.Field(Of Decimal)("TotalLinea"))).Sum()
                                If CDec(sender.Text) > sumafact Then
                                    sender.Text = sumafact
                                    MontoDescuento = CDec(sender.Text)
                                End If
                                PorcDescuento = CDec(FormatNumber((CDec(sender.Text) / sumafact) * 100, 2))
                                desctemp = Convert.ToInt32(PorcDescuento)
                            End If

                        Case "3"
                            If Btn_PorLinea.Checked Then
                                If CDec(sender.Text) > CDec(Frm_NotaDeEntrega.grd_articulos.CurrentRow.Cells("Precio").Value * Frm_NotaDeEntrega.grd_articulos.CurrentRow.Cells("Cantidad").Value) Then
                                    sender.Text = CDec(Frm_NotaDeEntrega.grd_articulos.CurrentRow.Cells("Precio").Value * Frm_NotaDeEntrega.grd_articulos.CurrentRow.Cells("Cantidad").Value)
                                    MontoDescuento = CDec(sender.Text)
                                End If
                                PorcDescuento = Globales.Picardecimales(CDec(sender.Text) * 100 / CDec(Frm_NotaDeEntrega.grd_articulos.CurrentRow.Cells("Precio").Value * Frm_NotaDeEntrega.grd_articulos.CurrentRow.Cells("Cantidad").Value), 2)

                            Else
                                Dim sumafact As Decimal = 0
                                ' The delivery note sums come from DatosNotaEntrega, table 1.
                                sumafact = (From c In Frm_NotaDeEntrega.DatosNotaEntrega.Tables(1) Select CDec(c.Field(Of Decimal)("TotalLinea"))).Sum()
                                If CDec(sender.Text) > sumafact Then
                                    sender.Text = CDec(sumafact)
                                    MontoDescuento = CDec(sender.Text)
                                End If
                                PorcDescuento = CDec(FormatNumber((CDec(sender.Text) / sumafact) * 100, 2))
                                desctemp = Convert.ToInt32(PorcDescuento)
                            End If

                        Case "4"
                            If Btn_PorLinea.Checked Then
                                If CDec(sender.Text) > CDec(Frm_NotaDebito.grd_articulos.CurrentRow.Cells("Precio").Value * Frm_NotaDebito.grd_articulos.CurrentRow.Cells("Cantidad").Value) Then
                                    sender.Text = CDec(Frm_NotaDebito.grd_articulos.CurrentRow.Cells("Precio").Value * Frm_NotaDebito.grd_articulos.CurrentRow.Cells("Cantidad").Value)
                                    MontoDescuento = CDec(sender.Text)
                                End If
                                PorcDescuento = Globales.Picardecimales(CDec(sender.Text) * 100 / CDec(Frm_NotaDebito.grd_articulos.CurrentRow.Cells("Precio").Value * Frm_NotaDebito.grd_articulos.CurrentRow.Cells("Cantidad").Value), 2)
                            Else
                                Dim sumafact As Decimal = 0
                                ' The debit note DataSet is read by its table named LINE instead
                                ' of by index 1.
                                sumafact = (From c In Frm_NotaDebito.DatosNotaDebito.Tables("LINE") Select CDec(c.Field(Of Decimal)("TotalLinea"))).Sum()

                                If CDec(sender.Text) > sumafact Then
                                    sender.Text = sumafact
                                    MontoDescuento = CDec(sender.Text)
                                End If
                                PorcDescuento = CDec(FormatNumber((CDec(sender.Text) / sumafact) * 100, 2))
                                desctemp = Convert.ToInt32(PorcDescuento)
                            End If
                    End Select

                    ' The USD amount is derived from the possibly capped local amount and stays
                    ' unrounded.
                    MontoDescuentoUsd = MontoDescuento / ConfigPOS.TasaCambio.TasaUsd

                    txt_porc.Text = FormatNumber(PorcDescuento, 2)
                    txt_pormonto_usd.Text = FormatNumber(MontoDescuentoUsd, 2)
                Else
                    PorcDescuento = 0
                    MontoDescuento = 0
                    MontoDescuentoUsd = 0
                    sender.Text = 0
                    txt_porc.Text = FormatNumber(PorcDescuento, 2)
                    txt_pormonto_usd.Text = FormatNumber(MontoDescuentoUsd, 2)

                End If
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' The USD amount drives the others. The local amount is the USD value times the rate, and the
    ''' percentage is taken from that local amount rounded to two decimals.
    ''' </summary>
    Private Sub txt_pormonto_usd_TextChanged(sender As Object, e As EventArgs) Handles txt_pormonto_usd.TextChanged
        Try
            If sender.ContainsFocus Then
                If IsNumeric(sender.Text) Then
                    MontoDescuentoUsd = CDec(sender.Text)
                    ' The local amount is recomputed from USD at the current rate before any cap:
                    ' 2.50 USD at TasaUsd 40 gives 100.00.
                    MontoDescuento = MontoDescuentoUsd * ConfigPOS.TasaCambio.TasaUsd
                    Select Case Caso
                        Case "1"
                            If Btn_PorLinea.Checked Then
                                ' The per-line cap is PrecioUsd × Cantidad. When it is exceeded,
                                ' the local amount becomes Precio × Cantidad rather than the
                                ' converted value. With PrecioUsd 2, Cantidad 5, Precio 80 and
                                ' TasaUsd 40, typing 3 gives a local 120 and a percentage of 120 ×
                                ' 100 / 400 = 30.
                                If CDec(sender.Text) > CDec(Frm_Main.grd_articulos.CurrentRow.Cells("PrecioUsd").Value * Frm_Main.grd_articulos.CurrentRow.Cells("Cantidad").Value) Then
                                    sender.Text = FormatNumber(CDec(Frm_Main.grd_articulos.CurrentRow.Cells("PrecioUsd").Value * Frm_Main.grd_articulos.CurrentRow.Cells("Cantidad").Value), 2)
                                    MontoDescuento = CDec(Frm_Main.grd_articulos.CurrentRow.Cells("Precio").Value * Frm_Main.grd_articulos.CurrentRow.Cells("Cantidad").Value)
                                End If
                                PorcDescuento = Globales.Picardecimales(FormatNumber(MontoDescuento, 2) * 100 / CDec(Frm_Main.grd_articulos.CurrentRow.Cells("Precio").Value * Frm_Main.grd_articulos.CurrentRow.Cells("Cantidad").Value), 2)
                            Else
                                ' Whole-document mode compares against the TotalLineaUsd sum. When
                                ' it caps, it sets the local amount to the TotalLinea sum, so the
                                ' percentage becomes 100 whenever that sum has at most two
                                ' decimals.
                                Dim sumafact As Decimal = 0
                                sumafact = (From c In Frm_Main.DatosFactura.Tables(1) Select CDec(c.Field(Of Decimal)("TotalLinea"))).Sum()

                                Dim sumafactUsd As Decimal = 0
                                sumafactUsd = (From c In Frm_Main.DatosFactura.Tables(1) Select CDec(c.Field(Of Decimal)("TotalLineaUsd"))).Sum()
                                If CDec(sender.Text) > sumafactUsd Then
                                    sender.Text = sumafactUsd
                                    MontoDescuentoUsd = CDec(sender.Text)
                                    MontoDescuento = sumafact
                                End If
                                ' The local amount is rounded to two decimals before the division,
                                ' so the percentage follows the displayed local amount.
                                PorcDescuento = CDec(FormatNumber((FormatNumber(MontoDescuento, 2) / sumafact) * 100, 2))
                                desctemp = Convert.ToInt32(PorcDescuento)
                            End If

                        Case "2"
                            If Btn_PorLinea.Checked Then
                                If CDec(sender.Text) > (CDec(Frm_Cotizacion.Grd_Articulos.CurrentRow.Cells("PrecioUsd").Value) * Frm_Cotizacion.Grd_Articulos.CurrentRow.Cells("Cantidad").Value) Then
                                    sender.Text = FormatNumber((CDec(Frm_Cotizacion.Grd_Articulos.CurrentRow.Cells("PrecioUsd").Value) * Frm_Cotizacion.Grd_Articulos.CurrentRow.Cells("Cantidad").Value), 2)
                                    MontoDescuento = CDec(CDec(Frm_Cotizacion.Grd_Articulos.CurrentRow.Cells("Precio").Value) * Frm_Cotizacion.Grd_Articulos.CurrentRow.Cells("Cantidad").Value)
                                End If
                                PorcDescuento = Globales.Picardecimales(FormatNumber(MontoDescuento, 2) * 100 / CDec(Frm_Cotizacion.Grd_Articulos.CurrentRow.Cells("Precio").Value * Frm_Cotizacion.Grd_Articulos.CurrentRow.Cells("Cantidad").Value), 2)
                            Else
                                Dim sumafact As Decimal = 0
                                ' Quotation sums in both currencies come from DatosCotizacion,
                                ' table 1.
                                sumafact = (From c In Frm_Cotizacion.DatosCotizacion.Tables(1) Select CDec(c.Field(Of Decimal)("TotalLinea"))).Sum()

                                Dim sumafactUsd As Decimal = 0
                                sumafactUsd = (From c In Frm_Cotizacion.DatosCotizacion.Tables(1) Select CDec(c.Field(Of Decimal)("TotalLineaUsd"))).Sum()
                                If CDec(sender.Text) > sumafactUsd Then
                                    sender.Text = sumafactUsd
                                    MontoDescuentoUsd = CDec(sender.Text)
                                    MontoDescuento = sumafact
                                End If
                                PorcDescuento = CDec(FormatNumber((FormatNumber(MontoDescuento, 2) / sumafact) * 100, 2))
                                desctemp = Convert.ToInt32(PorcDescuento)
                            End If

                        Case "3"
                            If Btn_PorLinea.Checked Then
                                If CDec(sender.Text) > (CDec(Frm_NotaDeEntrega.grd_articulos.CurrentRow.Cells("PrecioUsd").Value) * Frm_NotaDeEntrega.grd_articulos.CurrentRow.Cells("Cantidad").Value) Then
                                    sender.Text = FormatNumber((CDec(Frm_NotaDeEntrega.grd_articulos.CurrentRow.Cells("PrecioUsd").Value) * Frm_NotaDeEntrega.grd_articulos.CurrentRow.Cells("Cantidad").Value), 2)
                                    MontoDescuento = CDec(CDec(Frm_NotaDeEntrega.grd_articulos.CurrentRow.Cells("Precio").Value) * Frm_NotaDeEntrega.grd_articulos.CurrentRow.Cells("Cantidad").Value)
                                End If
                                PorcDescuento = Globales.Picardecimales(FormatNumber(MontoDescuento, 2) * 100 / CDec(Frm_NotaDeEntrega.grd_articulos.CurrentRow.Cells("Precio").Value * Frm_NotaDeEntrega.grd_articulos.CurrentRow.Cells("Cantidad").Value), 2)
                            Else
                                Dim sumafact As Decimal = 0
                                sumafact = (From c In Frm_NotaDeEntrega.DatosNotaEntrega.Tables(1) Select CDec(c.Field(Of Decimal)("TotalLinea"))).Sum()

                                Dim sumafactUsd As Decimal = 0
                                ' Delivery note sums in both currencies come from
                                ' DatosNotaEntrega, table 1.
                                sumafactUsd = (From c In Frm_NotaDeEntrega.DatosNotaEntrega.Tables(1) Select CDec(c.Field(Of Decimal)("TotalLineaUsd"))).Sum()
                                If CDec(sender.Text) > sumafactUsd Then
                                    sender.Text = sumafactUsd
                                    MontoDescuentoUsd = CDec(sender.Text)
                                    MontoDescuento = sumafact
                                End If
                                PorcDescuento = CDec(FormatNumber((FormatNumber(MontoDescuento, 2) / sumafact) * 100, 2))
                                desctemp = Convert.ToInt32(PorcDescuento)
                            End If

                        Case "4"
                            If Btn_PorLinea.Checked Then
                                If CDec(sender.Text) > (CDec(Frm_NotaDebito.grd_articulos.CurrentRow.Cells("PrecioUsd").Value) * Frm_NotaDebito.grd_articulos.CurrentRow.Cells("Cantidad").Value) Then
                                    sender.Text = FormatNumber((CDec(Frm_NotaDebito.grd_articulos.CurrentRow.Cells("PrecioUsd").Value) * Frm_NotaDebito.grd_articulos.CurrentRow.Cells("Cantidad").Value), 2)
                                    MontoDescuento = CDec(CDec(Frm_NotaDebito.grd_articulos.CurrentRow.Cells("Precio").Value) * Frm_NotaDebito.grd_articulos.CurrentRow.Cells("Cantidad").Value)
                                End If
                                PorcDescuento = Globales.Picardecimales(FormatNumber(MontoDescuento, 2) * 100 / CDec(Frm_NotaDebito.grd_articulos.CurrentRow.Cells("Precio").Value * Frm_NotaDebito.grd_articulos.CurrentRow.Cells("Cantidad").Value), 2)
                            Else
                                Dim sumafactt As Decimal = 0
                                ' The debit note again reads the LINE table for both sums.
                                sumafactt = (From c In Frm_NotaDebito.DatosNotaDebito.Tables("LINE") Select CDec(c.Field(Of Decimal)("TotalLinea"))).Sum()

                                Dim sumafactUsd As Decimal = 0
                                sumafactUsd = (From c In Frm_NotaDebito.DatosNotaDebito.Tables("LINE") Select CDec(c.Field(Of Decimal)("TotalLineaUsd"))).Sum()
                                If CDec(sender.Text) > sumafactUsd Then
                                    sender.Text = sumafactUsd
                                    MontoDescuentoUsd = CDec(sender.Text)
                                    MontoDescuento = sumafactt
                                End If
                                PorcDescuento = CDec(FormatNumber((FormatNumber(MontoDescuento, 2) / sumafactt) * 100, 2))
                                desctemp = Convert.ToInt32(PorcDescuento)
                            End If

                    End Select


                    ' Both other boxes are refreshed, while MontoDescuentoUsd keeps the typed or
                    ' capped USD value.
                    txt_porc.Text = FormatNumber(PorcDescuento, 2)
                    txt_pormonto.Text = FormatNumber(MontoDescuento, 2)
                Else
                    ' Non-numeric input zeroes all fields and boxes, as in the other two handlers.
                    PorcDescuento = 0
                    MontoDescuento = 0
                    MontoDescuentoUsd = 0
                    sender.Text = 0
                    txt_porc.Text = FormatNumber(PorcDescuento, 2)
                    txt_pormonto.Text = FormatNumber(MontoDescuentoUsd, 2)

                End If
            End If
        Catch
        End Try
    End Sub

#End Region

End Class
