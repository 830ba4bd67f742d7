' Responds to the cell the user has selected in the delivery-note item grid by opening the
' matching editor or viewer dialog for that row. Depending on the column, this covers stock
' information, alternative items, quantity, price, price list, article preview, discount, unit of
' measure, serial, IMEI, lots, warehouse or location. Most editing branches first check a named
' permission through Ws.HasAccessFRONT. When that check fails, they open Frm_Autorizacion and
' continue only if the Autorizado flag comes back true, then clear it again. Each dialog gets the
' row index Fila plus values read from the row. The DatosNotaEntrega tables LINE, SERIAL, LOTES
' and UBICACIONES supply the detail rows that some dialogs receive.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.IO.Ports
Imports DevComponents.DotNetBar
Imports QRCoder

Partial Public Class Frm_NotaDeEntrega
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Dispatches on which named cell of the current row is selected, testing the columns in ElseIf
    ''' order so that the first selected one wins. Each dialog form is reached through its default
    ''' instance. If Created is False, the form is configured and opened modally with ShowDialog. If
    ''' it is already open, it is brought to front and its fields are refreshed, without waiting for
    ''' it to close.
    ''' </summary>
    Private Sub ModificarCeldaSeleccionada()

        ' Any exception in any branch lands in the Catch below, which shows its message.
        Try
            ' Clears the shared authorization flag at entry, so an approval left over from an
            ' earlier action cannot carry into this one.
            Globales.Autorizado = False
            Dim Fila As Integer
            Dim Caso As String
            ' With no rows there is no current cell to read, so control returns to the barcode box
            ' and nothing else runs.
            If grd_articulos.RowCount = 0 Then
                txt_barra.Focus()
                Exit Sub
            End If
            ' Fila is the index of the row holding the current cell. Every later read, and every
            ' Fila handed to a dialog, refers to this same row.
            Fila = grd_articulos.CurrentCell.RowIndex
            If grd_articulos.Rows(Fila).Cells("CodArticulo").Selected = True Then 'codigo de articulo

                ' Code column: shows stock information for the row's article, warehouse and line
                ' figures. Created False means the form is not open, so it is filled and shown
                ' modally. Otherwise the open form is refilled in place.
                If (Frm_InfExitencia.Created = False) Then
                    Frm_InfExitencia.StartPosition = FormStartPosition.CenterScreen
                    Frm_InfExitencia.LblCodArticulo.Text = grd_articulos.Rows(Fila).Cells("CodArticulo").Value
                    Frm_InfExitencia.Lbl_Descripcion.Text = grd_articulos.Rows(Fila).Cells("Descripcion").Value
                    Frm_InfExitencia.Lbl_CodAlmacen.Text = grd_articulos.Rows(Fila).Cells("CodigoAlmacen").Value
                    ' NumDoc is cleared so the stock form is not tied to any document number while
                    ' it is opened from this grid.
                    Frm_InfExitencia.NumDoc = ""
                    Frm_InfExitencia.TopMost = True

                    ' Measurable articles (ArtMedible true) show three decimals and others show
                    ' none. For example, 1.5 displays as 1.500, while a quantity of 2 displays as
                    ' 2. FormatNumber rounds, and it uses the current culture for separators.
                    Frm_InfExitencia.lbl_cantidad.Text = If(grd_articulos.Rows(Fila).Cells("ArtMedible").Value = True, FormatNumber(CDec(grd_articulos.Rows(Fila).Cells("Cantidad").Value), 3), FormatNumber(CDec(grd_articulos.Rows(Fila).Cells("Cantidad").Value), 0))
                    Frm_InfExitencia.lbl_porc.Text = FormatNumber(grd_articulos.Rows(Fila).Cells("PorcDescuento").Value, 2)
                    Frm_InfExitencia.Lbl_CodPromo.Text = grd_articulos.Rows(Fila).Cells("CodPromocion").Value
                    ' UCase makes the currency test case-insensitive, so "usd" also selects the
                    ' USD columns. Any other text shows the local-currency price, line total,
                    ' discount and tax columns instead.
                    If UCase(Cbo_MonedaVisualizacion.Text) = "USD" Then
                        Frm_InfExitencia.lbl_precio.Text = FormatNumber(grd_articulos.Rows(Fila).Cells("PrecioUSD").Value, 2)
                        Frm_InfExitencia.lbl_subtotal.Text = FormatNumber(grd_articulos.Rows(Fila).Cells("TotalLineaUSD").Value, 2)
                        Frm_InfExitencia.lbl_dscto.Text = FormatNumber(grd_articulos.Rows(Fila).Cells("DescuentoUSD").Value, 2)
                        Frm_InfExitencia.lbl_impuesto.Text = FormatNumber(grd_articulos.Rows(Fila).Cells("IVAUSD").Value, 2)
                    Else
                        Frm_InfExitencia.lbl_precio.Text = FormatNumber(grd_articulos.Rows(Fila).Cells("Precio").Value, 2)
                        Frm_InfExitencia.lbl_subtotal.Text = FormatNumber(grd_articulos.Rows(Fila).Cells("TotalLinea").Value, 2)
                        Frm_InfExitencia.lbl_dscto.Text = FormatNumber(grd_articulos.Rows(Fila).Cells("MontoDescuento").Value, 2)
                        Frm_InfExitencia.lbl_impuesto.Text = FormatNumber(grd_articulos.Rows(Fila).Cells("MontoImpuesto").Value, 2)
                    End If

                    Frm_InfExitencia.Focus()
                    ' ShowDialog blocks here until the stock form is closed, so nothing after it
                    ' in this call runs while the form is open.
                    Frm_InfExitencia.ShowDialog()
                Else
                    ' Already-open path: the same fields are rewritten from the row as in the
                    ' first path, so the visible form now reflects the newly selected line.
                    Frm_InfExitencia.BringToFront()
                    Frm_InfExitencia.TopMost = True
                    Frm_InfExitencia.LblCodArticulo.Text = grd_articulos.Rows(Fila).Cells("CodArticulo").Value
                    Frm_InfExitencia.Lbl_Descripcion.Text = grd_articulos.Rows(Fila).Cells("Descripcion").Value
                    Frm_InfExitencia.Lbl_CodAlmacen.Text = grd_articulos.Rows(Fila).Cells("CodigoAlmacen").Value
                    Frm_InfExitencia.NumDoc = ""
                    Frm_InfExitencia.lbl_cantidad.Text = If(grd_articulos.Rows(Fila).Cells("ArtMedible").Value = True, FormatNumber(CDec(grd_articulos.Rows(Fila).Cells("Cantidad").Value), 3), FormatNumber(CDec(grd_articulos.Rows(Fila).Cells("Cantidad").Value), 0))
                    Frm_InfExitencia.lbl_porc.Text = FormatNumber(grd_articulos.Rows(Fila).Cells("PorcDescuento").Value, 2)
                    Frm_InfExitencia.Lbl_CodPromo.Text = grd_articulos.Rows(Fila).Cells("CodPromocion").Value
                    If UCase(Cbo_MonedaVisualizacion.Text) = "USD" Then
                        Frm_InfExitencia.lbl_precio.Text = FormatNumber(grd_articulos.Rows(Fila).Cells("PrecioUSD").Value, 2)
                        Frm_InfExitencia.lbl_subtotal.Text = FormatNumber(grd_articulos.Rows(Fila).Cells("TotalLineaUSD").Value, 2)
                        Frm_InfExitencia.lbl_dscto.Text = FormatNumber(grd_articulos.Rows(Fila).Cells("DescuentoUSD").Value, 2)
                        Frm_InfExitencia.lbl_impuesto.Text = FormatNumber(grd_articulos.Rows(Fila).Cells("IVAUSD").Value, 2)
                    Else
                        Frm_InfExitencia.lbl_precio.Text = FormatNumber(grd_articulos.Rows(Fila).Cells("Precio").Value, 2)
                        Frm_InfExitencia.lbl_subtotal.Text = FormatNumber(grd_articulos.Rows(Fila).Cells("TotalLinea").Value, 2)
                        Frm_InfExitencia.lbl_dscto.Text = FormatNumber(grd_articulos.Rows(Fila).Cells("MontoDescuento").Value, 2)
                        Frm_InfExitencia.lbl_impuesto.Text = FormatNumber(grd_articulos.Rows(Fila).Cells("MontoImpuesto").Value, 2)
                    End If

                    Frm_InfExitencia.TopMost = True
                    ' Consultar is called explicitly only in this path, to refresh the open form's
                    ' query for the article just written into its labels.
                    Frm_InfExitencia.Consultar()
                    Frm_InfExitencia.Focus()

                End If

            ElseIf grd_articulos.Rows(Fila).Cells("Cantidad").Selected = True Then 'cantidad
                ' Quantity column: combo components are redirected to the alternative-items
                ' dialog. Every other row goes through the serial/IMEI guard, the permission check
                ' and the quantity dialog.
                Dim CodArticulo As String
                Dim DtFiltered As New DataTable
                Dim CodArtLA As String
                Dim NLlinea As String



                ' Clone copies only the LINE table's schema, giving an empty table with the same
                ' columns to collect the combo rows into.
                DtFiltered = DatosNotaEntrega.Tables("LINE").Clone
                ' A CodCombo that is non-empty and not "COMBO" marks a component line inside a
                ' combo. Empty values and the "COMBO" value itself fall through to the ordinary
                ' quantity edit below.
                If grd_articulos.Rows(Fila).Cells("CodCombo").Value <> "" And grd_articulos.Rows(Fila).Cells("CodCombo").Value <> "COMBO" Then
                    ' A component can only be swapped through its alternative-items list. Without
                    ' a CodListaArtAlt the user gets the message in the Else branch instead.
                    If (grd_articulos.Rows(Fila).Cells("CodListaArtAlt").Value <> "") Then
                        Caso = grd_articulos.Rows(Fila).Cells("CodCombo").Value
                        CodArtLA = grd_articulos.Rows(Fila).Cells("CodListaArtAlt").Value
                        CodArticulo = grd_articulos.Rows(Fila).Cells("CodArticulo").Value
                        ' NumLineas is read as text here, so that it can be compared as a string
                        ' in the filter below and converted with CInt later.
                        NLlinea = grd_articulos.Rows(Fila).Cells("NumLineas").Value

                        ' Finds the combo header line, which is the LINE row whose CodArticulo
                        ' equals the combo code, and keeps only the first match as the first row
                        ' of DtFiltered.
                        Dim FilaDt() As DataRow = DatosNotaEntrega.Tables("LINE").Select(String.Format("CodArticulo='{0}'", grd_articulos("CodCombo", Fila).Value))
                        If FilaDt.Count > 0 Then

                            DtFiltered.ImportRow(FilaDt.First)

                        End If

                        FilaDt = DatosNotaEntrega.Tables("LINE").Select(String.Format("CodCombo='{0}' and CodArticulo = '{1}' and CONVERT(NumLineas,System.String) = '{2}'", grd_articulos("CodCombo", Fila).Value, CodArticulo, NLlinea))
                        If FilaDt.Count > 0 Then

                            DtFiltered.ImportRow(FilaDt.First)

                        End If

                        ' First-time opening passes the decimal rule, the current quantity, the
                        ' line number and the filtered combo rows. The already-open path below
                        ' refreshes only the codes, warehouse and labels.
                        If (Frm_ArtAlternativos.Created = False) Then

                            Frm_ArtAlternativos.StartPosition = FormStartPosition.CenterScreen
                            ' Measurable articles allow decimal quantities in the
                            ' alternative-items dialog, and all other articles are limited to
                            ' whole numbers.
                            If grd_articulos.Rows(Fila).Cells("ArtMedible").Value = True Then
                                Frm_ArtAlternativos.PermiteDecimal = True
                            Else
                                Frm_ArtAlternativos.PermiteDecimal = False
                            End If
                            Frm_ArtAlternativos.Caso = "NOTA_DE_ENTREGA"
                            Frm_ArtAlternativos.CodCombo = Caso
                            Frm_ArtAlternativos.CodArticulo = CodArticulo
                            Frm_ArtAlternativos.CodAlmacen = grd_articulos.Rows(Fila).Cells("CodigoAlmacen").Value
                            Frm_ArtAlternativos.Lbl_CodCombo.Text = Caso
                            Frm_ArtAlternativos.Txt_Descripcion.Text = grd_articulos.Rows(Fila).Cells("Descripcion").Value
                            Frm_ArtAlternativos.Lbl_CodArt.Text = CodArticulo
                            Frm_ArtAlternativos.CodListaArtAlt = grd_articulos.Rows(Fila).Cells("CodListaArtAlt").Value
                            Frm_ArtAlternativos.cantidad = CDec(grd_articulos.Rows(Fila).Cells("Cantidad").Value)
                            ' CInt requires NLlinea to hold a numeric string. A non-numeric value
                            ' throws here and ends up in the Catch.
                            Frm_ArtAlternativos.NLinea = CInt(NLlinea)
                            Frm_ArtAlternativos.Combo = DtFiltered
                            Frm_ArtAlternativos.TopMost = True
                            Frm_ArtAlternativos.ShowDialog()
                        Else

                            Frm_ArtAlternativos.BringToFront()
                            Frm_ArtAlternativos.Caso = "NOTA_DE_ENTREGA"
                            Frm_ArtAlternativos.TopMost = True

                            Frm_ArtAlternativos.CodCombo = Caso
                            Frm_ArtAlternativos.CodArticulo = CodArticulo
                            Frm_ArtAlternativos.CodAlmacen = grd_articulos.Rows(Fila).Cells("CodigoAlmacen").Value
                            Frm_ArtAlternativos.Lbl_CodCombo.Text = Caso
                            Frm_ArtAlternativos.Txt_Descripcion.Text = grd_articulos.Rows(Fila).Cells("Descripcion").Value
                            Frm_ArtAlternativos.Lbl_CodArt.Text = CodArticulo

                        End If

                    Else
                        ' Shown when the component has no alternative list. Focus then returns to
                        ' the barcode box, and nothing is changed.
                        FrmMensaje_SoloAceptar.Show("Este Artículo no posee Lista de Articulos Alternativos definida", "Informacion del Sistema")
                        txt_barra.Focus()
                    End If


                Else
                    CodArticulo = grd_articulos.Rows(Fila).Cells("CodArticulo").Value

                    ' The serial/IMEI guard applies only when serialized articles are not grouped.
                    ' With grouping on, such rows may have their quantity edited like any other
                    ' row.
                    If Globales.ConfigPOS.AgruparArtSerializados = False Then

                        ' When selling serialized articles is enabled and this row is serialized,
                        ' its quantity cannot be edited here. The method simply returns to the
                        ' barcode box.
                        If Globales.ConfigPOS.VentArticSerializado = True Then
                            If grd_articulos.Rows(Fila).Cells("ArtSerializado").Value = True Then
                                txt_barra.Focus()
                                Exit Sub
                            End If
                        End If

                        ' The IMEI setting works the same way: IMEI-tracked rows keep their
                        ' quantity when VentArticIMEI is on and grouping is off.
                        If Globales.ConfigPOS.VentArticIMEI = True Then
                            If grd_articulos.Rows(Fila).Cells("ArtIMEI").Value = True Then
                                txt_barra.Focus()
                                Exit Sub
                            End If
                        End If

                    End If

                    Dim hasAccess As Boolean
                    ' Checks whether the logged-in user holds the quantity-edit permission.
                    ' Without it, a separate authorization through Frm_Autorizacion is required,
                    ' tagged with the row index.
                    hasAccess = Ws.HasAccessFRONT(Usuario, "FRONT_ModificarCantidad")
                    If Not hasAccess Then
                        If (Frm_Autorizacion.Created = False) Then
                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                            Frm_Autorizacion.Caso = "EDITAR CANTIDAD"
                            Frm_Autorizacion.lbl_Permiso.Text = "EDITAR CANTIDAD"
                            Frm_Autorizacion.Fila = Fila
                            ' ShowDialog blocks until the authorization form closes. TopMost is
                            ' set only afterwards, once the form has already been dismissed.
                            Frm_Autorizacion.ShowDialog()
                            Frm_Autorizacion.TopMost = True

                        Else
                            ' In the already-open path nothing blocks, so the Autorizado test
                            ' below reads the flag as it stands at that moment.
                            Frm_Autorizacion.BringToFront()
                            Frm_Autorizacion.Caso = "EDITAR CANTIDAD"
                            Frm_Autorizacion.lbl_Permiso.Text = "EDITAR CANTIDAD"
                            Frm_Autorizacion.Fila = Fila
                            Frm_Autorizacion.TopMost = True

                        End If
                        ' Only a true Autorizado lets the edit continue. It is reset to False at
                        ' once, so every later action must obtain its own authorization.
                        If Autorizado = False Then
                            txt_barra.Focus()
                            Exit Sub
                        Else

                            Autorizado = False
                        End If
                    Else
                        ' A user who holds the permission is recorded as the authorizer, so later
                        ' steps can read who approved the change from NombreAutorizado.
                        Globales.NombreAutorizado = Usuario
                    End If

                    ' Opens the quantity entry dialog. Caso "CANTIDAD_NOTA_DE_ENTREGA" together
                    ' with Fila identify the delivery-note row whose quantity is being entered.
                    If (Frm_Monto.Created = False) Then
                        Frm_Monto.StartPosition = FormStartPosition.CenterScreen
                        Frm_Monto.TopMost = True
                        Frm_Monto.Text = "Ingrese Cantidad"
                        ' Input is capped at 10 characters, which limits quantities such as
                        ' 1234567.89 or 9999999999.
                        Frm_Monto.txt_filtro.MaxLength = 10
                        Frm_Monto.Lbl_nombre.Text = If(grd_articulos.Rows(Fila).Cells("ArtMedible").Value = True, "Peso/Medida", "Cantidad")
                        ' PermiteDecimal is passed as 1 or 0 rather than True or False. Measurable
                        ' articles get 1, so decimal weights or measures can be typed.
                        Frm_Monto.PermiteDecimal = If(grd_articulos.Rows(Fila).Cells("ArtMedible").Value = True, 1, 0)
                        Frm_Monto.Caso = "CANTIDAD_NOTA_DE_ENTREGA"
                        Frm_Monto.Label1.Text = grd_articulos.Rows(Fila).Cells("Descripcion").Value
                        ' Prefills the current quantity in the same 3-or-0 decimal format used for
                        ' display. SelectAll below lets the first keystroke replace it entirely.
                        Frm_Monto.txt_filtro.Text = If(grd_articulos.Rows(Fila).Cells("ArtMedible").Value = True, FormatNumber(CDec(grd_articulos.Rows(Fila).Cells("Cantidad").Value), 3), FormatNumber(CDec(grd_articulos.Rows(Fila).Cells("Cantidad").Value), 0))
                        Frm_Monto.txt_filtro.Enabled = True
                        Frm_Monto.Fila = Fila
                        Frm_Monto.BringToFront()
                        Frm_Monto.txt_filtro.SelectAll()
                        Frm_Monto.txt_filtro.Focus()
                        ' The text is selected and focused before ShowDialog, so the dialog opens
                        ' with the current value ready to overwrite.
                        Frm_Monto.ShowDialog()
                    Else
                        Frm_Monto.BringToFront()
                        Frm_Monto.TopMost = True
                        Frm_Monto.Text = "Ingrese Cantidad"
                        Frm_Monto.txt_filtro.MaxLength = 10
                        Frm_Monto.Lbl_nombre.Text = If(grd_articulos.Rows(Fila).Cells("ArtMedible").Value = True, "Peso/Medida", "Cantidad")
                        Frm_Monto.PermiteDecimal = If(grd_articulos.Rows(Fila).Cells("ArtMedible").Value = True, 1, 0)
                        Frm_Monto.Caso = "CANTIDAD_NOTA_DE_ENTREGA"
                        Frm_Monto.Label1.Text = grd_articulos.Rows(Fila).Cells("Descripcion").Value
                        Frm_Monto.txt_filtro.Text = If(grd_articulos.Rows(Fila).Cells("ArtMedible").Value = True, FormatNumber(CDec(grd_articulos.Rows(Fila).Cells("Cantidad").Value), 3), FormatNumber(CDec(grd_articulos.Rows(Fila).Cells("Cantidad").Value), 0))
                        Frm_Monto.txt_filtro.Enabled = True
                        Frm_Monto.Fila = Fila
                        Frm_Monto.txt_filtro.SelectAll()
                        Frm_Monto.txt_filtro.Focus()
                    End If
                End If

            ElseIf grd_articulos.Rows(Fila).Cells("Precio").Selected = True Or grd_articulos.Rows(Fila).Cells("PrecioUSD").Selected = True Then 'precio

                ' Price column: a price change requires a client to be loaded first. The check is
                ' that the client name label is non-empty after trimming.
                If Len(Trim(Lbl_Nombre.Text)) = 0 Then
                    FrmMensaje_SoloAceptar.Show("Debe introducir un cliente", "Informacion del Sistema")
                    Txt_cedula.Focus()
                    Exit Sub
                End If


                ' Any non-empty TienePromocion blocks price edits, whatever the promotion code is.
                If grd_articulos.Rows(Fila).Cells("TienePromocion").Value <> "" Then
                    FrmMensaje_SoloAceptar.Show("No se puede modificar el precio de articulos en promoción", "Informacion del Sistema")
                    txt_barra.Focus()
                    Exit Sub
                End If

                'aplicar validacion para componentes de combos
                If grd_articulos.Rows(Fila).Cells("CodCombo").Value <> "" Then
                    ' Combo components keep the price set by their combo, so direct price edits
                    ' are refused and focus returns to the barcode box.
                    FrmMensaje_SoloAceptar.Show("No se puede modificar el precio de articulos en un combo", "Informacion del Sistema")
                    txt_barra.Focus()
                    Exit Sub
                End If

                ' Same authorization pattern as the quantity edit, but using the price-change
                ' permission and the "EDITAR PRECIO" case, and passing the row index.
                Dim hasAcces As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_ModificarPrecio")
                If Not hasAcces Then
                    If (Frm_Autorizacion.Created = False) Then
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        Frm_Autorizacion.Caso = "EDITAR PRECIO"
                        Frm_Autorizacion.lbl_Permiso.Text = "EDITAR PRECIO"
                        Frm_Autorizacion.Fila = Fila
                        Frm_Autorizacion.ShowDialog()
                    Else
                        Frm_Autorizacion.BringToFront()
                        Frm_Autorizacion.Caso = "EDITAR PRECIO"
                        Frm_Autorizacion.lbl_Permiso.Text = "EDITAR PRECIO"
                        Frm_Autorizacion.Fila = Fila
                        Frm_Autorizacion.TopMost = True
                    End If
                    If Autorizado = False Then
                        txt_barra.Focus()
                        Exit Sub
                    Else
                        Autorizado = False
                    End If
                Else
                    Globales.NombreAutorizado = Usuario
                End If

                ' Opens the price dialog with both currencies and the tax rate. Caso
                ' "PRECIO_NOTA_DE_ENTREGA" and Fila tell the dialog which delivery-note row to
                ' update.
                If (Frm_CambioPrecio.Created = False) Then
                    Frm_CambioPrecio.StartPosition = FormStartPosition.CenterScreen
                    Frm_CambioPrecio.TopMost = True
                    Frm_CambioPrecio.Text = "Ingrese Precio"
                    ' Each of the four price boxes, local and USD, with and without tax, is
                    ' limited to 15 characters.
                    Frm_CambioPrecio.Txt_Precio.MaxLength = 15
                    Frm_CambioPrecio.Txt_PrecioUSD.MaxLength = 15
                    Frm_CambioPrecio.Txt_PMVP.MaxLength = 15
                    Frm_CambioPrecio.Txt_PMVP_USD.MaxLength = 15
                    Frm_CambioPrecio.Caso = "PRECIO_NOTA_DE_ENTREGA"
                    Frm_CambioPrecio.Label1.Text = grd_articulos.Rows(Fila).Cells("Descripcion").Value
                    Frm_CambioPrecio.PorcImpuesto = CDec(grd_articulos.Rows(Fila).Cells("PorcImpuesto").Value)
                    Frm_CambioPrecio.Precio = CDec(grd_articulos.Rows(Fila).Cells("Precio").Value)
                    Frm_CambioPrecio.PrecioUsd = CDec(grd_articulos.Rows(Fila).Cells("PrecioUSD").Value)
                    ' PMVP is the price with tax added: Precio + Precio × PorcImpuesto / 100. For
                    ' example, a price of 100 at 16 % gives 116, and a USD price of 10 gives
                    ' 11.60.
                    Frm_CambioPrecio.PMVP = CDec(grd_articulos.Rows(Fila).Cells("Precio").Value + (grd_articulos.Rows(Fila).Cells("Precio").Value * (grd_articulos.Rows(Fila).Cells("PorcImpuesto").Value / 100)))
                    Frm_CambioPrecio.PMVP_USD = CDec(grd_articulos.Rows(Fila).Cells("PrecioUSD").Value + (grd_articulos.Rows(Fila).Cells("PrecioUSD").Value * (grd_articulos.Rows(Fila).Cells("PorcImpuesto").Value / 100)))
                    Frm_CambioPrecio.Txt_Precio.Text = FormatNumber(grd_articulos.Rows(Fila).Cells("Precio").Value, 2)
                    Frm_CambioPrecio.Txt_PrecioUSD.Text = FormatNumber(grd_articulos.Rows(Fila).Cells("PrecioUSD").Value, 2)

                    ' The displayed taxed prices are rounded to two decimals. For example, 12.345
                    ' at 16 % is 14.3202, which shows as 14.32, while the PMVP properties keep the
                    ' unrounded value.
                    Frm_CambioPrecio.Txt_PMVP.Text = FormatNumber(grd_articulos.Rows(Fila).Cells("Precio").Value + (grd_articulos.Rows(Fila).Cells("Precio").Value * (grd_articulos.Rows(Fila).Cells("PorcImpuesto").Value / 100)), 2)
                    Frm_CambioPrecio.Txt_PMVP_USD.Text = FormatNumber(grd_articulos.Rows(Fila).Cells("PrecioUSD").Value + (grd_articulos.Rows(Fila).Cells("PrecioUSD").Value * (grd_articulos.Rows(Fila).Cells("PorcImpuesto").Value / 100)), 2)

                    Frm_CambioPrecio.Fila = Fila
                    Frm_CambioPrecio.Txt_Precio.SelectAll()
                    Frm_CambioPrecio.Txt_Precio.Focus()
                    Frm_CambioPrecio.ShowDialog()
                Else
                    ' Already-open path: every setting from the first path is reapplied, so the
                    ' open dialog shows this row's prices and tax rate.
                    Frm_CambioPrecio.BringToFront()
                    Frm_CambioPrecio.TopMost = True
                    Frm_CambioPrecio.TopMost = True
                    Frm_CambioPrecio.Text = "Ingrese Precio"
                    Frm_CambioPrecio.Txt_Precio.MaxLength = 15
                    Frm_CambioPrecio.Txt_PrecioUSD.MaxLength = 15
                    Frm_CambioPrecio.Txt_PMVP.MaxLength = 15
                    Frm_CambioPrecio.Txt_PMVP_USD.MaxLength = 15
                    Frm_CambioPrecio.Caso = "PRECIO_NOTA_DE_ENTREGA"
                    Frm_CambioPrecio.Label1.Text = grd_articulos.Rows(Fila).Cells("Descripcion").Value

                    Frm_CambioPrecio.PorcImpuesto = CDec(grd_articulos.Rows(Fila).Cells("PorcImpuesto").Value)
                    Frm_CambioPrecio.Precio = CDec(grd_articulos.Rows(Fila).Cells("Precio").Value)
                    Frm_CambioPrecio.PrecioUsd = CDec(grd_articulos.Rows(Fila).Cells("PrecioUSD").Value)
                    Frm_CambioPrecio.PMVP = CDec(grd_articulos.Rows(Fila).Cells("Precio").Value + (grd_articulos.Rows(Fila).Cells("Precio").Value * (grd_articulos.Rows(Fila).Cells("PorcImpuesto").Value / 100)))
                    Frm_CambioPrecio.PMVP_USD = CDec(grd_articulos.Rows(Fila).Cells("PrecioUSD").Value + (grd_articulos.Rows(Fila).Cells("PrecioUSD").Value * (grd_articulos.Rows(Fila).Cells("PorcImpuesto").Value / 100)))
                    Frm_CambioPrecio.Txt_Precio.Text = FormatNumber(grd_articulos.Rows(Fila).Cells("Precio").Value, 2)
                    Frm_CambioPrecio.Txt_PrecioUSD.Text = FormatNumber(grd_articulos.Rows(Fila).Cells("PrecioUSD").Value, 2)

                    Frm_CambioPrecio.Txt_PMVP.Text = FormatNumber(grd_articulos.Rows(Fila).Cells("Precio").Value + (grd_articulos.Rows(Fila).Cells("Precio").Value * (grd_articulos.Rows(Fila).Cells("PorcImpuesto").Value / 100)), 2)
                    Frm_CambioPrecio.Txt_PMVP_USD.Text = FormatNumber(grd_articulos.Rows(Fila).Cells("PrecioUSD").Value + (grd_articulos.Rows(Fila).Cells("PrecioUSD").Value * (grd_articulos.Rows(Fila).Cells("PorcImpuesto").Value / 100)), 2)

                    Frm_CambioPrecio.Fila = Fila
                    Frm_CambioPrecio.Txt_Precio.SelectAll()
                    Frm_CambioPrecio.Txt_Precio.Focus()
                End If

            ElseIf grd_articulos.Rows(Fila).Cells("CodigoListaPrecio").Selected = True Then
                ' Price-list column: combo components cannot move to another price list, since
                ' their prices come from the combo.
                If grd_articulos.Rows(Fila).Cells("CodCombo").Value <> "" Then
                    FrmMensaje_SoloAceptar.Show("No se puede modificar la lista precio a articulos en un combo", "Informacion del Sistema")
                    txt_barra.Focus()
                    Exit Sub
                End If

                ' Here only promotion code "07" blocks the change. In the price branch, any
                ' non-empty TienePromocion blocks it.
                If grd_articulos.Rows(Fila).Cells("TienePromocion").Value = "07" Then
                    FrmMensaje_SoloAceptar.Show("No se puede modificar el precio de articulos en promoción", "Informacion del Sistema")
                    txt_barra.Focus()
                    Exit Sub
                End If
                ' Authorization for changing the price list follows the same pattern, using the
                ' CAMBIAR_LISTA_PRECIO case and passing the row index.
                Dim hasAccess As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_CambiarListaPrecio")
                If Not hasAccess Then
                    If (Frm_Autorizacion.Created = False) Then
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        Frm_Autorizacion.Caso = "CAMBIAR_LISTA_PRECIO"
                        Frm_Autorizacion.lbl_Permiso.Text = "CAMBIAR LISTA DE PRECIOS"
                        Frm_Autorizacion.Fila = Fila
                        Frm_Autorizacion.ShowDialog()
                    Else
                        Frm_Autorizacion.BringToFront()
                        Frm_Autorizacion.Caso = "CAMBIAR_LISTA_PRECIO"
                        Frm_Autorizacion.lbl_Permiso.Text = "CAMBIAR LISTA DE PRECIOS"
                        Frm_Autorizacion.Fila = Fila
                        Frm_Autorizacion.TopMost = True
                    End If
                    If Autorizado = False Then
                        txt_barra.Focus()
                        Exit Sub
                    Else
                        Autorizado = False
                    End If
                Else
                    Globales.NombreAutorizado = Usuario
                End If

                ' Opens the price-list selector for row Fila. Caso "3" is the value this method
                ' uses for every delivery-note selector, including price list, warehouse, unit of
                ' measure and discount.
                If (frm_ListaPrecioSelect.Created = False) Then
                    frm_ListaPrecioSelect.StartPosition = FormStartPosition.CenterScreen
                    frm_ListaPrecioSelect.TopMost = True
                    frm_ListaPrecioSelect.Fila = Fila
                    frm_ListaPrecioSelect.cmb_ListaPrecio.Focus()
                    frm_ListaPrecioSelect.Caso = "3"
                    frm_ListaPrecioSelect.ShowDialog()
                Else
                    frm_ListaPrecioSelect.Caso = "3"
                    frm_ListaPrecioSelect.TopMost = True
                    frm_ListaPrecioSelect.Fila = Fila
                    frm_ListaPrecioSelect.cmb_ListaPrecio.Focus()
                    frm_ListaPrecioSelect.BringToFront()
                End If

            ElseIf grd_articulos.Rows(Fila).Cells("Descripcion").Selected = True Then 'descripcion

                ' Description column: the description is stored in Globales.DescripcionArt and the
                ' article code is passed to the preview form before the configuration is checked.
                ' Both therefore happen even when previews are disabled.
                Globales.DescripcionArt = grd_articulos.Rows(Fila).Cells("Descripcion").Value
                Frm_VistaPrevia.CodArticulo = grd_articulos.Rows(Fila).Cells("CodArticulo").Value
                ' The banner is shown non-modally and the preview modally, and only when the
                ' article-preview interface is enabled in the POS configuration. Focus returns to
                ' the barcode box once the preview closes.
                If Globales.ConfigPOS.Interfaces.VistaPreviaArticulos Then
                    Frm_Banner.Show()
                    Frm_VistaPrevia.ShowDialog()
                    txt_barra.Focus()
                End If

            ElseIf grd_articulos.Rows(Fila).Cells("PorcDescuento").Selected = True Or grd_articulos.Rows(Fila).Cells("MontoDescuento").Selected = True Or grd_articulos.Rows(Fila).Cells("DescuentoUSD").Selected = True Then 'descuento

                ' Any of the three discount columns, percentage or amount in local currency or
                ' USD, leads to the same per-line discount dialog.
                Dim hasAccess As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_AplicarDescuento")
                If Not hasAccess Then
                    ' The flag is cleared before the authorization form opens. The discount
                    ' authorization receives no row index.
                    Autorizado = False
                    If (Frm_Autorizacion.Created = False) Then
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

                    ' A refused discount exits without moving focus back to the barcode box,
                    ' unlike the other branches.
                    If Autorizado = False Then
                        Autorizado = False
                        Exit Sub
                    Else
                        Autorizado = False
                    End If
                Else
                    Globales.NombreAutorizado = Usuario
                End If


                ' The flag is cleared once more before the discount dialog opens, whichever way
                ' the permission was obtained.
                Autorizado = False
                Frm_Opciones_descuento.StartPosition = FormStartPosition.CenterScreen
                ' The dialog is locked to per-line mode: the total-discount option is unchecked
                ' and disabled, and the per-line option is checked.
                Frm_Opciones_descuento.Caso = "3"
                Frm_Opciones_descuento.btn_descuentototal.Checked = False
                Frm_Opciones_descuento.btn_descuentototal.Enabled = False
                Frm_Opciones_descuento.Btn_PorLinea.Checked = True

                ' The current percentage and both discount amounts are prefilled with two
                ' decimals. The dialog is always opened modally here, with no Created check.
                Frm_Opciones_descuento.txt_porc.Text = FormatNumber(grd_articulos.Rows(Fila).Cells("PorcDescuento").Value, 2)
                Frm_Opciones_descuento.txt_pormonto.Text = FormatNumber(grd_articulos.Rows(Fila).Cells("MontoDescuento").Value, 2)
                Frm_Opciones_descuento.txt_pormonto_usd.Text = FormatNumber(grd_articulos.Rows(Fila).Cells("DescuentoUSD").Value, 2)
                Frm_Opciones_descuento.ShowDialog()

            ElseIf grd_articulos.Rows(Fila).Cells("ArtUMVenta").Selected = True AndAlso Globales.ConfigPOS.VentaPorUndMed = True Then

                ' The unit-of-measure column is handled only when selling by unit of measure is
                ' enabled. Combo components are refused because their unit is fixed by the combo.
                If grd_articulos.Rows(Fila).Cells("CodCombo").Value <> "" Then
                    FrmMensaje_SoloAceptar.Show("No se puede modificar la unidad de medida a articulos en un combo", "Informacion del Sistema")
                    txt_barra.Focus()
                    Exit Sub
                End If

                Dim ds As New DataSet
                Dim idUM As String = ""
                Dim codUMPrecio As String = ""
                ' For PROFIT, or for SAP with subtype R3, the current unit key is article plus "-"
                ' plus unit; for example, A100 and CJ give "A100-CJ". The unit group id is the
                ' article code itself.
                If Globales.ConfigPOS.TipoERP = "PROFIT" OrElse (Globales.ConfigPOS.TipoERP = "SAP" AndAlso Globales.ConfigPOS.SubTipoERP = "R3") Then
                    codUMPrecio = grd_articulos.Rows(Fila).Cells("CodArticulo").Value & "-" & grd_articulos.Rows(Fila).Cells("ArtUMVenta").Value
                    idUM = grd_articulos.Rows(Fila).Cells("CodArticulo").Value
                Else
                    codUMPrecio = grd_articulos.Rows(Fila).Cells("ArtUMVenta").Value
                    ' For other ERPs the unit group comes from the article's price-list lookup.
                    ' The first row of the first table must hold IDGrpUndMedida. An empty result
                    ' throws on Rows(0) and ends in the Catch.
                    ds = Ws.GetArticuloConsultaPrecioByListaPrecio(grd_articulos.Rows(Fila).Cells("CodArticulo").Value, _
                                             grd_articulos.Rows(Fila).Cells("CodigoListaPrecio").Value)
                    idUM = ds.Tables(0).Rows(0)("IDGrpUndMedida")
                End If
                Dim dsList As New DataSet

                dsList = Ws.GetUnidadesMedidaByGrupoUM(idUM)

                ' The unit change goes ahead only if the group has more than one unit. With zero
                ' or one unit there is nothing to switch to, so the barcode box is cleared and
                ' focused.
                If dsList.Tables.Count > 0 Then
                    If dsList.Tables(0).Rows.Count > 1 Then

                    Else
                        Me.txt_barra.Text = ""
                        txt_barra.Focus()
                        Exit Sub
                    End If
                Else
                    Me.txt_barra.Text = ""
                    txt_barra.Focus()
                    Exit Sub
                End If

                ' The permission check runs only after confirming that alternative units exist.
                ' This way the user is never asked for authorization when the change cannot be
                ' made.
                Dim hasAccess As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_CambiarUnidad_Medida_Venta")
                If Not hasAccess Then
                    If (Frm_Autorizacion.Created = False) Then
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        Frm_Autorizacion.Caso = "CAMBIAR_UNIDADMEDIDA"
                        Frm_Autorizacion.lbl_Permiso.Text = "CAMBIAR UNIDAD DE MEDIDA"
                        Frm_Autorizacion.Fila = Fila
                        Frm_Autorizacion.ShowDialog()
                    Else
                        Frm_Autorizacion.BringToFront()
                        Frm_Autorizacion.Caso = "CAMBIAR_UNIDADMEDIDA"
                        Frm_Autorizacion.lbl_Permiso.Text = "CAMBIAR UNIDAD DE MEDIDA"
                        Frm_Autorizacion.Fila = Fila
                        Frm_Autorizacion.TopMost = True
                    End If
                    If Autorizado = False Then
                        txt_barra.Focus()
                        Exit Sub
                    Else
                        Autorizado = False
                    End If
                Else
                    Globales.NombreAutorizado = Usuario
                End If

                ' Opens the unit selector with the article and its current unit key. That key is
                ' in the ERP-specific form built above, so the selector can tell which unit is
                ' current.
                If (Frm_UndMedAltSelect.Created = False) Then
                    Frm_UndMedAltSelect.Caso = "3"
                    Frm_UndMedAltSelect.StartPosition = FormStartPosition.CenterScreen
                    Frm_UndMedAltSelect.TopMost = True
                    Frm_UndMedAltSelect.Fila = Fila
                    Frm_UndMedAltSelect.CodArticulo = grd_articulos.Rows(Fila).Cells("CodArticulo").Value
                    Frm_UndMedAltSelect.UndMedActual = codUMPrecio
                    Frm_UndMedAltSelect.Cbo_UndMed.Focus()
                    Frm_UndMedAltSelect.ShowDialog()
                Else
                    Frm_UndMedAltSelect.Caso = "3"
                    Frm_UndMedAltSelect.TopMost = True
                    Frm_UndMedAltSelect.Fila = Fila
                    Frm_UndMedAltSelect.CodArticulo = grd_articulos.Rows(Fila).Cells("CodArticulo").Value
                    Frm_UndMedAltSelect.UndMedActual = codUMPrecio
                    Frm_UndMedAltSelect.Cbo_UndMed.Focus()
                    Frm_UndMedAltSelect.BringToFront()
                End If


            ElseIf grd_articulos.Rows(Fila).Cells("Serial").Selected = True Then

                ' Serial column: only serialized articles continue. Anything else gets the "no
                ' serial required" message.
                Dim CodArticulo As String = grd_articulos.Rows(Fila).Cells("CodArticulo").Value

                If (grd_articulos.Rows(Fila).Cells("ArtSerializado").Value = True) Then

                    ' Serials are captured here only under the MIXTO or FACTURACION serialization
                    ' models. Under any other model the branch just returns focus and exits.
                    If (Globales.ConfigPOS.ModeloSerializacion = "MIXTO") Or (Globales.ConfigPOS.ModeloSerializacion = "FACTURACION") Then
                        ' When serialized articles are grouped, one grid line can carry several
                        ' serials. Frm_Seriales therefore receives the line's existing serial
                        ' rows, with the quantity as the maximum.
                        If Globales.ConfigPOS.AgruparArtSerializados = True Then
                            Dim DtFiltered As New DataTable

                            DtFiltered = DatosNotaEntrega.Tables("SERIAL").Clone
                            ' Matches SERIAL rows by article and by NroLineaFactura equal to the
                            ' grid line number. The line number is unquoted in the filter, so it
                            ' is compared as a number.
                            Dim FilaDt() As DataRow = DatosNotaEntrega.Tables("SERIAL").Select(String.Format("CodArticulo='{0}' and NroLineaFactura = {1}", grd_articulos.Rows(Fila).Cells("CodArticulo").Value, grd_articulos.Rows(Fila).Cells("NumLineas").Value))
                            ' CopyToDataTable throws on an empty sequence. When there are no
                            ' matches, DtFiltered therefore stays as the empty clone with SERIAL's
                            ' columns.
                            If FilaDt.Count > 0 Then

                                DtFiltered = FilaDt.CopyToDataTable

                            End If
                            If (Frm_Seriales.Created = False) Then
                                Frm_Seriales.StartPosition = FormStartPosition.CenterScreen
                                Frm_Seriales.Lbl_CodArt.Text = CodArticulo
                                Frm_Seriales.Txt_Descripcion.Text = grd_articulos.Rows(Fila).Cells("Descripcion").Value
                                Frm_Seriales.Caso = "2"
                                Frm_Seriales.CodArticulo = CodArticulo
                                Frm_Seriales.NLinea = grd_articulos.Rows(Fila).Cells("NumLineas").Value
                                Frm_Seriales.CodigoAlmacenArt = grd_articulos.Rows(Fila).Cells("CodigoAlmacen").Value
                                Frm_Seriales.ArtSerializado = grd_articulos.Rows(Fila).Cells("ArtSerializado").Value
                                Frm_Seriales.ArtIMEI = grd_articulos.Rows(Fila).Cells("ArtIMEI").Value
                                ' CantidadMax is the line quantity, which bounds how many serials
                                ' the dialog is given room for. NumFactura carries the
                                ' delivery-note number from Lbl_NroEntrega.
                                Frm_Seriales.CantidadMax = grd_articulos.Rows(Fila).Cells("Cantidad").Value
                                Frm_Seriales.NumFactura = Lbl_NroEntrega.Text
                                Frm_Seriales.DtSeriales = DtFiltered
                                Frm_Seriales.TopMost = True
                                Frm_Seriales.ShowDialog()
                            Else
                                ' Already-open path: the identifiers, limits and note number are
                                ' refreshed, but the filtered serial table is not passed again.
                                Frm_Seriales.BringToFront()
                                Frm_Seriales.TopMost = True
                                Frm_Seriales.Lbl_CodArt.Text = CodArticulo
                                Frm_Seriales.Txt_Descripcion.Text = grd_articulos.Rows(Fila).Cells("Descripcion").Value
                                Frm_Seriales.Caso = "2"
                                Frm_Seriales.CodArticulo = CodArticulo
                                Frm_Seriales.NLinea = grd_articulos.Rows(Fila).Cells("NumLineas").Value
                                Frm_Seriales.CodigoAlmacenArt = grd_articulos.Rows(Fila).Cells("CodigoAlmacen").Value
                                Frm_Seriales.ArtSerializado = grd_articulos.Rows(Fila).Cells("ArtSerializado").Value
                                Frm_Seriales.ArtIMEI = grd_articulos.Rows(Fila).Cells("ArtIMEI").Value
                                Frm_Seriales.CantidadMax = grd_articulos.Rows(Fila).Cells("Cantidad").Value
                                Frm_Seriales.NumFactura = Lbl_NroEntrega.Text
                            End If
                        Else
                            ' Ungrouped serials go to the verification form. RowSelected is set
                            ' before the Created check, so both the new and the already-open paths
                            ' use this row.
                            Frm_VerificarSerial.RowSelected = Fila
                            If Frm_VerificarSerial.Created = False Then
                                Frm_VerificarSerial.StartPosition = FormStartPosition.CenterScreen
                                Frm_VerificarSerial.Lbl_Descripcion.Text = grd_articulos.Rows(Fila).Cells("Descripcion").Value
                                Frm_VerificarSerial.Lbl_CodigoArticulo.Text = CodArticulo
                                Frm_VerificarSerial.Caso = "NOTA_ENTREGA"
                                Frm_VerificarSerial.ShowDialog()
                            Else
                                Frm_VerificarSerial.Lbl_Descripcion.Text = grd_articulos.Rows(Fila).Cells("Descripcion").Value
                                Frm_VerificarSerial.Lbl_CodigoArticulo.Text = CodArticulo
                                Frm_VerificarSerial.Caso = "NOTA_ENTREGA"
                                Frm_VerificarSerial.BringToFront()
                            End If
                        End If
                        ' Both the grouped and ungrouped paths end here by returning focus to the
                        ' barcode box.
                        txt_barra.Focus()
                        Exit Sub
                    Else
                        txt_barra.Focus()
                        Exit Sub
                    End If

                Else
                    FrmMensaje_SoloAceptar.Show("Este artículo no requiere serial", "Información del Sistema")
                    txt_barra.Focus()
                End If


            ElseIf grd_articulos.Rows(Fila).Cells("Imei").Selected = True Then

                ' IMEI column: mirrors the serial branch but is gated on ArtIMEI. The grouped case
                ' reuses Frm_Seriales with the same SERIAL rows and the same Caso "2".
                Dim CodArticulo As String = ""
                CodArticulo = grd_articulos.Rows(Fila).Cells("CodArticulo").Value
                If (grd_articulos.Rows(Fila).Cells("ArtIMEI").Value = True) Then
                    If (Globales.ConfigPOS.ModeloSerializacion = "MIXTO") Or (Globales.ConfigPOS.ModeloSerializacion = "FACTURACION") Then
                        ' Grouped IMEI articles are edited through the serial dialog, with both
                        ' the ArtSerializado and ArtIMEI flags passed so the dialog knows which
                        ' kind applies.
                        If Globales.ConfigPOS.AgruparArtSerializados = True Then

                            Dim DtFiltered As New DataTable

                            DtFiltered = DatosNotaEntrega.Tables("SERIAL").Clone
                            ' Uses the same filter as the serial branch: article code plus numeric
                            ' NroLineaFactura matching the grid line number.
                            Dim FilaDt() As DataRow = DatosNotaEntrega.Tables("SERIAL").Select(String.Format("CodArticulo='{0}' and NroLineaFactura = {1}", grd_articulos.Rows(Fila).Cells("CodArticulo").Value, grd_articulos.Rows(Fila).Cells("NumLineas").Value))
                            If FilaDt.Count > 0 Then

                                DtFiltered = FilaDt.CopyToDataTable

                            End If
                            If (Frm_Seriales.Created = False) Then
                                Frm_Seriales.StartPosition = FormStartPosition.CenterScreen
                                Frm_Seriales.Lbl_CodArt.Text = CodArticulo
                                Frm_Seriales.Txt_Descripcion.Text = grd_articulos.Rows(Fila).Cells("Descripcion").Value
                                Frm_Seriales.Caso = "2"
                                Frm_Seriales.CodArticulo = CodArticulo
                                Frm_Seriales.NLinea = grd_articulos.Rows(Fila).Cells("NumLineas").Value
                                Frm_Seriales.CodigoAlmacenArt = grd_articulos.Rows(Fila).Cells("CodigoAlmacen").Value
                                Frm_Seriales.ArtSerializado = grd_articulos.Rows(Fila).Cells("ArtSerializado").Value
                                Frm_Seriales.ArtIMEI = grd_articulos.Rows(Fila).Cells("ArtIMEI").Value
                                Frm_Seriales.CantidadMax = grd_articulos.Rows(Fila).Cells("Cantidad").Value
                                Frm_Seriales.NumFactura = Lbl_NroEntrega.Text
                                Frm_Seriales.DtSeriales = DtFiltered
                                Frm_Seriales.TopMost = True
                                Frm_Seriales.ShowDialog()
                            Else
                                Frm_Seriales.BringToFront()
                                Frm_Seriales.TopMost = True
                                Frm_Seriales.Lbl_CodArt.Text = CodArticulo
                                Frm_Seriales.Txt_Descripcion.Text = grd_articulos.Rows(Fila).Cells("Descripcion").Value
                                Frm_Seriales.Caso = "2"
                                Frm_Seriales.CodArticulo = CodArticulo
                                Frm_Seriales.NLinea = grd_articulos.Rows(Fila).Cells("NumLineas").Value
                                Frm_Seriales.CodigoAlmacenArt = grd_articulos.Rows(Fila).Cells("CodigoAlmacen").Value
                                Frm_Seriales.ArtSerializado = grd_articulos.Rows(Fila).Cells("ArtSerializado").Value
                                Frm_Seriales.ArtIMEI = grd_articulos.Rows(Fila).Cells("ArtIMEI").Value
                                Frm_Seriales.CantidadMax = grd_articulos.Rows(Fila).Cells("Cantidad").Value
                                Frm_Seriales.NumFactura = Lbl_NroEntrega.Text
                            End If
                        Else
                            ' Ungrouped IMEI articles go to the IMEI verification form. As in the
                            ' serial branch, the row index is assigned before the Created check.
                            Frm_VerificarImei.RowSelected = Fila
                            If Frm_VerificarImei.Created = False Then
                                Frm_VerificarImei.StartPosition = FormStartPosition.CenterScreen
                                Frm_VerificarImei.Lbl_Descripcion.Text = grd_articulos.Rows(Fila).Cells("Descripcion").Value
                                Frm_VerificarImei.Lbl_CodigoArticulo.Text = CodArticulo
                                Frm_VerificarImei.Caso = "NOTA_ENTREGA"
                                Frm_VerificarImei.ShowDialog()
                            Else
                                Frm_VerificarImei.Lbl_Descripcion.Text = grd_articulos.Rows(Fila).Cells("Descripcion").Value
                                Frm_VerificarImei.Lbl_CodigoArticulo.Text = CodArticulo
                                Frm_VerificarImei.Caso = "NOTA_ENTREGA"
                                Frm_VerificarImei.BringToFront()
                            End If
                        End If
                        ' The IMEI branch exits with focus on the barcode box, whichever
                        ' verification or capture form was used.
                        txt_barra.Focus()
                        Exit Sub
                    Else
                        txt_barra.Focus()
                        Exit Sub
                    End If

                Else
                    FrmMensaje_SoloAceptar.Show("Este artículo no requiere imei", "Información del Sistema")
                    txt_barra.Focus()
                End If


            ElseIf grd_articulos.Rows(Fila).Cells("ArtPorLotes").Selected = True Then
                ' Lot column: the ArtPorLotes cell value is used directly as a Boolean. Rows not
                ' handled by lots get a message and nothing opens.
                If Not grd_articulos.Rows(Fila).Cells("ArtPorLotes").Value Then
                    FrmMensaje_SoloAceptar.Show("Este Articulo no es manejado por Lotes", "Informacion del Sistema")
                    txt_barra.Focus()
                    Exit Sub
                End If
                Dim CodArticulo As String = ""
                Dim DtFiltered As New DataTable
                CodArticulo = grd_articulos.Rows(Fila).Cells("CodArticulo").Value


                ' Starts from an empty copy of LOTES' schema, so the lot dialog always receives a
                ' table with the right columns, even when the line has no lots yet.
                DtFiltered = DatosNotaEntrega.Tables("LOTES").Clone

                ' Collects the lots already assigned to this article and line. The count check
                ' below avoids calling CopyToDataTable on an empty result.
                Dim FilaDt() As DataRow = DatosNotaEntrega.Tables("LOTES").Select(String.Format("CodArticulo='{0}' and NroLineaFactura = {1}", grd_articulos.Rows(Fila).Cells("CodArticulo").Value, grd_articulos.Rows(Fila).Cells("NumLineas").Value))
                If FilaDt.Count > 0 Then

                    DtFiltered = FilaDt.CopyToDataTable

                End If
                If (Frm_Lotes.Created = False) Then
                    Frm_Lotes.StartPosition = FormStartPosition.CenterScreen
                    Frm_Lotes.Lbl_CodArt.Text = CodArticulo
                    Frm_Lotes.Txt_Descripcion.Text = grd_articulos.Rows(Fila).Cells("Descripcion").Value
                    ' Measurable articles may have fractional lot quantities. FactorUM passes the
                    ' row's unit-of-measure factor, and CantidadMax passes the line quantity.
                    Frm_Lotes.PermiteDecimal = If(grd_articulos.Rows(Fila).Cells("ArtMedible").Value, True, False)
                    Frm_Lotes.Caso = "2"
                    Frm_Lotes.CodArticulo = CodArticulo
                    Frm_Lotes.CodigoAlmacenArt = grd_articulos.Rows(Fila).Cells("CodigoAlmacen").Value
                    Frm_Lotes.NLinea = grd_articulos.Rows(Fila).Cells("NumLineas").Value
                    Frm_Lotes.CantidadMax = grd_articulos.Rows(Fila).Cells("Cantidad").Value
                    Frm_Lotes.FactorUM = grd_articulos.Rows(Fila).Cells("ArtFactorUM").Value
                    Frm_Lotes.Lotes = DtFiltered
                    Frm_Lotes.NumFactura = Lbl_NroEntrega.Text
                    Frm_Lotes.TopMost = True
                    Frm_Lotes.ShowDialog()
                Else
                    ' Already-open path: only the case, article and labels are refreshed. The lot
                    ' table, limits and factor set at first opening are not passed again.
                    Frm_Lotes.BringToFront()
                    Frm_Lotes.TopMost = True
                    Frm_Lotes.Caso = "2"
                    Frm_Lotes.CodArticulo = CodArticulo
                    Frm_Lotes.Txt_Descripcion.Text = grd_articulos.Rows(Fila).Cells("Descripcion").Value
                    Frm_Lotes.Lbl_CodArt.Text = CodArticulo
                End If

            ElseIf grd_articulos.Rows(Fila).Cells("CodigoAlmacen").Selected = True Then 'CodigoAlmacen

                ' Warehouse column: requires the warehouse-change permission or an authorization.
                ' Here no row index is passed to Frm_Autorizacion.
                Dim hasAccess As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_CambioAlmacen")
                If Not hasAccess Then
                    If (Frm_Autorizacion.Created = False) Then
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
                        Exit Sub
                    Else
                        Autorizado = False
                    End If
                Else
                    Globales.NombreAutorizado = Usuario
                End If

                ' Opens the warehouse selector for row Fila with Caso "3". Focus is requested on
                ' its combo box before the dialog is shown.
                If (Frm_AlmacenSelect.Created = False) Then
                    Frm_AlmacenSelect.StartPosition = FormStartPosition.CenterScreen
                    Frm_AlmacenSelect.TopMost = True
                    Frm_AlmacenSelect.Fila = Fila
                    Frm_AlmacenSelect.Cbo_Almacen.Focus()
                    Frm_AlmacenSelect.Caso = "3"
                    Frm_AlmacenSelect.ShowDialog()
                Else
                    Frm_AlmacenSelect.Caso = "3"
                    Frm_AlmacenSelect.TopMost = True
                    Frm_AlmacenSelect.Fila = Fila
                    Frm_AlmacenSelect.Cbo_Almacen.Focus()
                    Frm_AlmacenSelect.BringToFront()
                End If
            ElseIf grd_articulos.Rows(Fila).Cells("Ubicacion").Selected = True Then 'ubicacion
                ' Locations are handled only when the POS configuration manages locations and the
                ' row requires one. If either is false, the message is shown instead.
                If Not (Globales.ConfigPOS.ManejaUbicaciones And grd_articulos.Rows(Fila).Cells("RequiereUbicacion").Value) Then
                    FrmMensaje_SoloAceptar.Show("Este Almacen no maneja Ubicaciones", "Informacion del Sistema")
                    txt_barra.Focus()
                    Exit Sub
                End If

                Dim CodArticulo As String = ""
                Dim DtFiltered As New DataTable
                CodArticulo = grd_articulos.Rows(Fila).Cells("CodArticulo").Value


                ' As with lots, DtFiltered starts as an empty clone, here of UBICACIONES, and is
                ' replaced only when rows match this article and line number.
                DtFiltered = DatosNotaEntrega.Tables("UBICACIONES").Clone

                Dim FilaDt() As DataRow = DatosNotaEntrega.Tables("UBICACIONES").Select(String.Format("CodArticulo='{0}' and NroLineaFactura = {1}", grd_articulos.Rows(Fila).Cells("CodArticulo").Value, grd_articulos.Rows(Fila).Cells("NumLineas").Value))
                If FilaDt.Count > 0 Then

                    DtFiltered = FilaDt.CopyToDataTable

                End If
                If (Frm_Ubicaciones.Created = False) Then
                    Frm_Ubicaciones.StartPosition = FormStartPosition.CenterScreen
                    Frm_Ubicaciones.Lbl_CodArt.Text = CodArticulo
                    Frm_Ubicaciones.Txt_Descripcion.Text = grd_articulos.Rows(Fila).Cells("Descripcion").Value
                    ' The location dialog gets the same decimal rule, warehouse, line number,
                    ' quantity limit and unit factor as the lot dialog, plus the matching location
                    ' rows.
                    Frm_Ubicaciones.PermiteDecimal = If(grd_articulos.Rows(Fila).Cells("ArtMedible").Value, True, False)
                    Frm_Ubicaciones.Caso = "2"
                    Frm_Ubicaciones.CodArticulo = CodArticulo
                    Frm_Ubicaciones.CodigoAlmacenArt = grd_articulos.Rows(Fila).Cells("CodigoAlmacen").Value
                    Frm_Ubicaciones.NLinea = grd_articulos.Rows(Fila).Cells("NumLineas").Value
                    Frm_Ubicaciones.CantidadMax = grd_articulos.Rows(Fila).Cells("Cantidad").Value
                    Frm_Ubicaciones.FactorUM = grd_articulos.Rows(Fila).Cells("ArtFactorUM").Value
                    Frm_Ubicaciones.Ubicaciones = DtFiltered
                    Frm_Ubicaciones.NumFactura = Lbl_NroEntrega.Text
                    Frm_Ubicaciones.TopMost = True
                    Frm_Ubicaciones.ShowDialog()
                Else
                    ' Already-open path: refreshes only the case, article code and labels on the
                    ' location form.
                    Frm_Ubicaciones.BringToFront()
                    Frm_Ubicaciones.TopMost = True
                    Frm_Ubicaciones.Caso = "2"
                    Frm_Ubicaciones.CodArticulo = CodArticulo
                    Frm_Ubicaciones.Txt_Descripcion.Text = grd_articulos.Rows(Fila).Cells("Descripcion").Value
                    Frm_Ubicaciones.Lbl_CodArt.Text = CodArticulo
                End If
            End If
        Catch ex As Exception
            ' The exception is not rethrown. Anything a branch changed before the failure, such as
            ' the authorization flag or a form's fields, stays as it was left.
            FrmMensaje_SoloAceptar.Show(ex.Message, "Informacion del Sistema")
        End Try

    End Sub

End Class
