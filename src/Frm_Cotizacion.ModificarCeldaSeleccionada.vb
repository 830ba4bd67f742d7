' Handles the edit action on the quote's article grid by checking which column of the current row
' is selected and opening the dialog that changes that value: stock info, quantity or combo
' alternatives, price, price list, preview, line discount, sale unit or warehouse. Edits that need
' permission first ask Globales.Ws.HasAccessFRONT for a permission key. If that check fails,
' Frm_Autorizacion runs, and the shared Globales.Autorizado flag decides whether the edit goes on.
' Dialogs are shared form instances: a new one is set up and shown modally, while one that already
' exists is set up again and brought to the front. Every early exit and every error returns focus
' to the barcode box txt_barra.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Net.Mail
Imports DevComponents.DotNetBar
Imports MailKit.Net.Smtp
Imports System.Net.Security
Imports MimeKit
Imports Newtonsoft.Json
Imports EVSAZA.CN_Datos
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Security.Cryptography.X509Certificates
Imports GReaderApi
Imports System.Drawing.Printing

Partial Public Class Frm_Cotizacion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Dispatches on the selected cell of the current row and returns nothing; its effect is the
    ''' dialog it opens and the shared flags it sets. The ElseIf chain is tested in a fixed order:
    ''' CodArticulo, Cantidad, Precio or PrecioUSD, CodigoListaPrecio, Descripcion, the three
    ''' discount columns, ArtUMVenta and then CodigoAlmacen. Only the first match runs. If the
    ''' selected column is not in that list, the method does nothing.
    ''' </summary>
    Private Sub ModificarCeldaSeleccionada()
        ' esta funcion realiza la modificacion en la Grd de la fila activa dependiendo de que campo este seleccionado 
        Try
            ' Clears the authorization flag on entry, so a True left over from an earlier
            ' authorization cannot let one of the later checks through. Only something that
            ' happens during this call can set it back to True.
            Globales.Autorizado = False
            Dim CodCombo, CodListaArtAlt As String
            ' With no lines in the grid there is no current row to read, so focus goes back to the
            ' barcode box and no dialog opens.
            If Grd_Articulos.RowCount = 0 Then
                txt_barra.Focus()
                Exit Sub
            End If
            ' Every branch below reads its values from this row index. The same index is handed to
            ' the dialogs through their Fila property.
            Dim fila As Integer = Grd_Articulos.CurrentCell.RowIndex

            ' The article code column opens the stock information form. It fills the form with the
            ' line's code, description, warehouse, quantity, discount, promotion code and amounts.
            If Grd_Articulos.Rows(fila).Cells("CodArticulo").Selected Then

                ' A form that has never been created is set up and shown modally here. A form that
                ' already exists goes to the Else branch, which refills the same labels and calls
                ' Consultar, so both paths show the same line data.
                If Not Frm_InfExitencia.Created Then
                    Frm_InfExitencia.StartPosition = FormStartPosition.CenterScreen
                    Frm_InfExitencia.LblCodArticulo.Text = Grd_Articulos.Rows(fila).Cells("CodArticulo").Value
                    Frm_InfExitencia.Lbl_Descripcion.Text = Grd_Articulos.Rows(fila).Cells("Descripcion").Value
                    Frm_InfExitencia.Lbl_CodAlmacen.Text = Grd_Articulos.Rows(fila).Cells("CodigoAlmacen").Value
                    Frm_InfExitencia.NumDoc = ""
                    Frm_InfExitencia.TopMost = True
                    ' Measurable articles show three decimals and others show none. For example, a
                    ' quantity of 2.5 shows as 2.500 when ArtMedible is True, and a quantity of 3
                    ' shows as 3 otherwise. Separators follow the regional settings.
                    Frm_InfExitencia.lbl_cantidad.Text = If(Grd_Articulos.Rows(fila).Cells("ArtMedible").Value = True, FormatNumber(CDec(Grd_Articulos.Rows(fila).Cells("Cantidad").Value), 3), FormatNumber(CDec(Grd_Articulos.Rows(fila).Cells("Cantidad").Value), 0))
                    Frm_InfExitencia.lbl_porc.Text = FormatNumber(Grd_Articulos.Rows(fila).Cells("PorcDescuento").Value, 2)
                    Frm_InfExitencia.Lbl_CodPromo.Text = Grd_Articulos.Rows(fila).Cells("CodPromocion").Value
                    ' The display currency decides which amount columns are shown. UCase makes the
                    ' match case-insensitive, so "usd" also picks the USD columns. Any other text
                    ' falls back to the local-currency columns Precio, TotalLinea, MontoDescuento
                    ' and MontoImpuesto.
                    If UCase(Cbo_MonedaVisualizacion.Text) = "USD" Then
                        Frm_InfExitencia.lbl_precio.Text = FormatNumber(Grd_Articulos.Rows(fila).Cells("PrecioUSD").Value, 2)
                        Frm_InfExitencia.lbl_subtotal.Text = FormatNumber(Grd_Articulos.Rows(fila).Cells("TotalLineaUSD").Value, 2)
                        Frm_InfExitencia.lbl_dscto.Text = FormatNumber(Grd_Articulos.Rows(fila).Cells("DescuentoUSD").Value, 2)
                        Frm_InfExitencia.lbl_impuesto.Text = FormatNumber(Grd_Articulos.Rows(fila).Cells("IVAUSD").Value, 2)
                    Else
                        Frm_InfExitencia.lbl_precio.Text = FormatNumber(Grd_Articulos.Rows(fila).Cells("Precio").Value, 2)
                        Frm_InfExitencia.lbl_subtotal.Text = FormatNumber(Grd_Articulos.Rows(fila).Cells("TotalLinea").Value, 2)
                        Frm_InfExitencia.lbl_dscto.Text = FormatNumber(Grd_Articulos.Rows(fila).Cells("MontoDescuento").Value, 2)
                        Frm_InfExitencia.lbl_impuesto.Text = FormatNumber(Grd_Articulos.Rows(fila).Cells("MontoImpuesto").Value, 2)
                    End If

                    Frm_InfExitencia.Focus()
                    ' ShowDialog blocks until the form closes. On this path, this method does not
                    ' call Consultar itself.
                    Frm_InfExitencia.ShowDialog()
                Else
                    ' The form is already open, so it is not shown again. The labels are
                    ' overwritten with the newly selected line instead.
                    Frm_InfExitencia.BringToFront()
                    Frm_InfExitencia.TopMost = True
                    Frm_InfExitencia.LblCodArticulo.Text = Grd_Articulos.Rows(fila).Cells("CodArticulo").Value
                    Frm_InfExitencia.Lbl_Descripcion.Text = Grd_Articulos.Rows(fila).Cells("Descripcion").Value
                    Frm_InfExitencia.Lbl_CodAlmacen.Text = Grd_Articulos.Rows(fila).Cells("CodigoAlmacen").Value
                    Frm_InfExitencia.NumDoc = ""
                    Frm_InfExitencia.lbl_cantidad.Text = If(Grd_Articulos.Rows(fila).Cells("ArtMedible").Value = True, FormatNumber(CDec(Grd_Articulos.Rows(fila).Cells("Cantidad").Value), 3), FormatNumber(CDec(Grd_Articulos.Rows(fila).Cells("Cantidad").Value), 0))
                    Frm_InfExitencia.lbl_porc.Text = FormatNumber(Grd_Articulos.Rows(fila).Cells("PorcDescuento").Value, 2)
                    Frm_InfExitencia.Lbl_CodPromo.Text = Grd_Articulos.Rows(fila).Cells("CodPromocion").Value
                    If UCase(Cbo_MonedaVisualizacion.Text) = "USD" Then
                        Frm_InfExitencia.lbl_precio.Text = FormatNumber(Grd_Articulos.Rows(fila).Cells("PrecioUSD").Value, 2)
                        Frm_InfExitencia.lbl_subtotal.Text = FormatNumber(Grd_Articulos.Rows(fila).Cells("TotalLineaUSD").Value, 2)
                        Frm_InfExitencia.lbl_dscto.Text = FormatNumber(Grd_Articulos.Rows(fila).Cells("DescuentoUSD").Value, 2)
                        Frm_InfExitencia.lbl_impuesto.Text = FormatNumber(Grd_Articulos.Rows(fila).Cells("IVAUSD").Value, 2)
                    Else
                        Frm_InfExitencia.lbl_precio.Text = FormatNumber(Grd_Articulos.Rows(fila).Cells("Precio").Value, 2)
                        Frm_InfExitencia.lbl_subtotal.Text = FormatNumber(Grd_Articulos.Rows(fila).Cells("TotalLinea").Value, 2)
                        Frm_InfExitencia.lbl_dscto.Text = FormatNumber(Grd_Articulos.Rows(fila).Cells("MontoDescuento").Value, 2)
                        Frm_InfExitencia.lbl_impuesto.Text = FormatNumber(Grd_Articulos.Rows(fila).Cells("MontoImpuesto").Value, 2)
                    End If

                    Frm_InfExitencia.TopMost = True
                    ' Consultar runs after all labels are set, so it sees the new article code,
                    ' warehouse and amounts rather than the previous line's.
                    Frm_InfExitencia.Consultar()
                    Frm_InfExitencia.Focus()
                End If

            ElseIf Grd_Articulos.Rows(fila).Cells("Cantidad").Selected Then

                ' The quantity column has two paths. Lines that belong to a combo open the
                ' alternative-articles dialog and stop there. Every other line goes through the
                ' serial/IMEI rules, then permission, and then the quantity entry dialog.
                Dim Descripcion, NumLineas As String
                Dim art As New DataTable
                ' Clone copies only the schema of the LINE table and no rows. That gives an empty
                ' table with matching columns into which the combo rows can be imported.
                art = DatosCotizacion.Tables("LINE").Clone
                ' Only component lines are treated as combo members here: lines whose CodCombo is
                ' neither empty nor the literal "COMBO". A line whose CodCombo is "COMBO" falls
                ' through to the ordinary quantity edit below.
                If Grd_Articulos.Rows(fila).Cells("CodCombo").Value <> "" And Grd_Articulos.Rows(fila).Cells("CodCombo").Value <> "COMBO" Then
                    ' A combo component can only be changed through its alternative list. Without
                    ' a CodListaArtAlt, the user gets a message instead.
                    If Grd_Articulos.Rows(fila).Cells("CodListaArtAlt").Value <> "" Then
                        CodCombo = Grd_Articulos.Rows(fila).Cells("CodCombo").Value
                        CodListaArtAlt = Grd_Articulos.Rows(fila).Cells("CodListaArtAlt").Value
                        Descripcion = Grd_Articulos.Rows(fila).Cells("CodArticulo").Value
                        NumLineas = Grd_Articulos.Rows(fila).Cells("NumLineas").Value
                        Dim foundRows() As Data.DataRow
                        ' The first lookup finds the combo's own line, whose CodArticulo equals
                        ' this component's CodCombo. Only the first match is imported, so art
                        ' starts with that line when it exists.
                        foundRows = DatosCotizacion.Tables("LINE").Select(String.Format("CodArticulo='{0}'", Grd_Articulos("CodCombo", fila).Value))
                        If foundRows.Count > 0 Then
                            art.ImportRow(foundRows.First)
                        End If
                        foundRows = DatosCotizacion.Tables("LINE").Select(String.Format("CodCombo='{0}' and CodArticulo = '{1}' and CONVERT(NumLineas,System.String) = '{2}'", Grd_Articulos("CodCombo", fila).Value, Descripcion, NumLineas))
                        If foundRows.Count > 0 Then
                            art.ImportRow(foundRows.First)
                        End If

                        ' The dialog receives the combo code, article, warehouse, alternative
                        ' list, current quantity, line number and the two-row table art. Both the
                        ' new-form and the existing-form paths set the same values.
                        If Not Frm_ArtAlternativos.Created Then
                            Frm_ArtAlternativos.StartPosition = FormStartPosition.CenterScreen
                            ' Decimal entry in the dialog follows the line's ArtMedible flag, the
                            ' same rule used for the ordinary quantity dialog further down.
                            If Grd_Articulos.Rows(fila).Cells("ArtMedible").Value = True Then
                                Frm_ArtAlternativos.PermiteDecimal = True
                            Else
                                Frm_ArtAlternativos.PermiteDecimal = False
                            End If
                            Frm_ArtAlternativos.Caso = "COTIZACION"
                            Frm_ArtAlternativos.CodCombo = CodCombo
                            Frm_ArtAlternativos.CodArticulo = Descripcion
                            Frm_ArtAlternativos.CodAlmacen = Grd_Articulos.Rows(fila).Cells("CodigoAlmacen").Value
                            Frm_ArtAlternativos.Lbl_CodCombo.Text = CodCombo
                            Frm_ArtAlternativos.Txt_Descripcion.Text = Grd_Articulos.Rows(fila).Cells("Descripcion").Value
                            Frm_ArtAlternativos.Lbl_CodArt.Text = Descripcion
                            Frm_ArtAlternativos.CodListaArtAlt = Grd_Articulos.Rows(fila).Cells("CodListaArtAlt").Value
                            Frm_ArtAlternativos.cantidad = Grd_Articulos.Rows(fila).Cells("Cantidad").Value
                            Frm_ArtAlternativos.NLinea = NumLineas
                            ' Combo receives the table built above. It holds the combo line first
                            ' and the component line second, or fewer rows if a lookup found
                            ' nothing.
                            Frm_ArtAlternativos.Combo = art
                            Frm_ArtAlternativos.TopMost = True
                            Frm_ArtAlternativos.ShowDialog()
                        Else
                            Frm_ArtAlternativos.BringToFront()
                            If Grd_Articulos.Rows(fila).Cells("ArtMedible").Value = True Then
                                Frm_ArtAlternativos.PermiteDecimal = True
                            Else
                                Frm_ArtAlternativos.PermiteDecimal = False
                            End If
                            Frm_ArtAlternativos.CodListaArtAlt = Grd_Articulos.Rows(fila).Cells("CodListaArtAlt").Value
                            Frm_ArtAlternativos.cantidad = Grd_Articulos.Rows(fila).Cells("Cantidad").Value
                            Frm_ArtAlternativos.NLinea = NumLineas
                            Frm_ArtAlternativos.Combo = art
                            Frm_ArtAlternativos.Caso = "COTIZACION"
                            Frm_ArtAlternativos.TopMost = True
                            Frm_ArtAlternativos.CodCombo = CodCombo
                            Frm_ArtAlternativos.CodArticulo = Descripcion
                            Frm_ArtAlternativos.CodAlmacen = Grd_Articulos.Rows(fila).Cells("CodigoAlmacen").Value
                            Frm_ArtAlternativos.Lbl_CodCombo.Text = CodCombo
                            Frm_ArtAlternativos.Txt_Descripcion.Text = Grd_Articulos.Rows(fila).Cells("Descripcion").Value
                            Frm_ArtAlternativos.Lbl_CodArt.Text = Descripcion
                        End If
                    Else
                        ' This shows when a combo component has no alternative list defined. Its
                        ' quantity stays unchanged.
                        FrmMensaje_SoloAceptar.Show("Este Artículo no posee Lista de Articulos Alternativos definida", "Informacion del Sistema")
                        txt_barra.Focus()
                    End If
                    ' Every combo component line leaves here, whether or not the dialog was shown.
                    ' The quantity-entry steps below apply only to lines outside combos.
                    Exit Sub
                Else
                    ' For ordinary lines, Descripcion holds the article code, not the description
                    ' text. After this point it is not read again.
                    Descripcion = Grd_Articulos.Rows(fila).Cells("CodArticulo").Value
                End If

                ' When serialized articles are not grouped, lines flagged ArtSerializado or
                ' ArtIMEI cannot have their quantity edited. This applies only while the matching
                ' sale setting, VentArticSerializado or VentArticIMEI, is on. Such lines just
                ' return focus to the barcode box.
                If Not Globales.ConfigPOS.AgruparArtSerializados Then
                    If Globales.ConfigPOS.VentArticSerializado Then
                        If Grd_Articulos.Rows(fila).Cells("ArtSerializado").Value = True Then
                            txt_barra.Focus()
                            Exit Sub
                        End If
                    End If
                    If Globales.ConfigPOS.VentArticIMEI Then
                        If Grd_Articulos.Rows(fila).Cells("ArtIMEI").Value = True Then
                            txt_barra.Focus()
                            Exit Sub
                        End If
                    End If
                End If

                ' The user's own permission for FRONT_ModificarCantidad skips the authorization
                ' step. In that case the current user is recorded as the authorizing name.
                Dim AccesoDirecto As Boolean = Globales.Ws.HasAccessFRONT(Globales.Usuario, "FRONT_ModificarCantidad")
                If AccesoDirecto = False Then
                    ' Without direct access, the authorization form runs with Caso "EDITAR
                    ' CANTIDAD" and this row index. A new form is shown modally. An existing one
                    ' is only brought to the front, and the flag check below then runs right away.
                    If Not Frm_Autorizacion.Created Then
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        Frm_Autorizacion.Caso = "EDITAR CANTIDAD"
                        Frm_Autorizacion.lbl_Permiso.Text = "EDITAR CANTIDAD"
                        Frm_Autorizacion.Fila = fila
                        Frm_Autorizacion.ShowDialog()
                        Frm_Autorizacion.TopMost = True
                    Else
                        Frm_Autorizacion.BringToFront()
                        Frm_Autorizacion.Caso = "EDITAR CANTIDAD"
                        Frm_Autorizacion.lbl_Permiso.Text = "EDITAR CANTIDAD"
                        Frm_Autorizacion.Fila = fila
                        Frm_Autorizacion.TopMost = True
                    End If

                    ' The edit goes on only if Globales.Autorizado is True at this point. Because
                    ' the method cleared it on entry, only the authorization step of this call can
                    ' have set it.
                    If Globales.Autorizado = False Then
                        txt_barra.Focus()
                        Exit Sub
                    Else
                        ' The flag is reset as soon as it has been used, so the next permission
                        ' check in the session starts from False.
                        Globales.Autorizado = False
                    End If
                Else
                    Globales.NombreAutorizado = Globales.Usuario
                End If

                ' The shared Frm_Monto dialog is configured for quotation quantities with Caso
                ' "CANTIDADCOTIZACION". Its label reads "Peso/Medida" for measurable articles and
                ' "Cantidad" for the rest.
                If Not Frm_Monto.Created Then
                    Frm_Monto.StartPosition = FormStartPosition.CenterScreen
                    Frm_Monto.TopMost = True
                    Frm_Monto.Text = "Ingrese Cantidad"
                    ' Input is limited to 10 characters. Decimals are allowed only when ArtMedible
                    ' is True.
                    Frm_Monto.txt_filtro.MaxLength = 10
                    Frm_Monto.Lbl_nombre.Text = If(Grd_Articulos.Rows(fila).Cells("ArtMedible").Value = True, "Peso/Medida", "Cantidad")
                    Frm_Monto.PermiteDecimal = If(Grd_Articulos.Rows(fila).Cells("ArtMedible").Value = True, True, False)
                    Frm_Monto.Caso = "CANTIDADCOTIZACION"
                    Frm_Monto.Label1.Text = Grd_Articulos.Rows(fila).Cells("Descripcion").Value
                    ' The box is prefilled with the current quantity. It uses three decimals for
                    ' measurable articles and none for others, matching the stock info form.
                    Frm_Monto.txt_filtro.Text = If(Grd_Articulos.Rows(fila).Cells("ArtMedible").Value = True, FormatNumber(CDec(Grd_Articulos.Rows(fila).Cells("Cantidad").Value), 3), FormatNumber(CDec(Grd_Articulos.Rows(fila).Cells("Cantidad").Value), 0))
                    Frm_Monto.txt_filtro.Enabled = True
                    ' Fila tells the dialog which grid row the new quantity belongs to.
                    Frm_Monto.Fila = fila
                    Frm_Monto.BringToFront()
                    ' Selecting all of the prefilled text means the first key typed replaces the
                    ' old quantity instead of adding to it.
                    Frm_Monto.txt_filtro.SelectAll()
                    Frm_Monto.txt_filtro.Focus()
                    Frm_Monto.ShowDialog()
                Else
                    Frm_Monto.BringToFront()
                    Frm_Monto.TopMost = True
                    Frm_Monto.Text = "Ingrese Cantidad"
                    Frm_Monto.txt_filtro.MaxLength = 10
                    Frm_Monto.Lbl_nombre.Text = If(Grd_Articulos.Rows(fila).Cells("ArtMedible").Value = True, "Peso/Medida", "Cantidad")
                    Frm_Monto.PermiteDecimal = If(Grd_Articulos.Rows(fila).Cells("ArtMedible").Value = True, True, False)
                    Frm_Monto.Caso = "CANTIDADCOTIZACION"
                    Frm_Monto.Label1.Text = Grd_Articulos.Rows(fila).Cells("Descripcion").Value
                    Frm_Monto.txt_filtro.Text = If(Grd_Articulos.Rows(fila).Cells("ArtMedible").Value = True, FormatNumber(CDec(Grd_Articulos.Rows(fila).Cells("Cantidad").Value), 3), FormatNumber(CDec(Grd_Articulos.Rows(fila).Cells("Cantidad").Value), 0))
                    Frm_Monto.txt_filtro.Enabled = True
                    Frm_Monto.Fila = fila
                    Frm_Monto.txt_filtro.SelectAll()
                    Frm_Monto.txt_filtro.Focus()
                End If

            ElseIf Grd_Articulos.Rows(fila).Cells("Precio").Selected Or Grd_Articulos.Rows(fila).Cells("PrecioUSD").Selected Then

                ' A price can only be changed once a client is loaded. An empty or blank client
                ' name sends focus to the ID field Txt_cedula.
                If Len(Trim(Lbl_Nombre.Text)) = 0 Then
                    FrmMensaje_SoloAceptar.Show("Debe introducir un cliente", "Informacion del Sistema")
                    Txt_cedula.Focus()
                    Exit Sub
                End If
                ' Any non-empty TienePromocion value blocks a price change. The price-list branch
                ' below blocks only the value "07".
                If Grd_Articulos.Rows(fila).Cells("TienePromocion").Value <> "" Then
                    FrmMensaje_SoloAceptar.Show("No se puede modificar el precio de articulos en promoción", "Informacion del Sistema")
                    txt_barra.Focus()
                    Exit Sub
                End If

                ' Lines inside a combo, including the combo line itself, never get a price change
                ' here.
                If Grd_Articulos.Rows(fila).Cells("CodCombo").Value <> "" Then
                    FrmMensaje_SoloAceptar.Show("No se puede modificar el precio de articulos en un combo", "Informacion del Sistema")
                    txt_barra.Focus()
                    Exit Sub
                End If

                ' Same permission pattern as for quantity, with key FRONT_ModificarPrecio and Caso
                ' "EDITAR PRECIO".
                Dim AccesoDirecto As Boolean = Globales.Ws.HasAccessFRONT(Globales.Usuario, "FRONT_ModificarPrecio")
                If AccesoDirecto = False Then
                    If Not Frm_Autorizacion.Created Then
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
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

                    If Globales.Autorizado = False Then
                        txt_barra.Focus()
                        Exit Sub
                    Else
                        Globales.Autorizado = False
                    End If
                Else
                    Globales.NombreAutorizado = Globales.Usuario
                End If

                ' The price dialog gets the net price in both currencies, plus prices with tax
                ' added. All four boxes allow up to 15 characters.
                If Not Frm_CambioPrecio.Created Then
                    Frm_CambioPrecio.StartPosition = FormStartPosition.CenterScreen
                    Frm_CambioPrecio.TopMost = True
                    Frm_CambioPrecio.Text = "Ingrese Precio"
                    Frm_CambioPrecio.Txt_Precio.MaxLength = 15
                    Frm_CambioPrecio.Txt_PrecioUSD.MaxLength = 15
                    Frm_CambioPrecio.Txt_PMVP.MaxLength = 15
                    Frm_CambioPrecio.Txt_PMVP_USD.MaxLength = 15
                    Frm_CambioPrecio.Caso = "PRECIO_COTIZACION"
                    Frm_CambioPrecio.Label1.Text = Grd_Articulos.Rows(fila).Cells("Descripcion").Value
                    ' PorcImpuesto is passed as a percentage, for example 16 for 16 percent, and
                    ' is divided by 100 below.
                    Frm_CambioPrecio.PorcImpuesto = Grd_Articulos.Rows(fila).Cells("PorcImpuesto").Value
                    Frm_CambioPrecio.Precio = Grd_Articulos.Rows(fila).Cells("Precio").Value
                    Frm_CambioPrecio.PrecioUsd = Grd_Articulos.Rows(fila).Cells("PrecioUSD").Value
                    ' The price with tax is price × (1 + PorcImpuesto / 100). With Precio 100 and
                    ' PorcImpuesto 16, this gives 100 + 100 × 0.16 = 116. The USD figure uses
                    ' PrecioUSD in the same formula.
                    Frm_CambioPrecio.PMVP = Grd_Articulos.Rows(fila).Cells("Precio").Value + (Grd_Articulos.Rows(fila).Cells("Precio").Value * (Grd_Articulos.Rows(fila).Cells("PorcImpuesto").Value / 100))
                    Frm_CambioPrecio.PMVP_USD = Grd_Articulos.Rows(fila).Cells("PrecioUSD").Value + (Grd_Articulos.Rows(fila).Cells("PrecioUSD").Value * (Grd_Articulos.Rows(fila).Cells("PorcImpuesto").Value / 100))
                    ' The boxes show values rounded to two decimals. The unrounded values go to
                    ' the Precio, PrecioUsd, PMVP and PMVP_USD properties above.
                    Frm_CambioPrecio.Txt_Precio.Text = FormatNumber(Grd_Articulos.Rows(fila).Cells("Precio").Value, 2)
                    Frm_CambioPrecio.Txt_PrecioUSD.Text = FormatNumber(Grd_Articulos.Rows(fila).Cells("PrecioUSD").Value, 2)
                    Frm_CambioPrecio.Txt_PMVP.Text = FormatNumber(Grd_Articulos.Rows(fila).Cells("Precio").Value + (Grd_Articulos.Rows(fila).Cells("Precio").Value * (Grd_Articulos.Rows(fila).Cells("PorcImpuesto").Value / 100)), 2)
                    Frm_CambioPrecio.Txt_PMVP_USD.Text = FormatNumber(Grd_Articulos.Rows(fila).Cells("PrecioUSD").Value + (Grd_Articulos.Rows(fila).Cells("PrecioUSD").Value * (Grd_Articulos.Rows(fila).Cells("PorcImpuesto").Value / 100)), 2)
                    ' Fila ties the dialog's result to the row being edited.
                    Frm_CambioPrecio.Fila = fila
                    Frm_CambioPrecio.Txt_Precio.SelectAll()
                    Frm_CambioPrecio.Txt_Precio.Focus()
                    Frm_CambioPrecio.ShowDialog()
                Else
                    ' The existing-form path sets the same properties and text as the new-form
                    ' path, then just focuses the price box without a modal show.
                    Frm_CambioPrecio.BringToFront()
                    Frm_CambioPrecio.TopMost = True
                    Frm_CambioPrecio.TopMost = True
                    Frm_CambioPrecio.Text = "Ingrese Precio"
                    Frm_CambioPrecio.Txt_Precio.MaxLength = 15
                    Frm_CambioPrecio.Txt_PrecioUSD.MaxLength = 15
                    Frm_CambioPrecio.Txt_PMVP.MaxLength = 15
                    Frm_CambioPrecio.Txt_PMVP_USD.MaxLength = 15
                    Frm_CambioPrecio.Caso = "PRECIO_COTIZACION"
                    Frm_CambioPrecio.Label1.Text = Grd_Articulos.Rows(fila).Cells("Descripcion").Value
                    Frm_CambioPrecio.PorcImpuesto = Grd_Articulos.Rows(fila).Cells("PorcImpuesto").Value
                    Frm_CambioPrecio.Precio = Grd_Articulos.Rows(fila).Cells("Precio").Value
                    Frm_CambioPrecio.PrecioUsd = Grd_Articulos.Rows(fila).Cells("PrecioUSD").Value
                    Frm_CambioPrecio.PMVP = Grd_Articulos.Rows(fila).Cells("Precio").Value + (Grd_Articulos.Rows(fila).Cells("Precio").Value * (Grd_Articulos.Rows(fila).Cells("PorcImpuesto").Value / 100))
                    Frm_CambioPrecio.PMVP_USD = Grd_Articulos.Rows(fila).Cells("PrecioUSD").Value + (Grd_Articulos.Rows(fila).Cells("PrecioUSD").Value * (Grd_Articulos.Rows(fila).Cells("PorcImpuesto").Value / 100))
                    Frm_CambioPrecio.Txt_Precio.Text = FormatNumber(Grd_Articulos.Rows(fila).Cells("Precio").Value, 2)
                    Frm_CambioPrecio.Txt_PrecioUSD.Text = FormatNumber(Grd_Articulos.Rows(fila).Cells("PrecioUSD").Value, 2)
                    Frm_CambioPrecio.Txt_PMVP.Text = FormatNumber(Grd_Articulos.Rows(fila).Cells("Precio").Value + (Grd_Articulos.Rows(fila).Cells("Precio").Value * (Grd_Articulos.Rows(fila).Cells("PorcImpuesto").Value / 100)), 2)
                    Frm_CambioPrecio.Txt_PMVP_USD.Text = FormatNumber(Grd_Articulos.Rows(fila).Cells("PrecioUSD").Value + (Grd_Articulos.Rows(fila).Cells("PrecioUSD").Value * (Grd_Articulos.Rows(fila).Cells("PorcImpuesto").Value / 100)), 2)
                    Frm_CambioPrecio.Fila = fila
                    Frm_CambioPrecio.Txt_Precio.SelectAll()
                    Frm_CambioPrecio.Txt_Precio.Focus()
                End If
            ElseIf Grd_Articulos.Rows(fila).Cells("CodigoListaPrecio").Selected Then
                ' Changing the price list is refused for any line with a combo code.
                If Grd_Articulos.Rows(fila).Cells("CodCombo").Value <> "" Then
                    FrmMensaje_SoloAceptar.Show("No se puede modificar la lista precio a articulos en un combo", "Informacion del Sistema")
                    txt_barra.Focus()
                    Exit Sub
                End If
                ' Only the promotion value "07" blocks a list change here, while the price branch
                ' refuses any non-empty value. A line with another promotion value can still
                ' change its list.
                If Grd_Articulos.Rows(fila).Cells("TienePromocion").Value = "07" Then
                    FrmMensaje_SoloAceptar.Show("No se puede modificar el precio de articulos en promoción", "Informacion del Sistema")
                    txt_barra.Focus()
                    Exit Sub
                End If

                ' The permission key is FRONT_CambiarListaPrecio. The authorization form uses Caso
                ' "CAMBIAR_LISTA_PRECIO" with a different, spaced label text.
                Dim AccesoDirecto As Boolean = Globales.Ws.HasAccessFRONT(Globales.Usuario, "FRONT_CambiarListaPrecio")

                If AccesoDirecto = False Then
                    If Not Frm_Autorizacion.Created Then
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

                    If Globales.Autorizado = False Then
                        txt_barra.Focus()
                        Exit Sub
                    Else
                        Globales.Autorizado = False
                    End If
                Else
                    Globales.NombreAutorizado = Globales.Usuario
                End If

                ' The price-list selector gets the row index and Caso "2". Focus is placed on its
                ' list combo before the modal show.
                If Not frm_ListaPrecioSelect.Created Then
                    frm_ListaPrecioSelect.StartPosition = FormStartPosition.CenterScreen
                    frm_ListaPrecioSelect.TopMost = True
                    frm_ListaPrecioSelect.Fila = fila
                    frm_ListaPrecioSelect.cmb_ListaPrecio.Focus()
                    frm_ListaPrecioSelect.Caso = "2"
                    frm_ListaPrecioSelect.ShowDialog()
                Else
                    frm_ListaPrecioSelect.Caso = "2"
                    frm_ListaPrecioSelect.TopMost = True
                    frm_ListaPrecioSelect.Fila = fila
                    frm_ListaPrecioSelect.cmb_ListaPrecio.Focus()
                    frm_ListaPrecioSelect.BringToFront()
                End If
            ElseIf Grd_Articulos.Rows(fila).Cells("Descripcion").Selected Then
                ' The description and article code are handed to the preview before the setting is
                ' checked. When previews are turned off, this branch only stores those values and
                ' does nothing else.
                Globales.DescripcionArt = Grd_Articulos.Rows(fila).Cells("Descripcion").Value
                Frm_VistaPrevia.CodArticulo = Grd_Articulos.Rows(fila).Cells("CodArticulo").Value
                ' Frm_Banner is opened without blocking, then the preview opens modally. Focus
                ' returns to the barcode box only after the preview closes.
                If Globales.ConfigPOS.Interfaces.VistaPreviaArticulos = True Then
                    Frm_Banner.Show()
                    Frm_VistaPrevia.ShowDialog()
                    txt_barra.Focus()
                End If
            ElseIf Grd_Articulos.Rows(fila).Cells("PorcDescuento").Selected Or Grd_Articulos.Rows(fila).Cells("MontoDescuento").Selected Or Grd_Articulos.Rows(fila).Cells("DescuentoUSD").Selected Then
                ' Any of the three discount columns opens the same line-discount dialog. Unlike
                ' the price branch, this branch makes no combo or promotion check.
                Dim AccesoDirecto As Boolean = Globales.Ws.HasAccessFRONT(Globales.Usuario, "FRONT_AplicarDescuento")

                If AccesoDirecto = False Then
                    ' The flag is cleared again right before authorization, so only the
                    ' authorization step can allow the discount.
                    Globales.Autorizado = False
                    If Not Frm_Autorizacion.Created Then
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

                    ' When authorization fails, this branch leaves without moving focus to the
                    ' barcode box, unlike the other branches.
                    If Globales.Autorizado = False Then
                        Globales.Autorizado = False
                        Exit Sub
                    Else
                        Globales.Autorizado = False
                    End If
                Else
                    Globales.NombreAutorizado = Globales.Usuario
                End If
                ' The flag is cleared once more before the discount dialog, so it leaves this
                ' branch as False on every path.
                Globales.Autorizado = False
                ' The discount dialog is shown modally every time, with no check of Created. It is
                ' set up fresh on each call.
                Frm_Opciones_descuento.StartPosition = FormStartPosition.CenterScreen
                Frm_Opciones_descuento.Caso = "2"
                ' Discount on the whole total is unchecked and disabled, and per-line is checked.
                ' This way the dialog can only apply a discount to the selected line.
                Frm_Opciones_descuento.btn_descuentototal.Checked = False
                Frm_Opciones_descuento.btn_descuentototal.Enabled = False
                Frm_Opciones_descuento.Btn_PorLinea.Checked = True
                ' All three discount boxes are prefilled from the line with two decimals:
                ' percentage, local amount and USD amount.
                Frm_Opciones_descuento.txt_porc.Text = FormatNumber(Grd_Articulos.Rows(fila).Cells("PorcDescuento").Value, 2)
                Frm_Opciones_descuento.txt_pormonto.Text = FormatNumber(Grd_Articulos.Rows(fila).Cells("MontoDescuento").Value, 2)
                Frm_Opciones_descuento.txt_pormonto_usd.Text = FormatNumber(Grd_Articulos.Rows(fila).Cells("DescuentoUSD").Value, 2)
                Frm_Opciones_descuento.ShowDialog()

            ElseIf Grd_Articulos.Rows(fila).Cells("ArtUMVenta").Selected AndAlso Globales.ConfigPOS.VentaPorUndMed = True Then

                ' Lines belonging to a combo keep their unit of measure.
                If Grd_Articulos.Rows(fila).Cells("CodCombo").Value <> "" Then
                    FrmMensaje_SoloAceptar.Show("No se puede modificar la unidad de medida a articulos en un combo", "Informacion del Sistema")
                    txt_barra.Focus()
                    Exit Sub
                End If
                Dim DataSet As DataSet = New DataSet
                Dim CodGrpUd As String = ""
                Dim CodUndMedida As String = ""

                ' For PROFIT, and for SAP with subtype R3, the unit code combines article and
                ' unit, and the unit group is the article code itself. For article A100 with unit
                ' CAJ, this gives CodUndMedida "A100-CAJ" and CodGrpUd "A100".
                If Globales.ConfigPOS.TipoERP = "PROFIT" OrElse (Globales.ConfigPOS.TipoERP = "SAP" AndAlso Globales.ConfigPOS.SubTipoERP = "R3") Then
                    CodUndMedida = Grd_Articulos.Rows(fila).Cells("CodArticulo").Value & "-" & Grd_Articulos.Rows(fila).Cells("ArtUMVenta").Value
                    CodGrpUd = Grd_Articulos.Rows(fila).Cells("CodArticulo").Value
                Else
                    ' For other ERPs, the unit is used as stored, and the group comes from the
                    ' first row of the article's price lookup for its price list. If that lookup
                    ' returns no rows, the exception ends the edit through the outer Catch, which
                    ' shows the error.
                    CodUndMedida = Grd_Articulos.Rows(fila).Cells("ArtUMVenta").Value
                    DataSet = Globales.Ws.GetArticuloConsultaPrecioByListaPrecio(Grd_Articulos.Rows(fila).Cells("CodArticulo").Value, Grd_Articulos.Rows(fila).Cells("CodigoListaPrecio").Value)
                    CodGrpUd = DataSet.Tables(0).Rows(0).Item("IDGrpUndMedida")

                End If

                ' The units of the group are fetched to see whether there is anything to switch
                ' to.
                Dim Datos As New DataSet
                Datos = Globales.Ws.GetUnidadesMedidaByGrupoUM(CodGrpUd)
                ' With no result table, or with only one unit or none in the group, no change is
                ' possible. The barcode box is cleared and focused, and no message is shown.
                If Datos.Tables.Count > 0 Then
                    If Datos.Tables(0).Rows.Count <= 1 Then
                        Me.txt_barra.Text = ""
                        txt_barra.Focus()
                        Exit Sub
                    End If
                Else
                    Me.txt_barra.Text = ""
                    txt_barra.Focus()
                    Exit Sub
                End If

                ' Permission is checked only after the unit count is known. The authorization
                ' prompt therefore appears only when an alternative unit exists.
                Dim AccesoDirecto As Boolean = Globales.Ws.HasAccessFRONT(Globales.Usuario, "FRONT_CambiarUnidad_Medida_Venta")

                If AccesoDirecto = False Then
                    If Not Frm_Autorizacion.Created Then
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

                    If Globales.Autorizado = False Then
                        txt_barra.Focus()
                        Exit Sub
                    Else
                        Globales.Autorizado = False
                    End If
                Else
                    Globales.NombreAutorizado = Globales.Usuario
                End If

                ' The unit selector receives the row, the article and the current unit code. For
                ' PROFIT and SAP R3 that code is the combined article-unit value built above.
                If Not Frm_UndMedAltSelect.Created Then
                    Frm_UndMedAltSelect.Caso = "2"
                    Frm_UndMedAltSelect.StartPosition = FormStartPosition.CenterScreen
                    Frm_UndMedAltSelect.TopMost = True
                    Frm_UndMedAltSelect.Fila = fila
                    Frm_UndMedAltSelect.CodArticulo = Grd_Articulos.Rows(fila).Cells("CodArticulo").Value
                    Frm_UndMedAltSelect.UndMedActual = CodUndMedida
                    Frm_UndMedAltSelect.Cbo_UndMed.Focus()
                    Frm_UndMedAltSelect.ShowDialog()
                Else
                    Frm_UndMedAltSelect.Caso = "2"
                    Frm_UndMedAltSelect.TopMost = True
                    Frm_UndMedAltSelect.Fila = fila
                    Frm_UndMedAltSelect.CodArticulo = Grd_Articulos.Rows(fila).Cells("CodArticulo").Value
                    Frm_UndMedAltSelect.UndMedActual = CodUndMedida
                    Frm_UndMedAltSelect.Cbo_UndMed.Focus()
                    Frm_UndMedAltSelect.BringToFront()
                End If
            ElseIf Grd_Articulos.Rows(fila).Cells("CodigoAlmacen").Selected Then
                ' The warehouse change uses permission key FRONT_CambioAlmacen. Its authorization
                ' form is set up without a row index.
                Dim AccesoDirecto As Boolean = Globales.Ws.HasAccessFRONT(Globales.Usuario, "FRONT_CambioAlmacen")

                If AccesoDirecto = False Then
                    If Not Frm_Autorizacion.Created Then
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

                    If Globales.Autorizado = False Then
                        txt_barra.Focus()
                        Exit Sub
                    Else
                        Globales.Autorizado = False
                    End If
                Else
                    Globales.NombreAutorizado = Globales.Usuario
                End If

                ' The warehouse selector gets the row index and Caso "2". A new form opens
                ' modally, and an existing one is refocused on its warehouse combo.
                If Not Frm_AlmacenSelect.Created Then
                    Frm_AlmacenSelect.StartPosition = FormStartPosition.CenterScreen
                    Frm_AlmacenSelect.TopMost = True
                    Frm_AlmacenSelect.Fila = fila
                    Frm_AlmacenSelect.Cbo_Almacen.Focus()
                    Frm_AlmacenSelect.Caso = "2"
                    Frm_AlmacenSelect.ShowDialog()
                Else
                    Frm_AlmacenSelect.Caso = "2"
                    Frm_AlmacenSelect.TopMost = True
                    Frm_AlmacenSelect.Fila = fila
                    Frm_AlmacenSelect.Cbo_Almacen.Focus()
                    Frm_AlmacenSelect.BringToFront()
                End If

            End If

        Catch ex As Exception
            ' Any exception, such as a missing column value, a failed service call or an empty
            ' result table, ends the edit here. Its message is shown, and focus returns to the
            ' barcode box.
            FrmMensaje_SoloAceptar.Show(ex.Message, "Informacion del Sistema")
            txt_barra.Focus()

        End Try
    End Sub


End Class
