' Routes an edit request on the debit-note article grid to a dialog, chosen by which column of the
' current row is selected. Most edits first ask Ws.HasAccessFRONT whether the user holds a named
' permission. If not, Frm_Autorizacion is shown and the shared Autorizado flag decides whether to
' go on, after which the flag is reset to False. Each dialog is filled from the row's cells and
' the row index, then shown modally if it has not been created yet, or brought to front and
' refreshed if it already exists. Combo, serial, lot and location detail is filtered from
' DatosNotaDebito by article and line number before it is handed over.
Imports EVSAZA.Globales
Imports EVSAZA.Funciones
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Converters
Imports System.Net.Http.Headers
Imports System.Data.Common

Partial Public Class Frm_NotaDebito
    Inherits Form

    ''' <summary>
    ''' Runs when the user asks to edit the current grid row. It finds the selected column by
    ''' testing each named cell's Selected flag in the ElseIf order below, so the first match wins
    ''' and at most one branch runs. Any exception is shown as a message by the Catch at the end.
    ''' </summary>
    Private Sub ModificarCeldaSeleccionada()
        Try

            ' With no rows there is nothing to edit, and CurrentCell could not supply a row index.
            If grd_articulos.RowCount = 0 Then
                Exit Sub
            End If

            ' Only the row comes from CurrentCell; the column is decided by which named cell of
            ' that row is Selected.
            Dim fila = grd_articulos.CurrentCell.RowIndex

            ' Article-code cell: opens the stock/line information form with this row's code,
            ' description, warehouse, quantity, discount, promotion and amounts.
            If grd_articulos.Rows(fila).Cells("CodArticulo").Selected Then

                ' Created is False before the form has first been shown, so the form is filled and
                ' opened modally. Otherwise the branch below refreshes the already open instance.
                If FRM_InfExitencia.Created = False Then

                    FRM_InfExitencia.StartPosition = FormStartPosition.CenterScreen
                    FRM_InfExitencia.LblCodArticulo.Text = grd_articulos.Rows(fila).Cells("CodArticulo").Value
                    FRM_InfExitencia.Lbl_Descripcion.Text = grd_articulos.Rows(fila).Cells("Descripcion").Value
                    FRM_InfExitencia.Lbl_CodAlmacen.Text = grd_articulos.Rows(fila).Cells("CodigoAlmacen").Value
                    ' NumDoc is cleared so the information form does not carry a document number
                    ' over from an earlier use.
                    FRM_InfExitencia.NumDoc = ""

                    FRM_InfExitencia.TopMost = True
                    ' Measurable articles show three decimals and the others none, e.g. a Cantidad
                    ' of 2.5 shows "2.500" when ArtMedible is True, and a Cantidad of 3 shows "3"
                    ' when it is False.
                    FRM_InfExitencia.lbl_cantidad.Text = If(grd_articulos.Rows(fila).Cells("ArtMedible").Value = True, FormatNumber(CDec(grd_articulos.Rows(fila).Cells("Cantidad").Value), 3), FormatNumber(CDec(grd_articulos.Rows(fila).Cells("Cantidad").Value), 0))
                    FRM_InfExitencia.lbl_porc.Text = FormatNumber(grd_articulos.Rows(fila).Cells("PorcDescuento").Value, 2)
                    FRM_InfExitencia.Lbl_CodPromo.Text = CStr(grd_articulos.Rows(fila).Cells("CodPromocion").Value)

                    ' UCase makes the check case-insensitive, so "usd" or "Usd" also selects the
                    ' dollar columns; any other currency text falls to the local-currency columns.
                    If UCase(Cbo_MonedaVisualizacion.Text) = "USD" Then
                        FRM_InfExitencia.lbl_precio.Text = FormatNumber(grd_articulos.Rows(fila).Cells("PrecioUSD").Value, 2)
                        FRM_InfExitencia.lbl_subtotal.Text = FormatNumber(grd_articulos.Rows(fila).Cells("TotalLineaUSD").Value, 2)
                        FRM_InfExitencia.lbl_dscto.Text = FormatNumber(grd_articulos.Rows(fila).Cells("MontoDescuentoUSD").Value, 2)
                        FRM_InfExitencia.lbl_impuesto.Text = FormatNumber(grd_articulos.Rows(fila).Cells("MontoImpuestoUSD").Value, 2)
                    Else

                        FRM_InfExitencia.lbl_precio.Text = FormatNumber(grd_articulos.Rows(fila).Cells("Precio").Value, 2)
                        FRM_InfExitencia.lbl_subtotal.Text = FormatNumber(grd_articulos.Rows(fila).Cells("TotalLinea").Value, 2)
                        FRM_InfExitencia.lbl_dscto.Text = FormatNumber(grd_articulos.Rows(fila).Cells("MontoDescuento").Value, 2)
                        FRM_InfExitencia.lbl_impuesto.Text = FormatNumber(grd_articulos.Rows(fila).Cells("MontoImpuesto").Value, 2)
                    End If

                    ' Focus is requested before ShowDialog, which blocks here until the
                    ' information form is closed.
                    FRM_InfExitencia.Focus()

                    FRM_InfExitencia.ShowDialog()

                Else
                    ' The form already exists, so it is not shown again. It is raised, its labels
                    ' are overwritten with the current row, and Consultar is called below to
                    ' reload it, because no new ShowDialog runs in this branch.
                    FRM_InfExitencia.BringToFront()
                    FRM_InfExitencia.TopMost = True
                    FRM_InfExitencia.LblCodArticulo.Text = grd_articulos.Rows(fila).Cells("CodArticulo").Value
                    FRM_InfExitencia.Lbl_Descripcion.Text = grd_articulos.Rows(fila).Cells("Descripcion").Value
                    FRM_InfExitencia.Lbl_CodAlmacen.Text = grd_articulos.Rows(fila).Cells("CodigoAlmacen").Value
                    FRM_InfExitencia.NumDoc = ""

                    FRM_InfExitencia.lbl_cantidad.Text = If(grd_articulos.Rows(fila).Cells("ArtMedible").Value = True, FormatNumber(CDec(grd_articulos.Rows(fila).Cells("Cantidad").Value), 3), FormatNumber(CDec(grd_articulos.Rows(fila).Cells("Cantidad").Value), 0))
                    FRM_InfExitencia.lbl_porc.Text = FormatNumber(grd_articulos.Rows(fila).Cells("PorcDescuento").Value, 2)
                    FRM_InfExitencia.Lbl_CodPromo.Text = CStr(grd_articulos.Rows(fila).Cells("CodPromocion").Value)
                    If UCase(Cbo_MonedaVisualizacion.Text) = "USD" Then
                        FRM_InfExitencia.lbl_precio.Text = FormatNumber(grd_articulos.Rows(fila).Cells("PrecioUSD").Value, 2)
                        FRM_InfExitencia.lbl_subtotal.Text = FormatNumber(grd_articulos.Rows(fila).Cells("TotalLineaUSD").Value, 2)
                        FRM_InfExitencia.lbl_dscto.Text = FormatNumber(grd_articulos.Rows(fila).Cells("MontoDescuentoUSD").Value, 2)
                        FRM_InfExitencia.lbl_impuesto.Text = FormatNumber(grd_articulos.Rows(fila).Cells("MontoImpuestoUSD").Value, 2)
                    Else

                        FRM_InfExitencia.lbl_precio.Text = FormatNumber(grd_articulos.Rows(fila).Cells("Precio").Value, 2)
                        FRM_InfExitencia.lbl_subtotal.Text = FormatNumber(grd_articulos.Rows(fila).Cells("TotalLinea").Value, 2)
                        FRM_InfExitencia.lbl_dscto.Text = FormatNumber(grd_articulos.Rows(fila).Cells("MontoDescuento").Value, 2)
                        FRM_InfExitencia.lbl_impuesto.Text = FormatNumber(grd_articulos.Rows(fila).Cells("MontoImpuesto").Value, 2)
                    End If

                    FRM_InfExitencia.TopMost = True
                    ' Consultar is called only after every label has been set, so it works with
                    ' the current row's code and warehouse.
                    FRM_InfExitencia.Consultar()
                    FRM_InfExitencia.Focus()
                End If

            ElseIf grd_articulos.Rows(fila).Cells("Cantidad").Selected And Cbo_TipoNotaDebito.Text <> "Financiera" Then

                ' Quantity cell, skipped entirely for "Financiera" debit notes. Combo component
                ' rows go to the alternative-article dialog; all other rows pass the serial/IMEI
                ' guards and the permission check, then get the quantity dialog.
                Dim Combo As String
                Dim DtLineasDescriptivas As New DataTable
                Dim codartAA As String

                ' Clone copies only the LINE schema, so DtLineasDescriptivas starts empty and
                ' receives at most the two rows imported below.
                DtLineasDescriptivas = DatosNotaDebito.Tables("LINE").Clone

                Dim CodArt As String
                Dim NroLinea As String

                ' A row with a non-empty CodCombo other than the literal "COMBO" is handled as a
                ' combo component. Rows with an empty CodCombo, or one equal to "COMBO", skip this
                ' block and go on to normal quantity editing.
                If grd_articulos.Rows(fila).Cells("CodCombo").Value <> "" And grd_articulos.Rows(fila).Cells("CodCombo").Value <> "COMBO" Then

                    ' Without an alternative-article list there is nothing to choose from, so the
                    ' user only gets the message in the Else branch.
                    If grd_articulos.Rows(fila).Cells("CodListaArtAlt").Value <> "" Then

                        Combo = CStr(grd_articulos.Rows(fila).Cells("CodCombo").Value)
                        codartAA = CStr(grd_articulos.Rows(fila).Cells("CodListaArtAlt").Value)
                        CodArt = CStr(grd_articulos.Rows(fila).Cells("CodArticulo").Value)
                        NroLinea = CStr(grd_articulos.Rows(fila).Cells("NumLineas").Value)

                        ' Finds the LINE row whose CodArticulo equals this row's CodCombo, i.e.
                        ' the line for the combo code itself. If several match, only the first is
                        ' imported.
                        Dim rowsLinea() = DatosNotaDebito.Tables("LINE").Select(String.Format("CodArticulo='{0}'",
                                                                                      grd_articulos("CodCombo", fila).Value))

                        If rowsLinea.Count > 0 Then
                            DtLineasDescriptivas.ImportRow(rowsLinea.First())
                        End If

                        ' Finds this component's own line by combo, article and line number.
                        ' NumLineas is converted to text so it can be compared with NroLinea,
                        ' which was read as a string.
                        rowsLinea = DatosNotaDebito.Tables("LINE").Select(String.Format("CodCombo='{0}' and CodArticulo = '{1}' and CONVERT(NumLineas,System.String) = '{2}'",
                                                                                      grd_articulos("CodCombo", fila).Value, CodArt, NroLinea))

                        If rowsLinea.Count > 0 Then
                            DtLineasDescriptivas.ImportRow(rowsLinea.First())
                        End If

                        ' The alternative-article dialog receives the combo code, the component,
                        ' its warehouse, list, quantity, line number and the two-row
                        ' DtLineasDescriptivas table.
                        If Frm_ArtAlternativos.Created = False Then

                            Frm_ArtAlternativos.StartPosition = FormStartPosition.CenterScreen
                            ' ArtMedible decides whether the dialog accepts decimal quantities,
                            ' matching the three-decimal display used for measurable articles.
                            If grd_articulos.Rows(fila).Cells("ArtMedible").Value = True Then
                                Frm_ArtAlternativos.PermiteDecimal = True
                            Else
                                Frm_ArtAlternativos.PermiteDecimal = False
                            End If
                            Frm_ArtAlternativos.Caso = "NOTA_DEBITO"
                            Frm_ArtAlternativos.CodCombo = Combo
                            Frm_ArtAlternativos.CodArticulo = CodArt
                            Frm_ArtAlternativos.CodAlmacen = CStr(grd_articulos.Rows(fila).Cells("CodigoAlmacen").Value)
                            Frm_ArtAlternativos.Lbl_CodCombo.Text = Combo
                            Frm_ArtAlternativos.Txt_Descripcion.Text = grd_articulos.Rows(fila).Cells("Descripcion").Value
                            Frm_ArtAlternativos.Lbl_CodArt.Text = CodArt
                            Frm_ArtAlternativos.CodListaArtAlt = grd_articulos.Rows(fila).Cells("CodListaArtAlt").Value
                            Frm_ArtAlternativos.cantidad = grd_articulos.Rows(fila).Cells("Cantidad").Value
                            Frm_ArtAlternativos.NLinea = NroLinea
                            Frm_ArtAlternativos.Combo = DtLineasDescriptivas
                            Frm_ArtAlternativos.TopMost = True
                            Frm_ArtAlternativos.ShowDialog()


                        Else
                            ' Already open: only Caso, the combo, article, warehouse and labels
                            ' are refreshed here. PermiteDecimal, CodListaArtAlt, cantidad, NLinea
                            ' and Combo keep the values from the earlier opening.
                            Frm_ArtAlternativos.BringToFront()
                            Frm_ArtAlternativos.Caso = "NOTA_DEBITO"
                            Frm_ArtAlternativos.TopMost = True

                            Frm_ArtAlternativos.CodCombo = Combo
                            Frm_ArtAlternativos.CodArticulo = CodArt
                            Frm_ArtAlternativos.CodAlmacen = CStr(grd_articulos.Rows(fila).Cells("CodigoAlmacen").Value)
                            Frm_ArtAlternativos.Lbl_CodCombo.Text = Combo
                            Frm_ArtAlternativos.Txt_Descripcion.Text = grd_articulos.Rows(fila).Cells("Descripcion").Value
                            Frm_ArtAlternativos.Lbl_CodArt.Text = CodArt
                        End If

                    Else
                        ' Shown when CodListaArtAlt is empty; focus goes back to the barcode box.
                        FrmMensaje_SoloAceptar.Show("Este Artículo no posee Lista de Articulos Alternativos definida", "Informacion del Sistema")
                        txt_barra.Focus()
                    End If

                    ' Combo component rows always leave here, whether or not the dialog opened, so
                    ' they never reach the quantity dialog below.
                    Exit Sub
                End If

                ' From here on the row is a regular article or a row whose CodCombo is "COMBO".
                CodArt = CStr(grd_articulos.Rows(fila).Cells("CodArticulo").Value)

                ' When serialized articles are not grouped on one line, the settings below stop
                ' quantity edits on serial or IMEI lines. They return focus to the barcode box
                ' without a message.
                If ConfigPOS.AgruparArtSerializados = False Then
                    'Manejo para vender serial sólo uno
                    If ConfigPOS.VentArticSerializado Then

                        If grd_articulos.Rows(fila).Cells("ArtSerializado").Value = True Then
                            txt_barra.Focus()
                            Exit Sub
                        End If
                    End If

                    'Manejo para vender serial Imei uno
                    If ConfigPOS.VentArticIMEI Then

                        ' Same rule as the serial check above, for lines flagged ArtIMEI when
                        ' VentArticIMEI is on.
                        If grd_articulos.Rows(fila).Cells("ArtIMEI").Value = True Then
                            txt_barra.Focus()
                            Exit Sub
                        End If

                    End If
                End If

                ' Asks the web service whether the logged-in user holds the quantity-edit
                ' permission. If not, a supervisor must authorize below.
                Dim add = Ws.HasAccessFRONT(Usuario, "FRONT_ModificarCantidad")

                If add = False Then

                    ' Caso tells Frm_Autorizacion which operation is being authorized, and Fila
                    ' tells it which grid row. The modal ShowDialog returns before Autorizado is
                    ' read below.
                    If Frm_Autorizacion.Created = False Then

                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen

                        Frm_Autorizacion.Caso = "EDITAR CANTIDAD NOTA DEBITO"
                        Frm_Autorizacion.lbl_Permiso.Text = "EDITAR CANTIDAD"
                        Frm_Autorizacion.Fila = fila
                        Frm_Autorizacion.TopMost = True
                        Frm_Autorizacion.ShowDialog()
                    Else
                        ' If the authorization form already exists it is only raised, so the
                        ' Autorizado check that follows reads whatever value the flag holds at
                        ' that moment.
                        Frm_Autorizacion.BringToFront()
                        Frm_Autorizacion.Caso = "EDITAR CANTIDAD NOTA DEBITO"
                        Frm_Autorizacion.lbl_Permiso.Text = "EDITAR CANTIDAD"
                        Frm_Autorizacion.Fila = fila
                        Frm_Autorizacion.TopMost = True
                    End If

                    ' A denied or cancelled authorization stops the edit and returns focus to the
                    ' barcode box.
                    If Autorizado = False Then
                        txt_barra.Focus()
                        Exit Sub
                    End If

                    ' The flag is reset once used, so the next permission check in this form
                    ' starts from not authorized.
                    Autorizado = False
                Else

                    ' A user who holds the permission is recorded as their own authorizer in
                    ' NombreAutorizado.
                    NombreAutorizado = Usuario

                End If

                ' The quantity dialog is reused with Caso "CANTIDAD_NOTA_DEBITO". Its input is
                ' capped at 10 characters and accepts decimals only for measurable articles.
                If Frm_Monto.Created = False Then
                    Frm_Monto.StartPosition = FormStartPosition.CenterScreen
                    Frm_Monto.TopMost = True
                    Frm_Monto.Text = "Ingrese Cantidad"
                    Frm_Monto.txt_filtro.MaxLength = 10
                    ' The label reads "Peso/Medida" for measurable articles and "Cantidad"
                    ' otherwise.
                    Frm_Monto.Lbl_nombre.Text = If(grd_articulos.Rows(fila).Cells("ArtMedible").Value = True, "Peso/Medida", "Cantidad")
                    Frm_Monto.PermiteDecimal = If(grd_articulos.Rows(fila).Cells("ArtMedible").Value = True, True, False)
                    Frm_Monto.Caso = "CANTIDAD_NOTA_DEBITO"
                    Frm_Monto.Label1.Text = grd_articulos.Rows(fila).Cells("Descripcion").Value
                    ' The current quantity is placed in the box and then reformatted on the next
                    ' line. For example, a Cantidad of 4 on a non-measurable article becomes "4",
                    ' and 1.25 on a measurable one becomes "1.250".
                    Frm_Monto.txt_filtro.Text = CDec(grd_articulos.Rows(fila).Cells("Cantidad").Value)
                    Frm_Monto.txt_filtro.Text = If(grd_articulos.Rows(fila).Cells("ArtMedible").Value = True, FormatNumber(Val(CDec(Frm_Monto.txt_filtro.Text)), 3), FormatNumber(Val(CDec(Frm_Monto.txt_filtro.Text)), 0))
                    Frm_Monto.txt_filtro.Enabled = True
                    ' Fila tells the dialog which grid row the new quantity belongs to.
                    Frm_Monto.Fila = fila
                    Frm_Monto.BringToFront()
                    ' SelectAll before Focus lets the user type over the old quantity without
                    ' deleting it first.
                    Frm_Monto.txt_filtro.SelectAll()
                    Frm_Monto.txt_filtro.Focus()
                    Frm_Monto.ShowDialog()
                Else
                    ' Reuses the open dialog, repeating the same setup except StartPosition, and
                    ' does not call ShowDialog again.
                    Frm_Monto.BringToFront()
                    Frm_Monto.TopMost = True
                    Frm_Monto.Text = "Ingrese Cantidad"
                    Frm_Monto.txt_filtro.MaxLength = 10
                    Frm_Monto.Lbl_nombre.Text = If(grd_articulos.Rows(fila).Cells("ArtMedible").Value = True, "Peso/Medida", "Cantidad")
                    Frm_Monto.PermiteDecimal = If(grd_articulos.Rows(fila).Cells("ArtMedible").Value = True, True, False)
                    Frm_Monto.Caso = "CANTIDAD_NOTA_DEBITO"
                    Frm_Monto.Label1.Text = grd_articulos.Rows(fila).Cells("Descripcion").Value
                    Frm_Monto.txt_filtro.Text = CDec(grd_articulos.Rows(fila).Cells("Cantidad").Value)
                    Frm_Monto.txt_filtro.Text = If(grd_articulos.Rows(fila).Cells("ArtMedible").Value = True, FormatNumber(Val(CDec(Frm_Monto.txt_filtro.Text)), 3), FormatNumber(Val(CDec(Frm_Monto.txt_filtro.Text)), 0))
                    Frm_Monto.txt_filtro.Enabled = True
                    Frm_Monto.Fila = fila
                    Frm_Monto.txt_filtro.SelectAll()
                    Frm_Monto.txt_filtro.Focus()
                End If

            ElseIf grd_articulos.Rows(fila).Cells("Precio").Selected Or grd_articulos.Rows(fila).Cells("PrecioUSD").Selected Then

                ' Price edits need a customer; a blank or whitespace-only name stops here and
                ' moves focus to the ID field.
                If Len(Trim(txt_nombre.Text)) = 0 Then
                    FrmMensaje_SoloAceptar.Show("Debe introducir un cliente", "Informacion del Sistema")
                    txt_cedula.Focus()
                    Exit Sub
                End If

                ' Unlike the quantity branch, any non-empty CodCombo blocks price edits, including
                ' rows marked "COMBO".
                If grd_articulos.Rows(fila).Cells("CodCombo").Value <> "" Then
                    FrmMensaje_SoloAceptar.Show("No se puede modificar el precio de articulos en un combo", "Informacion del Sistema")
                    txt_barra.Focus()
                    Exit Sub
                End If
                ' Permission check for price changes, following the same authorization pattern as
                ' the quantity branch.
                Dim add1 = Ws.HasAccessFRONT(Usuario, "FRONT_ModificarPrecio")

                If add1 = False Then

                    If Frm_Autorizacion.Created = False Then
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        ' This authorization form is not set TopMost before its first ShowDialog,
                        ' unlike the quantity case.
                        Frm_Autorizacion.Caso = "EDITAR PRECIO"
                        Frm_Autorizacion.lbl_Permiso.Text = "EDITAR PRECIO"
                        Frm_Autorizacion.Fila = fila
                        Frm_Autorizacion.ShowDialog()

                    Else
                        Frm_Autorizacion.BringToFront()
                        Frm_Autorizacion.Caso = "EDITAR PRECIO"
                        Frm_Autorizacion.lbl_Permiso.Text = "EDITAR PRECIO"
                        Frm_Autorizacion.Fila = fila
                        Frm_Autorizacion.TopMost = True
                    End If

                    If Autorizado = False Then
                        txt_barra.Focus()
                        Exit Sub
                    End If

                    Autorizado = False

                Else

                    NombreAutorizado = Usuario

                End If

                ' The price dialog gets the net price in both currencies plus a tax-inclusive
                ' value (PMVP) computed from PorcImpuesto.
                If Frm_CambioPrecio.Created = False Then

                    Frm_CambioPrecio.StartPosition = FormStartPosition.CenterScreen

                    Frm_CambioPrecio.TopMost = True
                    Frm_CambioPrecio.Text = "Ingrese Precio"
                    Frm_CambioPrecio.Txt_Precio.MaxLength = 15
                    Frm_CambioPrecio.Txt_PrecioUSD.MaxLength = 15
                    Frm_CambioPrecio.Txt_PMVP.MaxLength = 15
                    Frm_CambioPrecio.Txt_PMVP_USD.MaxLength = 15
                    Frm_CambioPrecio.Caso = "PRECIO_NOTA_DEBITO"
                    Frm_CambioPrecio.Label1.Text = grd_articulos.Rows(fila).Cells("Descripcion").Value
                    Frm_CambioPrecio.PorcImpuesto = grd_articulos.Rows(fila).Cells("PorcImpuesto").Value
                    Frm_CambioPrecio.Precio = grd_articulos.Rows(fila).Cells("Precio").Value
                    Frm_CambioPrecio.PrecioUsd = grd_articulos.Rows(fila).Cells("PrecioUSD").Value
                    ' PMVP is price plus tax, e.g. Precio 100 with PorcImpuesto 16 gives 100 + 100
                    ' × 16 / 100 = 116. The USD value on the next line uses the same formula.
                    Frm_CambioPrecio.PMVP = grd_articulos.Rows(fila).Cells("Precio").Value + (grd_articulos.Rows(fila).Cells("Precio").Value * (grd_articulos.Rows(fila).Cells("PorcImpuesto").Value / 100))
                    Frm_CambioPrecio.PMVP_USD = grd_articulos.Rows(fila).Cells("PrecioUSD").Value + (grd_articulos.Rows(fila).Cells("PrecioUSD").Value * (grd_articulos.Rows(fila).Cells("PorcImpuesto").Value / 100))

                    ' The text boxes show the same four values rounded to two decimals, while the
                    ' numeric properties above keep the unrounded values.
                    Frm_CambioPrecio.Txt_Precio.Text = FormatNumber(grd_articulos.Rows(fila).Cells("Precio").Value, 2)

                    Frm_CambioPrecio.Txt_PrecioUSD.Text = FormatNumber(grd_articulos.Rows(fila).Cells("PrecioUSD").Value, 2)
                    Frm_CambioPrecio.Txt_PMVP.Text = FormatNumber(grd_articulos.Rows(fila).Cells("Precio").Value + (grd_articulos.Rows(fila).Cells("Precio").Value * (grd_articulos.Rows(fila).Cells("PorcImpuesto").Value / 100)), 2)
                    Frm_CambioPrecio.Txt_PMVP_USD.Text = FormatNumber(grd_articulos.Rows(fila).Cells("PrecioUSD").Value + (grd_articulos.Rows(fila).Cells("PrecioUSD").Value * (grd_articulos.Rows(fila).Cells("PorcImpuesto").Value / 100)), 2)

                    ' Fila tells the price dialog which row to write back to; the net-price box
                    ' gets focus with its text selected.
                    Frm_CambioPrecio.Fila = fila
                    Frm_CambioPrecio.Txt_Precio.SelectAll()
                    Frm_CambioPrecio.Txt_Precio.Focus()
                    Frm_CambioPrecio.ShowDialog()

                Else

                    ' Already open: every value is set again from the current row, so the dialog
                    ' never shows an earlier row's prices.
                    Frm_CambioPrecio.BringToFront()
                    Frm_CambioPrecio.TopMost = True
                    Frm_CambioPrecio.TopMost = True
                    Frm_CambioPrecio.Text = "Ingrese Precio"
                    Frm_CambioPrecio.Txt_Precio.MaxLength = 15
                    Frm_CambioPrecio.Txt_PrecioUSD.MaxLength = 15
                    Frm_CambioPrecio.Txt_PMVP.MaxLength = 15
                    Frm_CambioPrecio.Txt_PMVP_USD.MaxLength = 15
                    Frm_CambioPrecio.Caso = "PRECIO_NOTA_DEBITO"
                    Frm_CambioPrecio.Label1.Text = grd_articulos.Rows(fila).Cells("Descripcion").Value
                    Frm_CambioPrecio.PorcImpuesto = grd_articulos.Rows(fila).Cells("PorcImpuesto").Value
                    Frm_CambioPrecio.Precio = grd_articulos.Rows(fila).Cells("Precio").Value
                    Frm_CambioPrecio.PrecioUsd = grd_articulos.Rows(fila).Cells("PrecioUSD").Value
                    Frm_CambioPrecio.PMVP = grd_articulos.Rows(fila).Cells("Precio").Value + (grd_articulos.Rows(fila).Cells("Precio").Value * (grd_articulos.Rows(fila).Cells("PorcImpuesto").Value / 100))
                    Frm_CambioPrecio.PMVP_USD = grd_articulos.Rows(fila).Cells("PrecioUSD").Value + (grd_articulos.Rows(fila).Cells("PrecioUSD").Value * (grd_articulos.Rows(fila).Cells("PorcImpuesto").Value / 100))

                    Frm_CambioPrecio.Txt_Precio.Text = FormatNumber(grd_articulos.Rows(fila).Cells("Precio").Value, 2)
                    Frm_CambioPrecio.Txt_PrecioUSD.Text = FormatNumber(grd_articulos.Rows(fila).Cells("PrecioUSD").Value, 2)
                    Frm_CambioPrecio.Txt_PMVP.Text = FormatNumber(grd_articulos.Rows(fila).Cells("Precio").Value + (grd_articulos.Rows(fila).Cells("Precio").Value * (grd_articulos.Rows(fila).Cells("PorcImpuesto").Value / 100)), 2)
                    Frm_CambioPrecio.Txt_PMVP_USD.Text = FormatNumber(grd_articulos.Rows(fila).Cells("PrecioUSD").Value + (grd_articulos.Rows(fila).Cells("PrecioUSD").Value * (grd_articulos.Rows(fila).Cells("PorcImpuesto").Value / 100)), 2)

                    Frm_CambioPrecio.Fila = fila
                    Frm_CambioPrecio.Txt_Precio.SelectAll()
                    Frm_CambioPrecio.Txt_Precio.Focus()
                End If

                Exit Sub

            ElseIf grd_articulos.Rows(fila).Cells("CodigoListaPrecio").Selected Then

                ' Combo rows of any kind cannot have their price list changed.
                If grd_articulos.Rows(fila).Cells("CodCombo").Value <> "" Then
                    FrmMensaje_SoloAceptar.Show("No se puede modificar la lista precio a articulos en un combo", "Informacion del Sistema")
                    txt_barra.Focus()
                    Exit Sub
                End If
                ' Permission check for changing a line's price list.
                Dim add = Ws.HasAccessFRONT(Usuario, "FRONT_CambiarListaPrecio")

                If add = False Then


                    If Frm_Autorizacion.Created = False Then
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen

                        Frm_Autorizacion.Caso = "CAMBIAR_LISTA_PRECIO"
                        Frm_Autorizacion.lbl_Permiso.Text = "CAMBIAR LISTA DE PRECIOS"
                        Frm_Autorizacion.Fila = fila
                        Frm_Autorizacion.ShowDialog()
                    Else
                        Frm_Autorizacion.BringToFront()
                        Frm_Autorizacion.Caso = "CAMBIAR_LISTA_PRECIO"
                        Frm_Autorizacion.lbl_Permiso.Text = "CAMBIAR LISTA DE PRECIOS"
                        Frm_Autorizacion.Fila = fila
                        Frm_Autorizacion.TopMost = True
                    End If

                    If Autorizado = False Then
                        txt_barra.Focus()
                        Exit Sub
                    End If

                    Autorizado = False
                Else
                    NombreAutorizado = Usuario
                End If

                ' The price-list selector is opened with Caso "4" and the row index. The same Caso
                ' value is passed to the unit, warehouse and discount selectors in this method.
                If frm_ListaPrecioSelect.Created = False Then
                    frm_ListaPrecioSelect.StartPosition = FormStartPosition.CenterScreen
                    frm_ListaPrecioSelect.TopMost = True
                    frm_ListaPrecioSelect.Fila = fila
                    frm_ListaPrecioSelect.cmb_ListaPrecio.Focus()
                    frm_ListaPrecioSelect.Caso = "4"
                    frm_ListaPrecioSelect.ShowDialog()
                Else
                    frm_ListaPrecioSelect.Caso = "4"
                    frm_ListaPrecioSelect.TopMost = True
                    frm_ListaPrecioSelect.Fila = fila
                    frm_ListaPrecioSelect.cmb_ListaPrecio.Focus()
                    frm_ListaPrecioSelect.BringToFront()
                End If
                Exit Sub

            ElseIf grd_articulos.Rows(fila).Cells("Descripcion").Selected Then
                ' Stores the description in DescripcionArt and the article code on the preview
                ' form. The preview opens only when VistaPreviaArticulos is enabled in the
                ' interface settings.
                DescripcionArt = grd_articulos.Rows(fila).Cells("Descripcion").Value
                Frm_VistaPrevia.CodArticulo = grd_articulos.Rows(fila).Cells("CodArticulo").Value
                If ConfigPOS.Interfaces.VistaPreviaArticulos Then
                    ' The banner is shown without blocking, then the preview opens modally; focus
                    ' returns to the barcode box after the preview closes.
                    Frm_Banner.Show()
                    Frm_VistaPrevia.ShowDialog()
                    txt_barra.Focus()
                End If

            ElseIf grd_articulos.Rows(fila).Cells("Serial").Selected Then 'verifica si el articulo tiene seriales


                ' Serial cell: this branch only acts for articles flagged ArtSerializado. Others
                ' get a message saying no serial is required.
                Dim CodArticuloSerial As String = CStr(grd_articulos.Rows(fila).Cells("CodArticulo").Value)

                'Verifica si el articulo requiere serial
                If grd_articulos.Rows(fila).Cells("ArtSerializado").Value = True Then

                    ' Serial capture happens here only under the "MIXTO" or "FACTURACION"
                    ' serialization models. Under any other model the code just returns focus to
                    ' the barcode box.
                    If ConfigPOS.ModeloSerializacion = "MIXTO" Or ConfigPOS.ModeloSerializacion = "FACTURACION" Then

                        ' With grouped serialized articles, one line can hold several serials, so
                        ' the dialog receives this line's existing serials and the line quantity
                        ' as the limit.
                        If ConfigPOS.AgruparArtSerializados Then

                            ' The SERIAL rows for this article and line number are copied.
                            ' CopyToDataTable throws on an empty sequence, so when nothing matches
                            ' the empty clone (schema only) is passed instead.
                            Dim DtSeriales As New DataTable
                            DtSeriales = DatosNotaDebito.Tables("SERIAL").Clone
                            Dim rowsSerial() = DatosNotaDebito.Tables("SERIAL").Select(String.Format("CodArticulo='{0}' and NroLineaNotaDebito = {1}",
                                    grd_articulos("CodArticulo", fila).Value, grd_articulos("NumLineas", fila).Value))
                            If rowsSerial.Count > 0 Then
                                DtSeriales = rowsSerial.CopyToDataTable()
                            End If

                            If Frm_SerialesNotaDebito.Created = False Then
                                Frm_SerialesNotaDebito.StartPosition = FormStartPosition.CenterScreen
                                Frm_SerialesNotaDebito.Lbl_CodArt.Text = CodArticuloSerial
                                Frm_SerialesNotaDebito.Txt_Descripcion.Text = grd_articulos.Rows(fila).Cells("Descripcion").Value
                                Frm_SerialesNotaDebito.CodArticulo = CodArticuloSerial
                                Frm_SerialesNotaDebito.NLinea = CInt(grd_articulos.Rows(fila).Cells("NumLineas").Value)
                                Frm_SerialesNotaDebito.CodigoAlmacenArt = CStr(grd_articulos.Rows(fila).Cells("CodigoAlmacen").Value)
                                Frm_SerialesNotaDebito.ArtSerializado = CBool(grd_articulos.Rows(fila).Cells("ArtSerializado").Value)
                                Frm_SerialesNotaDebito.ArtIMEI = CBool(grd_articulos.Rows(fila).Cells("ArtIMEI").Value)
                                ' CantidadMax is the line quantity, the upper bound on how many
                                ' serials the dialog works with.
                                Frm_SerialesNotaDebito.CantidadMax = CDec(grd_articulos.Rows(fila).Cells("Cantidad").Value)
                                Frm_SerialesNotaDebito.DtSeriales = DtSeriales
                                Frm_SerialesNotaDebito.TopMost = True
                                Frm_SerialesNotaDebito.ShowDialog()
                            Else
                                ' Already open: the dialog's fields are updated except DtSeriales,
                                ' which keeps the table passed when it was first shown.
                                Frm_SerialesNotaDebito.BringToFront()
                                Frm_SerialesNotaDebito.TopMost = True
                                Frm_SerialesNotaDebito.Lbl_CodArt.Text = CodArticuloSerial
                                Frm_SerialesNotaDebito.Txt_Descripcion.Text = grd_articulos.Rows(fila).Cells("Descripcion").Value
                                Frm_SerialesNotaDebito.CodArticulo = CodArticuloSerial
                                Frm_SerialesNotaDebito.NLinea = CInt(grd_articulos.Rows(fila).Cells("NumLineas").Value)
                                Frm_SerialesNotaDebito.CodigoAlmacenArt = CStr(grd_articulos.Rows(fila).Cells("CodigoAlmacen").Value)
                                Frm_SerialesNotaDebito.ArtSerializado = CBool(grd_articulos.Rows(fila).Cells("ArtSerializado").Value)
                                Frm_SerialesNotaDebito.ArtIMEI = CBool(grd_articulos.Rows(fila).Cells("ArtIMEI").Value)
                                Frm_SerialesNotaDebito.CantidadMax = CDec(grd_articulos.Rows(fila).Cells("Cantidad").Value)
                            End If
                        Else

                            'Se guarda la fila seleccionada
                            Frm_VerificarSerial.RowSelected = fila

                            ' Without grouping, each line is checked against a single serial
                            ' through Frm_VerificarSerial, which receives the row index just set
                            ' and Caso "NOTA_DEBITO".
                            If Frm_VerificarSerial.Created = False Then
                                Frm_VerificarSerial.StartPosition = FormStartPosition.CenterScreen
                                Frm_VerificarSerial.Lbl_Descripcion.Text = CStr(grd_articulos.Rows(fila).Cells("Descripcion").Value)
                                Frm_VerificarSerial.Lbl_CodigoArticulo.Text = CodArticuloSerial
                                Frm_VerificarSerial.Caso = "NOTA_DEBITO"
                                Frm_VerificarSerial.ShowDialog()
                            Else
                                Frm_VerificarSerial.Lbl_Descripcion.Text = CStr(grd_articulos.Rows(fila).Cells("Descripcion").Value)
                                Frm_VerificarSerial.Lbl_CodigoArticulo.Text = CodArticuloSerial
                                Frm_VerificarSerial.Caso = "NOTA_DEBITO"
                                Frm_VerificarSerial.BringToFront()
                            End If
                        End If
                        ' Both serial paths end here, returning focus to the barcode box and
                        ' leaving the method.
                        txt_barra.Focus()
                        Exit Sub
                    End If
                    ' Reached only when the serialization model is neither "MIXTO" nor
                    ' "FACTURACION": nothing is opened.
                    txt_barra.Focus()
                Else
                    ' Articles not flagged ArtSerializado cannot take serials from this cell.
                    FrmMensaje_SoloAceptar.Show("Este artículo no requiere serial", "Información del Sistema")
                    txt_barra.Focus()
                    Exit Sub
                End If

            ElseIf grd_articulos.Rows(fila).Cells("Imei").Selected Then


                'verifica si el articulo tiene imeis
                Dim CodArticuloSerial As String = ""
                ' IMEI cell: same flow as the serial branch, gated by ArtIMEI instead of
                ' ArtSerializado.
                CodArticuloSerial = CStr(grd_articulos.Rows(fila).Cells("CodArticulo").Value)

                'Verifica si el articulo requiere imei 
                If grd_articulos.Rows(fila).Cells("ArtIMEI").Value = True Then

                    ' Same serialization-model gate as for serials; other models only return focus
                    ' to the barcode box.
                    If ConfigPOS.ModeloSerializacion = "MIXTO" Or ConfigPOS.ModeloSerializacion = "FACTURACION" Then

                        If ConfigPOS.AgruparArtSerializados Then

                            ' Reads from the same SERIAL table and filter as the serial branch, so
                            ' IMEIs and serials for a line come from one table.
                            Dim DtSeriales As New DataTable
                            DtSeriales = DatosNotaDebito.Tables("SERIAL").Clone
                            Dim rowsSerial() = DatosNotaDebito.Tables("SERIAL").Select(String.Format("CodArticulo='{0}' and NroLineaNotaDebito = {1}",
                                    grd_articulos("CodArticulo", fila).Value, grd_articulos("NumLineas", fila).Value))
                            If rowsSerial.Count > 0 Then
                                DtSeriales = rowsSerial.CopyToDataTable()
                            End If

                            ' Frm_SerialesNotaDebito is configured exactly as in the serial
                            ' branch; its ArtSerializado and ArtIMEI flags let it tell the two
                            ' cases apart.
                            If Frm_SerialesNotaDebito.Created = False Then
                                Frm_SerialesNotaDebito.StartPosition = FormStartPosition.CenterScreen
                                Frm_SerialesNotaDebito.Lbl_CodArt.Text = CodArticuloSerial
                                Frm_SerialesNotaDebito.Txt_Descripcion.Text = grd_articulos.Rows(fila).Cells("Descripcion").Value
                                Frm_SerialesNotaDebito.CodArticulo = CodArticuloSerial
                                Frm_SerialesNotaDebito.NLinea = CInt(grd_articulos.Rows(fila).Cells("NumLineas").Value)
                                Frm_SerialesNotaDebito.CodigoAlmacenArt = CStr(grd_articulos.Rows(fila).Cells("CodigoAlmacen").Value)
                                Frm_SerialesNotaDebito.ArtSerializado = CBool(grd_articulos.Rows(fila).Cells("ArtSerializado").Value)
                                Frm_SerialesNotaDebito.ArtIMEI = CBool(grd_articulos.Rows(fila).Cells("ArtIMEI").Value)
                                Frm_SerialesNotaDebito.CantidadMax = CDec(grd_articulos.Rows(fila).Cells("Cantidad").Value)
                                Frm_SerialesNotaDebito.DtSeriales = DtSeriales
                                Frm_SerialesNotaDebito.TopMost = True
                                Frm_SerialesNotaDebito.ShowDialog()
                            Else
                                Frm_SerialesNotaDebito.BringToFront()
                                Frm_SerialesNotaDebito.TopMost = True
                                Frm_SerialesNotaDebito.Lbl_CodArt.Text = CodArticuloSerial
                                Frm_SerialesNotaDebito.Txt_Descripcion.Text = grd_articulos.Rows(fila).Cells("Descripcion").Value
                                Frm_SerialesNotaDebito.CodArticulo = CodArticuloSerial
                                Frm_SerialesNotaDebito.NLinea = CInt(grd_articulos.Rows(fila).Cells("NumLineas").Value)
                                Frm_SerialesNotaDebito.CodigoAlmacenArt = CStr(grd_articulos.Rows(fila).Cells("CodigoAlmacen").Value)
                                Frm_SerialesNotaDebito.ArtSerializado = CBool(grd_articulos.Rows(fila).Cells("ArtSerializado").Value)
                                Frm_SerialesNotaDebito.ArtIMEI = CBool(grd_articulos.Rows(fila).Cells("ArtIMEI").Value)
                                Frm_SerialesNotaDebito.CantidadMax = CDec(grd_articulos.Rows(fila).Cells("Cantidad").Value)
                            End If
                        Else

                            'Se guarda la fila seleccionada
                            Frm_VerificarImei.RowSelected = fila

                            ' Ungrouped IMEI lines are verified one at a time through
                            ' Frm_VerificarImei with the saved row index.
                            If Frm_VerificarImei.Created = False Then

                                Frm_VerificarImei.StartPosition = FormStartPosition.CenterScreen
                                Frm_VerificarImei.Lbl_Descripcion.Text = CStr(grd_articulos.Rows(fila).Cells("Descripcion").Value)
                                Frm_VerificarImei.Lbl_CodigoArticulo.Text = CodArticuloSerial
                                Frm_VerificarImei.Caso = "NOTA_DEBITO"
                                Frm_VerificarImei.ShowDialog()

                            Else

                                Frm_VerificarImei.Lbl_Descripcion.Text = CStr(grd_articulos.Rows(fila).Cells("Descripcion").Value)
                                Frm_VerificarImei.Lbl_CodigoArticulo.Text = CodArticuloSerial
                                Frm_VerificarImei.Caso = "NOTA_DEBITO"
                                Frm_VerificarImei.BringToFront()
                            End If
                        End If

                        ' Both IMEI paths end here with focus on the barcode box.
                        txt_barra.Focus()
                        Exit Sub
                    End If
                    txt_barra.Focus()
                Else
                    ' Articles not flagged ArtIMEI cannot take an IMEI from this cell.
                    FrmMensaje_SoloAceptar.Show("Este artículo no requiere imei", "Información del Sistema")
                    txt_barra.Focus()
                    Exit Sub
                End If

            ElseIf grd_articulos.Rows(fila).Cells("PorcDescuento").Selected Or grd_articulos.Rows(fila).Cells("MontoDescuento").Selected Or grd_articulos.Rows(fila).Cells("MontoDescuentoUSD").Selected Then

                ' Any of the three discount cells (percent, local amount or USD amount) leads to
                ' the same permission check and discount dialog.
                Dim add2 = Ws.HasAccessFRONT(Usuario, "FRONT_AplicarDescuento")

                If add2 = False Then

                    ' The flag is cleared before the authorization form opens, so only a fresh
                    ' authorization lets the discount go ahead.
                    Autorizado = False

                    If Frm_Autorizacion.Created = False Then

                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        Frm_Autorizacion.Caso = "APLICAR DESCUENTO"
                        Frm_Autorizacion.lbl_Permiso.Text = "APLICAR DESCUENTO"
                        ' TopMost is set only after the modal ShowDialog has returned.
                        Frm_Autorizacion.ShowDialog()
                        Frm_Autorizacion.TopMost = True

                    Else
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        Frm_Autorizacion.BringToFront()
                        Frm_Autorizacion.Caso = "APLICAR DESCUENTO"
                        Frm_Autorizacion.lbl_Permiso.Text = "APLICAR DESCUENTO"
                        Frm_Autorizacion.TopMost = True
                    End If

                    ' A failed authorization exits here without moving focus back to the barcode
                    ' box.
                    If Autorizado = False Then
                        Autorizado = False
                        Exit Sub
                    End If

                    Autorizado = False

                Else

                    NombreAutorizado = Usuario

                End If

                ' Cleared again on both paths, so no authorization carries over into the next
                ' operation.
                Autorizado = False

                ' The discount dialog is opened modally every time, whether or not it was created
                ' before. Per-line mode is forced: the total-discount option is unchecked and
                ' disabled, and per-line is checked.
                Frm_Opciones_descuento.StartPosition = FormStartPosition.CenterScreen
                Frm_Opciones_descuento.Caso = "4"
                Frm_Opciones_descuento.btn_descuentototal.Checked = False
                Frm_Opciones_descuento.btn_descuentototal.Enabled = False
                Frm_Opciones_descuento.Btn_PorLinea.Checked = True
                ' The dialog starts with the line's current percent and amounts, each formatted to
                ' two decimals.
                Frm_Opciones_descuento.txt_porc.Text = FormatNumber(grd_articulos.Rows(fila).Cells("PorcDescuento").Value, 2)
                Frm_Opciones_descuento.txt_pormonto.Text = FormatNumber(grd_articulos.Rows(fila).Cells("MontoDescuento").Value, 2)
                Frm_Opciones_descuento.txt_pormonto_usd.Text = FormatNumber(grd_articulos.Rows(fila).Cells("MontoDescuentoUSD").Value, 2)
                Frm_Opciones_descuento.ShowDialog()

            ElseIf grd_articulos.Rows(fila).Cells("ArtUMVenta").Selected AndAlso ConfigPOS.VentaPorUndMed = True Then

                ' Unit-of-measure cell, active only when ConfigPOS.VentaPorUndMed is True; combo
                ' rows are refused.
                If grd_articulos.Rows(fila).Cells("CodCombo").Value <> "" Then
                    FrmMensaje_SoloAceptar.Show("No se puede modificar la unidad de medida a articulos en un combo", "Informacion del Sistema")
                    txt_barra.Focus()
                    Exit Sub
                End If

                Dim DSUndMedidas As New DataSet
                Dim IDGrpUndMed As String = ""

                Dim ArtUMVenta As String = ""


                ' AndAlso binds tighter than OrElse, so this reads as PROFIT, or SAP with subtype
                ' R3.
                If ConfigPOS.TipoERP = "PROFIT" OrElse ConfigPOS.TipoERP = "SAP" AndAlso ConfigPOS.SubTipoERP = "R3" Then
                    ' For those ERPs the current unit key is article code, a dash and the unit,
                    ' e.g. article "A1" with unit "UND" gives "A1-UND". The unit-group id is the
                    ' article code itself.
                    ArtUMVenta = grd_articulos.Rows(fila).Cells("CodArticulo").Value & "-" & grd_articulos.Rows(fila).Cells("ArtUMVenta").Value
                    IDGrpUndMed = grd_articulos.Rows(fila).Cells("CodArticulo").Value

                Else
                    ArtUMVenta = grd_articulos.Rows(fila).Cells("ArtUMVenta").Value
                    ' Other ERPs look the article up on its price list and take IDGrpUndMedida
                    ' from the first row. If no row comes back, Rows(0) throws and the outer Catch
                    ' shows the error message.
                    DSUndMedidas = Ws.GetArticuloConsultaPrecioByListaPrecio(grd_articulos.Rows(fila).Cells("CodArticulo").Value, grd_articulos.Rows(fila).Cells("CodigoListaPrecio").Value)
                    IDGrpUndMed = DSUndMedidas.Tables(0).Rows(0)("IDGrpUndMedida").ToString
                End If

                Dim UndMedidas As New DataSet
                ' Fetches all units of the article's unit group to see whether there is anything
                ' to switch to.
                UndMedidas = Ws.GetUnidadesMedidaByGrupoUM(IDGrpUndMed)

                If UndMedidas.Tables.Count > 0 Then
                    ' With one unit or none there is no alternative, so the barcode box is cleared
                    ' and the method exits without a message; it does the same when no table comes
                    ' back.
                    If UndMedidas.Tables(0).Rows.Count <= 1 Then
                        txt_barra.Text = ""
                        txt_barra.Focus()
                        Exit Sub
                    End If
                Else
                    txt_barra.Text = ""
                    txt_barra.Focus()
                    Exit Sub
                End If

                ' Permission check for changing the sale unit, asked only after confirming that
                ' more than one unit exists.
                Dim add1 = Ws.HasAccessFRONT(Usuario, "FRONT_CambiarUnidad_Medida_Venta")

                If add1 = False Then
                    If Frm_Autorizacion.Created = False Then
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        Frm_Autorizacion.Caso = "CAMBIAR_UNIDADMEDIDA"
                        Frm_Autorizacion.lbl_Permiso.Text = "CAMBIAR UNIDAD DE MEDIDA"
                        Frm_Autorizacion.Fila = fila
                        Frm_Autorizacion.ShowDialog()

                    Else
                        Frm_Autorizacion.BringToFront()
                        Frm_Autorizacion.Caso = "CAMBIAR_UNIDADMEDIDA"
                        Frm_Autorizacion.lbl_Permiso.Text = "CAMBIAR UNIDAD DE MEDIDA"
                        Frm_Autorizacion.Fila = fila
                        Frm_Autorizacion.TopMost = True
                    End If
                    If Autorizado = False Then
                        txt_barra.Focus()
                        Exit Sub
                    End If

                    Autorizado = False
                Else
                    NombreAutorizado = Usuario
                End If

                ' The unit selector gets the row, the article and the current unit key built
                ' above, so it can tell the current unit apart from the alternatives.
                If Frm_UndMedAltSelect.Created = False Then
                    Frm_UndMedAltSelect.Caso = "4"
                    Frm_UndMedAltSelect.StartPosition = FormStartPosition.CenterScreen
                    Frm_UndMedAltSelect.TopMost = True
                    Frm_UndMedAltSelect.Fila = fila
                    Frm_UndMedAltSelect.CodArticulo = CStr(grd_articulos.Rows(fila).Cells("CodArticulo").Value)
                    Frm_UndMedAltSelect.UndMedActual = ArtUMVenta
                    Frm_UndMedAltSelect.Cbo_UndMed.Focus()
                    Frm_UndMedAltSelect.ShowDialog()
                Else
                    Frm_UndMedAltSelect.Caso = "4"
                    Frm_UndMedAltSelect.TopMost = True
                    Frm_UndMedAltSelect.Fila = fila
                    Frm_UndMedAltSelect.CodArticulo = CStr(grd_articulos.Rows(fila).Cells("CodArticulo").Value)
                    Frm_UndMedAltSelect.UndMedActual = ArtUMVenta
                    Frm_UndMedAltSelect.Cbo_UndMed.Focus()
                    Frm_UndMedAltSelect.BringToFront()
                End If


            ElseIf grd_articulos.Rows(fila).Cells("ArtPorLotes").Selected Then


                ' Lot cell: the ArtPorLotes cell value is converted to Boolean, and articles not
                ' handled by lots are refused.
                If Not grd_articulos.Rows(fila).Cells("ArtPorLotes").Value() Then
                    FrmMensaje_SoloAceptar.Show("Este Articulo no es manejado por Lotes", "Informacion del Sistema")
                    Exit Sub
                End If

                Dim CodArt As String = ""

                Dim DtLotes As New DataTable

                CodArt = CStr(grd_articulos.Rows(fila).Cells("CodArticulo").Value)

                ' Same copy-or-empty-clone pattern as for serials, over the LOTES table filtered
                ' by article and line number.
                DtLotes = DatosNotaDebito.Tables("LOTES").Clone
                Dim rowsLotes() = DatosNotaDebito.Tables("LOTES").Select(String.Format("CodArticulo='{0}' and NroLineaNotaDebito = {1}",
                                    grd_articulos("CodArticulo", fila).Value, grd_articulos("NumLineas", fila).Value))
                If rowsLotes.Count > 0 Then
                    DtLotes = rowsLotes.CopyToDataTable()
                End If

                If Frm_LotesNotaDebito.Created = False Then
                    Frm_LotesNotaDebito.StartPosition = FormStartPosition.CenterScreen
                    Frm_LotesNotaDebito.Lbl_CodArt.Text = CodArt
                    Frm_LotesNotaDebito.Txt_Descripcion.Text = grd_articulos.Rows(fila).Cells("Descripcion").Value
                    Frm_LotesNotaDebito.PermiteDecimal = If(grd_articulos.Rows(fila).Cells("ArtMedible").Value, True, False)
                    Frm_LotesNotaDebito.CodArticulo = CodArt
                    Frm_LotesNotaDebito.CodigoAlmacenArt = CStr(grd_articulos.Rows(fila).Cells("CodigoAlmacen").Value)
                    Frm_LotesNotaDebito.NLinea = CInt(grd_articulos.Rows(fila).Cells("NumLineas").Value)
                    ' CantidadMax is the line quantity; FactorUM passes the article's unit
                    ' conversion factor to the lot dialog.
                    Frm_LotesNotaDebito.CantidadMax = CDec(grd_articulos.Rows(fila).Cells("Cantidad").Value)
                    Frm_LotesNotaDebito.FactorUM = CDec(grd_articulos.Rows(fila).Cells("ArtFactorUM").Value)
                    Frm_LotesNotaDebito.Lotes = DtLotes
                    Frm_LotesNotaDebito.TopMost = True
                    Frm_LotesNotaDebito.ShowDialog()
                Else
                    ' Already open: only the article code and description are refreshed. Lotes,
                    ' NLinea, CantidadMax and FactorUM keep their earlier values.
                    Frm_LotesNotaDebito.BringToFront()
                    Frm_LotesNotaDebito.TopMost = True
                    Frm_LotesNotaDebito.CodArticulo = CodArt
                    Frm_LotesNotaDebito.Txt_Descripcion.Text = grd_articulos.Rows(fila).Cells("Descripcion").Value
                    Frm_LotesNotaDebito.Lbl_CodArt.Text = CodArt
                End If
                Exit Sub


            ElseIf grd_articulos.Rows(fila).Cells("CodigoAlmacen").Selected Then

                ' Warehouse cell: permission check for changing the line's warehouse, with no
                ' combo restriction in this branch.
                Dim add = Ws.HasAccessFRONT(Usuario, "FRONT_CambioAlmacen")

                If add = False Then

                    If Frm_Autorizacion.Created = False Then
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        Frm_Autorizacion.Caso = "CAMBIAR ALMACEN"
                        Frm_Autorizacion.lbl_Permiso.Text = "CAMBIAR ALMACEN"
                        ' This authorization form is set TopMost before its first ShowDialog, like
                        ' the quantity case but unlike the price case.
                        Frm_Autorizacion.TopMost = True
                        Frm_Autorizacion.ShowDialog()
                    Else
                        Frm_Autorizacion.Caso = "CAMBIAR ALMACEN"
                        Frm_Autorizacion.lbl_Permiso.Text = "CAMBIAR ALMACEN"
                        Frm_Autorizacion.BringToFront()
                        Frm_Autorizacion.TopMost = True
                    End If
                    If Autorizado = False Then
                        txt_barra.Focus()
                        Exit Sub
                    End If

                    Autorizado = False
                Else
                    NombreAutorizado = Usuario

                End If

                ' The warehouse selector receives the row index and Caso "4", and its combo box
                ' gets focus.
                If Frm_AlmacenSelect.Created = False Then
                    Frm_AlmacenSelect.StartPosition = FormStartPosition.CenterScreen
                    Frm_AlmacenSelect.TopMost = True
                    Frm_AlmacenSelect.Fila = fila
                    Frm_AlmacenSelect.Cbo_Almacen.Focus()
                    Frm_AlmacenSelect.Caso = "4"
                    Frm_AlmacenSelect.ShowDialog()
                Else

                    Frm_AlmacenSelect.Caso = "4"
                    Frm_AlmacenSelect.TopMost = True
                    Frm_AlmacenSelect.Fila = fila
                    Frm_AlmacenSelect.Cbo_Almacen.Focus()
                    Frm_AlmacenSelect.BringToFront()
                End If

            ElseIf grd_articulos.Rows(fila).Cells("Ubicacion").Selected Then

                ' Locations are offered only when the POS handles locations and the row's
                ' RequiereUbicacion value is true; And evaluates both sides.
                If Not (ConfigPOS.ManejaUbicaciones And grd_articulos.Rows(fila).Cells("RequiereUbicacion").Value) Then
                    FrmMensaje_SoloAceptar.Show("Este Almacen no maneja Ubicaciones", "Informacion del Sistema")
                    txt_barra.Focus()
                    Exit Sub
                End If

                Dim CodArt As String = ""

                Dim DtUbicaciones As New DataTable

                CodArt = CStr(grd_articulos.Rows(fila).Cells("CodArticulo").Value)

                ' Same copy-or-empty-clone pattern over the UBICACIONES table, filtered by article
                ' and line number.
                DtUbicaciones = DatosNotaDebito.Tables("UBICACIONES").Clone
                Dim rowsUbicaciones() = DatosNotaDebito.Tables("UBICACIONES").Select(String.Format("CodArticulo='{0}' and NroLineaNotaDebito = {1}",
                                    grd_articulos("CodArticulo", fila).Value, grd_articulos("NumLineas", fila).Value))
                If rowsUbicaciones.Count > 0 Then
                    DtUbicaciones = rowsUbicaciones.CopyToDataTable()
                End If

                If Frm_Ubicaciones.Created = False Then
                    Frm_Ubicaciones.StartPosition = FormStartPosition.CenterScreen
                    Frm_Ubicaciones.Lbl_CodArt.Text = CodArt
                    Frm_Ubicaciones.Txt_Descripcion.Text = grd_articulos.Rows(fila).Cells("Descripcion").Value
                    Frm_Ubicaciones.PermiteDecimal = If(grd_articulos.Rows(fila).Cells("ArtMedible").Value, True, False)
                    ' The location dialog gets Caso "3", which differs from the "4" passed to the
                    ' other selectors in this method.
                    Frm_Ubicaciones.Caso = "3"
                    Frm_Ubicaciones.CodArticulo = CodArt
                    Frm_Ubicaciones.CodigoAlmacenArt = CStr(grd_articulos.Rows(fila).Cells("CodigoAlmacen").Value)
                    Frm_Ubicaciones.NLinea = CInt(grd_articulos.Rows(fila).Cells("NumLineas").Value)
                    Frm_Ubicaciones.CantidadMax = CDec(grd_articulos.Rows(fila).Cells("Cantidad").Value)
                    Frm_Ubicaciones.FactorUM = CDec(grd_articulos.Rows(fila).Cells("ArtFactorUM").Value)
                    Frm_Ubicaciones.Ubicaciones = DtUbicaciones
                    Frm_Ubicaciones.TopMost = True
                    Frm_Ubicaciones.ShowDialog()
                Else
                    ' Already open: Caso, the article and description are refreshed, but
                    ' Ubicaciones and the quantity limits keep their earlier values.
                    Frm_Ubicaciones.BringToFront()
                    Frm_Ubicaciones.TopMost = True
                    Frm_Ubicaciones.Caso = "3"
                    Frm_Ubicaciones.CodArticulo = CodArt
                    Frm_Ubicaciones.Txt_Descripcion.Text = grd_articulos.Rows(fila).Cells("Descripcion").Value
                    Frm_Ubicaciones.Lbl_CodArt.Text = CodArt
                End If
            ElseIf grd_articulos.Rows(fila).Cells("CodRetISLR").Selected Then

                ' ISLR retention code cell. It does nothing unless the company is an ISLR
                ' withholding agent and a customer is loaded in DatosCliente.
                If AgenteRetencionISLR = False Then Exit Sub

                If DatosCliente.Tables.Count <= 0 Then Exit Sub
                If DatosCliente.Tables(0).Rows.Count <= 0 Then Exit Sub

                ' The row's AplicaISLR value decides whether a retention code can be chosen.
                If Not grd_articulos.Rows(fila).Cells("AplicaISLR").Value Then
                    FrmMensaje_SoloAceptar.Show("Este Articulo no maneja ISLR ", "Informacion del Sistema")
                    Exit Sub
                End If

                ' The retention selector is always opened modally with the first customer row's
                ' code and the grid row index.
                Frm_SelectorRetencion.StartPosition = FormStartPosition.CenterScreen
                Frm_SelectorRetencion.Caso = "NOTA_DEBITO"
                Frm_SelectorRetencion.TipoRetencion = "ISLR"
                Frm_SelectorRetencion.CodCliente = CStr(DatosCliente.Tables(0).Rows(0)("CodCliente"))
                Frm_SelectorRetencion.RowSelected = fila
                Frm_SelectorRetencion.Txt_CodRetencion.Text = CStr(grd_articulos.Rows(fila).Cells("CodRetISLR").Value)
                Frm_SelectorRetencion.ShowDialog()

                ' Runs after the modal selector closes, so SumaNotaDebito sees whatever retention
                ' code the selector left on the row.
                SumaNotaDebito()

            ElseIf grd_articulos.Rows(fila).Cells("CodRetRRMM").Selected Then
                ' Municipal retention code cell: same guards as ISLR, using
                ' AgenteRetencionMunicipal and the row's AplicaRRMM value.
                If AgenteRetencionMunicipal = False Then Exit Sub

                If DatosCliente.Tables.Count <= 0 Then Exit Sub
                If DatosCliente.Tables(0).Rows.Count <= 0 Then Exit Sub

                If Not grd_articulos.Rows(fila).Cells("AplicaRRMM").Value Then
                    FrmMensaje_SoloAceptar.Show("Este Articulo no maneja Retención Municipal ", "Informacion del Sistema")
                    Exit Sub
                End If
                Frm_SelectorRetencion.StartPosition = FormStartPosition.CenterScreen
                Frm_SelectorRetencion.Caso = "NOTA_DEBITO"
                ' TipoRetencion "RRMM" sends the shared selector to municipal retentions instead
                ' of ISLR.
                Frm_SelectorRetencion.TipoRetencion = "RRMM"
                Frm_SelectorRetencion.CodCliente = CStr(DatosCliente.Tables(0).Rows(0)("CodCliente"))
                Frm_SelectorRetencion.RowSelected = fila
                Frm_SelectorRetencion.Txt_CodRetencion.Text = CStr(grd_articulos.Rows(fila).Cells("CodRetRRMM").Value)
                Frm_SelectorRetencion.ShowDialog()

                ' Same as in the ISLR branch, this runs after the selector closes so
                ' SumaNotaDebito works with the chosen municipal code.
                SumaNotaDebito()

            End If

        Catch ex As Exception
            ' Any failure in any branch shows only the exception message. Grid or dialog changes
            ' made before the failure are not undone.
            FrmMensaje_SoloAceptar.Show(ex.Message, "Informacion del Sistema")
        End Try
    End Sub


End Class
