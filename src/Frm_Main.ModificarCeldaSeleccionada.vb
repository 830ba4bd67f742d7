' Opens the editor that fits whichever column of the current grd_articulos row holds the selected
' cell: stock info, quantity, price, price list, preview, serials, IMEI, discount, unit of
' measure, lots, warehouse, location or withholding codes. Most branches first refuse the edit: on
' a recovered "NE" document, on combo lines, on promotions, or when an article or configuration
' flag does not allow it. Next comes a HasAccessFRONT check, with Frm_Autorizacion as the
' fallback; it reports back through the shared Autorizado and NombreAutorizado fields. Rows from
' DatosFactura's LINE, SERIAL, LOTES and UBICACIONES tables are filtered by article and line
' number and handed to the dialogs. Most paths end by returning focus to txt_barra.
Imports System.Data.SqlClient
Imports System.IO.Ports
Imports System.Security.Cryptography
Imports EVSAZA.FrmMarchamoWS
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports Newtonsoft.Json
Imports EVSAZA.Serializacion

Partial Public Class Frm_Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads every value straight from the cells of the current grid row, looked up by column name.
    ''' A missing column or an unconvertible cell value raises an exception, which the Catch at the
    ''' end turns into a message box.
    ''' </summary>
    Private Sub ModificarCeldaSeleccionada()
        Try
            ' Clears any approval left over from an earlier edit, so a branch only proceeds on an
            ' authorization granted during this call.
            Autorizado = False

            ' An empty grid has no current cell, so reading CurrentCell.RowIndex below would fail;
            ' the method just goes back to the barcode box.
            If (grd_articulos.RowCount = 0) Then
                txt_barra.Focus()
                Return
            End If

            ' All branches work on this row index. Several dialogs receive it as Fila or
            ' RowSelected.
            Dim ArtSelected As Integer = grd_articulos.CurrentCell.RowIndex


            ' The ElseIf chain checks which cell of the row is selected, in a fixed order, and
            ' only the first matching column runs. A selected column that matches none of the
            ' branches opens nothing and falls through to the final focus call.
            If grd_articulos.Rows(ArtSelected).Cells("CodArticulo").Selected = True Then

                ' When the info form has not been created it is filled in and shown modally.
                ' Otherwise the open instance is refreshed in place by the Else branch.
                If Frm_InfExitencia.Created = False Then
                    Frm_InfExitencia.StartPosition = FormStartPosition.CenterScreen
                    Frm_InfExitencia.LblCodArticulo.Text = (grd_articulos.Rows(ArtSelected).Cells("CodArticulo").Value)
                    Frm_InfExitencia.Lbl_Descripcion.Text = (grd_articulos.Rows(ArtSelected).Cells("Descripcion").Value)
                    Frm_InfExitencia.Lbl_CodAlmacen.Text = (grd_articulos.Rows(ArtSelected).Cells("CodigoAlmacen").Value)
                    ' NumDoc comes from the first row of the recovered document when one is
                    ' loaded, and is empty for a new sale.
                    If DatosDocRecuperado.Rows.Count > 0 Then
                        Frm_InfExitencia.NumDoc = DatosDocRecuperado.Rows(0)("NumDoc")
                    Else
                        Frm_InfExitencia.NumDoc = ""
                    End If

                    Frm_InfExitencia.TopMost = True

                    ' Measurable articles (ArtMedible True) show three decimals and the rest show
                    ' none. For example, a Cantidad of 3 becomes "3.000" when measurable and "3"
                    ' otherwise.
                    Frm_InfExitencia.lbl_cantidad.Text = If((grd_articulos.Rows(ArtSelected).Cells("ArtMedible").Value = True), FormatNumber(CDec(grd_articulos.Rows(ArtSelected).Cells("Cantidad").Value), 3), FormatNumber(CDec(grd_articulos.Rows(ArtSelected).Cells("Cantidad").Value), 0))

                    ' The percentage, promotion code and money labels all use two decimals.
                    Frm_InfExitencia.lbl_porc.Text = FormatNumber((grd_articulos.Rows(ArtSelected).Cells("PorcDescuento").Value), 2)

                    Frm_InfExitencia.Lbl_CodPromo.Text = grd_articulos.Rows(ArtSelected).Cells("CodPromocion").Value

                    ' swithBS picks the currency source: when checked, the USD columns (PrecioUSD,
                    ' TotalLineaUSD, DescuentoUSD, IVAUSD) are shown; otherwise the local-currency
                    ' columns are.
                    If (swithBS.Checked = True) Then
                        Frm_InfExitencia.lbl_precio.Text = FormatNumber((grd_articulos.Rows(ArtSelected).Cells("PrecioUSD").Value), 2)
                        Frm_InfExitencia.lbl_subtotal.Text = FormatNumber((grd_articulos.Rows(ArtSelected).Cells("TotalLineaUSD").Value), 2)
                        Frm_InfExitencia.lbl_dscto.Text = FormatNumber((grd_articulos.Rows(ArtSelected).Cells("DescuentoUSD").Value), 2)
                        Frm_InfExitencia.lbl_impuesto.Text = FormatNumber((grd_articulos.Rows(ArtSelected).Cells("IVAUSD").Value), 2)
                    Else
                        Frm_InfExitencia.lbl_precio.Text = FormatNumber((grd_articulos.Rows(ArtSelected).Cells("Precio").Value), 2)
                        Frm_InfExitencia.lbl_subtotal.Text = FormatNumber((grd_articulos.Rows(ArtSelected).Cells("TotalLinea").Value), 2)
                        Frm_InfExitencia.lbl_dscto.Text = FormatNumber((grd_articulos.Rows(ArtSelected).Cells("MontoDescuento").Value), 2)
                        Frm_InfExitencia.lbl_impuesto.Text = FormatNumber((grd_articulos.Rows(ArtSelected).Cells("MontoImpuesto").Value), 2)
                    End If

                    Frm_InfExitencia.Focus()
                    ' ShowDialog blocks here until the info form closes, so nothing after it in
                    ' this method runs meanwhile.
                    Frm_InfExitencia.ShowDialog()

                Else
                    ' The form is already open and non-modal here, so the same labels are
                    ' rewritten for the newly selected row. The method then returns at once,
                    ' without waiting for the user.
                    Frm_InfExitencia.BringToFront()
                    Frm_InfExitencia.TopMost = True
                    Frm_InfExitencia.LblCodArticulo.Text = (grd_articulos.Rows(ArtSelected).Cells("CodArticulo").Value)
                    Frm_InfExitencia.Lbl_Descripcion.Text = (grd_articulos.Rows(ArtSelected).Cells("Descripcion").Value)
                    Frm_InfExitencia.Lbl_CodAlmacen.Text = (grd_articulos.Rows(ArtSelected).Cells("CodigoAlmacen").Value)
                    If DatosDocRecuperado.Rows.Count > 0 Then
                        Frm_InfExitencia.NumDoc = DatosDocRecuperado.Rows(0)("NumDoc")
                    Else
                        Frm_InfExitencia.NumDoc = ""
                    End If


                    Frm_InfExitencia.lbl_cantidad.Text = If((grd_articulos.Rows(ArtSelected).Cells("ArtMedible").Value = True), FormatNumber(CDec(grd_articulos.Rows(ArtSelected).Cells("Cantidad").Value), 3), FormatNumber(CDec(grd_articulos.Rows(ArtSelected).Cells("Cantidad").Value), 0))

                    Frm_InfExitencia.lbl_porc.Text = FormatNumber((grd_articulos.Rows(ArtSelected).Cells("PorcDescuento").Value), 2)

                    Frm_InfExitencia.Lbl_CodPromo.Text = grd_articulos.Rows(ArtSelected).Cells("CodPromocion").Value

                    If (swithBS.Checked = True) Then
                        Frm_InfExitencia.lbl_precio.Text = FormatNumber((grd_articulos.Rows(ArtSelected).Cells("PrecioUSD").Value), 2)
                        Frm_InfExitencia.lbl_subtotal.Text = FormatNumber((grd_articulos.Rows(ArtSelected).Cells("TotalLineaUSD").Value), 2)
                        Frm_InfExitencia.lbl_dscto.Text = FormatNumber((grd_articulos.Rows(ArtSelected).Cells("DescuentoUSD").Value), 2)
                        Frm_InfExitencia.lbl_impuesto.Text = FormatNumber((grd_articulos.Rows(ArtSelected).Cells("IVAUSD").Value), 2)
                    Else
                        Frm_InfExitencia.lbl_precio.Text = FormatNumber((grd_articulos.Rows(ArtSelected).Cells("Precio").Value), 2)
                        Frm_InfExitencia.lbl_subtotal.Text = FormatNumber((grd_articulos.Rows(ArtSelected).Cells("TotalLinea").Value), 2)
                        Frm_InfExitencia.lbl_dscto.Text = FormatNumber((grd_articulos.Rows(ArtSelected).Cells("MontoDescuento").Value), 2)
                        Frm_InfExitencia.lbl_impuesto.Text = FormatNumber((grd_articulos.Rows(ArtSelected).Cells("MontoImpuesto").Value), 2)
                    End If

                    Frm_InfExitencia.TopMost = True
                    ' Consultar runs on the open instance after its labels are updated, so it
                    ' works with the newly selected article. The modal branch does not call it
                    ' here.
                    Frm_InfExitencia.Consultar()
                    Frm_InfExitencia.Focus()

                End If

            ElseIf grd_articulos.Rows(ArtSelected).Cells("Cantidad").Selected = True Then
                ' A recovered document whose first row has TipoDoc "NE" cannot have its quantities
                ' changed; the branch quietly returns to the barcode box.
                If DatosDocRecuperado.Rows.Count > 0 Then
                    If DatosDocRecuperado.Rows(0)("TipoDoc") = "NE" Then
                        txt_barra.Focus()
                        Return
                    End If
                End If

                Dim codprod As String
                Dim NumLinea As String
                Dim DtCombs As New DataTable
                ' Clone copies only the LINE table's columns, giving an empty table with the same
                ' schema that will hold the combo rows handed to the alternatives dialog.
                DtCombs = DatosFactura.Tables("LINE").Clone

                ' A line whose CodCombo is non-empty and different from "COMBO" is handled as a
                ' combo component: it goes through the alternative-articles flow and never reaches
                ' the quantity editor below.
                If CBool(grd_articulos.Rows(ArtSelected).Cells("CodCombo").Value <> "" And grd_articulos.Rows(ArtSelected).Cells("CodCombo").Value <> "COMBO") = True Then


                    ' Alternatives can only be offered when the line has a CodListaArtAlt; without
                    ' one the user just gets a message.
                    If grd_articulos.Rows(ArtSelected).Cells("CodListaArtAlt").Value <> "" Then
                        Dim CodCombo As String
                        Dim CodLista As String
                        CodCombo = grd_articulos.Rows(ArtSelected).Cells("CodCombo").Value
                        CodLista = grd_articulos.Rows(ArtSelected).Cells("CodListaArtAlt").Value
                        codprod = grd_articulos.Rows(ArtSelected).Cells("CodArticulo").Value
                        NumLinea = grd_articulos.Rows(ArtSelected).Cells("NumLineas").Value

                        ' The first lookup finds the LINE row whose article code equals this
                        ' component's CodCombo. If found, its first match is copied into DtCombs.
                        Dim pp = DatosFactura.Tables("LINE").Select($"CodArticulo='{grd_articulos("CodCombo", ArtSelected).Value}'")
                        If pp.Count > 0 Then
                            DtCombs.ImportRow(pp.First)
                        End If

                        ' The second lookup finds the component row itself by combo, article and
                        ' line number. NumLineas is converted to a string so it can be compared
                        ' with the string NumLinea: combo "C9", article "A1" and line "4" match
                        ' only that one line.
                        pp = DatosFactura.Tables("LINE").Select($"CodCombo='{grd_articulos("CodCombo", ArtSelected).Value}' and CodArticulo = '{codprod}' and CONVERT(NumLineas,System.String) = '{NumLinea}'")
                        If pp.Count > 0 Then
                            DtCombs.ImportRow(pp.First)
                        End If

                        ' DtCombs ends up with zero, one or two rows, depending on which lookups
                        ' matched, before it is passed as Combo.
                        If Frm_ArtAlternativos.Created = False Then
                            Frm_ArtAlternativos.StartPosition = FormStartPosition.CenterScreen
                            ' Only measurable articles let the alternatives dialog accept decimal
                            ' quantities.
                            If (grd_articulos.Rows(ArtSelected).Cells("ArtMedible").Value = True) Then
                                Frm_ArtAlternativos.PermiteDecimal = True
                            Else
                                Frm_ArtAlternativos.PermiteDecimal = False
                            End If

                            Frm_ArtAlternativos.Caso = "FACTURA"
                            Frm_ArtAlternativos.CodCombo = CodCombo
                            Frm_ArtAlternativos.CodArticulo = codprod
                            Frm_ArtAlternativos.CodAlmacen = grd_articulos.Rows(ArtSelected).Cells("CodigoAlmacen").Value
                            Frm_ArtAlternativos.Lbl_CodCombo.Text = CodCombo
                            Frm_ArtAlternativos.Txt_Descripcion.Text = grd_articulos.Rows(ArtSelected).Cells("Descripcion").Value
                            Frm_ArtAlternativos.Lbl_CodArt.Text = codprod
                            Frm_ArtAlternativos.CodListaArtAlt = grd_articulos.Rows(ArtSelected).Cells("CodListaArtAlt").Value
                            Frm_ArtAlternativos.cantidad = grd_articulos.Rows(ArtSelected).Cells("Cantidad").Value
                            Frm_ArtAlternativos.NLinea = NumLinea

                            ' The dialog receives the DtCombs instance built above, not LINE
                            ' itself.
                            Frm_ArtAlternativos.Combo = DtCombs

                            Frm_ArtAlternativos.TopMost = True
                            Frm_ArtAlternativos.ShowDialog()
                        Else
                            ' The open alternatives form gets the same values but is only brought
                            ' to the front, so the method continues right away.
                            Frm_ArtAlternativos.BringToFront()
                            Frm_ArtAlternativos.Caso = "FACTURA"
                            Frm_ArtAlternativos.TopMost = True
                            Frm_ArtAlternativos.CodCombo = CodCombo
                            Frm_ArtAlternativos.CodArticulo = codprod
                            Frm_ArtAlternativos.CodAlmacen = grd_articulos.Rows(ArtSelected).Cells("CodigoAlmacen").Value
                            Frm_ArtAlternativos.Lbl_CodCombo.Text = CodCombo
                            Frm_ArtAlternativos.Txt_Descripcion.Text = grd_articulos.Rows(ArtSelected).Cells("Descripcion").Value
                            Frm_ArtAlternativos.Lbl_CodArt.Text = codprod
                            Frm_ArtAlternativos.CodListaArtAlt = grd_articulos.Rows(ArtSelected).Cells("CodListaArtAlt").Value
                            Frm_ArtAlternativos.cantidad = grd_articulos.Rows(ArtSelected).Cells("Cantidad").Value
                            Frm_ArtAlternativos.NLinea = NumLinea
                            Frm_ArtAlternativos.Combo = DtCombs
                        End If


                    Else
                        ' Shown when the component has no alternatives list; no dialog opens.
                        FrmMensaje_SoloAceptar.Show("Este Artículo no posee Lista de Articulos Alternativos definida", "Informacion del Sistema")
                        txt_barra.Focus()
                    End If

                    ' Every combo component leaves here, whether or not a dialog was shown, so its
                    ' quantity is never edited directly.
                    txt_barra.Focus()
                    Return

                End If

                ' From here on the branch edits the quantity of an ordinary or combo-header line.
                codprod = grd_articulos.Rows(ArtSelected).Cells("CodArticulo").Value

                'Prohibir editar cantidades en articulos serializados cuando se configura para que agrupe los seriales
                If ConfigPOS.AgruparArtSerializados = True Then

                Else

                    'Prohibir editar cantidades en articulos serializados
                    If ConfigPOS.VentArticSerializado = True Then
                        ' These two checks only apply when serials are not grouped; with
                        ' AgruparArtSerializados on, the empty If lets serialized and IMEI lines
                        ' reach the quantity editor. Otherwise a serialized line is blocked when
                        ' VentArticSerializado is on.
                        If CBool(grd_articulos.Rows(ArtSelected).Cells("ArtSerializado").Value = True) Then
                            txt_barra.Focus()
                            Return
                        End If
                    End If

                    'Prohibir editar cantidades en articulos seriales IMEI
                    If ConfigPOS.VentArticIMEI = True Then
                        ' The same rule for IMEI lines when VentArticIMEI is on; the line is left
                        ' unchanged and focus returns to the barcode box.
                        If CBool(grd_articulos.Rows(ArtSelected).Cells("ArtIMEI").Value = True) Then
                            txt_barra.Focus()
                            Return
                        End If
                    End If

                End If

                ' Without the FRONT_ModificarCantidad permission, the user must get approval
                ' through Frm_Autorizacion before editing.
                Dim permisoacces As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_ModificarCantidad")
                If permisoacces = False Then
                    ' Caso, the label text and Fila tell the authorization form which action and
                    ' which row are being approved.
                    If Frm_Autorizacion.Created = False Then
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        Frm_Autorizacion.Caso = "EDITAR CANTIDAD"
                        Frm_Autorizacion.lbl_Permiso.Text = "EDITAR CANTIDAD"
                        Frm_Autorizacion.Fila = ArtSelected
                        Frm_Autorizacion.ShowDialog()
                        Frm_Autorizacion.TopMost = True
                    Else
                        Frm_Autorizacion.BringToFront()
                        Frm_Autorizacion.Caso = "EDITAR CANTIDAD"
                        Frm_Autorizacion.lbl_Permiso.Text = "EDITAR CANTIDAD"
                        Frm_Autorizacion.Fila = ArtSelected
                        Frm_Autorizacion.TopMost = True
                    End If
                    ' Only a True Autorizado after the authorization step lets the edit go on; any
                    ' other outcome abandons it.
                    If Autorizado = False Then
                        txt_barra.Focus()
                        Return
                    End If
                    ' The approval is consumed at once, so the next protected action asks again.
                    Autorizado = False
                Else
                    ' A user who holds the permission is recorded as their own authorizer.
                    NombreAutorizado = Usuario
                End If


                ' Frm_Monto, in the "CANTIDADFACTURA" case, is the quantity editor; its label and
                ' decimal flag depend on ArtMedible.
                If Frm_Monto.Created = False Then
                    Frm_Monto.StartPosition = FormStartPosition.CenterScreen
                    Frm_Monto.TopMost = True
                    Frm_Monto.Text = "Ingrese Cantidad"
                    ' Input is limited to ten characters.
                    Frm_Monto.txt_filtro.MaxLength = 10
                    Frm_Monto.Lbl_nombre.Text = If(grd_articulos.Rows(ArtSelected).Cells("ArtMedible").Value = True, "Peso/Medida", "Cantidad")
                    Frm_Monto.PermiteDecimal = If(grd_articulos.Rows(ArtSelected).Cells("ArtMedible").Value = True, True, False)
                    Frm_Monto.Caso = "CANTIDADFACTURA"
                    Frm_Monto.Label1.Text = grd_articulos.Rows(ArtSelected).Cells("Descripcion").Value
                    ' The current quantity is pre-filled with the same formatting as the info
                    ' form: three decimals when measurable, none otherwise.
                    Frm_Monto.txt_filtro.Text = If(grd_articulos.Rows(ArtSelected).Cells("ArtMedible").Value = True, FormatNumber(CDec(grd_articulos.Rows(ArtSelected).Cells("Cantidad").Value), 3), FormatNumber(CDec(grd_articulos.Rows(ArtSelected).Cells("Cantidad").Value), 0))
                    Frm_Monto.txt_filtro.Enabled = True
                    ' Fila carries the row index, since the dialog is not given the row itself.
                    Frm_Monto.Fila = ArtSelected
                    Frm_Monto.BringToFront()
                    ' Selecting all the text lets the first keystroke replace the old quantity.
                    Frm_Monto.txt_filtro.SelectAll()
                    Frm_Monto.txt_filtro.Focus()
                    Frm_Monto.ShowDialog()
                Else
                    ' The already-open editor is reconfigured for this row and brought forward
                    ' without blocking.
                    Frm_Monto.BringToFront()
                    Frm_Monto.TopMost = True
                    Frm_Monto.Text = "Ingrese Cantidad"
                    Frm_Monto.txt_filtro.MaxLength = 10
                    Frm_Monto.Lbl_nombre.Text = If(grd_articulos.Rows(ArtSelected).Cells("ArtMedible").Value = True, "Peso/Medida", "Cantidad")
                    Frm_Monto.PermiteDecimal = If(grd_articulos.Rows(ArtSelected).Cells("ArtMedible").Value = True, True, False)
                    Frm_Monto.Caso = "CANTIDADFACTURA"
                    Frm_Monto.Label1.Text = grd_articulos.Rows(ArtSelected).Cells("Descripcion").Value
                    Frm_Monto.txt_filtro.Text = If(grd_articulos.Rows(ArtSelected).Cells("ArtMedible").Value = True, FormatNumber(CDec(grd_articulos.Rows(ArtSelected).Cells("Cantidad").Value), 3), FormatNumber(CDec(grd_articulos.Rows(ArtSelected).Cells("Cantidad").Value), 0))
                    Frm_Monto.txt_filtro.Enabled = True
                    Frm_Monto.Fila = ArtSelected
                    Frm_Monto.txt_filtro.SelectAll()
                    Frm_Monto.txt_filtro.Focus()
                End If

            ElseIf (grd_articulos.Rows(ArtSelected).Cells("Precio").Selected = True) Or (grd_articulos.Rows(ArtSelected).Cells("PrecioUSD").Selected = True) Then
                ' A price change needs a customer name first; focus goes to txt_cedula instead of
                ' the barcode box.
                If Len(Trim(txt_nombre.Text)) = 0 Then
                    FrmMensaje_SoloAceptar.Show("Debe introducir un cliente", "Informacion del Sistema")
                    txt_cedula.Focus()
                    Return
                End If
                ' Any non-empty TienePromocion blocks the price edit. The price-list branch below
                ' blocks only on "07".
                If grd_articulos.Rows(ArtSelected).Cells("TienePromocion").Value <> "" Then
                    FrmMensaje_SoloAceptar.Show("No se puede modificar el precio de articulos en promoción", "Informacion del Sistema")
                    txt_barra.Focus()
                    Return
                End If
                ' Lines belonging to a combo, whether header or component, cannot have their price
                ' changed.
                If grd_articulos.Rows(ArtSelected).Cells("CodCombo").Value <> "" Then
                    FrmMensaje_SoloAceptar.Show("No se puede modificar el precio de articulos en un combo", "Informacion del Sistema")
                    txt_barra.Focus()
                    Return
                End If
                ' The same authorization pattern as for quantity, using the FRONT_ModificarPrecio
                ' permission.
                Dim permisoacces As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_ModificarPrecio")
                If permisoacces = False Then
                    If Frm_Autorizacion.Created = False Then
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        Frm_Autorizacion.Caso = "EDITAR PRECIO"
                        Frm_Autorizacion.lbl_Permiso.Text = "EDITAR PRECIO"
                        Frm_Autorizacion.Fila = ArtSelected
                        Frm_Autorizacion.ShowDialog()
                    Else
                        Frm_Autorizacion.BringToFront()
                        Frm_Autorizacion.Caso = "EDITAR PRECIO"
                        Frm_Autorizacion.lbl_Permiso.Text = "EDITAR PRECIO"
                        Frm_Autorizacion.Fila = ArtSelected
                        Frm_Autorizacion.TopMost = True
                    End If
                    If Autorizado = False Then
                        txt_barra.Focus()
                        Return
                    End If
                    Autorizado = False
                Else
                    NombreAutorizado = Usuario
                End If

                ' The price editor receives both the net prices and their tax-inclusive PMVP
                ' counterparts, in local currency and USD.
                If Frm_CambioPrecio.Created = False Then
                    Frm_CambioPrecio.StartPosition = FormStartPosition.CenterScreen
                    Frm_CambioPrecio.TopMost = True
                    Frm_CambioPrecio.Text = "Ingrese Precio"
                    ' All four price boxes are capped at fifteen characters.
                    Frm_CambioPrecio.Txt_Precio.MaxLength = 15
                    Frm_CambioPrecio.Txt_PrecioUSD.MaxLength = 15
                    Frm_CambioPrecio.Txt_PMVP.MaxLength = 15
                    Frm_CambioPrecio.Txt_PMVP_USD.MaxLength = 15
                    Frm_CambioPrecio.Caso = "PRECIO_FACTURA"
                    Frm_CambioPrecio.Label1.Text = grd_articulos.Rows(ArtSelected).Cells("Descripcion").Value
                    Frm_CambioPrecio.PorcImpuesto = (grd_articulos.Rows(ArtSelected).Cells("PorcImpuesto").Value)
                    Frm_CambioPrecio.Precio = (grd_articulos.Rows(ArtSelected).Cells("Precio").Value)
                    Frm_CambioPrecio.PrecioUsd = (grd_articulos.Rows(ArtSelected).Cells("PrecioUSD").Value)
                    ' PMVP is the price plus its tax: for a Precio of 100 and PorcImpuesto of 16
                    ' it is 100 + 100 × 16 / 100 = 116. PMVP_USD applies the same rule to
                    ' PrecioUSD.
                    Frm_CambioPrecio.PMVP = (grd_articulos.Rows(ArtSelected).Cells("Precio").Value + (grd_articulos.Rows(ArtSelected).Cells("Precio").Value * (grd_articulos.Rows(ArtSelected).Cells("PorcImpuesto").Value / 100)))
                    Frm_CambioPrecio.PMVP_USD = (grd_articulos.Rows(ArtSelected).Cells("PrecioUSD").Value + (grd_articulos.Rows(ArtSelected).Cells("PrecioUSD").Value * (grd_articulos.Rows(ArtSelected).Cells("PorcImpuesto").Value / 100)))
                    ' The text boxes show the same four values rounded to two decimals for
                    ' display, while the numeric properties above keep them unrounded.
                    Frm_CambioPrecio.Txt_Precio.Text = FormatNumber((grd_articulos.Rows(ArtSelected).Cells("Precio").Value), 2)
                    Frm_CambioPrecio.Txt_PrecioUSD.Text = FormatNumber((grd_articulos.Rows(ArtSelected).Cells("PrecioUSD").Value), 2)
                    Frm_CambioPrecio.Txt_PMVP.Text = FormatNumber((grd_articulos.Rows(ArtSelected).Cells("Precio").Value + (grd_articulos.Rows(ArtSelected).Cells("Precio").Value * (grd_articulos.Rows(ArtSelected).Cells("PorcImpuesto").Value / 100))), 2)
                    Frm_CambioPrecio.Txt_PMVP_USD.Text = FormatNumber((grd_articulos.Rows(ArtSelected).Cells("PrecioUSD").Value + (grd_articulos.Rows(ArtSelected).Cells("PrecioUSD").Value * (grd_articulos.Rows(ArtSelected).Cells("PorcImpuesto").Value / 100))), 2)
                    ' The row index is passed as Fila, and the local price box gets the focus with
                    ' its text selected.
                    Frm_CambioPrecio.Fila = ArtSelected
                    Frm_CambioPrecio.Txt_Precio.SelectAll()
                    Frm_CambioPrecio.Txt_Precio.Focus()
                    Frm_CambioPrecio.ShowDialog()

                Else
                    ' The already-open price editor is reloaded with this row's values and brought
                    ' forward without blocking.
                    Frm_CambioPrecio.BringToFront()
                    Frm_CambioPrecio.TopMost = True
                    Frm_CambioPrecio.TopMost = True
                    Frm_CambioPrecio.Text = "Ingrese Precio"
                    Frm_CambioPrecio.Txt_Precio.MaxLength = 15
                    Frm_CambioPrecio.Txt_PrecioUSD.MaxLength = 15
                    Frm_CambioPrecio.Txt_PMVP.MaxLength = 15
                    Frm_CambioPrecio.Txt_PMVP_USD.MaxLength = 15
                    Frm_CambioPrecio.Caso = "PRECIO_FACTURA"
                    Frm_CambioPrecio.Label1.Text = grd_articulos.Rows(ArtSelected).Cells("Descripcion").Value
                    Frm_CambioPrecio.PorcImpuesto = (grd_articulos.Rows(ArtSelected).Cells("PorcImpuesto").Value)
                    Frm_CambioPrecio.Precio = (grd_articulos.Rows(ArtSelected).Cells("Precio").Value)
                    Frm_CambioPrecio.PrecioUsd = (grd_articulos.Rows(ArtSelected).Cells("PrecioUSD").Value)
                    Frm_CambioPrecio.PMVP = (grd_articulos.Rows(ArtSelected).Cells("Precio").Value + (grd_articulos.Rows(ArtSelected).Cells("Precio").Value * (grd_articulos.Rows(ArtSelected).Cells("PorcImpuesto").Value / 100)))
                    Frm_CambioPrecio.PMVP_USD = (grd_articulos.Rows(ArtSelected).Cells("PrecioUSD").Value + (grd_articulos.Rows(ArtSelected).Cells("PrecioUSD").Value * (grd_articulos.Rows(ArtSelected).Cells("PorcImpuesto").Value / 100)))
                    Frm_CambioPrecio.Txt_Precio.Text = FormatNumber((grd_articulos.Rows(ArtSelected).Cells("Precio").Value), 2)
                    Frm_CambioPrecio.Txt_PrecioUSD.Text = FormatNumber((grd_articulos.Rows(ArtSelected).Cells("PrecioUSD").Value), 2)
                    Frm_CambioPrecio.Txt_PMVP.Text = FormatNumber((grd_articulos.Rows(ArtSelected).Cells("Precio").Value + (grd_articulos.Rows(ArtSelected).Cells("Precio").Value * (grd_articulos.Rows(ArtSelected).Cells("PorcImpuesto").Value / 100))), 2)
                    Frm_CambioPrecio.Txt_PMVP_USD.Text = FormatNumber((grd_articulos.Rows(ArtSelected).Cells("PrecioUSD").Value + (grd_articulos.Rows(ArtSelected).Cells("PrecioUSD").Value * (grd_articulos.Rows(ArtSelected).Cells("PorcImpuesto").Value / 100))), 2)
                    Frm_CambioPrecio.Fila = ArtSelected
                    Frm_CambioPrecio.Txt_Precio.SelectAll()
                    Frm_CambioPrecio.Txt_Precio.Focus()
                End If


            ElseIf (grd_articulos.Rows(ArtSelected).Cells("CodigoListaPrecio").Selected = True) Then

                ' Price lists cannot be changed on any combo line.
                If grd_articulos.Rows(ArtSelected).Cells("CodCombo").Value <> "" Then
                    FrmMensaje_SoloAceptar.Show("No se puede modificar la lista precio a articulos en un combo", "Informacion del Sistema")
                    txt_barra.Focus()
                    Return
                End If

                ' Only the promotion value "07" blocks a price-list change here.
                If grd_articulos.Rows(ArtSelected).Cells("TienePromocion").Value = "07" Then
                    FrmMensaje_SoloAceptar.Show("No se puede modificar el precio de articulos en promoción", "Informacion del Sistema")
                    txt_barra.Focus()
                    Return
                End If

                ' The FRONT_CambiarListaPrecio permission gates this change, with the same
                ' fallback to Frm_Autorizacion.
                Dim permisoacces As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_CambiarListaPrecio")
                If permisoacces = False Then
                    If Frm_Autorizacion.Created = False Then
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        Frm_Autorizacion.Caso = "CAMBIAR_LISTA_PRECIO"
                        Frm_Autorizacion.lbl_Permiso.Text = "CAMBIAR LISTA DE PRECIOS"
                        Frm_Autorizacion.Fila = ArtSelected
                        Frm_Autorizacion.ShowDialog()
                    Else
                        Frm_Autorizacion.BringToFront()
                        Frm_Autorizacion.Caso = "CAMBIAR_LISTA_PRECIO"
                        Frm_Autorizacion.lbl_Permiso.Text = "CAMBIAR LISTA DE PRECIOS"
                        Frm_Autorizacion.Fila = ArtSelected
                        Frm_Autorizacion.TopMost = True
                    End If
                    If Autorizado = False Then
                        txt_barra.Focus()
                        Return
                    End If
                    Autorizado = False
                Else
                    NombreAutorizado = Usuario
                End If
                ' The price-list picker gets the row as Fila and Caso "1", and is shown modally
                ' only when not yet created.
                If frm_ListaPrecioSelect.Created = False Then
                    frm_ListaPrecioSelect.StartPosition = FormStartPosition.CenterScreen
                    frm_ListaPrecioSelect.TopMost = True
                    frm_ListaPrecioSelect.Fila = ArtSelected
                    frm_ListaPrecioSelect.cmb_ListaPrecio.Focus()
                    frm_ListaPrecioSelect.Caso = "1"
                    frm_ListaPrecioSelect.ShowDialog()
                Else
                    frm_ListaPrecioSelect.Caso = "1"
                    frm_ListaPrecioSelect.TopMost = True
                    frm_ListaPrecioSelect.Fila = ArtSelected
                    frm_ListaPrecioSelect.cmb_ListaPrecio.Focus()
                    frm_ListaPrecioSelect.BringToFront()
                End If

            ElseIf (grd_articulos.Rows(ArtSelected).Cells("Descripcion").Selected = True) Then

                ' DescripcionArt and the preview's CodArticulo are set even when previews are
                ' disabled.
                DescripcionArt = grd_articulos.Rows(ArtSelected).Cells("Descripcion").Value
                Frm_VistaPrevia.CodArticulo = grd_articulos.Rows(ArtSelected).Cells("CodArticulo").Value

                ' The banner and the modal preview open only when VistaPreviaArticulos is enabled;
                ' otherwise the branch does nothing further.
                If ConfigPOS.Interfaces.VistaPreviaArticulos = True Then
                    Frm_Banner.Show()
                    Frm_VistaPrevia.ShowDialog()
                    txt_barra.Focus()
                    Return
                End If

            ElseIf grd_articulos.Rows(ArtSelected).Cells("Serial").Selected = True Then
                ' Serials cannot be edited on a recovered "NE" document.
                If DatosDocRecuperado.Rows.Count > 0 Then
                    If DatosDocRecuperado.Rows(0)("TipoDoc") = "NE" Then
                        txt_barra.Focus()
                        Return
                    End If
                End If
                Dim codprod As String
                codprod = grd_articulos.Rows(ArtSelected).Cells("CodArticulo").Value

                ' Only lines flagged ArtSerializado accept serials; other lines get a message.
                If CBool(grd_articulos.Rows(ArtSelected).Cells("ArtSerializado").Value = True) Then

                    ' Serial entry is offered only under the "MIXTO" or "FACTURACION"
                    ' serialization models. Under any other model the branch returns without a
                    ' dialog.
                    If ConfigPOS.ModeloSerializacion = "MIXTO" Or ConfigPOS.ModeloSerializacion = "FACTURACION" Then

                        If ConfigPOS.AgruparArtSerializados = True Then

                            ' Starting from an empty clone means the dialog always gets a table
                            ' with the SERIAL columns, even when no serials are stored yet for the
                            ' line.
                            Dim DtSeriales As New DataTable
                            DtSeriales = DatosFactura.Tables("SERIAL").Clone
                            Dim Seriales = DatosFactura.Tables("SERIAL").Select($"CodArticulo='{grd_articulos.Rows(ArtSelected).Cells("CodArticulo").Value}' and NroLineaFactura = {grd_articulos.Rows(ArtSelected).Cells("NumLineas").Value}")
                            ' CopyToDataTable throws on an empty sequence, so it runs only when
                            ' matches exist. The result replaces the empty clone.
                            If Seriales.Count > 0 Then
                                DtSeriales = Seriales.CopyToDataTable
                            End If

                            ' With grouped serials, the multi-serial form gets the line's quantity
                            ' as CantidadMax, the invoice number and the matching serial rows.
                            If Frm_Seriales.Created = False Then
                                Frm_Seriales.StartPosition = FormStartPosition.CenterScreen
                                Frm_Seriales.Lbl_CodArt.Text = codprod
                                Frm_Seriales.Txt_Descripcion.Text = grd_articulos.Rows(ArtSelected).Cells("Descripcion").Value
                                Frm_Seriales.Caso = "1"
                                Frm_Seriales.CodArticulo = codprod
                                Frm_Seriales.NLinea = grd_articulos.Rows(ArtSelected).Cells("NumLineas").Value
                                Frm_Seriales.CodigoAlmacenArt = grd_articulos.Rows(ArtSelected).Cells("CodigoAlmacen").Value
                                Frm_Seriales.ArtSerializado = grd_articulos.Rows(ArtSelected).Cells("ArtSerializado").Value
                                Frm_Seriales.ArtIMEI = grd_articulos.Rows(ArtSelected).Cells("ArtIMEI").Value
                                ' The line's Cantidad is the maximum, so the number of serials is
                                ' tied to the quantity sold.
                                Frm_Seriales.CantidadMax = grd_articulos.Rows(ArtSelected).Cells("Cantidad").Value
                                Frm_Seriales.NumFactura = Me.Lbl_NroFactura.Text
                                Frm_Seriales.DtSeriales = DtSeriales
                                Frm_Seriales.TopMost = True
                                Frm_Seriales.ShowDialog()
                            Else
                                ' The already-open serial form is refreshed with the same values
                                ' and brought to the front, without blocking.
                                Frm_Seriales.BringToFront()
                                Frm_Seriales.TopMost = True
                                Frm_Seriales.Lbl_CodArt.Text = codprod
                                Frm_Seriales.Txt_Descripcion.Text = grd_articulos.Rows(ArtSelected).Cells("Descripcion").Value
                                Frm_Seriales.Caso = "1"
                                Frm_Seriales.CodArticulo = codprod
                                Frm_Seriales.NLinea = grd_articulos.Rows(ArtSelected).Cells("NumLineas").Value
                                Frm_Seriales.CodigoAlmacenArt = grd_articulos.Rows(ArtSelected).Cells("CodigoAlmacen").Value
                                Frm_Seriales.ArtSerializado = grd_articulos.Rows(ArtSelected).Cells("ArtSerializado").Value
                                Frm_Seriales.ArtIMEI = grd_articulos.Rows(ArtSelected).Cells("ArtIMEI").Value
                                Frm_Seriales.CantidadMax = grd_articulos.Rows(ArtSelected).Cells("Cantidad").Value
                                Frm_Seriales.NumFactura = Me.Lbl_NroFactura.Text
                                Frm_Seriales.DtSeriales = DtSeriales
                            End If

                        Else

                            ' RowSelected is set before the Created check, so both the modal and
                            ' the non-modal path see the current row.
                            Frm_VerificarSerial.RowSelected = ArtSelected
                            If Frm_VerificarSerial.Created = False Then
                                Frm_VerificarSerial.StartPosition = FormStartPosition.CenterScreen
                                Frm_VerificarSerial.Lbl_Descripcion.Text = grd_articulos.Rows(ArtSelected).Cells("Descripcion").Value
                                Frm_VerificarSerial.Lbl_CodigoArticulo.Text = codprod
                                Frm_VerificarSerial.Caso = "FACTURA"
                                Frm_VerificarSerial.ShowDialog()
                            Else
                                Frm_VerificarSerial.Lbl_Descripcion.Text = grd_articulos.Rows(ArtSelected).Cells("Descripcion").Value
                                Frm_VerificarSerial.Lbl_CodigoArticulo.Text = codprod
                                Frm_VerificarSerial.Caso = "FACTURA"
                                Frm_VerificarSerial.BringToFront()
                            End If

                        End If

                        ' After either serial dialog, the branch returns directly to the barcode
                        ' box.
                        txt_barra.Focus()
                        Return
                    Else
                        ' A serialization model other than "MIXTO" or "FACTURACION" leaves the
                        ' serial untouched.
                        txt_barra.Focus()
                        Return
                    End If
                Else
                    ' The message appears when the Serial column is selected on a line that is not
                    ' serialized.
                    FrmMensaje_SoloAceptar.Show("Este artículo no requiere serial", "Información del Sistema")
                    txt_barra.Focus()
                    Return
                End If
            ElseIf grd_articulos.Rows(ArtSelected).Cells("Imei").Selected = True Then
                ' The IMEI branch has the same "NE" guard as the serial branch.
                If DatosDocRecuperado.Rows.Count > 0 Then
                    If DatosDocRecuperado.Rows(0)("TipoDoc") = "NE" Then
                        txt_barra.Focus()
                        Return
                    End If
                End If
                Dim codprod As String = ""
                codprod = grd_articulos.Rows(ArtSelected).Cells("CodArticulo").Value

                ' This mirrors the serial branch but is gated on ArtIMEI.
                If CBool(grd_articulos.Rows(ArtSelected).Cells("ArtIMEI").Value = True) Then
                    If ConfigPOS.ModeloSerializacion = "MIXTO" Or ConfigPOS.ModeloSerializacion = "FACTURACION" Then

                        ' When serials are grouped, IMEI lines also use Frm_Seriales with the same
                        ' SERIAL filter. The form receives both the ArtSerializado and ArtIMEI
                        ' flags.
                        If ConfigPOS.AgruparArtSerializados = True Then

                            Dim DtSeriales As New DataTable
                            DtSeriales = DatosFactura.Tables("SERIAL").Clone
                            ' The filter and empty-table handling are the same as for serials: an
                            ' empty clone unless matching SERIAL rows exist.
                            Dim Seriales = DatosFactura.Tables("SERIAL").Select($"CodArticulo='{grd_articulos.Rows(ArtSelected).Cells("CodArticulo").Value}' and NroLineaFactura = {grd_articulos.Rows(ArtSelected).Cells("NumLineas").Value}")
                            If Seriales.Count > 0 Then
                                DtSeriales = Seriales.CopyToDataTable
                            End If

                            If Frm_Seriales.Created = False Then
                                Frm_Seriales.StartPosition = FormStartPosition.CenterScreen
                                Frm_Seriales.Lbl_CodArt.Text = codprod
                                Frm_Seriales.Txt_Descripcion.Text = grd_articulos.Rows(ArtSelected).Cells("Descripcion").Value
                                Frm_Seriales.Caso = "1"
                                Frm_Seriales.CodArticulo = codprod
                                Frm_Seriales.NLinea = grd_articulos.Rows(ArtSelected).Cells("NumLineas").Value
                                Frm_Seriales.CodigoAlmacenArt = grd_articulos.Rows(ArtSelected).Cells("CodigoAlmacen").Value
                                Frm_Seriales.ArtSerializado = grd_articulos.Rows(ArtSelected).Cells("ArtSerializado").Value
                                Frm_Seriales.ArtIMEI = grd_articulos.Rows(ArtSelected).Cells("ArtIMEI").Value
                                Frm_Seriales.CantidadMax = grd_articulos.Rows(ArtSelected).Cells("Cantidad").Value
                                Frm_Seriales.NumFactura = Me.Lbl_NroFactura.Text
                                Frm_Seriales.DtSeriales = DtSeriales
                                Frm_Seriales.TopMost = True
                                Frm_Seriales.ShowDialog()
                            Else
                                Frm_Seriales.BringToFront()
                                Frm_Seriales.TopMost = True
                                Frm_Seriales.Lbl_CodArt.Text = codprod
                                Frm_Seriales.Txt_Descripcion.Text = grd_articulos.Rows(ArtSelected).Cells("Descripcion").Value
                                Frm_Seriales.Caso = "1"
                                Frm_Seriales.CodArticulo = codprod
                                Frm_Seriales.NLinea = grd_articulos.Rows(ArtSelected).Cells("NumLineas").Value
                                Frm_Seriales.CodigoAlmacenArt = grd_articulos.Rows(ArtSelected).Cells("CodigoAlmacen").Value
                                Frm_Seriales.ArtSerializado = grd_articulos.Rows(ArtSelected).Cells("ArtSerializado").Value
                                Frm_Seriales.ArtIMEI = grd_articulos.Rows(ArtSelected).Cells("ArtIMEI").Value
                                Frm_Seriales.CantidadMax = grd_articulos.Rows(ArtSelected).Cells("Cantidad").Value
                                Frm_Seriales.NumFactura = Me.Lbl_NroFactura.Text
                                Frm_Seriales.DtSeriales = DtSeriales
                            End If

                        Else

                            ' Without grouping, each IMEI is checked through Frm_VerificarImei,
                            ' which gets the row index before it is shown or refreshed.
                            Frm_VerificarImei.RowSelected = ArtSelected
                            If Frm_VerificarImei.Created = False Then
                                Frm_VerificarImei.StartPosition = FormStartPosition.CenterScreen
                                Frm_VerificarImei.Lbl_Descripcion.Text = grd_articulos.Rows(ArtSelected).Cells("Descripcion").Value
                                Frm_VerificarImei.Lbl_CodigoArticulo.Text = codprod
                                Frm_VerificarImei.Caso = "FACTURA"
                                Frm_VerificarImei.ShowDialog()
                            Else
                                Frm_VerificarImei.Lbl_Descripcion.Text = grd_articulos.Rows(ArtSelected).Cells("Descripcion").Value
                                Frm_VerificarImei.Lbl_CodigoArticulo.Text = codprod
                                Frm_VerificarImei.Caso = "FACTURA"
                                Frm_VerificarImei.BringToFront()
                            End If

                        End If

                        ' Both IMEI dialogs, and any unsupported model, end here at the barcode
                        ' box.
                        txt_barra.Focus()
                        Return
                    Else
                        txt_barra.Focus()
                        Return
                    End If
                Else
                    ' The message appears when the Imei column is selected on a line without IMEI.
                    FrmMensaje_SoloAceptar.Show("Este artículo no requiere imei", "Información del Sistema")
                    txt_barra.Focus()
                    Return
                End If

            ElseIf grd_articulos.Rows(ArtSelected).Cells("PorcDescuento").Selected = True Or grd_articulos.Rows(ArtSelected).Cells("MontoDescuento").Selected = True Or grd_articulos.Rows(ArtSelected).Cells("DescuentoUSD").Selected = True Then
                ' Selecting any of the three discount columns (percentage, local amount or USD
                ' amount) leads to the same dialog, gated by FRONT_AplicarDescuento.
                Dim permisoacces As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_AplicarDescuento")
                If permisoacces = False Then
                    ' Cleared right before authorization, so only an approval given in this dialog
                    ' counts.
                    Autorizado = False

                    If Frm_Autorizacion.Created = False Then
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        Frm_Autorizacion.Caso = "APLICAR DESCUENTO"
                        Frm_Autorizacion.lbl_Permiso.Text = "APLICAR DESCUENTO"
                        Frm_Autorizacion.ShowDialog()
                        Frm_Autorizacion.TopMost = True

                    Else
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        Frm_Autorizacion.BringToFront()
                        Frm_Autorizacion.Caso = "APLICAR DESCUENTO"
                        Frm_Autorizacion.lbl_Permiso.Text = "APLICAR DESCUENTO"
                        Frm_Autorizacion.TopMost = True

                    End If
                    ' Autorizado is reset on both outcomes; only the True case continues to the
                    ' discount dialog.
                    If Autorizado = False Then
                        Autorizado = False
                        txt_barra.Focus()
                        Return
                    Else
                        Autorizado = False
                    End If
                Else
                    NombreAutorizado = Usuario
                End If

                ' The reset here also covers users who hold the permission, whose path skips the
                ' authorization block.
                Autorizado = False

                ' The discount options form is shown modally every time, with no Created check as
                ' the other editors have.
                Frm_Opciones_descuento.StartPosition = FormStartPosition.CenterScreen
                Frm_Opciones_descuento.Caso = "1"
                ' The whole-invoice option is unchecked and disabled, so a discount opened from a
                ' grid cell applies only to this line.
                Frm_Opciones_descuento.btn_descuentototal.Checked = False
                Frm_Opciones_descuento.btn_descuentototal.Enabled = False
                Frm_Opciones_descuento.Btn_PorLinea.Checked = True
                ' The three boxes start from the line's current percentage, local discount and USD
                ' discount, each with two decimals.
                Frm_Opciones_descuento.txt_porc.Text = FormatNumber(grd_articulos.Rows(ArtSelected).Cells("PorcDescuento").Value, 2)
                Frm_Opciones_descuento.txt_pormonto.Text = FormatNumber(grd_articulos.Rows(ArtSelected).Cells("MontoDescuento").Value, 2)
                Frm_Opciones_descuento.txt_pormonto_usd.Text = FormatNumber(grd_articulos.Rows(ArtSelected).Cells("DescuentoUSD").Value, 2)
                Frm_Opciones_descuento.ShowDialog()

            ElseIf grd_articulos.Rows(ArtSelected).Cells("ArtUMVenta").Selected = True AndAlso ConfigPOS.VentaPorUndMed Then

                ' This branch runs only when ConfigPOS.VentaPorUndMed is on. Otherwise a selected
                ' ArtUMVenta cell matches no branch, and the method just refocuses the barcode
                ' box.
                If DatosDocRecuperado.Rows.Count > 0 Then
                    If DatosDocRecuperado.Rows(0)("TipoDoc") = "NE" Then
                        txt_barra.Focus()
                        Return
                    End If
                End If

                ' Units of measure cannot be changed on combo lines.
                If CBool(grd_articulos.Rows(ArtSelected).Cells("CodCombo").Value <> "") Then
                    FrmMensaje_SoloAceptar.Show("No se puede modificar la unidad de medida a articulos en un combo", "Informacion del Sistema")
                    txt_barra.Focus()
                    Return
                End If

                Dim DatosCoversionUM As New DataSet
                Dim getGrupoUMArt As String = ""
                Dim getUMArtActual As String = ""

                ' For the ERP settings tested here, the current unit is keyed as article plus unit
                ' and the article code itself is the unit group. Other ERP settings look the group
                ' up remotely.
                If ConfigPOS.TipoERP = "PROFIT" OrElse (ConfigPOS.TipoERP = "SAP" AndAlso ConfigPOS.SubTipoERP = "R3") Then
                    ' For example, article "A100" sold in "KG" gives a current-unit key of
                    ' "A100-KG" and a group of "A100".
                    getUMArtActual = grd_articulos.Rows(ArtSelected).Cells("CodArticulo").Value & "-" & grd_articulos.Rows(ArtSelected).Cells("ArtUMVenta").Value
                    getGrupoUMArt = grd_articulos.Rows(ArtSelected).Cells("CodArticulo").Value
                Else
                    getUMArtActual = grd_articulos.Rows(ArtSelected).Cells("ArtUMVenta").Value
                    ' The group is read from IDGrpUndMedida in the first row of the first returned
                    ' table. An empty result raises an exception, which the Catch reports.
                    DatosCoversionUM = Ws.GetArticuloConsultaPrecioByListaPrecio(grd_articulos.Rows(ArtSelected).Cells("CodArticulo").Value, grd_articulos.Rows(ArtSelected).Cells("CodigoListaPrecio").Value)
                    getGrupoUMArt = DatosCoversionUM.Tables(0).Rows(0)("IDGrpUndMedida")
                End If

                Dim Umaux = New DataSet
                ' The units available in the article's group decide whether a change is possible
                ' at all.
                Umaux = Ws.GetUnidadesMedidaByGrupoUM(getGrupoUMArt)

                ' With no table, or at most one unit, there is nothing to switch to. This check
                ' runs before authorization, so nobody is asked to approve an impossible change.
                If Umaux.Tables.Count > 0 Then
                    If Umaux.Tables(0).Rows.Count <= 1 Then
                        txt_barra.Text = ""
                        txt_barra.Focus()
                        Return
                    End If
                Else
                    txt_barra.Text = ""
                    txt_barra.Focus()
                    Return

                End If

                ' Changing the sales unit requires FRONT_CambiarUnidad_Medida_Venta or an approval
                ' through Frm_Autorizacion.
                Dim permisoacces As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_CambiarUnidad_Medida_Venta")
                If permisoacces = False Then
                    If Frm_Autorizacion.Created = False Then
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        Frm_Autorizacion.Caso = "CAMBIAR_UNIDADMEDIDA"
                        Frm_Autorizacion.lbl_Permiso.Text = "CAMBIAR UNDIDAD DE MEDIDA"
                        Frm_Autorizacion.Fila = ArtSelected
                        Frm_Autorizacion.ShowDialog()
                    Else
                        Frm_Autorizacion.BringToFront()
                        Frm_Autorizacion.Caso = "CAMBIAR_UNIDADMEDIDA"
                        Frm_Autorizacion.lbl_Permiso.Text = "CAMBIAR UNDIDAD DE MEDIDA"
                        Frm_Autorizacion.Fila = ArtSelected
                        Frm_Autorizacion.TopMost = True
                    End If
                    If Autorizado = False Then
                        txt_barra.Focus()
                        Return
                    End If
                    Autorizado = False
                Else
                    NombreAutorizado = Usuario
                End If

                ' The unit picker gets the row, the article and the current-unit key built above.
                ' Its format depends on the ERP setting.
                If Frm_UndMedAltSelect.Created = False Then
                    Frm_UndMedAltSelect.Caso = "1"
                    Frm_UndMedAltSelect.StartPosition = FormStartPosition.CenterScreen
                    Frm_UndMedAltSelect.TopMost = True
                    Frm_UndMedAltSelect.Fila = ArtSelected
                    Frm_UndMedAltSelect.CodArticulo = grd_articulos.Rows(ArtSelected).Cells("CodArticulo").Value
                    Frm_UndMedAltSelect.UndMedActual = getUMArtActual
                    Frm_UndMedAltSelect.Cbo_UndMed.Focus()
                    Frm_UndMedAltSelect.ShowDialog()
                Else
                    Frm_UndMedAltSelect.Caso = "1"
                    Frm_UndMedAltSelect.TopMost = True
                    Frm_UndMedAltSelect.Fila = ArtSelected
                    Frm_UndMedAltSelect.CodArticulo = grd_articulos.Rows(ArtSelected).Cells("CodArticulo").Value
                    Frm_UndMedAltSelect.UndMedActual = getUMArtActual
                    Frm_UndMedAltSelect.Cbo_UndMed.Focus()
                    Frm_UndMedAltSelect.BringToFront()
                End If

            ElseIf grd_articulos.Rows(ArtSelected).Cells("ArtPorLotes").Selected = True Then

                ' Lot edits are refused on a recovered "NE" document.
                If DatosDocRecuperado.Rows.Count > 0 Then
                    If DatosDocRecuperado.Rows(0)("TipoDoc") = "NE" Then
                        txt_barra.Focus()
                        Return
                    End If
                End If

                ' ArtPorLotes must be True on the line, otherwise the user is told the article
                ' does not use lots.
                If Not grd_articulos.Rows(ArtSelected).Cells("ArtPorLotes").Value Then
                    FrmMensaje_SoloAceptar.Show("Este Articulo no es manejado por Lotes", "Informacion del Sistema")
                    txt_barra.Focus()
                    Return
                End If

                Dim codprod As String = ""
                Dim DtLote As New DataTable
                codprod = grd_articulos.Rows(ArtSelected).Cells("CodArticulo").Value

                ' LOTES rows for this article and line are handed over. An empty clone is kept
                ' when none exist, because CopyToDataTable cannot take an empty set.
                DtLote = DatosFactura.Tables("LOTES").Clone
                Dim Lotes = DatosFactura.Tables("LOTES").Select($"CodArticulo='{grd_articulos.Rows(ArtSelected).Cells("CodArticulo").Value}' and NroLineaFactura = {grd_articulos.Rows(ArtSelected).Cells("NumLineas").Value}")
                If Lotes.Count > 0 Then
                    DtLote = Lotes.CopyToDataTable
                End If

                ' The lot form gets the quantity cap, the decimal flag from ArtMedible, the
                ' warehouse, the unit factor and the invoice number.
                If Frm_Lotes.Created = False Then
                    Frm_Lotes.StartPosition = FormStartPosition.CenterScreen
                    Frm_Lotes.Lbl_CodArt.Text = codprod
                    Frm_Lotes.Txt_Descripcion.Text = grd_articulos.Rows(ArtSelected).Cells("Descripcion").Value
                    Frm_Lotes.PermiteDecimal = CBool(grd_articulos.Rows(ArtSelected).Cells("ArtMedible").Value)
                    Frm_Lotes.Caso = "1"
                    Frm_Lotes.CodArticulo = codprod
                    Frm_Lotes.CodigoAlmacenArt = grd_articulos.Rows(ArtSelected).Cells("CodigoAlmacen").Value
                    Frm_Lotes.NLinea = grd_articulos.Rows(ArtSelected).Cells("NumLineas").Value
                    Frm_Lotes.CantidadMax = grd_articulos.Rows(ArtSelected).Cells("Cantidad").Value
                    ' FactorUM is passed as the line's ArtFactorUM. Only the modal path sets it.
                    Frm_Lotes.FactorUM = grd_articulos.Rows(ArtSelected).Cells("ArtFactorUM").Value
                    Frm_Lotes.Lotes = DtLote
                    Frm_Lotes.NumFactura = Me.Lbl_NroFactura.Text
                    Frm_Lotes.TopMost = True
                    Frm_Lotes.ShowDialog()
                Else
                    ' When the lot form is already open, only the article, description, line,
                    ' quantity cap and lot table are refreshed. The warehouse, decimal flag,
                    ' factor and invoice number keep their earlier values.
                    Frm_Lotes.BringToFront()
                    Frm_Lotes.TopMost = True
                    Frm_Lotes.Caso = "1"
                    Frm_Lotes.CodArticulo = codprod
                    Frm_Lotes.Txt_Descripcion.Text = grd_articulos.Rows(ArtSelected).Cells("Descripcion").Value
                    Frm_Lotes.Lbl_CodArt.Text = codprod
                    Frm_Lotes.NLinea = grd_articulos.Rows(ArtSelected).Cells("NumLineas").Value
                    Frm_Lotes.CantidadMax = grd_articulos.Rows(ArtSelected).Cells("Cantidad").Value
                    Frm_Lotes.Lotes = DtLote
                End If

            ElseIf grd_articulos.Rows(ArtSelected).Cells("CodigoAlmacen").Selected = True Then

                ' Warehouse changes are refused on a recovered "NE" document.
                If DatosDocRecuperado.Rows.Count > 0 Then
                    If DatosDocRecuperado.Rows(0)("TipoDoc") = "NE" Then
                        txt_barra.Focus()
                        Return
                    End If
                End If


                ' FRONT_CambioAlmacen gates the change. In this branch the authorization form is
                ' not given the row index.
                Dim permisoacces As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_CambioAlmacen")
                If permisoacces = False Then
                    If Frm_Autorizacion.Created = False Then
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        Frm_Autorizacion.Caso = "CAMBIAR ALMACEN"
                        Frm_Autorizacion.lbl_Permiso.Text = "CAMBIAR ALMACEN"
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
                        Return
                    End If
                    Autorizado = False
                Else
                    NombreAutorizado = Usuario
                End If


                ' The warehouse picker receives the row as Fila and Caso "1", and is shown modally
                ' only when not yet created.
                If Frm_AlmacenSelect.Created = False Then
                    Frm_AlmacenSelect.StartPosition = FormStartPosition.CenterScreen
                    Frm_AlmacenSelect.TopMost = True
                    Frm_AlmacenSelect.Fila = ArtSelected
                    Frm_AlmacenSelect.Cbo_Almacen.Focus()
                    Frm_AlmacenSelect.Caso = "1"
                    Frm_AlmacenSelect.ShowDialog()
                Else
                    Frm_AlmacenSelect.Caso = "1"
                    Frm_AlmacenSelect.TopMost = True
                    Frm_AlmacenSelect.Fila = ArtSelected
                    Frm_AlmacenSelect.Cbo_Almacen.Focus()
                    Frm_AlmacenSelect.BringToFront()
                End If

            ElseIf grd_articulos.Rows(ArtSelected).Cells("Ubicacion").Selected = True Then

                ' Location edits are refused on a recovered "NE" document.
                If DatosDocRecuperado.Rows.Count > 0 Then
                    If DatosDocRecuperado.Rows(0)("TipoDoc") = "NE" Then
                        txt_barra.Focus()
                        Return
                    End If
                End If

                ' Both ConfigPOS.ManejaUbicaciones and the line's RequiereUbicacion must be True.
                ' And evaluates both operands, and either one being False shows the message.
                If Not (ConfigPOS.ManejaUbicaciones And grd_articulos.Rows(ArtSelected).Cells("RequiereUbicacion").Value) Then
                    FrmMensaje_SoloAceptar.Show("Este Almacen no maneja Ubicaciones", "Informacion del Sistema")
                    txt_barra.Focus()
                    Return
                End If

                Dim codprod As String = ""
                Dim DtUbicacion As New DataTable
                codprod = grd_articulos.Rows(ArtSelected).Cells("CodArticulo").Value

                ' The location table is built like the lot table: an empty clone unless matching
                ' UBICACIONES rows exist.
                DtUbicacion = DatosFactura.Tables("UBICACIONES").Clone
                Dim Ubicaciones = DatosFactura.Tables("UBICACIONES").Select($"CodArticulo='{grd_articulos.Rows(ArtSelected).Cells("CodArticulo").Value}' and NroLineaFactura = {grd_articulos.Rows(ArtSelected).Cells("NumLineas").Value}")
                If Ubicaciones.Count > 0 Then
                    DtUbicacion = Ubicaciones.CopyToDataTable
                End If

                ' The location form gets the same set of values as the lot form, including
                ' FactorUM and the invoice number.
                If Frm_Ubicaciones.Created = False Then
                    Frm_Ubicaciones.StartPosition = FormStartPosition.CenterScreen
                    Frm_Ubicaciones.Lbl_CodArt.Text = codprod
                    Frm_Ubicaciones.Txt_Descripcion.Text = grd_articulos.Rows(ArtSelected).Cells("Descripcion").Value
                    Frm_Ubicaciones.PermiteDecimal = CBool(grd_articulos.Rows(ArtSelected).Cells("ArtMedible").Value)
                    Frm_Ubicaciones.Caso = "1"
                    Frm_Ubicaciones.CodArticulo = codprod
                    Frm_Ubicaciones.CodigoAlmacenArt = grd_articulos.Rows(ArtSelected).Cells("CodigoAlmacen").Value
                    Frm_Ubicaciones.NLinea = grd_articulos.Rows(ArtSelected).Cells("NumLineas").Value
                    Frm_Ubicaciones.CantidadMax = grd_articulos.Rows(ArtSelected).Cells("Cantidad").Value
                    Frm_Ubicaciones.FactorUM = grd_articulos.Rows(ArtSelected).Cells("ArtFactorUM").Value
                    Frm_Ubicaciones.Ubicaciones = DtUbicacion
                    Frm_Ubicaciones.NumFactura = Me.Lbl_NroFactura.Text
                    Frm_Ubicaciones.TopMost = True
                    Frm_Ubicaciones.ShowDialog()
                Else
                    ' As with lots, an already-open location form gets only the article, line,
                    ' quantity cap and location table refreshed.
                    Frm_Ubicaciones.BringToFront()
                    Frm_Ubicaciones.TopMost = True
                    Frm_Ubicaciones.Caso = "1"
                    Frm_Ubicaciones.CodArticulo = codprod
                    Frm_Ubicaciones.Txt_Descripcion.Text = grd_articulos.Rows(ArtSelected).Cells("Descripcion").Value
                    Frm_Ubicaciones.Lbl_CodArt.Text = codprod
                    Frm_Ubicaciones.NLinea = grd_articulos.Rows(ArtSelected).Cells("NumLineas").Value
                    Frm_Ubicaciones.CantidadMax = grd_articulos.Rows(ArtSelected).Cells("Cantidad").Value
                    Frm_Ubicaciones.Ubicaciones = DtUbicacion
                End If

            ElseIf grd_articulos.Rows(ArtSelected).Cells("CodRetISLR").Selected Then
                ' Exit Try leaves the whole method after refocusing, skipping the final focus
                ' call. Nothing happens unless AgenteRetencionISLR is on.
                If AgenteRetencionISLR = False Then
                    txt_barra.Focus()
                    Exit Try
                End If

                ' A customer must be loaded, because the selector needs CodCliente from the first
                ' customer row.
                If DatosCliente.Tables.Count <= 0 OrElse DatosCliente.Tables(0).Rows.Count <= 0 Then
                    txt_barra.Focus()
                    Exit Try
                End If

                ' Only lines flagged AplicaISLR can take an ISLR code.
                If Not grd_articulos.Rows(ArtSelected).Cells("AplicaISLR").Value Then
                    FrmMensaje_SoloAceptar.Show("Este Articulo no maneja ISLR ", "Informacion del Sistema")
                    txt_barra.Focus()
                    Exit Try
                End If

                ' The selector is always shown modally, with TipoRetencion "ISLR" and the line's
                ' current code pre-filled.
                Frm_SelectorRetencion.StartPosition = FormStartPosition.CenterScreen
                Frm_SelectorRetencion.Caso = "FACTURA"
                Frm_SelectorRetencion.TipoRetencion = "ISLR"
                Frm_SelectorRetencion.CodCliente = DatosCliente.Tables(0).Rows(0)("CodCliente")
                Frm_SelectorRetencion.RowSelected = ArtSelected
                Frm_SelectorRetencion.Txt_CodRetencion.Text = grd_articulos.Rows(ArtSelected).Cells("CodRetISLR").Value
                Frm_SelectorRetencion.ShowDialog()

                ' SumaFactura runs only after the modal selector has closed.
                SumaFactura()

            ElseIf grd_articulos.Rows(ArtSelected).Cells("CodRetRRMM").Selected Then
                ' The RRMM branch follows the ISLR one, gated on AgenteRetencionMunicipal instead.
                If AgenteRetencionMunicipal = False Then
                    txt_barra.Focus()
                    Exit Try
                End If

                ' Without a loaded customer row there is no CodCliente to pass, so the branch
                ' exits.
                If DatosCliente.Tables.Count <= 0 OrElse DatosCliente.Tables(0).Rows.Count <= 0 Then
                    txt_barra.Focus()
                    Exit Try
                End If

                ' The line must have AplicaRRMM set.
                If Not grd_articulos.Rows(ArtSelected).Cells("AplicaRRMM").Value Then
                    FrmMensaje_SoloAceptar.Show("Este Articulo no maneja Retención Municipal ", "Informacion del Sistema")
                    txt_barra.Focus()
                    Exit Try
                End If
                ' The same selector is reused with TipoRetencion "RRMM" and the line's CodRetRRMM.
                Frm_SelectorRetencion.StartPosition = FormStartPosition.CenterScreen
                Frm_SelectorRetencion.Caso = "FACTURA"
                Frm_SelectorRetencion.TipoRetencion = "RRMM"
                Frm_SelectorRetencion.CodCliente = DatosCliente.Tables(0).Rows(0)("CodCliente")
                Frm_SelectorRetencion.RowSelected = ArtSelected
                Frm_SelectorRetencion.Txt_CodRetencion.Text = grd_articulos.Rows(ArtSelected).Cells("CodRetRRMM").Value
                Frm_SelectorRetencion.ShowDialog()

                ' As with ISLR, SumaFactura runs after the selector closes.
                SumaFactura()

            End If
            ' Branches that finish without returning early all come back to the barcode box here.
            txt_barra.Focus()
        Catch ex As Exception
            ' Any failure in a branch, such as a missing column or a cell value that cannot be
            ' converted, is shown to the user with its message, and focus goes back to the barcode
            ' box.
            FrmMensaje_SoloAceptar.Show(ex.Message, "Informacion del Sistema")
            txt_barra.Focus()
        End Try

    End Sub


End Class
