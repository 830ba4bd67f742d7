' Takes the number typed into txt_filtro and applies it to a field or grid row on another open
' form, with the Caso string choosing the target and the rules. Weight cases check the value and
' store it in Peso, and set MontoPeso on the invoice, quotation, delivery note or debit note form.
' Quantity cases for those documents rewrite the selected row at Fila, or every row of its combo,
' recomputing discount, tax and line totals in local currency and USD, then call the owner's
' summing method and return focus to its barcode box. The credit note case caps the quantity at
' what is still returnable on the invoiced line. Lot, location, combo and cash-count cases check
' CantidadMax or ExistenciaLote and pass the value on. Each successful path closes the dialog; a
' failed check keeps it open with focus on txt_filtro.
Imports TfhkaNet.IF.VE

Partial Public Class Frm_Monto
    Inherits System.Windows.Forms.Form

    '----METODO RESPONSABLE DE ASIGNAR EL MONTO SEGUN COLUMNA EDITADA--------

    Private Sub Btn_Aceptar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Aceptar.Click

        ' Caso is compared as an exact string with no Case Else, so a value matching none of these
        ' labels does nothing: no message is shown and the dialog stays open.
        Select Case Caso

            ' Invoice weight entry only validates the number and hands it to Frm_Main; the grid is
            ' not touched here, so the main form must read Peso once it sees MontoPeso set.
            Case "PESOFACTURA"
                ' TextLength counts raw characters, so text made only of spaces passes this test
                ' and reaches CDec below, which throws on text that is not numeric.
                If txt_filtro.TextLength = 0 Then
                    MensajeLocal("Debe ingresar el peso", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If
                ' The zero test runs before the minimum test so that an entry of 0 gets the more
                ' specific message; each test converts txt_filtro.Text again with CDec.
                If CDec(txt_filtro.Text) = 0 Then
                    MensajeLocal("El peso debe ser mayor a cero", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If
                ' Any value below one millionth is refused here, negatives included: for example
                ' "-2" passes the zero test above, then -2 < 0.000001 gives the minimum-weight
                ' message.
                If CDec(txt_filtro.Text) < 0.000001D Then
                    MensajeLocal("El peso ingresado es menor al minimo permitido", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If
                ' Peso is written before MontoPeso is raised, so a reader that checks the flag
                ' first always finds the weight already stored.
                Frm_Main.Peso = CDec(txt_filtro.Text)
                Frm_Main.MontoPeso = True
                Me.Close()
            ' Invoice quantity edit: runs a stock check, then either rescales the whole combo the
            ' row belongs to or recomputes the single row (possibly through promotions), then
            ' revisits the wholesale price list, totals and the customer display.
            Case "CANTIDADFACTURA"
                Dim Valida As Boolean
                ' Unlike most cases, Trim is applied here, so a blank-only entry is refused with
                ' the message instead of reaching CDbl.
                If Len(Trim(txt_filtro.Text)) = 0 Then
                    MensajeLocal("Debe ingresar la cantidad", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If
                ' Only exactly zero is refused; a negative quantity passes this check and goes on
                ' to the stock validation.
                If CDbl(txt_filtro.Text) = 0 Then
                    MensajeLocal("Debe ingresar una cantidad mayor a 0", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If
                ' pos and FilaActual are both copies of Fila, the grid index of the edited row;
                ' lin turns the row's 1-based NumLineas into a 0-based index into the
                ' ValidaExistencia1 LINE table, e.g. NumLineas 3 gives lin 2.
                Dim pos As Integer = Fila
                Dim lin As Integer = CInt(Frm_Main.grd_articulos.Rows(pos).Cells("NumLineas").Value) - 1
                Dim ExistenciaLinea As Decimal
                ExistenciaLinea = 0
                ' The shared promotion and combo globals are cleared before the stock check and
                ' promotion recalculation read them, so values left from a previously edited line
                ' do not carry over; GCantidadMaximaExistencia restarts at -1 rather than 0.
                Globales.CodPromocion = ""
                Globales.GTienePromocion = ""
                Globales.GModPromocion = 0
                Globales.GPorcDescPro = 0D
                Globales.GCantidadLlevar = 0D
                Globales.GCantidadPagar = 0D
                Globales.GCantidadMaximaExistencia = -1
                Globales.GCodigoCombo = ""
                Try
                    ' Cantidad is declared outside this handler; the text is converted implicitly
                    ' to its type here and reused by every calculation below instead of re-reading
                    ' txt_filtro.
                    Cantidad = txt_filtro.Text
                    Valida = False
                    Dim estab_ As String = ""
                    ' When the stock check returns False, the handler exits and the grid is left
                    ' as it was. An exception raised inside this Try also exits and leaves the
                    ' grid as it was.
                    If Not Me.ValidarExistenciaDocumentoDB(Valida, estab_, Frm_Main.grd_articulos.Rows(pos), pos, lin) Then
                        Exit Sub
                    End If
                Catch ex As Exception
                    ' Any exception from the stock check lands here: the user sees a generic
                    ' message, focus returns to the box and nothing in the grid has changed yet.
                    MensajeLocal("No se pudo validar la existencia del articulo", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End Try

                ' These accumulators start at zero so that a row with no discount writes 0 into
                ' MontoDescuento and DescuentoUSD rather than a leftover amount.
                Dim PorcDesc As Decimal = 0
                Dim MontoDesc As Decimal = 0
                Dim MontoDescUSD As Decimal = 0
                Dim FilaActual As Integer = Fila

                ' A non-empty CodCombo marks the row as part of a combo; in that case every grid
                ' row sharing the code is rescaled together so the combo keeps its proportions.
                If Not Frm_Main.grd_articulos.Rows(FilaActual).Cells("CodCombo").Value = "" Then
                    ' The old quantity is captured before it is overwritten, because it is both
                    ' the divisor for each component's FactorConversion and the value restored if
                    ' the combo cannot be rescaled.
                    Dim CantidadAct As Decimal = CDec(Frm_Main.grd_articulos.Rows(FilaActual).Cells("Cantidad").Value)

                    ' The edited row gets the new quantity first; here TotalCantidadXUndMed is set
                    ' to the bare quantity, with no ArtFactorUM multiplication.
                    Frm_Main.grd_articulos.Rows(FilaActual).Cells("Cantidad").Value = Cantidad
                    Frm_Main.grd_articulos.Rows(FilaActual).Cells("TotalCantidadXUndMed").Value = Cantidad

                    Dim dt_informacion As New DataSet
                    dt_informacion = Globales.Ws.ConsultarLineaCodigo(Frm_Main.grd_articulos.Rows(FilaActual).Cells("CodArticulo").Value)
                    ' The query collects every row whose CodCombo equals the edited row's, the
                    ' edited row itself included, so the loop below rewrites it again with its own
                    ' factor.
                    Dim Consulta = From Row In Frm_Main.grd_articulos.Rows.OfType(Of DataGridViewRow)() _
                                  Where (Row.Cells("CodCombo").Value) = Frm_Main.grd_articulos.Rows(FilaActual).Cells("CodCombo").Value _
                                  Select Row
                    Dim dt As DataGridViewRow() = Consulta.ToArray
                    ' Rescaling is allowed only if all rows of the combo are on the wholesale
                    ' price list CodListaPrecioMayor; if even one is not, the Else branch undoes
                    ' the quantity change.
                    If dt.All(Function(Row As DataGridViewRow) Row.Cells("CodListaPrecio").Value = Globales.ConfigPOS.ListaPrecio.CodListaPrecioMayor) Then
                        For Each R_ As DataGridViewRow In dt
                            Dim dtx As Integer = CInt(R_.Cells("NumLineas").Value) - 1
                            Dim FactorConversion As Decimal = 0D
                            ' The matching line in DatosFactura.Tables(1) still holds the
                            ' component's quantity from before this edit, which is what makes the
                            ' ratio to CantidadAct meaningful.
                            Dim Resultado = Frm_Main.DatosFactura.Tables(1).Select(String.Format("NumLineas = '{0}'", R_.Cells("NumLineas").Value))
                            PorcDesc = 0
                            MontoDesc = 0
                            MontoDescUSD = 0
                            ' FactorConversion is the component's quantity per unit of the old
                            ' combo quantity. Example: old combo quantity 2, component line
                            ' quantity 6, so factor 3; a new Cantidad of 5 gives the component 15.
                            ' With no matching line the factor is 1 and the component takes
                            ' Cantidad as is.
                            If Resultado.Length > 0 Then FactorConversion = CDec(Resultado.First.Item("Cantidad") / CantidadAct) Else FactorConversion = 1


                            ' The discount keeps the row's percentage but is recomputed on the
                            ' scaled quantity and rounded to two decimals through FormatNumber and
                            ' CDec. Example: Precio 10, scaled quantity 15, PorcDescuento 5 gives
                            ' 10 × 15 × 0.05 = 7.50.
                            If R_.Cells("PorcDescuento").Value > 0 Then
                                PorcDesc = CDec(R_.Cells("PorcDescuento").Value)
                                MontoDescUSD = CDec(FormatNumber(R_.Cells("PrecioUSD").Value * (CDbl(Cantidad) * CDec(FactorConversion)) * (CDec(R_.Cells("PorcDescuento").Value) / 100), 2))
                                MontoDesc = CDec(FormatNumber(R_.Cells("Precio").Value * (CDbl(Cantidad) * CDec(FactorConversion)) * (CDec(R_.Cells("PorcDescuento").Value) / 100), 2))
                            End If

                            ' A positive Exento amount identifies an exempt line: its Exento is
                            ' refreshed to quantity × Precio and no tax is computed, while the
                            ' taxed branch recomputes MontoImpuesto and IVAUSD.
                            If R_.Cells("Exento").Value > 0 Then
                                R_.Cells("Cantidad").Value = (CDbl(Cantidad) * CDec(FactorConversion))
                                R_.Cells("TotalCantidadXUndMed").Value = R_.Cells("Cantidad").Value * R_.Cells("ArtFactorUM").Value
                                ' The ValidaExistencia1 LINE row is indexed by NumLineas − 1 (dtx)
                                ' and is kept in step with the grid quantity for each combo
                                ' component.
                                Globales.ValidaExistencia1.Tables("LINE").Rows(dtx).Item("Cantidad") = (CDbl(Cantidad) * CDec(FactorConversion))
                                R_.Cells("Exento").Value = (CDbl(Cantidad) * CDec(FactorConversion)) * R_.Cells("Precio").Value
                                R_.Cells("TotalLinea").Value = (CDbl(Cantidad) * CDec(FactorConversion)) * R_.Cells("Precio").Value
                                R_.Cells("MontoDescuento").Value = MontoDesc
                                R_.Cells("TotalLineaUSD").Value = (CDbl(Cantidad) * CDec(FactorConversion)) * R_.Cells("PrecioUsd").Value
                                R_.Cells("DescuentoUSD").Value = MontoDescUSD
                                R_.Cells("PorcDescuento").Value = PorcDesc
                            Else
                                R_.Cells("Cantidad").Value = (CDbl(Cantidad) * CDec(FactorConversion))
                                R_.Cells("TotalCantidadXUndMed").Value = R_.Cells("Cantidad").Value * R_.Cells("ArtFactorUM").Value
                                Globales.ValidaExistencia1.Tables("LINE").Rows(dtx).Item("Cantidad") = (CDbl(Cantidad) * CDec(FactorConversion))
                                R_.Cells("MontoDescuento").Value = MontoDesc
                                R_.Cells("DescuentoUSD").Value = MontoDescUSD
                                R_.Cells("TotalLinea").Value = (CDbl(Cantidad) * CDec(FactorConversion)) * R_.Cells("Precio").Value
                                R_.Cells("TotalLineaUSD").Value = (CDbl(Cantidad) * CDec(FactorConversion)) * R_.Cells("PrecioUsd").Value
                                ' Tax is charged on the line total after discount. Example:
                                ' TotalLinea 150, MontoDesc 7.50, PorcImpuesto 16 gives (150 −
                                ' 7.50) × 16 / 100 = 22.80.
                                R_.Cells("MontoImpuesto").Value = (R_.Cells("TotalLinea").Value - MontoDesc) * R_.Cells("PorcImpuesto").Value / 100
                                R_.Cells("IVAUSD").Value = (R_.Cells("TotalLineaUSD").Value - MontoDescUSD) * R_.Cells("PorcImpuesto").Value / 100
                                R_.Cells("PorcDescuento").Value = PorcDesc
                            End If
                        Next
                    Else
                        ' Both cells get the captured old quantity back before the message, so the
                        ' combo stays consistent; the handler then exits and the dialog remains
                        ' open.
                        Frm_Main.grd_articulos.Rows(FilaActual).Cells("Cantidad").Value = CantidadAct
                        Frm_Main.grd_articulos.Rows(FilaActual).Cells("TotalCantidadXUndMed").Value = CantidadAct

                        FrmMensaje_SoloAceptar.Show(String.Format("El Articulo: {0} Su cantidad no es multiplicable y/o divisible por la nueva cantidad de combo", Frm_Main.grd_articulos.Rows(pos).Cells("CodArticulo").Value), "Información del Sistema")
                        Exit Sub
                    End If
                Else
                    ' Rows outside a combo: the row's promotion code is copied into the global
                    ' that the promotion logic reads.
                    Globales.GTienePromocion = Frm_Main.grd_articulos.Rows(pos).Cells("TienePromocion").Value

                    'SE CAMBIO PARA QUE HICIERA EL CALCULO DE BUSCAR PROMOCIONES
                    If Globales.GTienePromocion <> "" Then
                        ' The dialog is hidden, not closed, while promotions are recalculated; it
                        ' is closed and disposed only if the promotion logic reports a change,
                        ' otherwise the normal arithmetic below still runs.
                        Me.Hide()
                        Dim ModificoPromocion As Boolean = False
                        Dim pro As New Promociones
                        pro.RecalcularPromocionXCambioCantidad(Frm_Main.grd_articulos.Rows(pos).Cells("TienePromocion").Value, Cantidad, Frm_Main.DatosFactura, Frm_Main.grd_articulos.Rows(pos), ExistenciaLinea, Frm_Main, ModificoPromocion)
                        ' When ModificoPromocion comes back True this handler skips its own row
                        ' arithmetic, the wholesale price check and the customer display, and only
                        ' re-sums the invoice before closing.
                        If ModificoPromocion Then
                            Frm_Main.SumaFactura()
                            Frm_Main.txt_barra.Text = ""
                            Frm_Main.txt_barra.Focus()
                            Me.Close()
                            Me.Dispose()
                            Exit Sub
                        End If
                    End If
                    ' Plain path: quantity is written, then units are quantity × ArtFactorUM, e.g.
                    ' 4 × 12 = 48; both values are mirrored into the ValidaExistencia1 LINE row at
                    ' lin.
                    Frm_Main.grd_articulos.Rows(Fila).Cells("Cantidad").Value = Cantidad
                    Frm_Main.grd_articulos.Rows(Fila).Cells("TotalCantidadXUndMed").Value = Frm_Main.grd_articulos.Rows(Fila).Cells("Cantidad").Value * Frm_Main.grd_articulos.Rows(Fila).Cells("ArtFactorUM").Value
                    Globales.ValidaExistencia1.Tables("LINE").Rows(lin).Item("Cantidad") = Frm_Main.grd_articulos.Rows(Fila).Cells("Cantidad").Value
                    Globales.ValidaExistencia1.Tables("LINE").Rows(lin).Item("TotalCantidadXUndMed") = Frm_Main.grd_articulos.Rows(Fila).Cells("TotalCantidadXUndMed").Value

                    ' Same two-decimal discount rule as for combo rows, applied to the new
                    ' Cantidad; PorcDescuento at 0 or below leaves the discounts at 0.
                    If Frm_Main.grd_articulos.Rows(FilaActual).Cells("PorcDescuento").Value > 0 Then
                        PorcDesc = CDec(Frm_Main.grd_articulos.Rows(FilaActual).Cells("PorcDescuento").Value)
                        MontoDescUSD = CDec(FormatNumber(Frm_Main.grd_articulos.Rows(FilaActual).Cells("PrecioUSD").Value * Cantidad * (CDec(Frm_Main.grd_articulos.Rows(FilaActual).Cells("PorcDescuento").Value) / 100), 2))
                        MontoDesc = CDec(FormatNumber(Frm_Main.grd_articulos.Rows(FilaActual).Cells("Precio").Value * Cantidad * (CDec(Frm_Main.grd_articulos.Rows(FilaActual).Cells("PorcDescuento").Value) / 100), 2))
                    End If

                    '-PARA DESCOTAR EL DESCUENTO UNICAMENTE EN LINEAS QUE NO TIENEN PROMOCION LA BASE IMPONIBLE ES EL TOTQLLINEA - MONTODESCUENTO
                    If Frm_Main.grd_articulos.Rows(Fila).Cells("PorcImpuesto").Value > 0 Then
                        ' Here the taxed or exempt branch is chosen by PorcImpuesto being above
                        ' zero, whereas the combo loop chooses by the Exento amount.
                        Frm_Main.grd_articulos.Rows(Fila).Cells("MontoDescuento").Value = MontoDesc
                        Frm_Main.grd_articulos.Rows(Fila).Cells("DescuentoUSD").Value = MontoDescUSD
                        Frm_Main.grd_articulos.Rows(Fila).Cells("TotalLinea").Value = Frm_Main.grd_articulos.Rows(Fila).Cells("Cantidad").Value * Frm_Main.grd_articulos.Rows(Fila).Cells("Precio").Value
                        Frm_Main.grd_articulos.Rows(Fila).Cells("TotalLineaUSD").Value = Frm_Main.grd_articulos.Rows(Fila).Cells("Cantidad").Value * Frm_Main.grd_articulos.Rows(Fila).Cells("PrecioUsd").Value
                        Frm_Main.grd_articulos.Rows(Fila).Cells("MontoImpuesto").Value = ((Frm_Main.grd_articulos.Rows(Fila).Cells("TotalLinea").Value - MontoDesc) * (Frm_Main.grd_articulos.Rows(Fila).Cells("PorcImpuesto").Value)) / 100
                        Frm_Main.grd_articulos.Rows(Fila).Cells("IVAUSD").Value = ((Frm_Main.grd_articulos.Rows(Fila).Cells("TotalLineaUSD").Value - MontoDescUSD) * (Frm_Main.grd_articulos.Rows(Fila).Cells("PorcImpuesto").Value)) / 100
                        Frm_Main.grd_articulos.Rows(Fila).Cells("PorcDescuento").Value = PorcDesc
                    Else
                        ' Exempt rows get Exento and TotalLinea both set to quantity × Precio; the
                        ' discount is stored but not subtracted from either.
                        Frm_Main.grd_articulos.Rows(Fila).Cells("Exento").Value = Frm_Main.grd_articulos.Rows(Fila).Cells("Cantidad").Value * Frm_Main.grd_articulos.Rows(Fila).Cells("Precio").Value
                        Frm_Main.grd_articulos.Rows(Fila).Cells("TotalLinea").Value = Frm_Main.grd_articulos.Rows(Fila).Cells("Cantidad").Value * Frm_Main.grd_articulos.Rows(Fila).Cells("Precio").Value
                        Frm_Main.grd_articulos.Rows(Fila).Cells("MontoDescuento").Value = MontoDesc
                        Frm_Main.grd_articulos.Rows(Fila).Cells("TotalLineaUSD").Value = Frm_Main.grd_articulos.Rows(Fila).Cells("Cantidad").Value * Frm_Main.grd_articulos.Rows(Fila).Cells("PrecioUsd").Value
                        Frm_Main.grd_articulos.Rows(Fila).Cells("DescuentoUSD").Value = MontoDescUSD
                        Frm_Main.grd_articulos.Rows(Fila).Cells("PorcDescuento").Value = PorcDesc
                    End If
                End If


                '----VALIDO PRECIOS Y LISTAS DE PRECIO POR CANTIDAD
                MontoDesc = 0D
                ' The discount accumulators are zeroed again; the steps that follow do not read
                ' them.
                MontoDescUSD = 0D
                ' Any failure in the price-list lookup or switch is swallowed by the empty Catch,
                ' so the quantity change stands and the invoice is still summed.
                Try
                    Dim dt_informacionV As New DataSet
                    Dim CantidadMayor As Decimal = 0
                    ' The article is looked up under the current price list GCodListaPrecioActual;
                    ' the first row's CantMayor is the unit threshold for wholesale pricing.
                    dt_informacionV = Globales.Ws.GetArticuloConsultaPrecioByListaPrecio(Frm_Main.grd_articulos.Rows(Fila).Cells("CodArticulo").Value, Globales.GCodListaPrecioActual)
                    CantidadMayor = CDec(dt_informacionV.Tables(0).Rows(0).Item("CantMayor"))
                    ' Comparison uses TotalCantidadXUndMed, the quantity in base units. Example:
                    ' CantMayor 12 and 4 boxes of 12 give 48 ≥ 12, so the article moves to the
                    ' wholesale list unless that list is already the current one.
                    If Frm_Main.grd_articulos.Rows(Fila).Cells("TotalCantidadXUndMed").Value >= CantidadMayor And CantidadMayor > 0 Then
                        If Not Globales.ConfigPOS.ListaPrecio.CodListaPrecioMayor = Globales.GCodListaPrecioActual Then
                            Frm_Main.ActualizarPreciosPorArticuloLista(Frm_Main.grd_articulos.Rows(Fila).Cells("CodArticulo").Value, Globales.ConfigPOS.ListaPrecio.CodListaPrecioMayor)
                        End If
                    ElseIf Frm_Main.grd_articulos.Rows(Fila).Cells("TotalCantidadXUndMed").Value < CantidadMayor And CantidadMayor > 0 Then
                        If Globales.ConfigPOS.ListaPrecio.CodListaPrecioMayor = Frm_Main.grd_articulos.Rows(Fila).Cells("CodigoListaPrecio").Value Then
                            Frm_Main.ActualizarPreciosPorArticuloLista(Frm_Main.grd_articulos.Rows(Fila).Cells("CodArticulo").Value, Globales.GCodListaPrecioActual)
                        End If
                    Else

                    End If
                Catch ex As Exception
                End Try

                ' SumaFactura runs after the row and price-list updates so the invoice totals
                ' include the new amounts.
                Frm_Main.SumaFactura()
                Try
                    ' The customer display is refreshed only if Frm_Visor has been created, with
                    ' the new totals and the edited row's data; any error from it is ignored.
                    If Frm_Visor.Created Then
                        Frm_Visor.Mostrar(Globales.RemCurSymbol(Frm_Main.txt_total.Text), Globales.RemCurSymbol(Frm_Main.Txt_TotalUSD.Text), Frm_Main.grd_articulos.Rows(Fila).Cells("CodArticulo").Value, Frm_Main.grd_articulos.Rows(Fila).Cells("Descripcion").Value, Frm_Main.grd_articulos.Rows(Fila).Cells("Precio").Value, Frm_Main.grd_articulos.Rows(Fila).Index, "")
                    End If
                Catch
                End Try


                ' Clearing and focusing the barcode box returns the cashier to scanning once the
                ' dialog closes.
                Frm_Main.txt_barra.Text = ""
                Frm_Main.txt_barra.Focus()
                Me.Close()

            ' Same weight rules as the invoice case, stored on Frm_Cotizacion instead.
            Case "PESOCOTIZACION"
                If txt_filtro.TextLength = 0 Then
                    MensajeLocal("Debe ingresar el peso", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If
                If CDec(txt_filtro.Text) = 0 Then
                    MensajeLocal("El peso debe ser mayor a cero", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If
                If CDec(txt_filtro.Text) < 0.000001D Then
                    MensajeLocal("El peso ingresado es menor al minimo permitido", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If
                Frm_Cotizacion.Peso = CDec(txt_filtro.Text)
                Frm_Cotizacion.MontoPeso = True
                Me.Close()
            ' Quotation quantity edit follows the invoice flow but has no stock validation, no
            ' ValidaExistencia1 updates, no wholesale price-list check and no customer display.
            Case "CANTIDADCOTIZACION"
                If txt_filtro.TextLength = 0 Then
                    MensajeLocal("Debe ingresar la cantidad", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If
                If CDbl(txt_filtro.Text) = 0 Then
                    MensajeLocal("Debe ingresar una cantidad mayor a 0", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If
                Dim pos As Integer = Fila
                Dim lin As Integer = CInt(Frm_Cotizacion.Grd_Articulos.Rows(pos).Cells("NumLineas").Value) - 1
                Dim ExistenciaLinea As Decimal
                ExistenciaLinea = 0
                Globales.CodPromocion = ""
                Globales.GTienePromocion = ""
                Globales.GModPromocion = 0
                Globales.GPorcDescPro = 0D
                Globales.GCantidadLlevar = 0D
                Globales.GCantidadPagar = 0D
                Globales.GCantidadMaximaExistencia = -1
                Globales.GCodigoCombo = ""
                Dim Valida As Boolean

                ' Only the assignment to Cantidad can fail in this block, and any exception is
                ' discarded.
                Try
                    Cantidad = txt_filtro.Text

                    Valida = False
                    Dim estab_ As Boolean = False

                Catch ex As Exception
                End Try

                Dim PorcDesc As Decimal = 0
                Dim MontoDesc As Decimal = 0
                Dim MontoDescUSD As Decimal = 0
                Dim FilaActual As Integer = Fila

                ' Combo rescaling works as for the invoice, with factors taken from
                ' DatosCotizacion.Tables(1); component rows get a new quantity but their
                ' TotalCantidadXUndMed is not recomputed.
                If Not Frm_Cotizacion.Grd_Articulos.Rows(FilaActual).Cells("CodCombo").Value = "" Then
                    Dim CantidadAct As Decimal = CDec(Frm_Cotizacion.Grd_Articulos.Rows(FilaActual).Cells("Cantidad").Value)
                    Frm_Cotizacion.Grd_Articulos.Rows(FilaActual).Cells("Cantidad").Value = Cantidad
                    Frm_Cotizacion.Grd_Articulos.Rows(FilaActual).Cells("TotalCantidadXUndMed").Value = Cantidad

                    Dim dt_informacion As New DataSet
                    dt_informacion = Globales.Ws.ConsultarLineaCodigo(Frm_Cotizacion.Grd_Articulos.Rows(FilaActual).Cells("CodArticulo").Value)
                    Dim Consulta = From Row In Frm_Cotizacion.Grd_Articulos.Rows.OfType(Of DataGridViewRow)() _
                                  Where (Row.Cells("CodCombo").Value) = Frm_Cotizacion.Grd_Articulos.Rows(FilaActual).Cells("CodCombo").Value _
                                  Select Row
                    Dim dt As DataGridViewRow() = Consulta.ToArray
                    If dt.All(Function(Row As DataGridViewRow) Row.Cells("CodListaPrecio").Value = Globales.ConfigPOS.ListaPrecio.CodListaPrecioMayor) Then
                        For Each R_ As DataGridViewRow In dt
                            Dim dtx As Integer = CInt(R_.Cells("NumLineas").Value) - 1
                            Dim FactorConversion As Decimal = 0D
                            Dim Resultado = Frm_Cotizacion.DatosCotizacion.Tables(1).Select(String.Format("NumLineas = '{0}'", R_.Cells("NumLineas").Value))
                            PorcDesc = 0
                            MontoDesc = 0
                            MontoDescUSD = 0
                            If Resultado.Length > 0 Then FactorConversion = CDec(Resultado.First.Item("Cantidad") / CantidadAct) Else FactorConversion = 1


                            If R_.Cells("PorcDescuento").Value > 0 Then
                                PorcDesc = CDec(R_.Cells("PorcDescuento").Value)
                                MontoDescUSD = CDec(FormatNumber(R_.Cells("PrecioUSD").Value * (CDbl(Cantidad) * CDec(FactorConversion)) * (CDec(R_.Cells("PorcDescuento").Value) / 100), 2))
                                MontoDesc = CDec(FormatNumber(R_.Cells("Precio").Value * (CDbl(Cantidad) * CDec(FactorConversion)) * (CDec(R_.Cells("PorcDescuento").Value) / 100), 2))
                            End If

                            If R_.Cells("Exento").Value > 0 Then
                                R_.Cells("Cantidad").Value = (CDbl(Cantidad) * CDec(FactorConversion))
                                R_.Cells("Exento").Value = (CDbl(Cantidad) * CDec(FactorConversion)) * R_.Cells("Precio").Value
                                R_.Cells("TotalLinea").Value = (CDbl(Cantidad) * CDec(FactorConversion)) * R_.Cells("Precio").Value
                                R_.Cells("MontoDescuento").Value = MontoDesc
                                R_.Cells("TotalLineaUSD").Value = (CDbl(Cantidad) * CDec(FactorConversion)) * R_.Cells("PrecioUsd").Value
                                R_.Cells("DescuentoUSD").Value = MontoDescUSD
                                R_.Cells("PorcDescuento").Value = PorcDesc
                            Else
                                R_.Cells("Cantidad").Value = (CDbl(Cantidad) * CDec(FactorConversion))
                                R_.Cells("MontoDescuento").Value = MontoDesc
                                R_.Cells("DescuentoUSD").Value = MontoDescUSD
                                R_.Cells("TotalLinea").Value = (CDbl(Cantidad) * CDec(FactorConversion)) * R_.Cells("Precio").Value
                                R_.Cells("TotalLineaUSD").Value = (CDbl(Cantidad) * CDec(FactorConversion)) * R_.Cells("PrecioUsd").Value
                                R_.Cells("MontoImpuesto").Value = ((R_.Cells("TotalLinea").Value - MontoDesc) * R_.Cells("PorcImpuesto").Value) / 100
                                R_.Cells("IVAUSD").Value = ((R_.Cells("TotalLineaUSD").Value - MontoDescUSD) * R_.Cells("PorcImpuesto").Value) / 100
                                R_.Cells("PorcDescuento").Value = PorcDesc
                            End If
                        Next
                    Else
                        Frm_Cotizacion.Grd_Articulos.Rows(FilaActual).Cells("Cantidad").Value = CantidadAct
                        Frm_Cotizacion.Grd_Articulos.Rows(FilaActual).Cells("TotalCantidadXUndMed").Value = CantidadAct

                        FrmMensaje_SoloAceptar.Show(String.Format("El Articulo: {0} Su cantidad no es multiplicable y/o divisible por la nueva cantidad de combo", Frm_Cotizacion.Grd_Articulos.Rows(pos).Cells("CodArticulo").Value), "Información del Sistema")
                        Exit Sub
                    End If
                Else
                    ' The promotion code is read from the row into the global before the
                    ' recalculation call below.
                    Globales.GTienePromocion = Frm_Cotizacion.Grd_Articulos.Rows(pos).Cells("TienePromocion").Value

                    Globales.GTienePromocion = Frm_Cotizacion.Grd_Articulos.Rows(pos).Cells("TienePromocion").Value
                    'SE CAMBIO PARA QUE HICIERA EL CALCULO DE BUSCAR PROMOCIONES
                    If Globales.GTienePromocion <> "" Then
                        Me.Hide()
                        Dim ModificoPromocion As Boolean = False
                        Dim pro As New Promociones
                        ' The quotation's data set, row and form are passed so that any promotion
                        ' change is made on the quotation; ModificoPromocion decides whether the
                        ' row arithmetic below is skipped.
                        pro.RecalcularPromocionXCambioCantidad(Frm_Cotizacion.Grd_Articulos.Rows(pos).Cells("TienePromocion").Value, Cantidad, Frm_Cotizacion.DatosCotizacion, Frm_Cotizacion.Grd_Articulos.Rows(pos), ExistenciaLinea, Frm_Cotizacion, ModificoPromocion)
                        If ModificoPromocion Then
                            Frm_Cotizacion.SumaCotizacion()
                            Frm_Cotizacion.txt_barra.Text = ""
                            Frm_Cotizacion.txt_barra.Focus()
                            Me.Close()
                            Me.Dispose()
                            Exit Sub
                        End If
                    End If
                    ' Units are recomputed as quantity × ArtFactorUM; nothing is mirrored into
                    ' ValidaExistencia1 for quotations.
                    Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("Cantidad").Value = Cantidad
                    Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("TotalCantidadXUndMed").Value = Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("Cantidad").Value * Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("ArtFactorUM").Value

                    If Frm_Cotizacion.Grd_Articulos.Rows(FilaActual).Cells("PorcDescuento").Value > 0 Then
                        PorcDesc = CDec(Frm_Cotizacion.Grd_Articulos.Rows(FilaActual).Cells("PorcDescuento").Value)
                        ' The discount base reads back the Cantidad cell just written rather than
                        ' the Cantidad variable; both hold the new quantity.
                        MontoDescUSD = CDec(FormatNumber(Frm_Cotizacion.Grd_Articulos.Rows(FilaActual).Cells("PrecioUSD").Value * Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("Cantidad").Value * (CDec(Frm_Cotizacion.Grd_Articulos.Rows(FilaActual).Cells("PorcDescuento").Value) / 100), 2))
                        MontoDesc = CDec(FormatNumber(Frm_Cotizacion.Grd_Articulos.Rows(FilaActual).Cells("Precio").Value * Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("Cantidad").Value * (CDec(Frm_Cotizacion.Grd_Articulos.Rows(FilaActual).Cells("PorcDescuento").Value) / 100), 2))
                    End If

                    '-PARA DESCOTAR EL DESCUENTO UNICAMENTE EN LINEAS QUE NO TIENEN PROMOCION LA BASE IMPONIBLE ES EL TOTQLLINEA - MONTODESCUENTO
                    If Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("PorcImpuesto").Value > 0 Then
                        Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("MontoDescuento").Value = MontoDesc
                        Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("DescuentoUSD").Value = MontoDescUSD
                        Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("TotalLinea").Value = Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("Cantidad").Value * Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("Precio").Value
                        Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("TotalLineaUSD").Value = Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("Cantidad").Value * Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("PrecioUsd").Value
                        Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("MontoImpuesto").Value = ((Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("TotalLinea").Value - MontoDesc) * (Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("PorcImpuesto").Value)) / 100
                        Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("IVAUSD").Value = ((Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("TotalLineaUSD").Value - MontoDescUSD) * (Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("PorcImpuesto").Value)) / 100
                        Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("PorcDescuento").Value = PorcDesc
                    Else
                        Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("Exento").Value = Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("Cantidad").Value * Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("Precio").Value
                        Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("TotalLinea").Value = Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("Cantidad").Value * Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("Precio").Value
                        Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("MontoDescuento").Value = MontoDesc
                        Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("TotalLineaUSD").Value = Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("Cantidad").Value * Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("PrecioUsd").Value
                        Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("DescuentoUSD").Value = MontoDescUSD
                        Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("PorcDescuento").Value = PorcDesc
                    End If
                End If


                ' SumaCotizacion runs after the row update so the quotation totals reflect the new
                ' line amounts.
                MontoDesc = 0D
                MontoDescUSD = 0D
                Frm_Cotizacion.SumaCotizacion()
                Frm_Cotizacion.txt_barra.Text = ""
                Frm_Cotizacion.txt_barra.Focus()
                Me.Close()
            ' Same weight rules as the invoice case, stored on Frm_NotaDeEntrega.
            Case "PESO_NOTA_DE_ENTREGA"

                If txt_filtro.TextLength = 0 Then
                    MensajeLocal("Debe ingresar el peso", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If
                If CDec(txt_filtro.Text) = 0 Then
                    MensajeLocal("El peso debe ser mayor a cero", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If
                If CDec(txt_filtro.Text) < 0.000001D Then
                    MensajeLocal("El peso ingresado es menor al minimo permitido", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If
                Frm_NotaDeEntrega.Peso = CDec(txt_filtro.Text)
                Frm_NotaDeEntrega.MontoPeso = True
                Me.Close()

            ' Delivery note quantity edit mirrors the quotation flow: no stock validation, no
            ' ValidaExistencia1 updates and no wholesale price-list check.
            Case "CANTIDAD_NOTA_DE_ENTREGA"

                If txt_filtro.TextLength = 0 Then
                    MensajeLocal("Debe ingresar la cantidad", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If
                If CDbl(txt_filtro.Text) = 0 Then
                    MensajeLocal("Debe ingresar una cantidad mayor a 0", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If
                Dim pos As Integer = Fila
                Dim lin As Integer = CInt(Frm_NotaDeEntrega.grd_articulos.Rows(pos).Cells("NumLineas").Value) - 1
                Dim ExistenciaLinea As Decimal
                ExistenciaLinea = 0
                Globales.CodPromocion = ""
                Globales.GTienePromocion = ""
                Globales.GModPromocion = 0
                Globales.GPorcDescPro = 0D
                Globales.GCantidadLlevar = 0D
                Globales.GCantidadPagar = 0D
                Globales.GCantidadMaximaExistencia = -1
                Globales.GCodigoCombo = ""
                ' Any exception while assigning Cantidad is discarded.
                Try
                    Cantidad = txt_filtro.Text
                Catch ex As Exception
                End Try

                Dim PorcDesc As Decimal = 0
                Dim MontoDesc As Decimal = 0
                Dim MontoDescUSD As Decimal = 0
                Dim FilaActual As Integer = Fila

                If Not Frm_NotaDeEntrega.grd_articulos.Rows(FilaActual).Cells("CodCombo").Value = "" Then
                    Dim CantidadAct As Decimal = CDec(Frm_NotaDeEntrega.grd_articulos.Rows(FilaActual).Cells("Cantidad").Value)
                    Frm_NotaDeEntrega.grd_articulos.Rows(FilaActual).Cells("Cantidad").Value = Cantidad
                    Frm_NotaDeEntrega.grd_articulos.Rows(FilaActual).Cells("TotalCantidadXUndMed").Value = Cantidad

                    Dim dt_informacion As New DataSet
                    dt_informacion = Globales.Ws.ConsultarLineaCodigo(Frm_NotaDeEntrega.grd_articulos.Rows(FilaActual).Cells("CodArticulo").Value)
                    Dim Consulta = From Row In Frm_NotaDeEntrega.grd_articulos.Rows.OfType(Of DataGridViewRow)() _
                                  Where (Row.Cells("CodCombo").Value) = Frm_NotaDeEntrega.grd_articulos.Rows(FilaActual).Cells("CodCombo").Value _
                                  Select Row
                    Dim dt As DataGridViewRow() = Consulta.ToArray
                    If dt.All(Function(Row As DataGridViewRow) Row.Cells("CodListaPrecio").Value = Globales.ConfigPOS.ListaPrecio.CodListaPrecioMayor) Then
                        For Each R_ As DataGridViewRow In dt
                            Dim dtx As Integer = CInt(R_.Cells("NumLineas").Value) - 1
                            Dim FactorConversion As Decimal = 0D
                            ' Factors come from the LINE table of DatosNotaEntrega, looked up by
                            ' the component's NumLineas.
                            Dim Resultado = Frm_NotaDeEntrega.DatosNotaEntrega.Tables("LINE").Select(String.Format("NumLineas = '{0}'", R_.Cells("NumLineas").Value))
                            PorcDesc = 0
                            MontoDesc = 0
                            MontoDescUSD = 0
                            If Resultado.Length > 0 Then FactorConversion = CDec(Resultado.First.Item("Cantidad") / CantidadAct) Else FactorConversion = 1


                            If R_.Cells("PorcDescuento").Value > 0 Then
                                PorcDesc = CDec(R_.Cells("PorcDescuento").Value)
                                MontoDescUSD = CDec(FormatNumber(R_.Cells("PrecioUSD").Value * (CDbl(Cantidad) * CDec(FactorConversion)) * (CDec(R_.Cells("PorcDescuento").Value) / 100), 2))
                                MontoDesc = CDec(FormatNumber(R_.Cells("Precio").Value * (CDbl(Cantidad) * CDec(FactorConversion)) * (CDec(R_.Cells("PorcDescuento").Value) / 100), 2))
                            End If

                            If R_.Cells("Exento").Value > 0 Then
                                R_.Cells("Cantidad").Value = (CDbl(Cantidad) * CDec(FactorConversion))
                                R_.Cells("Exento").Value = (CDbl(Cantidad) * CDec(FactorConversion)) * R_.Cells("Precio").Value
                                R_.Cells("TotalLinea").Value = (CDbl(Cantidad) * CDec(FactorConversion)) * R_.Cells("Precio").Value
                                R_.Cells("MontoDescuento").Value = MontoDesc
                                R_.Cells("TotalLineaUSD").Value = (CDbl(Cantidad) * CDec(FactorConversion)) * R_.Cells("PrecioUsd").Value
                                R_.Cells("DescuentoUSD").Value = MontoDescUSD
                                R_.Cells("PorcDescuento").Value = PorcDesc
                            Else
                                R_.Cells("Cantidad").Value = (CDbl(Cantidad) * CDec(FactorConversion))
                                R_.Cells("MontoDescuento").Value = MontoDesc
                                R_.Cells("DescuentoUSD").Value = MontoDescUSD
                                R_.Cells("TotalLinea").Value = (CDbl(Cantidad) * CDec(FactorConversion)) * R_.Cells("Precio").Value
                                R_.Cells("TotalLineaUSD").Value = (CDbl(Cantidad) * CDec(FactorConversion)) * R_.Cells("PrecioUsd").Value
                                R_.Cells("MontoImpuesto").Value = (R_.Cells("TotalLinea").Value - MontoDesc) * R_.Cells("PorcImpuesto").Value / 100
                                R_.Cells("IVAUSD").Value = (R_.Cells("TotalLineaUSD").Value - MontoDescUSD) * R_.Cells("PorcImpuesto").Value / 100
                                R_.Cells("PorcDescuento").Value = PorcDesc
                            End If

                        Next
                    Else
                        Frm_NotaDeEntrega.grd_articulos.Rows(FilaActual).Cells("Cantidad").Value = CantidadAct
                        Frm_NotaDeEntrega.grd_articulos.Rows(FilaActual).Cells("TotalCantidadXUndMed").Value = CantidadAct

                        FrmMensaje_SoloAceptar.Show(String.Format("El Articulo: {0} Su cantidad no es multiplicable y/o divisible por la nueva cantidad de combo", Frm_NotaDeEntrega.grd_articulos.Rows(pos).Cells("CodArticulo").Value), "Información del Sistema")
                        Exit Sub
                    End If
                Else
                    Globales.GTienePromocion = Frm_NotaDeEntrega.grd_articulos.Rows(pos).Cells("TienePromocion").Value

                    Globales.GTienePromocion = Frm_NotaDeEntrega.grd_articulos.Rows(pos).Cells("TienePromocion").Value
                    'SE CAMBIO PARA QUE HICIERA EL CALCULO DE BUSCAR PROMOCIONES
                    If Globales.GTienePromocion <> "" Then
                        Me.Hide()
                        Dim ModificoPromocion As Boolean = False
                        Dim pro As New Promociones
                        ' The delivery note data set, row and form go to the promotion logic; a
                        ' True ModificoPromocion ends the edit after SumaNotaEntrega.
                        pro.RecalcularPromocionXCambioCantidad(Frm_NotaDeEntrega.grd_articulos.Rows(pos).Cells("TienePromocion").Value, Cantidad, Frm_NotaDeEntrega.DatosNotaEntrega, Frm_NotaDeEntrega.grd_articulos.Rows(pos), ExistenciaLinea, Frm_NotaDeEntrega, ModificoPromocion)
                        If ModificoPromocion Then
                            Frm_NotaDeEntrega.SumaNotaEntrega()
                            Frm_NotaDeEntrega.txt_barra.Text = ""
                            Frm_NotaDeEntrega.txt_barra.Focus()
                            Me.Close()
                            Me.Dispose()
                            Exit Sub
                        End If
                    End If
                    ' Units are recomputed from ArtFactorUM before the discount and totals that
                    ' depend on the new quantity.
                    Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("Cantidad").Value = Cantidad
                    Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("TotalCantidadXUndMed").Value = Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("Cantidad").Value * Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("ArtFactorUM").Value

                    If Frm_NotaDeEntrega.grd_articulos.Rows(FilaActual).Cells("PorcDescuento").Value > 0 Then
                        PorcDesc = CDec(Frm_NotaDeEntrega.grd_articulos.Rows(FilaActual).Cells("PorcDescuento").Value)
                        MontoDescUSD = CDec(FormatNumber(Frm_NotaDeEntrega.grd_articulos.Rows(FilaActual).Cells("PrecioUSD").Value * Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("Cantidad").Value * (CDec(Frm_NotaDeEntrega.grd_articulos.Rows(FilaActual).Cells("PorcDescuento").Value) / 100), 2))
                        MontoDesc = CDec(FormatNumber(Frm_NotaDeEntrega.grd_articulos.Rows(FilaActual).Cells("Precio").Value * Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("Cantidad").Value * (CDec(Frm_NotaDeEntrega.grd_articulos.Rows(FilaActual).Cells("PorcDescuento").Value) / 100), 2))
                    End If

                    '-PARA DESCOTAR EL DESCUENTO UNICAMENTE EN LINEAS QUE NO TIENEN PROMOCION LA BASE IMPONIBLE ES EL TOTQLLINEA - MONTODESCUENTO
                    If Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("PorcImpuesto").Value > 0 Then
                        Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("MontoDescuento").Value = MontoDesc
                        Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("DescuentoUSD").Value = MontoDescUSD
                        Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("TotalLinea").Value = Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("Cantidad").Value * Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("Precio").Value
                        Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("TotalLineaUSD").Value = Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("Cantidad").Value * Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("PrecioUsd").Value
                        Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("MontoImpuesto").Value = ((Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("TotalLinea").Value - MontoDesc) * (Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("PorcImpuesto").Value)) / 100
                        Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("IVAUSD").Value = ((Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("TotalLineaUSD").Value - MontoDescUSD) * (Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("PorcImpuesto").Value)) / 100
                        Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("PorcDescuento").Value = PorcDesc
                    Else
                        Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("Exento").Value = Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("Cantidad").Value * Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("Precio").Value
                        Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("TotalLinea").Value = Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("Cantidad").Value * Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("Precio").Value
                        Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("MontoDescuento").Value = MontoDesc
                        Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("TotalLineaUSD").Value = Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("Cantidad").Value * Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("PrecioUsd").Value
                        Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("DescuentoUSD").Value = MontoDescUSD
                        Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("PorcDescuento").Value = PorcDesc
                    End If
                End If

                MontoDesc = 0D
                MontoDescUSD = 0D
                ' SumaNotaEntrega runs after the row update so the delivery note totals include
                ' the new amounts.
                Frm_NotaDeEntrega.SumaNotaEntrega()
                Frm_NotaDeEntrega.txt_barra.Text = ""
                Frm_NotaDeEntrega.txt_barra.Focus()
                Me.Close()

            ' Credit note quantity: the amount returned on one invoiced line, capped at what is
            ' still returnable, followed by the full chain of discounts and tax for that row.
            Case "CANTIDADNC"
                '-----VALIDA CONTROLES MINIMOS---
                If txt_filtro.TextLength = 0 Then
                    MensajeLocal("Debe ingresar la cantidad", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If
                '------FIN DE VALIDACION-------------------


                Dim CantidadDevueltaA, Cantidad_FacturadaA As Decimal
                Dim DS_DetalleFacturaA As New DataSet
                DS_DetalleFacturaA = Frm_NotaCredito.DatosFactura
                Dim i As Integer

                ' The remaining returnable quantity is found by matching the row's
                ' NumLineaFacturaAfectada to NumLineas in the invoice LINE table and subtracting
                ' CantidadPiezasDevueltas. Example: 10 invoiced, 3 already returned, so 7 remain.
                ' If no line matches, Cantidad_FacturadaA stays 0 and any positive entry is
                ' refused below.
                If DS_DetalleFacturaA.Tables.Count > 0 Then
                    If DS_DetalleFacturaA.Tables(1).Rows.Count > 0 Then
                        With DS_DetalleFacturaA
                            For i = 0 To .Tables("LINE").Rows.Count - 1
                                If Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("NumLineaFacturaAfectada").Value = .Tables("LINE").Rows(i)("NumLineas") Then
                                    CantidadDevueltaA = CDec(.Tables("LINE").Rows(i)("CantidadPiezasDevueltas"))
                                    Cantidad_FacturadaA = CDec(.Tables("LINE").Rows(i)("Cantidad") - CantidadDevueltaA)
                                    Exit For
                                End If
                            Next
                        End With
                    End If
                End If

                ' Zero is refused here and anything above the remaining quantity is refused next;
                ' with 7 remaining, an entry of 8 is rejected.
                If CDec(txt_filtro.Text) = 0 Then
                    MensajeLocal("La cantidad debe ser mayor a cero", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If
                'Para chequear el control de no exceder la cantidad de la factura
                If CDec(txt_filtro.Text) > Cantidad_FacturadaA Then
                    MensajeLocal("No puede devolver una cantidad mayor a la facturada", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If

                ' The affected invoice line is fetched again by NumLineas; First requires a match.
                ' Devolucion becomes 1 only when the entry equals the remaining quantity exactly,
                ' e.g. 7 of 7, and 0 for a partial return such as 5.
                Dim Dr_Linea As DataRow = Frm_NotaCredito.DatosFactura.Tables("LINE").Select(String.Format("NumLineas={0}", Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("NumLineaFacturaAfectada").Value)).First
                If CDec(txt_filtro.Text) = Cantidad_FacturadaA Then
                    Dr_Linea("Devolucion") = 1
                Else
                    Dr_Linea("Devolucion") = 0
                End If
                Dim PorcDesc, MontoDesc, MontoDescUSD As Decimal

                'IMPUESTOS
                PorcDesc = 0
                MontoDesc = 0
                MontoDescUSD = 0

                ' Units are quantity × ArtFactorUM; the discount is then recomputed on the new
                ' quantity with the usual two-decimal rounding.
                Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("Cantidad").Value = CDec(txt_filtro.Text)
                Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("TotalCantidadXUndMed").Value = Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("Cantidad").Value * Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("ArtFactorUM").Value
                If Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("PorcDescuento").Value > 0 Then
                    PorcDesc = CDec(Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("PorcDescuento").Value)
                    MontoDescUSD = CDec(FormatNumber(Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("PrecioUSD").Value * Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("Cantidad").Value * (CDec(Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("PorcDescuento").Value) / 100), 2))
                    MontoDesc = CDec(FormatNumber(Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("Precio").Value * Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("Cantidad").Value * (CDec(Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("PorcDescuento").Value) / 100), 2))
                End If
                Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("MontoDescuento").Value = MontoDesc
                Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("DescuentoUSD").Value = MontoDescUSD
                Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("TotalLinea").Value = Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("Cantidad").Value * Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("Precio").Value
                Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("TotalLineaUSD").Value = Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("Cantidad").Value * Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("PrecioUsd").Value

                ' Discounts are chained: loyalty (PorcDescFidel) and payment-form
                ' (PorcDescFormPago) are both taken from the total after line discount, then both
                ' subtracted. Example: TotalLinea 100, MontoDescuento 10 gives 90; 5% loyalty 4.50
                ' leaves 85.50; 2% payment-form of 90 is 1.80; TotalDespDescuentos is 83.70.
                Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDesc").Value = Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("TotalLinea").Value - Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("MontoDescuento").Value
                Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("MontoDescuentoFidel").Value = Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDesc").Value * (Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("PorcDescFidel").Value / 100)
                Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDescFidel").Value = Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDesc").Value - Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("MontoDescuentoFidel").Value
                Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("MontoDescuentoFormPago").Value = Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDesc").Value * (Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("PorcDescFormPago").Value / 100)
                Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("TotalDespDescuentos").Value = Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDescFidel").Value - Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("MontoDescuentoFormPago").Value

                ' The USD chain repeats the same steps, starting from TotalLineaUSD minus
                ' DescuentoUSD.
                Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDescUsd").Value = Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("TotalLineaUSD").Value - Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("DescuentoUSD").Value
                Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("MontoDescuentoFidelUsd").Value = Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDescUsd").Value * (Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("PorcDescFidel").Value / 100)
                Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDescFidelUsd").Value = Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDescUsd").Value - Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("MontoDescuentoFidelUsd").Value
                Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("MontoDescuentoFormPagoUsd").Value = Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDescUsd").Value * (Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("PorcDescFormPago").Value / 100)
                Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("TotalDespDescuentosUsd").Value = Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDescFidelUsd").Value - Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("MontoDescuentoFormPagoUsd").Value

                ' Taxed rows zero Exento and charge tax on the amount after all discounts, e.g.
                ' 83.70 × 16% = 13.392; exempt rows get Exento as gross quantity × Precio and zero
                ' tax in both currencies.
                If Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("PorcImpuesto").Value > 0 Then
                    Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("Exento").Value = 0
                    Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("MontoImpuesto").Value = Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("TotalDespDescuentos").Value * (Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("PorcImpuesto").Value / 100)
                    Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("IVAUSD").Value = Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("TotalDespDescuentosUsd").Value * (Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("Porcimpuesto").Value / 100)
                Else
                    Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("Exento").Value = Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("Cantidad").Value * Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("Precio").Value
                    Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("MontoImpuesto").Value = 0
                    Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("IVAUSD").Value = 0
                End If

                ' SumaNotaCredito runs last so the credit note totals include this row.
                Frm_NotaCredito.SumaNotaCredito()

                Frm_NotaCredito.txt_barra.Text = ""
                Frm_NotaCredito.txt_barra.Focus()
                Me.Close()
            ' Same weight rules as the invoice case, stored on Frm_NotaDebito.
            Case "PESO_NOTA_DEBITO"
                If txt_filtro.TextLength = 0 Then
                    MensajeLocal("Debe ingresar el peso", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If
                If CDec(txt_filtro.Text) = 0 Then
                    MensajeLocal("El peso debe ser mayor a cero", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If
                If CDec(txt_filtro.Text) < 0.000001D Then
                    MensajeLocal("El peso ingresado es menor al minimo permitido", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If
                Frm_NotaDebito.Peso = CDec(txt_filtro.Text)
                Frm_NotaDebito.MontoPeso = True
                Me.Close()
            ' Debit note quantity edit: combo rows are rescaled as for the invoice, while single
            ' rows use the credit note's chained discounts, with no promotion step.
            Case "CANTIDAD_NOTA_DEBITO"
                '-----VALIDA CONTROLES MINIMOS---
                If txt_filtro.TextLength = 0 Then
                    MensajeLocal("Debe ingresar la cantidad", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If
                '------FIN DE VALIDACION-------------------
                If CDec(txt_filtro.Text) = 0 Then
                    MensajeLocal("La cantidad debe ser mayor a cero", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If
                Dim pos As Integer = Fila
                ' lin is derived from the row's NumLineas, but the combo loop below uses each
                ' component's own dtx index.
                Dim lin As Integer = CInt(Frm_NotaDebito.grd_articulos.Rows(pos).Cells("NumLineas").Value) - 1
                ' Only the assignment to Cantidad can fail in this block, and any exception is
                ' discarded; Valida and estab_ are local to it.
                Try
                    Cantidad = txt_filtro.Text
                    Dim Valida As Boolean = False
                    Dim estab_ As String = ""

                Catch ex As Exception
                End Try

                Dim PorcDesc As Decimal = 0
                Dim MontoDesc As Decimal = 0
                Dim MontoDescUSD As Decimal = 0

                ' This case indexes the grid by pos throughout the combo branch; pos equals Fila.
                If Not Frm_NotaDebito.grd_articulos.Rows(pos).Cells("CodCombo").Value = "" Then
                    Dim CantidadAct As Decimal = CDec(Frm_NotaDebito.grd_articulos.Rows(pos).Cells("Cantidad").Value)

                    Frm_NotaDebito.grd_articulos.Rows(pos).Cells("Cantidad").Value = Cantidad
                    Frm_NotaDebito.grd_articulos.Rows(pos).Cells("TotalCantidadXUndMed").Value = Cantidad

                    Dim dt_informacion As New DataSet
                    dt_informacion = Globales.Ws.ConsultarLineaCodigo(Frm_NotaDebito.grd_articulos.Rows(pos).Cells("CodArticulo").Value)
                    Dim Consulta = From Row In Frm_NotaDebito.grd_articulos.Rows.OfType(Of DataGridViewRow)() _
                                  Where (Row.Cells("CodCombo").Value) = Frm_NotaDebito.grd_articulos.Rows(pos).Cells("CodCombo").Value _
                                  Select Row
                    Dim dt As DataGridViewRow() = Consulta.ToArray
                    If dt.All(Function(Row As DataGridViewRow) Row.Cells("CodListaPrecio").Value = Globales.ConfigPOS.ListaPrecio.CodListaPrecioMayor) Then
                        For Each R_ As DataGridViewRow In dt
                            Dim dtx As Integer = CInt(R_.Cells("NumLineas").Value) - 1
                            Dim FactorConversion As Decimal = 0D
                            ' Factors come from the LINE table of DatosNotaDebito, while
                            ' quantities are mirrored into ValidaExistencia1 at dtx as in the
                            ' invoice case.
                            Dim Resultado = Frm_NotaDebito.DatosNotaDebito.Tables("LINE").Select(String.Format("NumLineas = '{0}'", R_.Cells("NumLineas").Value))
                            PorcDesc = 0
                            MontoDesc = 0
                            MontoDescUSD = 0
                            If Resultado.Length > 0 Then FactorConversion = CDec(Resultado.First.Item("Cantidad") / CantidadAct) Else FactorConversion = 1


                            If R_.Cells("PorcDescuento").Value > 0 Then
                                PorcDesc = CDec(R_.Cells("PorcDescuento").Value)
                                MontoDescUSD = CDec(FormatNumber(R_.Cells("PrecioUSD").Value * (CDbl(Cantidad) * CDec(FactorConversion)) * (CDec(R_.Cells("PorcDescuento").Value) / 100), 2))
                                MontoDesc = CDec(FormatNumber(R_.Cells("Precio").Value * (CDbl(Cantidad) * CDec(FactorConversion)) * (CDec(R_.Cells("PorcDescuento").Value) / 100), 2))
                            End If

                            If R_.Cells("Exento").Value > 0 Then
                                R_.Cells("Cantidad").Value = (CDbl(Cantidad) * CDec(FactorConversion))
                                R_.Cells("TotalCantidadXUndMed").Value = R_.Cells("Cantidad").Value * R_.Cells("ArtFactorUM").Value
                                Globales.ValidaExistencia1.Tables("LINE").Rows(dtx).Item("Cantidad") = (CDbl(Cantidad) * CDec(FactorConversion))
                                R_.Cells("Exento").Value = (CDbl(Cantidad) * CDec(FactorConversion)) * R_.Cells("Precio").Value
                                R_.Cells("TotalLinea").Value = (CDbl(Cantidad) * CDec(FactorConversion)) * R_.Cells("Precio").Value
                                R_.Cells("MontoDescuento").Value = MontoDesc
                                R_.Cells("TotalLineaUSD").Value = (CDbl(Cantidad) * CDec(FactorConversion)) * R_.Cells("PrecioUsd").Value
                                R_.Cells("DescuentoUSD").Value = MontoDescUSD
                                R_.Cells("PorcDescuento").Value = PorcDesc
                            Else
                                R_.Cells("Cantidad").Value = (CDbl(Cantidad) * CDec(FactorConversion))
                                R_.Cells("TotalCantidadXUndMed").Value = R_.Cells("Cantidad").Value * R_.Cells("ArtFactorUM").Value
                                Globales.ValidaExistencia1.Tables("LINE").Rows(dtx).Item("Cantidad") = (CDbl(Cantidad) * CDec(FactorConversion))
                                R_.Cells("MontoDescuento").Value = MontoDesc
                                R_.Cells("DescuentoUSD").Value = MontoDescUSD
                                R_.Cells("TotalLinea").Value = (CDbl(Cantidad) * CDec(FactorConversion)) * R_.Cells("Precio").Value
                                R_.Cells("TotalLineaUSD").Value = (CDbl(Cantidad) * CDec(FactorConversion)) * R_.Cells("PrecioUsd").Value
                                R_.Cells("MontoImpuesto").Value = ((R_.Cells("TotalLinea").Value - MontoDesc) * R_.Cells("PorcImpuesto").Value) / 100
                                R_.Cells("IVAUSD").Value = ((R_.Cells("TotalLineaUSD").Value - MontoDescUSD) * R_.Cells("PorcImpuesto").Value) / 100
                                R_.Cells("PorcDescuento").Value = PorcDesc
                            End If

                        Next
                    Else
                        Frm_NotaDebito.grd_articulos.Rows(pos).Cells("Cantidad").Value = CantidadAct
                        Frm_NotaDebito.grd_articulos.Rows(pos).Cells("TotalCantidadXUndMed").Value = CantidadAct

                        FrmMensaje_SoloAceptar.Show(String.Format("El Articulo: {0} Su cantidad no es multiplicable y/o divisible por la nueva cantidad de combo", Frm_NotaDebito.grd_articulos.Rows(pos).Cells("CodArticulo").Value), "Información del Sistema")
                        Exit Sub
                    End If
                Else
                    ' Single debit note rows store the USD discount in MontoDescuentoUSD and use
                    ' ExentoUSD and MontoImpuestoUSD, rather than the DescuentoUSD and IVAUSD
                    ' cells used by the other documents.
                    Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("Cantidad").Value = Cantidad
                    Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("TotalCantidadXUndMed").Value = Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("Cantidad").Value * Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("ArtFactorUM").Value
                    If Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("PorcDescuento").Value > 0 Then
                        PorcDesc = CDec(Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("PorcDescuento").Value)
                        MontoDescUSD = CDec(FormatNumber(Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("PrecioUSD").Value * Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("Cantidad").Value * (CDec(Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("PorcDescuento").Value) / 100), 2))
                        MontoDesc = CDec(FormatNumber(Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("Precio").Value * Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("Cantidad").Value * (CDec(Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("PorcDescuento").Value) / 100), 2))
                    End If
                    Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("MontoDescuento").Value = MontoDesc
                    Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("MontoDescuentoUSD").Value = MontoDescUSD
                    Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("TotalLinea").Value = Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("Cantidad").Value * Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("Precio").Value
                    Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("TotalLineaUSD").Value = Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("Cantidad").Value * Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("PrecioUsd").Value

                    ' Same discount chain as the credit note: loyalty and payment-form discounts
                    ' are both computed from TotalLineaDespDesc and then both subtracted to give
                    ' TotalDespDescuentos.
                    Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDesc").Value = Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("TotalLinea").Value - Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("MontoDescuento").Value
                    Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("MontoDescuentoFidel").Value = Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDesc").Value * (Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("PorcDescFidel").Value / 100)
                    Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDescFidel").Value = Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDesc").Value - Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("MontoDescuentoFidel").Value
                    Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("MontoDescuentoFormPago").Value = Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDesc").Value * (Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("PorcDescFormPago").Value / 100)
                    Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("TotalDespDescuentos").Value = Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDescFidel").Value - Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("MontoDescuentoFormPago").Value

                    Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDescUsd").Value = Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("TotalLineaUSD").Value - Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("MontoDescuentoUSD").Value
                    Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("MontoDescuentoFidelUsd").Value = Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDescUsd").Value * (Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("PorcDescFidel").Value / 100)
                    Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDescFidelUsd").Value = Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDescUsd").Value - Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("MontoDescuentoFidelUsd").Value
                    Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("MontoDescuentoFormPagoUsd").Value = Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDescUsd").Value * (Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("PorcDescFormPago").Value / 100)
                    Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("TotalDespDescuentosUsd").Value = Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDescFidelUsd").Value - Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("MontoDescuentoFormPagoUsd").Value

                    ' Taxed rows zero both exempt amounts and charge tax after all discounts;
                    ' exempt rows set both exempt amounts from gross quantity × price and zero
                    ' both tax amounts.
                    If Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("PorcImpuesto").Value > 0 Then
                        Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("Exento").Value = 0
                        Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("ExentoUSD").Value = 0
                        Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("MontoImpuesto").Value = Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("TotalDespDescuentos").Value * (Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("PorcImpuesto").Value / 100)
                        Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("MontoImpuestoUSD").Value = Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("TotalDespDescuentosUsd").Value * (Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("Porcimpuesto").Value / 100)
                    Else
                        Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("Exento").Value = Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("Cantidad").Value * Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("Precio").Value
                        Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("ExentoUSD").Value = Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("Cantidad").Value * Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("PrecioUsd").Value
                        Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("MontoImpuesto").Value = 0
                        Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("MontoImpuestoUSD").Value = 0
                    End If
                End If

                ' SumaNotaDebito runs after the row update so the debit note totals include it.
                Frm_NotaDebito.SumaNotaDebito()
                Frm_NotaDebito.txt_barra.Text = ""
                Frm_NotaDebito.txt_barra.Focus()
                Me.Close()
            ' Replacement items for a combo: the entry must fit within CantidadMax and within what
            ' remains after quantities already chosen.
            Case "CANTIDADCOMBO"
                If txt_filtro.TextLength = 0 Then
                    MensajeLocal("Debe ingresar una cantidad valida", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If
                If CDec(txt_filtro.Text) = 0 Then
                    MensajeLocal("La cantidad debe ser mayor a cero", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If
                If CDec(txt_filtro.Text) > Me.CantidadMax Then
                    MensajeLocal("No puede ingresar una cantidad mayor a la que permite el combo", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If
                ' Remaining room is CantidadMax minus the Cantidad already in ArticulosReemplazo.
                ' Example: CantidadMax 6 with 4 already chosen leaves 2, so an entry of 3 is
                ' refused even though it passes the check above.
                If CDec(txt_filtro.Text) > Me.CantidadMax - Frm_ArtAlternativos.ArticulosReemplazo.Tables(0).AsEnumerable.Sum(Function(c) c.Field(Of Decimal)("Cantidad")) Then
                    MensajeLocal("No puede ingresar una cantidad mayor a la que permite el combo", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If
                ' Only an accepted quantity is passed to Frm_ArtAlternativos, which adds the
                ' replacement line itself.
                Frm_ArtAlternativos.AgregarArticulosReemplazo(CDec(txt_filtro.Text))
                Me.Close()
            ' Lot quantity: bounded both by the stock of the selected lot (ExistenciaLote) and by
            ' the article quantity still unassigned to lots.
            Case "CANTIDADLOTE"
                If txt_filtro.TextLength = 0 Then
                    MensajeLocal("Debe ingresar una cantidad valida", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If
                If CDec(txt_filtro.Text) = 0 Then
                    MensajeLocal("La cantidad debe ser mayor a cero", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If
                If CDec(txt_filtro.Text) > Me.ExistenciaLote Then
                    MensajeLocal("No puede ingresar una cantidad mayor a la Existencia del Lote", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If
                ' Example: ExistenciaLote 10, CantidadMax 8 and 5 already in Frm_Lotes.Lotes
                ' leaves room for 3, so an entry of 4 passes the lot check but is refused here.
                If CDec(txt_filtro.Text) > Me.CantidadMax - Frm_Lotes.Lotes.AsEnumerable.Sum(Function(c) c.Field(Of Decimal)("Cantidad")) Then
                    MensajeLocal("No puede ingresar una cantidad mayor a la cantidad de articulos", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If
                ' Frm_Lotes adds the lot row with the accepted quantity.
                Frm_Lotes.AgregarNuevoLote((CDec(txt_filtro.Text)))
                Me.Close()

                Exit Sub

            ' Credit note lot quantity: same two limits, where ExistenciaLote is presented to the
            ' user as the invoiced quantity and remaining room is measured against
            ' Frm_LotesNC.Lotes.
            Case "CANTIDADLOTENC"
                If txt_filtro.TextLength = 0 Then
                    MensajeLocal("Debe ingresar una cantidad valida", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If
                If CDec(txt_filtro.Text) = 0 Then
                    MensajeLocal("La cantidad debe ser mayor a cero", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If
                If CDec(txt_filtro.Text) > Me.ExistenciaLote Then
                    MensajeLocal("No puede ingresar una cantidad mayor a la Facturada", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If
                If CDec(txt_filtro.Text) > Me.CantidadMax - Frm_LotesNC.Lotes.AsEnumerable.Sum(Function(c) c.Field(Of Decimal)("Cantidad")) Then
                    MensajeLocal("No puede ingresar una cantidad mayor a la cantidad de articulos", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If
                ' Frm_LotesNC adds the lot row with the accepted quantity.
                Frm_LotesNC.AgregarNuevoLote((CDec(txt_filtro.Text)))
                Me.Close()

                Exit Sub
            ' Debit note lot quantity: same limits as the sales lot case, measured against
            ' Frm_LotesNotaDebito.Lotes.
            Case "CANTIDADLOTE_NOTA_DEBITO"
                If txt_filtro.TextLength = 0 Then
                    MensajeLocal("Debe ingresar una cantidad valida", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If
                If CDec(txt_filtro.Text) = 0 Then
                    MensajeLocal("La cantidad debe ser mayor a cero", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If
                If CDec(txt_filtro.Text) > Me.ExistenciaLote Then
                    MensajeLocal("No puede ingresar una cantidad mayor a la Existencia del Lote", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If
                If CDec(txt_filtro.Text) > Me.CantidadMax - Frm_LotesNotaDebito.Lotes.AsEnumerable.Sum(Function(c) c.Field(Of Decimal)("Cantidad")) Then
                    MensajeLocal("No puede ingresar una cantidad mayor a la cantidad de articulos", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If
                Frm_LotesNotaDebito.AgregarNuevoLote((CDec(txt_filtro.Text)))
                Me.Close()
                Exit Sub
            ' Location quantity: ExistenciaLote holds the stock of the chosen location, and
            ' remaining room is CantidadMax minus quantities already in
            ' Frm_Ubicaciones.Ubicaciones.
            Case "CANTIDAD_UBICACION"
                If txt_filtro.TextLength = 0 Then
                    MensajeLocal("Debe ingresar una cantidad valida", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If
                If CDec(txt_filtro.Text) = 0 Then
                    MensajeLocal("La cantidad debe ser mayor a cero", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If
                If CDec(txt_filtro.Text) > Me.ExistenciaLote Then
                    MensajeLocal("No puede ingresar una cantidad mayor a la Existencia de la Ubicación", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If
                If CDec(txt_filtro.Text) > Me.CantidadMax - Frm_Ubicaciones.Ubicaciones.AsEnumerable.Sum(Function(c) c.Field(Of Decimal)("Cantidad")) Then
                    MensajeLocal("No puede ingresar una cantidad mayor a la cantidad de articulos", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If
                ' Frm_Ubicaciones adds the location row with the accepted quantity.
                Frm_Ubicaciones.AgregarNuevoUbicacion((CDec(txt_filtro.Text)))
                Me.Close()
                Exit Sub
            ' Cash count by denomination: zero is accepted, so a denomination can be cleared; Fila
            ' indexes Dt_Monedas rows here, not a grid.
            Case "CANTIDAD_MONEDAS_ARQUEO"

                If txt_filtro.TextLength = 0 Then
                    MensajeLocal("Debe ingresar una cantidad valida", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If

                ' Total is count × ValorMoneda, e.g. 7 notes of 20 give 140; the form that owns
                ' Dt_Monedas is left to show or sum it.
                Frm_DenominacionesArqueo.Dt_Monedas.Rows(Fila).Item("Cantidad") = CDec(txt_filtro.Text)
                Frm_DenominacionesArqueo.Dt_Monedas.Rows(Fila).Item("Total") = CDec(txt_filtro.Text) * Frm_DenominacionesArqueo.Dt_Monedas.Rows(Fila).Item("ValorMoneda")
                Me.Close()

                Exit Sub

            ' Payment cash entry by denomination, with the same rules as the cash count case.
            Case "CANTIDAD_MONEDAS_PAGO"

                If txt_filtro.TextLength = 0 Then
                    MensajeLocal("Debe ingresar una cantidad valida", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If

                ' Count and Total are written to the Dt_Monedas row at Fila; e.g. 3 × 50 gives
                ' 150.
                Frm_DenominacionesEfectivo.Dt_Monedas.Rows(Fila).Item("Cantidad") = CDec(txt_filtro.Text)
                Frm_DenominacionesEfectivo.Dt_Monedas.Rows(Fila).Item("Total") = CDec(txt_filtro.Text) * Frm_DenominacionesEfectivo.Dt_Monedas.Rows(Fila).Item("ValorMoneda")
                Me.Close()

                Exit Sub

            ' Bank transactions in the cash count take an amount, not a count: the value goes
            ' straight into Total of the Dt_TransaccionesBanco row at Fila, with no zero check.
            Case "CANTIDAD_TRANSBANCARIA_ARQUEO"

                If txt_filtro.TextLength = 0 Then
                    MensajeLocal("Debe ingresar un Monto valido", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If

                Frm_BancoArqueo.Dt_TransaccionesBanco.Rows(Fila).Item("Total") = CDec(txt_filtro.Text)

                Me.Close()

        End Select

    End Sub

End Class
