' Runs the loyalty discount dialog for either the open invoice (Caso "1", reading and writing
' Frm_Main) or the open quotation (any other Caso in the edit and apply handlers, reading and
' writing Frm_Cotizacion). Load pulls the customer's base loyalty percentage, the current
' additional percentage and the accumulated points from the caller form, then fills every box from
' the sum of the caller's LINE table. Four linked boxes (additional percentage, local amount, USD
' amount, points to spend) each recompute the other three when the user edits them. The loyalty
' settings row in Globales.DatosFidelizacion supplies the points-to-percentage ratio. Apply checks
' that row's maximum and the customer's points before writing the percentage and spent points back
' to the caller and recalculating its totals.
Imports KLK_ComponentesVisuales
Imports KLK_ComponentesVisuales.Buttons.RJButton

Public Class Frm_DescuentoFidelizacion
    ''' <summary>
    ''' Selects the caller: "1" means the invoice in Frm_Main and "2" the quotation in
    ''' Frm_Cotizacion. It must be set before the form loads, because Load fills nothing for any
    ''' other value. In the edit and apply handlers, any value other than "1" is routed to
    ''' Frm_Cotizacion.
    ''' </summary>
    Public Caso As String
    ''' <summary>
    ''' Filled in Load from the caller's customer row, rounded to 4 decimals, and 0 when there is no
    ''' customer row; Apply compares it with the points the chosen percentage would cost.
    ''' </summary>
    Dim PuntosAcumuladosCliente As Decimal = 0
    ''' <summary>
    ''' Base loyalty percentage of the customer. It is added to the additional percentage in every
    ''' "total discount" box, but Apply never sends it back to the caller.
    ''' </summary>
    Dim PorcDescFidelizacionCliente As Decimal = 0
    ''' <summary>
    ''' Points the current additional percentage costs. It is recomputed by each edit handler and,
    ''' in the points box, copied from the typed text.
    ''' </summary>
    Public PtosFidelizacionConsumidos As Decimal = 0
    ''' <summary>
    ''' Additional percentage chosen in this dialog, kept in 0..100 by the edit handlers; Apply
    ''' validates and writes back this field, not the text of Txt_PorcDescAdicional.
    ''' </summary>
    Public PorcDescAdicionalFidelizacion As Decimal = 0
    ''' <summary>
    ''' Additional discount in local currency, kept in step with the additional percentage by the
    ''' edit handlers. MontoDescuentoUsd holds the same discount in USD.
    ''' </summary>
    Public MontoDescuento As Decimal = 0
    Public MontoDescuentoUsd As Decimal = 0

    Private Sub Frm_DescuentoFidelizacion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)
        Try
            ' Reads the base percentage from the loyalty settings only when the first row exists
            ' and its DescuentoFidelidad flag is true. For Caso "1" and "2" the branches below
            ' replace this value with the caller's own, so it remains only for other Caso values.
            If Globales.DatosFidelizacion.Tables.Count > 0 AndAlso Globales.DatosFidelizacion.Tables(0).Rows.Count > 0 AndAlso CBool(Globales.DatosFidelizacion.Tables(0).Rows(0)("DescuentoFidelidad")) Then
                PorcDescFidelizacionCliente = CDec(Globales.DatosFidelizacion.Tables(0).Rows(0)("PorcDescuentoFidelidad"))
            Else
                PorcDescFidelizacionCliente = 0
            End If

            Select Case Caso
                Case "1"
                    PorcDescFidelizacionCliente = Frm_Main.PorcDescFidelizacionCliente
                    PorcDescAdicionalFidelizacion = Frm_Main.PorcDescAdicionalFidelizacion
                    Txt_PorcDescFidelidad.Text = FormatNumber(PorcDescFidelizacionCliente, 2)
                    Txt_PorcDescAdicional.Text = FormatNumber(PorcDescAdicionalFidelizacion, 2)
                    ' Points equal percentage divided by the percent-per-point ratio, and that
                    ' ratio is PorcDescPorCadaXPtosCanjeado / PorCadaXPtosCanjeado rounded to 4
                    ' decimals. With settings 1 and 100 the ratio is 0.01, so a 5% additional
                    ' discount shows 500.00 points. The same formula appears in every handler
                    ' below and must stay identical everywhere.
                    Txt_PtosAGastar.Text = FormatNumber(PorcDescAdicionalFidelizacion / Math.Round((Globales.DatosFidelizacion.Tables(0).Rows(0)("PorcDescPorCadaXPtosCanjeado") / Globales.DatosFidelizacion.Tables(0).Rows(0)("PorCadaXPtosCanjeado")), 4), 2)
                    Txt_TotalPorcDescuento.Text = FormatNumber(PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion, 2)

                    If Frm_Main.DatosCliente.Tables.Count > 0 AndAlso Frm_Main.DatosCliente.Tables(0).Rows.Count > 0 Then
                        ' The points shown keep 4 decimals, the same precision used for the
                        ' comparison in Apply.
                        PuntosAcumuladosCliente = Math.Round(Frm_Main.DatosCliente.Tables(0).Rows(0)("PtosAcumulados"), 4)
                        Txt_PtosFidelidad.Text = FormatNumber(Frm_Main.DatosCliente.Tables(0).Rows(0)("PtosAcumulados"), 4)
                    Else
                        PuntosAcumuladosCliente = 0
                        Txt_PtosFidelidad.Text = FormatNumber(0, 2)
                    End If

                    ' The discount base is the sum of the LINE rows' totals after their own
                    ' discounts, summed separately in local currency and in USD. Field(Of Decimal)
                    ' throws on a DBNull cell, and the outer Catch then leaves the remaining boxes
                    ' as they were.
                    Dim TotalFactura As Decimal = (From s In Frm_Main.DatosFactura.Tables("LINE") Select s.Field(Of Decimal)("TotalLineaDespDesc")).Sum()
                    Dim TotalFacturaUsd As Decimal = (From s In Frm_Main.DatosFactura.Tables("LINE") Select s.Field(Of Decimal)("TotalLineaDespDescUsd")).Sum()


                    ' Base loyalty amount is total × base % / 100, rounded to 2 decimals. For
                    ' example, a total of 250.00 at 4% gives 10.00.
                    Txt_MontoBaseFidelidad.Text = FormatNumber(Math.Round(TotalFactura * (PorcDescFidelizacionCliente / 100), 2), 2)
                    Txt_MontoBaseFidelidadUsd.Text = FormatNumber(Math.Round(TotalFacturaUsd * (PorcDescFidelizacionCliente / 100), 2), 2)

                    ' Amount of the additional percentage alone. It is also read back into
                    ' MontoDescuento after the Select.
                    Txt_Monto.Text = FormatNumber(Math.Round(TotalFactura * (PorcDescAdicionalFidelizacion / 100), 2), 2)
                    Txt_MontoUsd.Text = FormatNumber(Math.Round(TotalFacturaUsd * (PorcDescAdicionalFidelizacion / 100), 2), 2)

                    ' On opening, the total discount shown is the sum of the per-line
                    ' MontoDescuentoFidel values already stored on the document. After any edit,
                    ' the handlers recompute it as total × (base + additional) / 100.
                    Txt_TotalDescuento.Text = FormatNumber((From s In Frm_Main.DatosFactura.Tables("LINE") Select s.Field(Of Decimal)("MontoDescuentoFidel")).Sum(), 2)
                    Txt_TotalDescuentoUsd.Text = FormatNumber((From s In Frm_Main.DatosFactura.Tables("LINE") Select s.Field(Of Decimal)("MontoDescuentoFidelUsd")).Sum(), 2)


                Case "2"

                    ' Same sequence as Caso "1", but reading from the quotation form and its
                    ' DatosCotizacion dataset.
                    PorcDescFidelizacionCliente = Frm_Cotizacion.PorcDescFidelizacionCliente
                    PorcDescAdicionalFidelizacion = Frm_Cotizacion.PorcDescAdicionalFidelizacion
                    Txt_PorcDescFidelidad.Text = FormatNumber(PorcDescFidelizacionCliente, 2)
                    Txt_PorcDescAdicional.Text = FormatNumber(PorcDescAdicionalFidelizacion, 2)
                    Txt_PtosAGastar.Text = FormatNumber(PorcDescAdicionalFidelizacion / Math.Round((Globales.DatosFidelizacion.Tables(0).Rows(0)("PorcDescPorCadaXPtosCanjeado") / Globales.DatosFidelizacion.Tables(0).Rows(0)("PorCadaXPtosCanjeado")), 4), 2)
                    Txt_TotalPorcDescuento.Text = FormatNumber(PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion, 2)


                    ' The two nested checks give the same result as the single AndAlso test in
                    ' Caso "1": no table or no row means 0 points.
                    If Frm_Cotizacion.DatosCliente.Tables.Count > 0 Then
                        If Frm_Cotizacion.DatosCliente.Tables(0).Rows.Count > 0 Then
                            PuntosAcumuladosCliente = Math.Round(Frm_Cotizacion.DatosCliente.Tables(0).Rows(0)("PtosAcumulados"), 4)
                            Txt_PtosFidelidad.Text = FormatNumber(Frm_Cotizacion.DatosCliente.Tables(0).Rows(0)("PtosAcumulados"), 4)
                        Else
                            PuntosAcumuladosCliente = 0
                            Txt_PtosFidelidad.Text = FormatNumber(0, 2)
                        End If
                    Else
                        PuntosAcumuladosCliente = 0
                        Txt_PtosFidelidad.Text = FormatNumber(0, 2)
                    End If

                    Dim TotalFactura As Decimal = (From s In Frm_Cotizacion.DatosCotizacion.Tables("LINE") Select s.Field(Of Decimal)("TotalLineaDespDesc")).Sum()
                    Dim TotalFacturaUsd As Decimal = (From s In Frm_Cotizacion.DatosCotizacion.Tables("LINE") Select s.Field(Of Decimal)("TotalLineaDespDescUsd")).Sum()


                    Txt_MontoBaseFidelidad.Text = FormatNumber(Math.Round(TotalFactura * (PorcDescFidelizacionCliente / 100), 2), 2)
                    Txt_MontoBaseFidelidadUsd.Text = FormatNumber(Math.Round(TotalFacturaUsd * (PorcDescFidelizacionCliente / 100), 2), 2)

                    Txt_Monto.Text = FormatNumber(Math.Round(TotalFactura * (PorcDescAdicionalFidelizacion / 100), 2), 2)
                    Txt_MontoUsd.Text = FormatNumber(Math.Round(TotalFacturaUsd * (PorcDescAdicionalFidelizacion / 100), 2), 2)


                    Txt_TotalDescuento.Text = FormatNumber((From s In Frm_Cotizacion.DatosCotizacion.Tables("LINE") Select s.Field(Of Decimal)("MontoDescuentoFidel")).Sum(), 2)
                    Txt_TotalDescuentoUsd.Text = FormatNumber((From s In Frm_Cotizacion.DatosCotizacion.Tables("LINE") Select s.Field(Of Decimal)("MontoDescuentoFidelUsd")).Sum(), 2)

                Case Else

            End Select

            ' Converts the displayed, formatted text back to Decimal, so the starting amounts
            ' match exactly what the boxes show. With an unrecognised Caso, Txt_Monto is never
            ' filled and this conversion fails into the empty Catch.
            MontoDescuento = Txt_Monto.Text
            MontoDescuentoUsd = Txt_MontoUsd.Text

        Catch ex As Exception

        End Try

        ' Places the cursor in the additional percentage box with its text selected, so typing
        ' replaces the value. Because this box has focus, its TextChanged handler is the one that
        ' reacts first.
        Txt_PorcDescAdicional.Focus()
        Txt_PorcDescAdicional.SelectAll()

    End Sub

    ''' <summary>
    ''' Keyboard shortcuts for the whole form: F3 acts as Apply, and Escape closes without writing
    ''' anything back to the caller.
    ''' </summary>
    Private Sub Frm_DescuentoFidelizacion_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F3
                btn_aplicar.PerformClick()
            Case Keys.Escape
                Me.Close()
                ' Escape closes only this form. Unlike Cancel, it leaves Frm_Opciones open.
                Me.Dispose()

        End Select
    End Sub

    Private Sub Btn_Aplicar_Click(sender As Object, e As EventArgs) Handles btn_aplicar.Click
        Try
            ' Continues only when the percentage text is non-numeric or below 100, so a value of
            ' exactly 100 lands on the "greater than allowed" message at the end. The checks that
            ' follow use the PorcDescAdicionalFidelizacion field rather than the text.
            If Not IsNumeric(Txt_PorcDescAdicional.Text) OrElse CDec(Txt_PorcDescAdicional.Text) < 100 Then
                If Caso = "1" Then
                    If Globales.DatosFidelizacion.Tables.Count > 0 Then
                        If Globales.DatosFidelizacion.Tables(0).Rows.Count > 0 Then
                            ' The limit comes from MaxPorcDescAdicional in the first loyalty
                            ' settings row. On failure the form stays open so the user can correct
                            ' the value.
                            If PorcDescAdicionalFidelizacion > Globales.DatosFidelizacion.Tables(0).Rows(0)("MaxPorcDescAdicional") Then
                                FrmMensaje_SoloAceptar.Show("El porcentaje de descuento adicional exede el maximo permitido, Porc.Max. " & FormatNumber(Globales.DatosFidelizacion.Tables(0).Rows(0)("MaxPorcDescAdicional"), 2), "Informacion del Sistema")
                                Exit Sub
                            ElseIf PuntosAcumuladosCliente < PorcDescAdicionalFidelizacion / Math.Round((Globales.DatosFidelizacion.Tables(0).Rows(0)("PorcDescPorCadaXPtosCanjeado") / Globales.DatosFidelizacion.Tables(0).Rows(0)("PorCadaXPtosCanjeado")), 4) Then
                                FrmMensaje_SoloAceptar.Show("Puntos Insuficientes", "Informacion del Sistema")
                                Exit Sub
                            End If
                        Else
                            ' With no loyalty settings row, Apply returns silently and writes
                            ' nothing, since neither the limit nor the ratio can be evaluated.
                            Exit Sub
                        End If
                    Else
                        Exit Sub
                    End If

                    ' Hands the result to the invoice form. SumaFactura is then called so the
                    ' invoice totals reflect the new percentage and the spent points.
                    Frm_Main.PorcDescAdicionalFidelizacion = PorcDescAdicionalFidelizacion
                    Frm_Main.PuntosGastados = PorcDescAdicionalFidelizacion / (Math.Round((Globales.DatosFidelizacion.Tables(0).Rows(0)("PorcDescPorCadaXPtosCanjeado") / Globales.DatosFidelizacion.Tables(0).Rows(0)("PorCadaXPtosCanjeado")), 4))
                    Frm_Main.SumaFactura()
                    Try
                        If Frm_Visor.Created = True Then
                            ' Refreshes the customer display with the new totals and the grid's
                            ' current row. The inner Try makes sure a failure here, such as no
                            ' current row, does not stop the dialogs from closing below.
                            Frm_Visor.Mostrar(RemCurSymbol(Frm_Main.txt_total.Text), RemCurSymbol(Frm_Main.Txt_TotalUSD.Text), CStr(Frm_Main.grd_articulos.CurrentRow.Cells("CodArticulo").Value), CStr(Frm_Main.grd_articulos.CurrentRow.Cells("Descripcion").Value), CDec(Frm_Main.grd_articulos.CurrentRow.Cells("Precio").Value), Frm_Main.grd_articulos.CurrentRow.Index, "")
                        End If

                    Catch ex As Exception
                    End Try


                Else
                    If Globales.DatosFidelizacion.Tables.Count > 0 Then
                        If Globales.DatosFidelizacion.Tables(0).Rows.Count > 0 Then
                            If PorcDescAdicionalFidelizacion > Globales.DatosFidelizacion.Tables(0).Rows(0)("MaxPorcDescAdicional") Then
                                FrmMensaje_SoloAceptar.Show("El porcentaje de descuento adicional exede el maximo permitido, Porc.Max. " & FormatNumber(Globales.DatosFidelizacion.Tables(0).Rows(0)("MaxPorcDescAdicional"), 2), "Informacion del Sistema")
                                Exit Sub
                            ElseIf PuntosAcumuladosCliente < PorcDescAdicionalFidelizacion / Math.Round((Globales.DatosFidelizacion.Tables(0).Rows(0)("PorcDescPorCadaXPtosCanjeado") / Globales.DatosFidelizacion.Tables(0).Rows(0)("PorCadaXPtosCanjeado")), 4) Then
                                FrmMensaje_SoloAceptar.Show("Puntos Insuficientes", "Informacion del Sistema")
                                Exit Sub
                            End If
                        Else
                            Exit Sub
                        End If
                    Else
                        Exit Sub
                    End If

                    ' Same hand-off for the quotation. SumaCotizacion recalculates its totals;
                    ' there is no customer display for quotations.
                    Frm_Cotizacion.PorcDescAdicionalFidelizacion = PorcDescAdicionalFidelizacion
                    Frm_Cotizacion.PuntosGastados = PorcDescAdicionalFidelizacion / (Math.Round((Globales.DatosFidelizacion.Tables(0).Rows(0)("PorcDescPorCadaXPtosCanjeado") / Globales.DatosFidelizacion.Tables(0).Rows(0)("PorCadaXPtosCanjeado")), 4))
                    Frm_Cotizacion.SumaCotizacion()

                End If

                ' After a successful apply, both this dialog and Frm_Opciones, the form it was
                ' opened from, are closed and this one is disposed.
                Frm_Opciones.Close()
                Me.Close()
                Me.Dispose()

            Else
                FrmMensaje_SoloAceptar.Show("El descuento que se desea aplicar es mayor al permitido", "Informacion del Sistema")

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Closes both dialogs without touching the caller. Any values typed here are discarded,
    ''' because only Apply writes back.
    ''' </summary>
    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Frm_Opciones.Close()
        Me.Close()
        Me.Dispose()

    End Sub

    Private Sub Txt_PorcDescAdicional_Click(sender As Object, e As EventArgs) Handles Txt_PorcDescAdicional.Click
        Txt_PorcDescAdicional.SelectAll()
    End Sub

    Private Sub Txt_PorcDescAdicional_GotFocus(sender As Object, e As EventArgs) Handles Txt_PorcDescAdicional.GotFocus
        Txt_PorcDescAdicional.SelectAll()
    End Sub

    ''' <summary>
    ''' SoloNum filters the key first. Enter is consumed and moves the cursor to the local amount
    ''' box, so the next Enter there triggers Apply.
    ''' </summary>
    Private Sub Txt_PorcDescAdicional_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_PorcDescAdicional.KeyDown
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_Monto.Focus()
            Txt_Monto.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Passes every typed character to DecimalPointComa, the same as the other numeric boxes on
    ''' this form.
    ''' </summary>
    Private Sub Txt_PorcDescAdicional_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_PorcDescAdicional.KeyPress
        DecimalPointComa(sender, e)
    End Sub

    ''' <summary>
    ''' Editing the percentage drives the local amount, USD amount, totals and points boxes.
    ''' </summary>
    Private Sub Txt_PorcDescAdicional_TextChanged(sender As Object, e As EventArgs) Handles Txt_PorcDescAdicional.TextChanged
        Try
            ' Only the box that has focus reacts. Other boxes updated in code below fire their own
            ' TextChanged without focus and return at once, which keeps the linked boxes from
            ' updating each other in a loop.
            If sender.ContainsFocus = True Then
                If IsNumeric(sender.Text) Then
                    ' Caps the percentage at 100. Rewriting the text re-enters this handler with
                    ' "100.00", and the outer call then carries on using the capped value.
                    If CDec(sender.Text) > 100 Then
                        sender.Text = FormatNumber(100, 2)
                    End If

                    PorcDescAdicionalFidelizacion = CDec(sender.Text)

                    Dim TotalLinea As Decimal = 0
                    Dim TotalLineaUsd As Decimal = 0
                    If Caso = "1" Then
                        TotalLinea = (From s In Frm_Main.DatosFactura.Tables("LINE") Select s.Field(Of Decimal)("TotalLineaDespDesc")).Sum()
                        TotalLineaUsd = (From s In Frm_Main.DatosFactura.Tables("LINE") Select s.Field(Of Decimal)("TotalLineaDespDescUsd")).Sum()

                        ' Amounts are the two line-total sums times the percentage, each rounded
                        ' to 2 decimals. For example, 3% of 200.00 gives 6.00.
                        MontoDescuento = Math.Round(TotalLinea * (PorcDescAdicionalFidelizacion / 100), 2)
                        MontoDescuentoUsd = Math.Round(TotalLineaUsd * (PorcDescAdicionalFidelizacion / 100), 2)
                    Else
                        TotalLinea = (From s In Frm_Cotizacion.DatosCotizacion.Tables("LINE") Select s.Field(Of Decimal)("TotalLineaDespDesc")).Sum()
                        TotalLineaUsd = (From s In Frm_Cotizacion.DatosCotizacion.Tables("LINE") Select s.Field(Of Decimal)("TotalLineaDespDescUsd")).Sum()

                        MontoDescuento = Math.Round(TotalLinea * (PorcDescAdicionalFidelizacion / 100), 2)
                        MontoDescuentoUsd = Math.Round(TotalLineaUsd * (PorcDescAdicionalFidelizacion / 100), 2)
                    End If

                    Txt_Monto.Text = FormatNumber(MontoDescuento, 2)
                    Txt_MontoUsd.Text = FormatNumber(MontoDescuentoUsd, 2)

                    Txt_TotalPorcDescuento.Text = FormatNumber(PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion, 2)
                    ' Total discount uses base plus additional percentage, without Math.Round, so
                    ' only FormatNumber rounds it for display. For example, 200.00 × (5 + 3)%
                    ' gives 16.00.
                    Txt_TotalDescuento.Text = FormatNumber(TotalLinea * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100), 2)
                    Txt_TotalDescuentoUsd.Text = FormatNumber(TotalLineaUsd * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100), 2)

                    ' Recomputes the points cost with the shared ratio. A ratio that rounds to 0
                    ' throws, and the empty Catch then ends the handler.
                    PtosFidelizacionConsumidos = PorcDescAdicionalFidelizacion / Math.Round((Globales.DatosFidelizacion.Tables(0).Rows(0)("PorcDescPorCadaXPtosCanjeado") / Globales.DatosFidelizacion.Tables(0).Rows(0)("PorCadaXPtosCanjeado")), 4)
                    Txt_PtosAGastar.Text = FormatNumber(PtosFidelizacionConsumidos, 2)

                Else
                    ' Non-numeric text, such as an empty box while the user deletes, counts as 0%.
                    ' The text itself is left as typed.
                    PorcDescAdicionalFidelizacion = 0
                    Dim TotalLinea As Decimal = 0
                    Dim TotalLineaUsd As Decimal = 0

                    If Caso = "1" Then
                        TotalLinea = (From s In Frm_Main.DatosFactura.Tables("LINE") Select s.Field(Of Decimal)("TotalLineaDespDesc")).Sum()
                        TotalLineaUsd = (From s In Frm_Main.DatosFactura.Tables("LINE") Select s.Field(Of Decimal)("TotalLineaDespDescUsd")).Sum()

                    Else
                        TotalLinea = (From s In Frm_Cotizacion.DatosCotizacion.Tables("LINE") Select s.Field(Of Decimal)("TotalLineaDespDesc")).Sum()
                        TotalLineaUsd = (From s In Frm_Cotizacion.DatosCotizacion.Tables("LINE") Select s.Field(Of Decimal)("TotalLineaDespDescUsd")).Sum()

                    End If

                    MontoDescuento = Math.Round(TotalLinea * (PorcDescAdicionalFidelizacion / 100), 2)
                    MontoDescuentoUsd = Math.Round(TotalLineaUsd * (PorcDescAdicionalFidelizacion / 100), 2)

                    Txt_Monto.Text = FormatNumber(MontoDescuento, 2)
                    Txt_MontoUsd.Text = FormatNumber(MontoDescuentoUsd, 2)
                    Txt_TotalPorcDescuento.Text = FormatNumber(PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion, 2)
                    Txt_TotalDescuento.Text = FormatNumber(TotalLinea * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100), 2)
                    Txt_TotalDescuentoUsd.Text = FormatNumber(TotalLineaUsd * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100), 2)
                    PtosFidelizacionConsumidos = PorcDescAdicionalFidelizacion / Math.Round((Globales.DatosFidelizacion.Tables(0).Rows(0)("PorcDescPorCadaXPtosCanjeado") / Globales.DatosFidelizacion.Tables(0).Rows(0)("PorCadaXPtosCanjeado")), 4)
                    Txt_PtosAGastar.Text = FormatNumber(PtosFidelizacionConsumidos, 2)

                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub Txt_Monto_Click(sender As Object, e As EventArgs) Handles Txt_Monto.Click
        Txt_Monto.SelectAll()
    End Sub

    Private Sub Txt_Monto_GotFocus(sender As Object, e As EventArgs) Handles Txt_Monto.GotFocus
        Txt_Monto.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter in either amount box applies the discount straight away, while Enter in the percentage
    ''' and points boxes moves to this box.
    ''' </summary>
    Private Sub Txt_Monto_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Monto.KeyDown
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            btn_aplicar.PerformClick()
        End If
    End Sub

    Private Sub Txt_Monto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_Monto.KeyPress
        DecimalPointComa(sender, e)
    End Sub

    ''' <summary>
    ''' Editing the local amount derives the percentage from it, so the amount is the input and the
    ''' percentage is rounded.
    ''' </summary>
    Private Sub Txt_Monto_TextChanged(sender As Object, e As EventArgs) Handles Txt_Monto.TextChanged
        Try
            If sender.ContainsFocus = True Then
                If IsNumeric(sender.Text) Then
                    MontoDescuento = CDec(sender.Text)

                    Dim TotalLinea As Decimal = 0
                    Dim TotalLineaUsd As Decimal = 0

                    If Caso = "1" Then
                        TotalLinea = (From s In Frm_Main.DatosFactura.Tables("LINE") Select s.Field(Of Decimal)("TotalLineaDespDesc")).Sum()
                        TotalLineaUsd = (From s In Frm_Main.DatosFactura.Tables("LINE") Select s.Field(Of Decimal)("TotalLineaDespDescUsd")).Sum()

                        ' The discount cannot exceed the document total. Setting the text to the
                        ' total re-enters this handler, which then works out 100%.
                        If CDec(sender.Text) > TotalLinea Then
                            sender.Text = TotalLinea
                            MontoDescuento = CDec(sender.Text)
                        End If

                        ' Percentage = amount / total × 100, kept to 2 decimals through
                        ' FormatNumber. For example, 30.00 on 200.00 gives 15.00. An empty LINE
                        ' table makes the total 0, and the division throws into the Catch.
                        PorcDescAdicionalFidelizacion = FormatNumber((CDec(sender.Text) / TotalLinea) * 100, 2)
                    Else
                        TotalLinea = (From s In Frm_Cotizacion.DatosCotizacion.Tables("LINE") Select s.Field(Of Decimal)("TotalLineaDespDesc")).Sum()
                        TotalLineaUsd = (From s In Frm_Cotizacion.DatosCotizacion.Tables("LINE") Select s.Field(Of Decimal)("TotalLineaDespDescUsd")).Sum()

                        If CDec(sender.Text) > TotalLinea Then
                            sender.Text = TotalLinea
                            MontoDescuento = CDec(sender.Text)
                        End If

                        PorcDescAdicionalFidelizacion = FormatNumber((CDec(sender.Text) / TotalLinea) * 100, 2)
                    End If

                    ' The USD amount comes from the exchange rate, not from the USD line sums. For
                    ' example, 30.00 at a rate of 40 gives 0.75, so this box can differ from what
                    ' a percentage edit would show.
                    MontoDescuentoUsd = MontoDescuento / ConfigPOS.TasaCambio.TasaUsd
                    ' This box has no focus at this point, so its own handler does not recompute
                    ' from this rounded text.
                    Txt_PorcDescAdicional.Text = FormatNumber(PorcDescAdicionalFidelizacion, 2)
                    Txt_MontoUsd.Text = FormatNumber(MontoDescuentoUsd, 2)

                    Txt_TotalPorcDescuento.Text = FormatNumber(PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion, 2)
                    Txt_TotalDescuento.Text = FormatNumber(TotalLinea * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100), 2)
                    Txt_TotalDescuentoUsd.Text = FormatNumber(TotalLineaUsd * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100), 2)

                    PtosFidelizacionConsumidos = PorcDescAdicionalFidelizacion / Math.Round((Globales.DatosFidelizacion.Tables(0).Rows(0)("PorcDescPorCadaXPtosCanjeado") / Globales.DatosFidelizacion.Tables(0).Rows(0)("PorCadaXPtosCanjeado")), 4)
                    Txt_PtosAGastar.Text = FormatNumber(PtosFidelizacionConsumidos, 2)

                Else
                    PorcDescAdicionalFidelizacion = 0
                    MontoDescuento = 0
                    MontoDescuentoUsd = 0

                    ' Resets the text to 0 and re-enters this handler with a numeric value, and it
                    ' runs the numeric branch at 0 before this branch finishes.
                    sender.Text = 0

                    Txt_PorcDescAdicional.Text = FormatNumber(PorcDescAdicionalFidelizacion, 2)
                    Txt_MontoUsd.Text = FormatNumber(MontoDescuentoUsd, 2)

                    Dim TotalLinea As Decimal = 0
                    Dim TotalLineaUsd As Decimal = 0

                    If Caso = "1" Then
                        TotalLinea = (From s In Frm_Main.DatosFactura.Tables("LINE") Select s.Field(Of Decimal)("TotalLineaDespDesc")).Sum()
                        TotalLineaUsd = (From s In Frm_Main.DatosFactura.Tables("LINE") Select s.Field(Of Decimal)("TotalLineaDespDescUsd")).Sum()

                    Else
                        TotalLinea = (From s In Frm_Cotizacion.DatosCotizacion.Tables("LINE") Select s.Field(Of Decimal)("TotalLineaDespDesc")).Sum()
                        TotalLineaUsd = (From s In Frm_Cotizacion.DatosCotizacion.Tables("LINE") Select s.Field(Of Decimal)("TotalLineaDespDescUsd")).Sum()

                    End If

                    Txt_TotalPorcDescuento.Text = FormatNumber(PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion, 2)
                    Txt_TotalDescuento.Text = FormatNumber(TotalLinea * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100), 2)
                    Txt_TotalDescuentoUsd.Text = FormatNumber(TotalLineaUsd * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100), 2)
                    PtosFidelizacionConsumidos = PorcDescAdicionalFidelizacion / Math.Round((Globales.DatosFidelizacion.Tables(0).Rows(0)("PorcDescPorCadaXPtosCanjeado") / Globales.DatosFidelizacion.Tables(0).Rows(0)("PorCadaXPtosCanjeado")), 4)
                    Txt_PtosAGastar.Text = FormatNumber(PtosFidelizacionConsumidos, 2)
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Txt_MontoUsd_Click(sender As Object, e As EventArgs) Handles Txt_MontoUsd.Click
        Txt_MontoUsd.SelectAll()
    End Sub

    Private Sub Txt_MontoUsd_GotFocus(sender As Object, e As EventArgs) Handles Txt_MontoUsd.GotFocus
        Txt_MontoUsd.SelectAll()
    End Sub

    Private Sub Txt_MontoUsd_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_MontoUsd.KeyDown
        SoloNum(sender, e)

        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            btn_aplicar.PerformClick()
        End If
    End Sub

    Private Sub Txt_MontoUsd_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_MontoUsd.KeyPress
        DecimalPointComa(sender, e)
    End Sub

    ''' <summary>
    ''' Editing the USD amount converts it to local currency with the exchange rate, then derives
    ''' the percentage from the local amount.
    ''' </summary>
    Private Sub Txt_MontoUsd_TextChanged(sender As Object, e As EventArgs) Handles Txt_MontoUsd.TextChanged
        Try
            If sender.ContainsFocus = True Then
                If IsNumeric(sender.Text) Then
                    MontoDescuentoUsd = CDec(sender.Text)
                    ' For example, 2.50 USD at a rate of 40 gives 100.00 local. On a local total
                    ' of 400.00 that becomes 25.00%.
                    MontoDescuento = MontoDescuentoUsd * ConfigPOS.TasaCambio.TasaUsd

                    Dim TotalLinea As Decimal = 0
                    Dim TotalLineaUsd As Decimal = 0

                    If Caso = "1" Then
                        TotalLinea = (From s In Frm_Main.DatosFactura.Tables("LINE") Select s.Field(Of Decimal)("TotalLineaDespDesc")).Sum()
                        TotalLineaUsd = (From s In Frm_Main.DatosFactura.Tables("LINE") Select s.Field(Of Decimal)("TotalLineaDespDescUsd")).Sum()

                        ' When the USD amount exceeds the USD total, the text is capped and the
                        ' local amount is set to the full local total. The percentage therefore
                        ' comes out at exactly 100.
                        If CDec(sender.Text) > TotalLineaUsd Then
                            sender.Text = TotalLineaUsd
                            MontoDescuentoUsd = CDec(sender.Text)
                            MontoDescuento = TotalLinea

                        End If

                        PorcDescAdicionalFidelizacion = FormatNumber((MontoDescuento / TotalLinea) * 100, 2)
                    Else
                        TotalLinea = (From s In Frm_Cotizacion.DatosCotizacion.Tables("LINE") Select s.Field(Of Decimal)("TotalLineaDespDesc")).Sum()
                        TotalLineaUsd = (From s In Frm_Cotizacion.DatosCotizacion.Tables("LINE") Select s.Field(Of Decimal)("TotalLineaDespDescUsd")).Sum()

                        If CDec(sender.Text) > TotalLineaUsd Then
                            sender.Text = TotalLineaUsd
                            MontoDescuentoUsd = CDec(sender.Text)
                            MontoDescuento = TotalLinea

                        End If

                        PorcDescAdicionalFidelizacion = FormatNumber((MontoDescuento / TotalLinea) * 100, 2)
                    End If

                    Txt_PorcDescAdicional.Text = FormatNumber(PorcDescAdicionalFidelizacion, 2)
                    ' Only the local amount box is refreshed here. The USD box keeps the text the
                    ' user typed.
                    Txt_Monto.Text = FormatNumber(MontoDescuento, 2)

                    Txt_TotalPorcDescuento.Text = FormatNumber(PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion, 2)
                    Txt_TotalDescuento.Text = FormatNumber(TotalLinea * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100), 2)
                    Txt_TotalDescuentoUsd.Text = FormatNumber(TotalLineaUsd * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100), 2)

                    PtosFidelizacionConsumidos = PorcDescAdicionalFidelizacion / Math.Round((Globales.DatosFidelizacion.Tables(0).Rows(0)("PorcDescPorCadaXPtosCanjeado") / Globales.DatosFidelizacion.Tables(0).Rows(0)("PorCadaXPtosCanjeado")), 4)
                    Txt_PtosAGastar.Text = FormatNumber(PtosFidelizacionConsumidos, 2)
                Else
                    PorcDescAdicionalFidelizacion = 0
                    MontoDescuento = 0
                    MontoDescuentoUsd = 0
                    sender.Text = 0
                    Txt_PorcDescAdicional.Text = FormatNumber(PorcDescAdicionalFidelizacion, 2)
                    ' Both amounts are 0 at this point, so showing MontoDescuentoUsd in the local
                    ' box also shows 0.00.
                    Txt_Monto.Text = FormatNumber(MontoDescuentoUsd, 2)

                    Dim TotalLinea As Decimal = 0
                    Dim TotalLineaUsd As Decimal = 0

                    If Caso = "1" Then
                        TotalLinea = (From s In Frm_Main.DatosFactura.Tables("LINE") Select s.Field(Of Decimal)("TotalLineaDespDesc")).Sum()
                        TotalLineaUsd = (From s In Frm_Main.DatosFactura.Tables("LINE") Select s.Field(Of Decimal)("TotalLineaDespDescUsd")).Sum()

                    Else
                        TotalLinea = (From s In Frm_Cotizacion.DatosCotizacion.Tables("LINE") Select s.Field(Of Decimal)("TotalLineaDespDesc")).Sum()
                        TotalLineaUsd = (From s In Frm_Cotizacion.DatosCotizacion.Tables("LINE") Select s.Field(Of Decimal)("TotalLineaDespDescUsd")).Sum()

                    End If

                    Txt_TotalPorcDescuento.Text = FormatNumber(PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion, 2)
                    Txt_TotalDescuento.Text = FormatNumber(TotalLinea * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100), 2)
                    Txt_TotalDescuentoUsd.Text = FormatNumber(TotalLineaUsd * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100), 2)

                    PtosFidelizacionConsumidos = PorcDescAdicionalFidelizacion / Math.Round((Globales.DatosFidelizacion.Tables(0).Rows(0)("PorcDescPorCadaXPtosCanjeado") / Globales.DatosFidelizacion.Tables(0).Rows(0)("PorCadaXPtosCanjeado")), 4)
                    Txt_PtosAGastar.Text = FormatNumber(PtosFidelizacionConsumidos, 2)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Editing the points to spend converts them into the additional percentage and then updates
    ''' every amount and total from it.
    ''' </summary>
    Private Sub Txt_PtosAGastar_TextChanged(sender As Object, e As EventArgs) Handles Txt_PtosAGastar.TextChanged
        Try
            If sender.ContainsFocus = True Then
                If IsNumeric(sender.Text) Then
                    ' Percentage = points × the rounded ratio. For example, with a ratio of 0.01,
                    ' 300 points give 3%.
                    PorcDescAdicionalFidelizacion = CDec(sender.Text) * Math.Round((Globales.DatosFidelizacion.Tables(0).Rows(0)("PorcDescPorCadaXPtosCanjeado") / Globales.DatosFidelizacion.Tables(0).Rows(0)("PorCadaXPtosCanjeado")), 4)

                    ' Caps the percentage at 100 and writes back the number of points that 100%
                    ' costs. With a ratio of 0.01 that is 10000.00, and the rewrite re-enters this
                    ' handler with the capped text.
                    If PorcDescAdicionalFidelizacion > 100 Then
                        PorcDescAdicionalFidelizacion = 100
                        sender.Text = FormatNumber(PorcDescAdicionalFidelizacion / Math.Round((Globales.DatosFidelizacion.Tables(0).Rows(0)("PorcDescPorCadaXPtosCanjeado") / Globales.DatosFidelizacion.Tables(0).Rows(0)("PorCadaXPtosCanjeado")), 4), 2)
                    End If

                    Dim TotalLinea As Decimal = 0
                    Dim TotalLineaUsd As Decimal = 0

                    If Caso = "1" Then
                        TotalLinea = (From s In Frm_Main.DatosFactura.Tables("LINE") Select s.Field(Of Decimal)("TotalLineaDespDesc")).Sum()
                        TotalLineaUsd = (From s In Frm_Main.DatosFactura.Tables("LINE") Select s.Field(Of Decimal)("TotalLineaDespDescUsd")).Sum()

                        MontoDescuento = Math.Round(TotalLinea * (PorcDescAdicionalFidelizacion / 100), 2)
                        MontoDescuentoUsd = Math.Round(TotalLineaUsd * (PorcDescAdicionalFidelizacion / 100), 2)

                    Else
                        TotalLinea = (From s In Frm_Cotizacion.DatosCotizacion.Tables("LINE") Select s.Field(Of Decimal)("TotalLineaDespDesc")).Sum()
                        TotalLineaUsd = (From s In Frm_Cotizacion.DatosCotizacion.Tables("LINE") Select s.Field(Of Decimal)("TotalLineaDespDescUsd")).Sum()

                        MontoDescuento = Math.Round(TotalLinea * (PorcDescAdicionalFidelizacion / 100), 2)
                        MontoDescuentoUsd = Math.Round(TotalLineaUsd * (PorcDescAdicionalFidelizacion / 100), 2)

                    End If

                    Txt_Monto.Text = FormatNumber(MontoDescuento, 2)
                    Txt_MontoUsd.Text = FormatNumber(MontoDescuentoUsd, 2)

                    Txt_TotalPorcDescuento.Text = FormatNumber(PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion, 2)
                    Txt_TotalDescuento.Text = FormatNumber(TotalLinea * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100), 2)
                    Txt_TotalDescuentoUsd.Text = FormatNumber(TotalLineaUsd * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100), 2)

                    ' Stores the points as typed, or as capped above, rather than recomputing them
                    ' from the percentage. Whether the customer has enough points is only checked
                    ' in Apply.
                    PtosFidelizacionConsumidos = sender.Text
                Else
                    ' Non-numeric or empty text counts as no points and no additional percentage,
                    ' and the amounts and totals are recalculated to match.
                    PtosFidelizacionConsumidos = 0
                    PorcDescAdicionalFidelizacion = 0

                    Dim TotalLinea As Decimal = 0
                    Dim TotalLineaUsd As Decimal = 0

                    If Caso = "1" Then
                        TotalLinea = (From s In Frm_Main.DatosFactura.Tables("LINE") Select s.Field(Of Decimal)("TotalLineaDespDesc")).Sum()
                        TotalLineaUsd = (From s In Frm_Main.DatosFactura.Tables("LINE") Select s.Field(Of Decimal)("TotalLineaDespDescUsd")).Sum()

                    Else
                        TotalLinea = (From s In Frm_Cotizacion.DatosCotizacion.Tables("LINE") Select s.Field(Of Decimal)("TotalLineaDespDesc")).Sum()
                        TotalLineaUsd = (From s In Frm_Cotizacion.DatosCotizacion.Tables("LINE") Select s.Field(Of Decimal)("TotalLineaDespDescUsd")).Sum()

                    End If

                    MontoDescuento = Math.Round(TotalLinea * (PorcDescAdicionalFidelizacion / 100), 2)
                    MontoDescuentoUsd = Math.Round(TotalLineaUsd * (PorcDescAdicionalFidelizacion / 100), 2)

                    Txt_Monto.Text = FormatNumber(MontoDescuento, 2)
                    Txt_MontoUsd.Text = FormatNumber(MontoDescuentoUsd, 2)
                    Txt_TotalPorcDescuento.Text = FormatNumber(PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion, 2)
                    Txt_TotalDescuento.Text = FormatNumber(TotalLinea * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100), 2)
                    Txt_TotalDescuentoUsd.Text = FormatNumber(TotalLineaUsd * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100), 2)

                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Enter moves to the local amount box, so a second Enter applies, the same as in the
    ''' percentage box.
    ''' </summary>
    Private Sub Txt_PtosAGastar_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_PtosAGastar.KeyDown
        SoloNum(sender, e)

        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_Monto.Focus()
            Txt_Monto.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Passes every typed character to DecimalPointComa, the same as the other numeric boxes.
    ''' </summary>
    Private Sub Txt_PtosAGastar_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_PtosAGastar.KeyPress
        DecimalPointComa(sender, e)
    End Sub
End Class
