' Handles an edit request on the currently selected cell of the credit note's article grid,
' choosing the action from the credit note type ("Parcial" or "Financiera") and from which column
' is selected. In a partial note the user changes a row's quantity through Frm_Monto. This needs
' the FRONT_ModificarCantidad permission or an authorization through Frm_Autorizacion. If the
' quantity drops below the serials, IMEIs or lots already recorded for that article, the matching
' editor is opened. In a financial note the user edits the price through Frm_CambioPrecio, or
' picks an ISLR or municipal withholding code through Frm_SelectorRetencion, after which
' SumaNotaCredito recalculates the note. The steps share state through the default form instances,
' the Globales flags Autorizado and NombreAutorizado, and the DatosNotaCredito and DatosCliente
' datasets. Any exception is shown in a message box and does not propagate.
Imports EVSAZA.ModuloImpresion
Imports EVSAZA.Help
Imports EVSAZA.Cls_Funciones
Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports System.Management
Imports System.Data

Partial Public Class Frm_NotaCredito
    Inherits System.Windows.Forms.Form

#Region "Procedimientos"

    Private Sub ModificarCeldaSeleccionada()
        Try

            ' With no rows there is no current cell to read, so the method leaves before touching
            ' CurrentCell.
            If grd_articulos.RowCount = 0 Then
                Exit Sub
            End If

            ' The combo text picks the branch; any text other than "Parcial" or "Financiera" makes
            ' the method do nothing.
            If Cbo_TipoNotaCredito.Text = "Parcial" Then
                Dim row As Integer = grd_articulos.CurrentCell.RowIndex
                ' In a partial note, only the quantity column goes through permission, dialog and
                ' tracking checks; the Serial, Imei and ArtPorLotes columns further down open
                ' their editors directly.
                If grd_articulos.Rows(row).Cells("Cantidad").Selected = True Then
                    Dim CodArt As String

                    CodArt = grd_articulos.Rows(row).Cells("CodArticulo").Value

                    ' When serialized articles are not grouped, a serialized or IMEI row (if that
                    ' kind of sale is enabled) cannot have its quantity edited here; the grid is
                    ' only repainted.
                    If Globales.ConfigPOS.AgruparArtSerializados = False Then
                        If Globales.ConfigPOS.VentArticSerializado = True Then
                            If grd_articulos.Rows(row).Cells("ArtSerializado").Value = True Then
                                PintarCeldasEspeciales()
                                Exit Sub
                            End If
                        End If

                        If Globales.ConfigPOS.VentArticIMEI = True Then
                            If grd_articulos.Rows(row).Cells("ArtIMEI").Value = True Then
                                PintarCeldasEspeciales()
                                Exit Sub
                            End If
                        End If
                    End If

                    '################ INICIO ACCESOS MODULARES ################
                    Dim HasAccess As Boolean = Globales.Ws.HasAccessFRONT(Globales.Usuario, "FRONT_ModificarCantidad")
                    '################ FIN ACCESOS MODULARES ################

                    If Not HasAccess Then
                        ' When the authorization form does not exist yet, it is shown modally, so
                        ' Globales.Autorizado is read only after it closes. When it already
                        ' exists, it is only brought to the front and reconfigured, and the check
                        ' below reads whatever Autorizado holds at that moment.
                        If Not Frm_Autorizacion.Created Then
                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                            Frm_Autorizacion.Caso = "EDITAR CANTIDADNC"
                            Frm_Autorizacion.lbl_Permiso.Text = "EDITAR CANTIDAD"
                            Frm_Autorizacion.Fila = row
                            Frm_Autorizacion.ShowDialog()
                            Frm_Autorizacion.TopMost = True
                        Else
                            Frm_Autorizacion.BringToFront()
                            Frm_Autorizacion.Caso = "EDITAR CANTIDADNC"
                            Frm_Autorizacion.lbl_Permiso.Text = "EDITAR CANTIDAD"
                            Frm_Autorizacion.Fila = row
                            Frm_Autorizacion.TopMost = True
                        End If

                        ' The flag is consumed: it is reset to False right after a successful
                        ' check, so the next protected edit must be authorized again.
                        If Not Globales.Autorizado Then
                            txt_barra.Focus()
                            Exit Sub
                        Else
                            Globales.Autorizado = False
                        End If
                    Else
                        ' A user who holds the permission is recorded as their own authorizer.
                        Globales.NombreAutorizado = Globales.Usuario
                    End If
                    ' The quantity is captured before the dialog so it can be compared with the
                    ' cell afterwards and reveal a reduction.
                    Dim CantCargada As Decimal

                    CantCargada = grd_articulos.Rows(row).Cells("Cantidad").Value

                    If Not Frm_Monto.Created Then

                        Frm_Monto.StartPosition = FormStartPosition.CenterScreen
                        Frm_Monto.TopMost = True

                        Frm_Monto.Text = "Ingrese Cantidad"
                        Frm_Monto.txt_filtro.MaxLength = 10
                        ' ArtMedible switches the dialog between weight/measure with decimals and
                        ' whole units, and sets how the current quantity is shown. For example,
                        ' 2.5 on a measurable article shows as "2.500", while 3 on a unit article
                        ' shows as "3".
                        Frm_Monto.Lbl_nombre.Text = If(grd_articulos.Rows(row).Cells("ArtMedible").Value = True, "Peso/Medida", "Cantidad")
                        Frm_Monto.PermiteDecimal = If(grd_articulos.Rows(row).Cells("ArtMedible").Value = True, 1, 0)
                        Frm_Monto.Caso = "CANTIDADNC"
                        Frm_Monto.Label1.Text = grd_articulos.Rows(row).Cells("Descripcion").Value
                        Frm_Monto.txt_filtro.Text = If(grd_articulos.Rows(row).Cells("ArtMedible").Value = True, FormatNumber(CDec(grd_articulos.Rows(row).Cells("Cantidad").Value), 3), FormatNumber(CDec(grd_articulos.Rows(row).Cells("Cantidad").Value), 0))
                        Frm_Monto.txt_filtro.Enabled = True

                        ' The row index is handed to the dialog. The comparison after this block
                        ' reads the cell again, so any new quantity must already be in the row by
                        ' then.
                        Frm_Monto.Fila = row
                        Frm_Monto.BringToFront()
                        Frm_Monto.txt_filtro.SelectAll()
                        Frm_Monto.txt_filtro.Focus()
                        ' ShowDialog blocks until the quantity dialog closes. In the Else branch
                        ' the existing form is only refreshed and focused, with no modal wait.
                        Frm_Monto.ShowDialog()
                    Else
                        Frm_Monto.BringToFront()

                        Frm_Monto.TopMost = True

                        Frm_Monto.Text = "Ingrese Cantidad"
                        Frm_Monto.txt_filtro.MaxLength = 10
                        Frm_Monto.Lbl_nombre.Text = If(grd_articulos.Rows(row).Cells("ArtMedible").Value = True, "Peso/Medida", "Cantidad")
                        Frm_Monto.PermiteDecimal = If(grd_articulos.Rows(row).Cells("ArtMedible").Value = True, 1, 0)
                        Frm_Monto.Caso = "CANTIDADNC"
                        Frm_Monto.Label1.Text = grd_articulos.Rows(row).Cells("Descripcion").Value
                        Frm_Monto.txt_filtro.Text = If(grd_articulos.Rows(row).Cells("ArtMedible").Value = True, FormatNumber(CDec(grd_articulos.Rows(row).Cells("Cantidad").Value), 3), FormatNumber(CDec(grd_articulos.Rows(row).Cells("Cantidad").Value), 0))
                        Frm_Monto.txt_filtro.Enabled = True

                        Frm_Monto.Fila = row
                        Frm_Monto.txt_filtro.SelectAll()
                        Frm_Monto.txt_filtro.Focus()
                    End If
                    ' Only a reduction triggers the tracking checks. For example, loaded 5 and new
                    ' 3 enters this block, while an unchanged or larger quantity skips straight to
                    ' the repaint.
                    If CantCargada > grd_articulos.Rows(row).Cells("Cantidad").Value Then
                        ' The flag cells are used directly as Booleans. A null value raises a
                        ' conversion error, which the Catch at the end turns into a message.
                        If grd_articulos.Rows(row).Cells("ArtSerializado").Value Then
                            ' Counts the SERIAL rows for this article code. If 5 serials remain
                            ' for a new quantity of 3, ModificarSeriales lets the user adjust them
                            ' so the serials match the quantity.
                            Dim CantSeriales = DatosNotaCredito.Tables("SERIAL").AsEnumerable().Where(Function([Dr]) [Dr].Field(Of String)("CodArticulo") = CStr(grd_articulos.Rows(row).Cells("CodArticulo").Value)).Count
                            Dim cant As Decimal = CDec(grd_articulos.Rows(row).Cells("Cantidad").Value)

                            If CantSeriales > cant Then
                                ModificarSeriales(row)
                                PintarCeldasEspeciales()
                                Exit Sub
                            End If
                        End If

                        If grd_articulos.Rows(row).Cells("ArtIMEI").Value Then
                            ' The IMEI count is taken from the same SERIAL table, filtered by
                            ' article code, and compared with the new quantity in the same way.
                            Dim CantIMEI = DatosNotaCredito.Tables("SERIAL").AsEnumerable().Where(Function([Dr]) [Dr].Field(Of String)("CodArticulo") = CStr(grd_articulos.Rows(row).Cells("CodArticulo").Value)).Count
                            Dim cant As Decimal = CDec(grd_articulos.Rows(row).Cells("Cantidad").Value)

                            If CantIMEI > cant Then
                                ModificarIMEIs(row)
                                PintarCeldasEspeciales()
                                Exit Sub
                            End If
                        End If

                        If grd_articulos.Rows(row).Cells("ArtPorLotes").Value Then
                            Dim Lotes = DatosNotaCredito.Tables("LOTES").AsEnumerable().Where(Function([Dr]) [Dr].Field(Of String)("CodArticulo") = CStr(grd_articulos.Rows(row).Cells("CodArticulo").Value))
                            ' Lots are compared by summed quantity, not by row count. For example,
                            ' two lots of 2 give 4, which exceeds a new quantity of 3, so
                            ' ModificarLotes opens.
                            Dim sumLtes As Decimal = Lotes.Sum(Function(C As DataRow) C.Field(Of Decimal)("Cantidad"))
                            Dim cant As Decimal = CDec(grd_articulos.Rows(row).Cells("Cantidad").Value)

                            If sumLtes > cant Then
                                ModificarLotes(row)
                                PintarCeldasEspeciales()
                                Exit Sub
                            End If
                        End If
                    End If

                    ' Reached when there was no reduction, or when the tracked items already fit
                    ' the new quantity; the grid is repainted either way.
                    PintarCeldasEspeciales()
                ElseIf grd_articulos.Rows(row).Cells("Serial").Selected = True Then
                    ModificarSeriales(row)
                    PintarCeldasEspeciales()
                    txt_barra.Focus()
                ElseIf grd_articulos.Rows(row).Cells("Imei").Selected = True Then
                    ModificarIMEIs(row)
                    PintarCeldasEspeciales()
                    txt_barra.Focus()
                ElseIf grd_articulos.Rows(row).Cells("ArtPorLotes").Selected = True Then
                    ModificarLotes(row)
                    PintarCeldasEspeciales()
                    txt_barra.Focus()
                End If


            ElseIf Cbo_TipoNotaCredito.Text = "Financiera" Then
                Dim rowdet As Integer = grd_articulos.CurrentCell.RowIndex
                ' Either price column (local or USD) opens the same price dialog.
                If grd_articulos.Rows(rowdet).Cells("Precio").Selected = True Or grd_articulos.Rows(rowdet).Cells("PrecioUSD").Selected = True Then
                    ' A customer name must be present before a price can be changed; otherwise
                    ' focus moves to the ID field.
                    If Len(Trim(txt_nombre.Text)) = 0 Then
                        FrmMensaje_SoloAceptar.Show("Debe introducir un cliente", "Informacion del Sistema")
                        txt_cedula.Focus()
                        Exit Sub
                    End If

                    '################ INICIO ACCESOS MODULARES ################
                    Dim HasAccess As Boolean = Globales.Ws.HasAccessFRONT(Globales.Usuario, "FRONT_ModificarPrecio")
                    '################ FIN ACCESOS MODULARES ################

                    If Not HasAccess Then
                        ' Uses the same authorization pattern as the quantity edit, under the
                        ' "EDITAR PRECIO" case.
                        If Not Frm_Autorizacion.Created Then
                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                            Frm_Autorizacion.Caso = "EDITAR PRECIO"
                            Frm_Autorizacion.lbl_Permiso.Text = "EDITAR PRECIO"
                            Frm_Autorizacion.Fila = rowdet
                            Frm_Autorizacion.ShowDialog()
                        Else
                            Frm_Autorizacion.BringToFront()
                            Frm_Autorizacion.Caso = "EDITAR PRECIO"
                            Frm_Autorizacion.lbl_Permiso.Text = "EDITAR PRECIO"
                            Frm_Autorizacion.Fila = rowdet
                            Frm_Autorizacion.TopMost = True
                        End If

                        If Not Globales.Autorizado Then
                            txt_barra.Focus()
                            Exit Sub
                        Else
                            Globales.Autorizado = False
                        End If
                    Else
                        Globales.NombreAutorizado = Globales.Usuario
                    End If
                    ' The price dialog receives the net prices, the tax percentage and the
                    ' computed tax-inclusive prices, with every text box limited to 15 characters.
                    If Not Frm_CambioPrecio.Created Then
                        Frm_CambioPrecio.StartPosition = FormStartPosition.CenterScreen
                        Frm_CambioPrecio.TopMost = True
                        Frm_CambioPrecio.Text = "Ingrese Precio"
                        Frm_CambioPrecio.Txt_Precio.MaxLength = 15
                        Frm_CambioPrecio.Txt_PrecioUSD.MaxLength = 15
                        Frm_CambioPrecio.Txt_PMVP.MaxLength = 15
                        Frm_CambioPrecio.Txt_PMVP_USD.MaxLength = 15
                        Frm_CambioPrecio.Caso = "PRECIO_NOTA_CREDITO"
                        Frm_CambioPrecio.Label1.Text = grd_articulos.Rows(rowdet).Cells("Descripcion").Value
                        Frm_CambioPrecio.PorcImpuesto = grd_articulos.Rows(rowdet).Cells("PorcImpuesto").Value
                        Frm_CambioPrecio.Precio = grd_articulos.Rows(rowdet).Cells("Precio").Value
                        Frm_CambioPrecio.PrecioUsd = grd_articulos.Rows(rowdet).Cells("PrecioUSD").Value
                        ' The tax-inclusive price is price plus price times PorcImpuesto / 100.
                        ' For example, a price of 100 at 16 gives 116, and a PrecioUSD of 10 gives
                        ' 11.60.
                        Frm_CambioPrecio.PMVP = grd_articulos.Rows(rowdet).Cells("Precio").Value + (grd_articulos.Rows(rowdet).Cells("Precio").Value * (grd_articulos.Rows(rowdet).Cells("PorcImpuesto").Value / 100))
                        Frm_CambioPrecio.PMVP_USD = grd_articulos.Rows(rowdet).Cells("PrecioUSD").Value + (grd_articulos.Rows(rowdet).Cells("PrecioUSD").Value * (grd_articulos.Rows(rowdet).Cells("PorcImpuesto").Value / 100))
                        ' The displayed values are formatted to two decimals, while the numeric
                        ' properties keep the unrounded values.
                        Frm_CambioPrecio.Txt_Precio.Text = FormatNumber(grd_articulos.Rows(rowdet).Cells("Precio").Value, 2)
                        Frm_CambioPrecio.Txt_PrecioUSD.Text = FormatNumber(grd_articulos.Rows(rowdet).Cells("PrecioUSD").Value, 2)
                        Frm_CambioPrecio.Txt_PMVP.Text = FormatNumber(grd_articulos.Rows(rowdet).Cells("Precio").Value + (grd_articulos.Rows(rowdet).Cells("Precio").Value * (grd_articulos.Rows(rowdet).Cells("PorcImpuesto").Value / 100)), 2)
                        Frm_CambioPrecio.Txt_PMVP_USD.Text = FormatNumber(grd_articulos.Rows(rowdet).Cells("PrecioUSD").Value + (grd_articulos.Rows(rowdet).Cells("PrecioUSD").Value * (grd_articulos.Rows(rowdet).Cells("PorcImpuesto").Value / 100)), 2)

                        Frm_CambioPrecio.Fila = rowdet
                        Frm_CambioPrecio.Txt_Precio.SelectAll()
                        Frm_CambioPrecio.Txt_Precio.Focus()
                        ' Modal wait for the new price. The Else branch below repeats the same
                        ' setup on an already open form without waiting.
                        Frm_CambioPrecio.ShowDialog()
                    Else
                        Frm_CambioPrecio.BringToFront()
                        Frm_CambioPrecio.TopMost = True

                        Frm_CambioPrecio.TopMost = True
                        Frm_CambioPrecio.Text = "Ingrese Precio"
                        Frm_CambioPrecio.Txt_Precio.MaxLength = 15
                        Frm_CambioPrecio.Txt_PrecioUSD.MaxLength = 15
                        Frm_CambioPrecio.Txt_PMVP.MaxLength = 15
                        Frm_CambioPrecio.Txt_PMVP_USD.MaxLength = 15
                        Frm_CambioPrecio.Caso = "PRECIO_NOTA_CREDITO"
                        Frm_CambioPrecio.Label1.Text = grd_articulos.Rows(rowdet).Cells("Descripcion").Value
                        Frm_CambioPrecio.PorcImpuesto = grd_articulos.Rows(rowdet).Cells("PorcImpuesto").Value
                        Frm_CambioPrecio.Precio = grd_articulos.Rows(rowdet).Cells("Precio").Value
                        Frm_CambioPrecio.PrecioUsd = grd_articulos.Rows(rowdet).Cells("PrecioUSD").Value
                        Frm_CambioPrecio.PMVP = grd_articulos.Rows(rowdet).Cells("Precio").Value + (grd_articulos.Rows(rowdet).Cells("Precio").Value * (grd_articulos.Rows(rowdet).Cells("PorcImpuesto").Value / 100))
                        Frm_CambioPrecio.PMVP_USD = grd_articulos.Rows(rowdet).Cells("PrecioUSD").Value + (grd_articulos.Rows(rowdet).Cells("PrecioUSD").Value * (grd_articulos.Rows(rowdet).Cells("PorcImpuesto").Value / 100))
                        Frm_CambioPrecio.Txt_Precio.Text = FormatNumber(grd_articulos.Rows(rowdet).Cells("Precio").Value, 2)
                        Frm_CambioPrecio.Txt_PrecioUSD.Text = FormatNumber(grd_articulos.Rows(rowdet).Cells("PrecioUSD").Value, 2)
                        Frm_CambioPrecio.Txt_PMVP.Text = FormatNumber(grd_articulos.Rows(rowdet).Cells("Precio").Value + (grd_articulos.Rows(rowdet).Cells("Precio").Value * (grd_articulos.Rows(rowdet).Cells("PorcImpuesto").Value / 100)), 2)
                        Frm_CambioPrecio.Txt_PMVP_USD.Text = FormatNumber(grd_articulos.Rows(rowdet).Cells("PrecioUSD").Value + (grd_articulos.Rows(rowdet).Cells("PrecioUSD").Value * (grd_articulos.Rows(rowdet).Cells("PorcImpuesto").Value / 100)), 2)

                        Frm_CambioPrecio.Fila = rowdet
                        Frm_CambioPrecio.Txt_Precio.SelectAll()
                        Frm_CambioPrecio.Txt_Precio.Focus()
                    End If

                ElseIf grd_articulos.Rows(rowdet).Cells("CodRetISLR").Selected = True Then
                    ' Withholding codes can only be picked when the ISLR agent flag is set;
                    ' otherwise the selection is ignored.
                    If AgenteRetencionISLR = False Then
                        txt_barra.Focus()
                        Exit Sub
                    End If

                    ' A customer must be loaded, meaning DatosCliente has a first table with at
                    ' least one row, because the customer code is read from row 0 of it.
                    If DatosCliente.Tables.Count > 0 Then
                        If DatosCliente.Tables(0).Rows.Count = 0 Then
                            txt_barra.Focus()
                            Exit Sub
                        End If
                    Else
                        txt_barra.Focus()
                        Exit Sub
                    End If

                    ' The article's AplicaISLR flag must be true; otherwise the user is told the
                    ' article does not handle ISLR.
                    If Not grd_articulos.Rows(rowdet).Cells("AplicaISLR").Value Then
                        FrmMensaje_SoloAceptar.Show("Este Articulo no maneja ISLR ", "Informacion del Sistema")
                        txt_barra.Focus()
                        Exit Sub
                    End If

                    Frm_SelectorRetencion.StartPosition = FormStartPosition.CenterScreen
                    Frm_SelectorRetencion.Caso = "NOTA_CREDITO"
                    Frm_SelectorRetencion.TipoRetencion = "ISLR"
                    Frm_SelectorRetencion.CodCliente = DatosCliente.Tables(0).Rows(0)("CodCliente")
                    Frm_SelectorRetencion.RowSelected = rowdet
                    ' The selector opens with the row's current ISLR code prefilled and knows the
                    ' target row through RowSelected.
                    Frm_SelectorRetencion.Txt_CodRetencion.Text = grd_articulos.Rows(rowdet).Cells("CodRetISLR").Value
                    Frm_SelectorRetencion.ShowDialog()
                    ' The note is recalculated after the selector closes, whether or not the code
                    ' changed.
                    SumaNotaCredito()

                ElseIf grd_articulos.Rows(rowdet).Cells("CodRetRRMM").Selected = True Then

                    ' The municipal withholding path mirrors the ISLR path, gated by its own agent
                    ' flag.
                    If AgenteRetencionMunicipal = False Then
                        txt_barra.Focus()
                        Exit Sub
                    End If

                    ' The same loaded-customer requirement applies, since CodCliente again comes
                    ' from the first row of DatosCliente.
                    If DatosCliente.Tables.Count > 0 Then
                        If DatosCliente.Tables(0).Rows.Count = 0 Then
                            txt_barra.Focus()
                            Exit Sub
                        End If
                    Else
                        txt_barra.Focus()
                        Exit Sub
                    End If

                    ' AplicaRRMM must be true for the article; otherwise the user is told it has
                    ' no municipal withholding.
                    If Not grd_articulos.Rows(rowdet).Cells("AplicaRRMM").Value Then
                        FrmMensaje_SoloAceptar.Show("Este Articulo no maneja Retención Municipal ", "Informacion del Sistema")
                        txt_barra.Focus()
                        Exit Sub
                    End If

                    Frm_SelectorRetencion.StartPosition = FormStartPosition.CenterScreen
                    Frm_SelectorRetencion.Caso = "NOTA_CREDITO"
                    ' TipoRetencion "RRMM" makes the same selector work on the municipal code,
                    ' prefilled from the CodRetRRMM cell.
                    Frm_SelectorRetencion.TipoRetencion = "RRMM"
                    Frm_SelectorRetencion.CodCliente = DatosCliente.Tables(0).Rows(0)("CodCliente")
                    Frm_SelectorRetencion.RowSelected = rowdet
                    Frm_SelectorRetencion.Txt_CodRetencion.Text = grd_articulos.Rows(rowdet).Cells("CodRetRRMM").Value
                    Frm_SelectorRetencion.ShowDialog()
                    ' Totals are recomputed after the municipal code selection, as in the ISLR
                    ' case.
                    SumaNotaCredito()

                End If
            End If
        Catch ex As Exception
            ' Any failure in the steps above, including bad cell conversions, is reported only
            ' through this message.
            FrmMensaje_SoloAceptar.Show(ex.Message, "Informacion del Sistema")

        End Try
    End Sub

#End Region

End Class
