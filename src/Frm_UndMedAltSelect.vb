' Lets the user change the unit of measure on one line of an open sales document and reprices that
' line to match. The public fields Caso, Fila, CodArticulo and UndMedActual must be set before the
' form loads, because Load uses them to look up the article, fill the unit combo from the
' article's unit group and preselect the current unit. On accept, Guardar finds the line in the
' document form chosen by Caso and writes the new unit, its factor and prices scaled by that
' factor. When units are linked to price lists, it checks the unit's list and re-adds the line
' through the owning form's BuscarProducto under that list. The removal helpers keep the SERIAL,
' LOTES and UBICACIONES tables numbered in step with LINE.
Imports System.Windows.Forms
Imports KLK_ComponentesVisuales.UI
Public Class Frm_UndMedAltSelect
#Region "Variables"
    ''' <summary>
    ''' Row index in the calling form's article grid; its NumLineas cell is what identifies the
    ''' document line to change.
    ''' </summary>
    Public Fila As Integer
    Public CodArticulo As String = ""
    ''' <summary>
    ''' Unit id preselected in the combo, and the value the combo goes back to when a unit's price
    ''' list is rejected.
    ''' </summary>
    Public UndMedActual As String = ""
    ''' <summary>
    ''' "1" to "4" pick the document form to edit (Frm_Main, Frm_Cotizacion, Frm_NotaDeEntrega,
    ''' Frm_NotaDebito); Guardar and CambiarListaDePrecios branch on it.
    ''' </summary>
    Public Caso As String = ""
    ''' <summary>
    ''' Article lookup under the configured price list; row 0 supplies the unit group id and the
    ''' CantMayor wholesale threshold.
    ''' </summary>
    Dim DsArticulo As New DataSet
    Dim Ds_UndMed As New DataSet
    ''' <summary>
    ''' Price lists enabled for sale, loaded once in Load and used to accept or reject a unit's
    ''' linked list.
    ''' </summary>
    Dim ds_listaP As New DataSet

#End Region
#Region "Procedimientos"
    ''' <summary>
    ''' F2 and Escape act through PerformClick, so the shortcuts follow exactly the same path as the
    ''' buttons.
    ''' </summary>
    Private Sub Frm_UndMedAltSelect_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Btn_Aceptar.PerformClick()
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
        End Select
    End Sub

    Private Sub Frm_UndMedAltSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)
        ' Timer2 fires once after 100 ms and moves focus to the combo, so focus is set after the
        ' form has finished showing.
        Timer2.Enabled = True
        Timer2.Interval = 100
        Timer2.Start()

        ' LlenarCombo can close and dispose the form when the article is missing, so the sale
        ' lists loaded next may be fetched for a form that is already closing.
        LlenarCombo()

        ds_listaP = Ws.GetListasDePrecioVenta
    End Sub

    ''' <summary>
    ''' Fills Cbo_UndMed with the units of the article's unit group; the display and value members
    ''' are taken from the table's own column names.
    ''' </summary>
    Private Sub LlenarCombo()
        Try
            DsArticulo = Ws.GetArticuloConsultaPrecioByListaPrecio(CodArticulo, ConfigPOS.ListaPrecio.CodListaPrecioSap)

            If DsArticulo.Tables.Count > 0 Then
                If DsArticulo.Tables(0).Rows.Count > 0 Then
                    ' Only the first article row is used; its IDGrpUndMedida picks the set of
                    ' alternative units offered.
                    Ds_UndMed = Ws.GetUnidadesMedidaByGrupoUM(DsArticulo.Tables(0).Rows(0)("IDGrpUndMedida"))

                    Cbo_UndMed.DataSource = Ds_UndMed.Tables(0)
                    Cbo_UndMed.DisplayMember = Trim(Ds_UndMed.Tables(0).Columns("NombreUndMedida").ColumnName.ToString)
                    Cbo_UndMed.ValueMember = Trim(Ds_UndMed.Tables(0).Columns("Id_UndMd").ColumnName.ToString)
                    ' DropDownList stops free text, so SelectedValue is always one of the Id_UndMd
                    ' values or nothing.
                    Cbo_UndMed.DropDownStyle = ComboBoxStyle.DropDownList
                    ' If UndMedActual is not among the group's units, no unit ends up selected and
                    ' ValidarAceptar then refuses to accept.
                    Cbo_UndMed.SelectedValue = UndMedActual
                Else
                    FrmMensaje_SoloAceptar.Show("Artículo no encontrado", "Información del Sistema")
                    Me.Close()
                    Me.Dispose()
                End If
            Else
                FrmMensaje_SoloAceptar.Show("Artículo no encontrado", "Información del Sistema")
                Me.Close()
                Me.Dispose()
            End If
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(ex.Message, "Información del Sistema")
        End Try
    End Sub
    ''' <summary>
    ''' Runs only on a user's choice, not when code sets SelectedValue, so the revert below does not
    ''' trigger this handler again.
    ''' </summary>
    Private Sub Cbo_UndMed_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles Cbo_UndMed.SelectionChangeCommitted
        If ConfigPOS.VincularListaPreciaUndMed Then
            ' Finds the chosen unit's row by Id_UndMd; its CodListaPrecio is the price list linked
            ' to that unit.
            Dim UnidadMedidaSeleccionada As DataRow = Ds_UndMed.Tables(0).AsEnumerable.Where(Function(f) f.Field(Of String)("Id_UndMd") = Cbo_UndMed.SelectedValue.ToString).FirstOrDefault
            ' An empty code or "-1" means the unit has no linked list, and the selection is kept
            ' as it is.
            If Not String.IsNullOrEmpty(UnidadMedidaSeleccionada("CodListaPrecio")) AndAlso Not (UnidadMedidaSeleccionada("CodListaPrecio") = "-1") Then
                ' The linked list must appear among the sale lists loaded in Load; a count of zero
                ' means it is not enabled for sale.
                Dim existeLista = ds_listaP.Tables(0).AsEnumerable.Where(Function(f) f.Field(Of String)("CodigoListaPrecio") = UnidadMedidaSeleccionada("CodListaPrecio")).Count
                If (existeLista = 0) Then
                    MensajeLocal("La lista de precios relacionada a la unidad de medida seleccionada no esta marcada para la venta", 1)
                    ' Puts the combo back on the unit the line already had, so Guardar cannot
                    ' apply a unit whose list is not for sale.
                    Cbo_UndMed.SelectedValue = UndMedActual
                    Exit Sub
                End If
            Else
                Exit Sub
            End If
        Else
            Exit Sub
        End If
    End Sub

    Private Sub Btn_Aceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Aceptar.Click
        ' ValidarAceptar answers "0" when a unit is selected and "1" otherwise.
        If ValidarAceptar() = "0" Then
            Guardar()
        Else
            MensajeLocal("Debe seleccionar una lista de precio", 1)
        End If
    End Sub

    Private Function ValidarAceptar() As String
        If Cbo_UndMed.SelectedIndex > -1 Then
            Return "0"
        Else
            Return "1"
        End If
    End Function
    ''' <summary>
    ''' Applies the chosen unit to the document line: picks the price list, validates it when it
    ''' changes, rewrites the unit fields and prices, then recomputes the document totals and closes
    ''' this form.
    ''' </summary>
    Private Sub Guardar()

        Dim UndMed() As DataRow      'Declara la variable UndMeD Como una DataRow()
        Dim DocLin() As DataRow
        Dim DsApply As New DataSet
        Dim CodListaPreciosApply = ""
        Dim Row As Integer = Fila

        ' The unit id is quoted in the filter, so the match is done as a string against Id_UndMd.
        UndMed = Ds_UndMed.Tables(0).Select(String.Format("Id_UndMd='{0}'", Cbo_UndMed.SelectedValue))
        If (UndMed.Length <= 0) Then
            FrmMensaje_SoloAceptar.Show("Seleccione una unidad de medida", "Información del Sistema")
            Exit Sub
        End If

        ' The line is found by taking the NumLineas value shown in grid row Fila of the chosen
        ' form and selecting it from that form's LINE table.
        Select Case Caso
            Case "1"
                'Factura 
                DocLin = Frm_Main.DatosFactura.Tables("LINE").Select(String.Format("NumLineas='{0}'", Frm_Main.grd_articulos.Rows(Fila).Cells("NumLineas").Value))

            Case "2"
                'Cotizacion 
                DocLin = Frm_Cotizacion.DatosCotizacion.Tables("LINE").Select(String.Format("NumLineas='{0}'", Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("NumLineas").Value))

            Case "3"
                'Nota de Entrega
                DocLin = Frm_NotaDeEntrega.DatosNotaEntrega.Tables("LINE").Select(String.Format("NumLineas='{0}'", Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("NumLineas").Value))

            Case "4"
                'Nota de Debito
                DocLin = Frm_NotaDebito.DatosNotaDebito.Tables("LINE").Select(String.Format("NumLineas='{0}'", Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("NumLineas").Value))

        End Select

        ' No match means the grid row and the LINE table disagree, and nothing is changed.
        If (DocLin.Length = 0) Then
            FrmMensaje_SoloAceptar.Show("No se selecciono un registro para modificar", "Información del Sistema")
            Exit Sub
        End If

        ' With linking on and a real list code on the unit (not empty, not "-1"), the unit's list
        ' wins; otherwise the line keeps its current CodigoListaPrecio.
        If ConfigPOS.VincularListaPreciaUndMed AndAlso Not String.IsNullOrEmpty(UndMed.First()("CodListaPrecio")) AndAlso Not (UndMed.First()("CodListaPrecio") = "-1") Then
            CodListaPreciosApply = UndMed.First()("CodListaPrecio")
        Else
            CodListaPreciosApply = DocLin.First()("CodigoListaPrecio")
        End If
        ' A new price lookup is made only when the list really changes; DsApply stays empty
        ' otherwise and is only used under this same condition later.
        If ConfigPOS.VincularListaPreciaUndMed AndAlso Not (DocLin.First()("CodigoListaPrecio") = CodListaPreciosApply) Then
            DsApply = Ws.GetArticuloConsultaPrecioByListaPrecio(DocLin.First()("CodArticulo"), CodListaPreciosApply)
            If Not ValidarPrecioNuevaLista(DsApply) Then
                Exit Sub
            End If
        End If

        Select Case Caso
            Case "1"

                ' AndAlso binds tighter than OrElse, so this reads as the first ERP type, or the
                ' second ERP type with the given subtype; those store the unit's Id_UMProfit and
                ' all others store Id_UndMd.
                If ConfigPOS.TipoERP = "PROFIT" OrElse ConfigPOS.TipoERP = "SAP" AndAlso ConfigPOS.SubTipoERP = "R3" Then
                    DocLin.First()("ArtUMVenta") = UndMed.First()("Id_UMProfit")
                Else
                    DocLin.First()("ArtUMVenta") = UndMed.First()("Id_UndMd")
                End If
                DocLin.First()("ArtFactorUM") = UndMed.First()("FactorUndMd")
                ' Quantity in base units, for example Cantidad 3 with FactorUndMd 12 gives 36.
                DocLin.First()("TotalCantidadXUndMed") = DocLin.First()("Cantidad") * UndMed.First()("FactorUndMd")
                ' Prices are rebuilt from the per-base-unit _UM columns, for example Precio_UM
                ' 1.50 with factor 12 gives Precio 18.00; the same scaling is applied to the USD
                ' and unit prices.
                DocLin.First()("Precio") = DocLin.First()("Precio_UM") * DocLin.First()("ArtFactorUM")

                DocLin.First()("PrecioUSD") = (DocLin.First()("PrecioUsd_UM") * DocLin.First()("ArtFactorUM"))
                DocLin.First()("PrecioUnt") = DocLin.First()("PrecioUnt_UM") * DocLin.First()("ArtFactorUM")
                DocLin.First()("PrecioUntUSD") = (DocLin.First()("PrecioUntUSD_UM") * DocLin.First()("ArtFactorUM"))
                ' Changes are committed before a possible list change, because
                ' CambiarListaDePrecios deletes and re-adds the line.
                Frm_Main.DatosFactura.AcceptChanges()
                If ConfigPOS.VincularListaPreciaUndMed Then
                    If Not DocLin.First()("CodigoListaPrecio") = CodListaPreciosApply Then
                        ' Re-adds the line under the new list; the row values written above are
                        ' replaced by whatever BuscarProducto produces.
                        CambiarListaDePrecios(DsApply, CodListaPreciosApply, DocLin.First())
                    End If
                Else
                    ' Without linking, and only for this first document type, the wholesale list
                    ' is applied when the base quantity reaches CantMayor, for example 36 base
                    ' units against a CantMayor of 24.
                    Dim CantMayorVal As Decimal = DsArticulo.Tables(0).Rows(0)("CantMayor")
                    If CantMayorVal > 0 Then
                        ' Lines with a promotion are not moved to the wholesale list.
                        If DocLin.First()("TienePromocion") = "" Then
                            If DocLin.First()("TotalCantidadXUndMed") >= CantMayorVal Then
                                ' Repricing is skipped when the line is already on the wholesale
                                ' list.
                                If ConfigPOS.ListaPrecio.CodListaPrecioMayor <> DocLin.First()("CodigoListaPrecio") Then
                                    Frm_Main.ActualizarPreciosPorArticuloLista(DocLin.First()("CodArticulo"), ConfigPOS.ListaPrecio.CodListaPrecioMayor)
                                End If
                            End If
                        End If
                    End If
                End If

                Frm_Main.DatosFactura.AcceptChanges()

                ' Totals are recomputed after all row edits, and the barcode box is cleared and
                ' focused so scanning can continue on the calling form.
                Frm_Main.SumaFactura()
                Frm_Main.txt_barra.Text = ""
                Frm_Main.txt_barra.Focus()

            Case "2"
                ' Same steps as the first document type, without the wholesale-quantity check.
                If ConfigPOS.TipoERP = "PROFIT" OrElse ConfigPOS.TipoERP = "SAP" AndAlso ConfigPOS.SubTipoERP = "R3" Then
                    DocLin.First()("ArtUMVenta") = UndMed.First()("Id_UMProfit")
                Else
                    DocLin.First()("ArtUMVenta") = UndMed.First()("Id_UndMd")
                End If
                DocLin.First()("ArtFactorUM") = UndMed.First()("FactorUndMd")
                DocLin.First()("TotalCantidadXUndMed") = DocLin.First()("Cantidad") * UndMed.First()("FactorUndMd")
                DocLin.First()("Precio") = DocLin.First()("Precio_UM") * DocLin.First()("ArtFactorUM")
                DocLin.First()("PrecioUSD") = (DocLin.First()("PrecioUsd_UM") * DocLin.First()("ArtFactorUM"))
                DocLin.First()("PrecioUnt") = DocLin.First()("PrecioUnt_UM") * DocLin.First()("ArtFactorUM")
                DocLin.First()("PrecioUntUSD") = (DocLin.First()("PrecioUntUSD_UM") * DocLin.First()("ArtFactorUM"))
                Frm_Cotizacion.DatosCotizacion.AcceptChanges()
                If ConfigPOS.VincularListaPreciaUndMed AndAlso Not DocLin.First()("CodigoListaPrecio") = CodListaPreciosApply Then
                    CambiarListaDePrecios(DsApply, CodListaPreciosApply, DocLin.First())
                End If
                Frm_Cotizacion.DatosCotizacion.AcceptChanges()

                Frm_Cotizacion.SumaCotizacion()
                Frm_Cotizacion.txt_barra.Text = ""
                Frm_Cotizacion.txt_barra.Focus()
            Case "3"

                If ConfigPOS.TipoERP = "PROFIT" OrElse ConfigPOS.TipoERP = "SAP" AndAlso ConfigPOS.SubTipoERP = "R3" Then
                    DocLin.First()("ArtUMVenta") = UndMed.First()("Id_UMProfit")
                Else
                    DocLin.First()("ArtUMVenta") = UndMed.First()("Id_UndMd")
                End If
                DocLin.First()("ArtFactorUM") = UndMed.First()("FactorUndMd")
                DocLin.First()("TotalCantidadXUndMed") = DocLin.First()("Cantidad") * UndMed.First()("FactorUndMd")
                DocLin.First()("Precio") = DocLin.First()("Precio_UM") * DocLin.First()("ArtFactorUM")
                DocLin.First()("PrecioUSD") = (DocLin.First()("PrecioUsd_UM") * DocLin.First()("ArtFactorUM"))
                DocLin.First()("PrecioUnt") = DocLin.First()("PrecioUnt_UM") * DocLin.First()("ArtFactorUM")
                DocLin.First()("PrecioUntUSD") = (DocLin.First()("PrecioUntUSD_UM") * DocLin.First()("ArtFactorUM"))
                Frm_NotaDeEntrega.DatosNotaEntrega.AcceptChanges()
                If ConfigPOS.VincularListaPreciaUndMed AndAlso Not DocLin.First()("CodigoListaPrecio") = CodListaPreciosApply Then
                    CambiarListaDePrecios(DsApply, CodListaPreciosApply, DocLin.First())
                End If
                Frm_NotaDeEntrega.DatosNotaEntrega.AcceptChanges()

                Frm_NotaDeEntrega.SumaNotaEntrega()
                Frm_NotaDeEntrega.txt_barra.Text = ""
                Frm_NotaDeEntrega.txt_barra.Focus()
            Case "4"

                If ConfigPOS.TipoERP = "PROFIT" OrElse ConfigPOS.TipoERP = "SAP" AndAlso ConfigPOS.SubTipoERP = "R3" Then
                    DocLin.First()("ArtUMVenta") = UndMed.First()("Id_UMProfit")
                Else
                    DocLin.First()("ArtUMVenta") = UndMed.First()("Id_UndMd")
                End If
                DocLin.First()("ArtFactorUM") = UndMed.First()("FactorUndMd")
                DocLin.First()("TotalCantidadXUndMed") = DocLin.First()("Cantidad") * UndMed.First()("FactorUndMd")
                DocLin.First()("Precio") = DocLin.First()("Precio_UM") * DocLin.First()("ArtFactorUM")
                DocLin.First()("PrecioUSD") = (DocLin.First()("PrecioUsd_UM") * DocLin.First()("ArtFactorUM"))
                DocLin.First()("PrecioUnt") = DocLin.First()("PrecioUnt_UM") * DocLin.First()("ArtFactorUM")
                DocLin.First()("PrecioUntUSD") = (DocLin.First()("PrecioUntUSD_UM") * DocLin.First()("ArtFactorUM"))
                Frm_NotaDebito.DatosNotaDebito.AcceptChanges()
                If ConfigPOS.VincularListaPreciaUndMed AndAlso Not DocLin.First()("CodigoListaPrecio") = CodListaPreciosApply Then
                    CambiarListaDePrecios(DsApply, CodListaPreciosApply, DocLin.First())
                End If
                Frm_NotaDebito.DatosNotaDebito.AcceptChanges()

                Frm_NotaDebito.SumaNotaDebito()
                Frm_NotaDebito.txt_barra.Text = ""
                Frm_NotaDebito.txt_barra.Focus()
        End Select
        ' Reached only when every step above succeeded; the early exits leave the form open.
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Returns False only when the net USD price worked back from the tax-inclusive amount is zero,
    ''' which is read as the list having no price for the article. A lookup with no rows is read
    ''' the same way.
    ''' </summary>
    Private Function ValidarPrecioNuevaLista(DatosArticulos As DataSet) As Boolean
        ' Rebuilds the tax-inclusive USD amount and works back to the net price, so a list price
        ' that comes out as zero after rounding is also refused.
        Dim precioUsd As Decimal = 0
        Dim precioBs As Decimal = 0

        If DatosArticulos.Tables.Count = 0 OrElse DatosArticulos.Tables(0).Rows.Count = 0 Then
            MensajeLocal("La lista de precio seleccionada no posee precio para este articulo", 1)
            Return False
        End If
        precioUsd = DatosArticulos.Tables(0).Rows(0)("PrecioUsd")
        precioBs = FormatNumber(DatosArticulos.Tables(0).Rows(0)("PrecioUsd") * ConfigPOS.TasaCambio.TasaUsd, 2)

        ' Gross amount, for example PrecioUsd 10 with PorcImpuesto 16 gives 11.60.
        Dim MontoAModificar_IVA As Decimal = precioUsd + (precioUsd * (DatosArticulos.Tables(0).Rows(0)("PorcImpuesto") / 100))

        ' When IsRedondearMonto reports the amount needs it, the amount is passed through
        ' Picardecimales at 2 places and one cent is added.
        If (IsRedondearMonto(MontoAModificar_IVA)) Then
            MontoAModificar_IVA = Picardecimales(MontoAModificar_IVA, 2)
            MontoAModificar_IVA += 0.01D
        End If
        MontoAModificar_IVA = Picardecimales(MontoAModificar_IVA, 2)

        ' Works the net back out of the gross, for example 11.60 / 1.16 gives 10; a list price of
        ' 0 stays 0 and fails the check below.
        precioUsd = MontoAModificar_IVA / (1 + (DatosArticulos.Tables(0).Rows(0)("PorcImpuesto") / 100))
        precioBs = precioUsd * ConfigPOS.TasaCambio.TasaUsd

        If (precioUsd = 0) Then
            MensajeLocal("La lista de precio seleccionada no posee precio para este articulo", 1)
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Replaces the document line with one rebuilt by the owning form's BuscarProducto while the
    ''' global GCodListaPrecioActual points at the new list, then restores the global.
    ''' </summary>
    Private Sub CambiarListaDePrecios(ByVal DatosArticulos As DataSet, ByVal NuevaListaPrecios As String, DocRow As DataRow)
        Dim Articulo As String = ""
        Dim Serial As String = ""
        Dim Imei As String = ""
        Dim Cantidad As Decimal

        ' Saves the global list so it can be restored once the line has been re-added.
        Dim CodListaPrecioActual = GCodListaPrecioActual
        Dim UMActual As String = ""
        Dim NumLine As Integer = -1

        Select Case Caso
            Case "1"
                Articulo = DocRow("CodArticulo")
                UMActual = DocRow("ArtUMVenta")
                Serial = DocRow("Serial")
                Imei = DocRow("Imei")

                ' Measurable articles are re-added in one call, with their quantity passed through
                ' the form's Peso and MontoPeso; others are re-added once per unit of Cantidad.
                If DocRow("ArtMedible") Then
                    Cantidad = 1
                    Frm_Main.Peso = DocRow("Cantidad")
                    Frm_Main.MontoPeso = True
                Else
                    Cantidad = DocRow("Cantidad")
                    Frm_Main.Peso = 0
                    Frm_Main.MontoPeso = False
                End If

                ' BuscarProducto reads the global list, so it must be switched before the re-add
                ' loop and restored after it.
                GCodListaPrecioActual = NuevaListaPrecios

                Dim Linea As Integer = DocRow("NumLineas")
                Dim Promo As New Promociones()
                ' The promotion type is read from the new list's article data to decide how the
                ' old line is removed.
                If Promo.BuscarTipoPromocionAplicarCambioListaPrecio(DatosArticulos, Me, Me) = "05" Then
                    'Si es de tipo volume discount se re-buscan todos los productos
                    EliminarLineas(Frm_Main.DatosFactura, "NroLineaFactura", Linea)
                    ' After EliminarLineas renumbers the lines, -1 is passed to BuscarProducto
                    ' instead of a position.
                    NumLine = -1

                Else
                    NumLine = Linea - 1
                    Dim linDelete() As DataRow

                    linDelete = Frm_Main.DatosFactura.Tables("LINE").Select(String.Format("NumLineas = {0}", Linea))
                    For Each LineaBorrada In linDelete
                        Frm_Main.DatosFactura.Tables("LINE").Rows.Remove(LineaBorrada)
                    Next

                End If
                Frm_Main.DatosFactura.AcceptChanges()

                ' GRecalculoPromo stays True for the whole re-add loop and is cleared right after
                ' it.
                GRecalculoPromo = True
                ' For example Cantidad 3 makes three calls, each adding one unit of the article
                ' under the new list.
                For Index As Integer = 0 To Cantidad - 1
                    Frm_Main.BuscarProducto(Articulo, UMActual, False, 0, True, "", "", NumLine)
                Next

                GRecalculoPromo = False
                GCodListaPrecioActual = CodListaPrecioActual
                ' Peso and MontoPeso are reset so later scans on the calling form are not treated
                ' as weighed.
                Frm_Main.Peso = 0
                Frm_Main.MontoPeso = False
            Case "2"
                Articulo = DocRow("CodArticulo")
                UMActual = DocRow("ArtUMVenta")
                Serial = DocRow("Serial")
                Imei = DocRow("Imei")

                If DocRow("ArtMedible") Then
                    Cantidad = 1
                    Frm_Cotizacion.Peso = DocRow("Cantidad")
                    Frm_Cotizacion.MontoPeso = True
                Else
                    Cantidad = DocRow("Cantidad")
                    Frm_Cotizacion.Peso = 0
                    Frm_Cotizacion.MontoPeso = False
                End If

                GCodListaPrecioActual = NuevaListaPrecios

                Dim Linea As Integer = DocRow("NumLineas")
                Dim Promo As New Promociones()
                If Promo.BuscarTipoPromocionAplicarCambioListaPrecio(DatosArticulos, Me, Me) = "05" Then
                    'Si es de tipo volume discount se re-buscan todos los productos
                    EliminarLineas(Frm_Cotizacion.DatosCotizacion, "NroLineaFactura", Linea)
                    NumLine = -1
                Else
                    NumLine = Linea - 1
                    Dim linDelete() As DataRow

                    linDelete = Frm_Cotizacion.DatosCotizacion.Tables("LINE").Select(String.Format("NumLineas = {0}", Linea))
                    For Each LineaBorrada In linDelete
                        Frm_Cotizacion.DatosCotizacion.Tables("LINE").Rows.Remove(LineaBorrada)
                    Next
                End If

                Frm_Cotizacion.DatosCotizacion.AcceptChanges()
                GRecalculoPromo = True
                For Index As Integer = 0 To Cantidad - 1
                    ' The quotation form's BuscarProducto takes fewer arguments; the position is
                    ' passed last.
                    Frm_Cotizacion.BuscarProducto(Articulo, UMActual, False, 0, NumLine)
                Next
                GRecalculoPromo = False
                GCodListaPrecioActual = CodListaPrecioActual
                Frm_Cotizacion.Peso = 0
                Frm_Cotizacion.MontoPeso = False
            Case "3"
                Articulo = DocRow("CodArticulo")
                UMActual = DocRow("ArtUMVenta")
                Serial = DocRow("Serial")
                Imei = DocRow("Imei")

                If DocRow("ArtMedible") Then
                    Cantidad = 1
                    Frm_NotaDeEntrega.Peso = DocRow("Cantidad")
                    Frm_NotaDeEntrega.MontoPeso = True
                Else
                    Cantidad = DocRow("Cantidad")
                    Frm_NotaDeEntrega.Peso = 0
                    Frm_NotaDeEntrega.MontoPeso = False
                End If

                GCodListaPrecioActual = NuevaListaPrecios
                Dim Linea As Integer = DocRow("NumLineas")
                Dim Promo As New Promociones()
                If Promo.BuscarTipoPromocionAplicarCambioListaPrecio(DatosArticulos, Me, Me) = "05" Then
                    'Si es de tipo volume discount se re-buscan todos los productos
                    EliminarLineas(Frm_NotaDeEntrega.DatosNotaEntrega, "NroLineaFactura", Linea)
                    NumLine = -1
                Else
                    NumLine = Linea - 1
                    Dim linDelete() As DataRow

                    linDelete = Frm_NotaDeEntrega.DatosNotaEntrega.Tables("LINE").Select(String.Format("NumLineas = {0}", Linea))
                    For Each LineaBorrada In linDelete
                        Frm_NotaDeEntrega.DatosNotaEntrega.Tables("LINE").Rows.Remove(LineaBorrada)
                    Next
                End If


                Frm_NotaDeEntrega.DatosNotaEntrega.AcceptChanges()
                GRecalculoPromo = True
                For Index As Integer = 0 To Cantidad - 1
                    ' Serial and Imei read from the old line are passed on to the delivery note's
                    ' BuscarProducto.
                    Frm_NotaDeEntrega.BuscarProducto(Articulo, UMActual, False, 0, Serial, Imei, NumLine)
                Next
                GRecalculoPromo = False
                GCodListaPrecioActual = CodListaPrecioActual
                Frm_NotaDeEntrega.Peso = 0
                Frm_NotaDeEntrega.MontoPeso = False
            Case "4"
                Articulo = DocRow("CodArticulo")
                UMActual = DocRow("ArtUMVenta")
                Serial = DocRow("Serial")
                Imei = DocRow("Imei")

                If DocRow("ArtMedible") Then
                    Cantidad = 1
                    Frm_NotaDebito.Peso = DocRow("Cantidad")
                    Frm_NotaDebito.MontoPeso = True
                Else
                    Cantidad = DocRow("Cantidad")
                    Frm_NotaDebito.Peso = 0
                    Frm_NotaDebito.MontoPeso = False
                End If

                ' This document type does not check for promotions; it always removes only the
                ' LINE rows and keeps the old position.
                GCodListaPrecioActual = NuevaListaPrecios
                Dim Linea As Integer = DocRow("NumLineas")
                NumLine = Linea - 1
                'Borra toda la linea, así el código ya lo tenemos
                Dim linDelete() As DataRow
                linDelete = Frm_NotaDebito.DatosNotaDebito.Tables("LINE").Select(String.Format("NumLineas = {0}", Linea))
                For Each LineaBorrada In linDelete
                    Frm_NotaDebito.DatosNotaDebito.Tables("LINE").Rows.Remove(LineaBorrada)
                Next
                Frm_NotaDebito.DatosNotaDebito.AcceptChanges()

                GRecalculoPromo = True
                For Index As Integer = 0 To Cantidad - 1
                    Frm_NotaDebito.BuscarProducto(Articulo, UMActual, False, 0, True, Serial, Imei, NumLine)
                Next
                GRecalculoPromo = False
                GCodListaPrecioActual = CodListaPrecioActual
                Frm_NotaDebito.Peso = 0
                Frm_NotaDebito.MontoPeso = False
        End Select
    End Sub

    ''' <summary>
    ''' Removes one document line together with its rows in SERIAL, LOTES and UBICACIONES, then
    ''' renumbers everything so lines stay consecutive from 1.
    ''' </summary>
    Private Sub EliminarLineas(ByRef DatosDocumento As DataSet, DocLineColumn As String, lineaAEliminar As Integer)

        ' LINE is handled last, so the child rows are removed while the line number is still the
        ' one being searched for.
        Dim TablasRef As String() = {"SERIAL", "LOTES", "UBICACIONES", "LINE"}
        For Each tableName As String In TablasRef
            Dim tabla As DataTable = DatosDocumento.Tables(tableName)
            Dim rows As List(Of DataRow)
            If tableName = "LINE" Then
                ' LINE rows are matched on NumLineas, while the child tables are matched on the
                ' column the caller names.
                rows = tabla.AsEnumerable().Where(
                    Function(row)
                        Return row.Field(Of Integer)("NumLineas") = lineaAEliminar
                    End Function).ToList()
            Else
                rows = tabla.AsEnumerable().Where(
                    Function(row)
                        Return row.Field(Of Integer)(DocLineColumn) = lineaAEliminar
                    End Function).ToList()
            End If

            ' The matches are collected into a list first, because rows cannot be removed from a
            ' table while it is being enumerated.
            For Each row As DataRow In rows
                tabla.Rows.Remove(row)
            Next
        Next

        ReindexarLineas(DatosDocumento, DocLineColumn)
    End Sub

    Private Sub ReindexarLineas(ByRef DatosDocumento As DataSet, DocLineColumn As String)

        Dim ReordIndex As Integer = 1
        For Each lineaDatos As DataRow In DatosDocumento.Tables("LINE").AsEnumerable.Where(Function(r) r.RowState <> DataRowState.Deleted)
            ' The old number is kept so the children can still be found after NumLineas has been
            ' overwritten.
            Dim ViejaLinea As Integer = lineaDatos("NumLineas")

            lineaDatos("NumLineas") = ReordIndex
            DatosDocumento.Tables("SERIAL").AsEnumerable.Where(Function(r) CInt(r(DocLineColumn)) = ViejaLinea).ToList.ForEach(Sub(r) r(DocLineColumn) = ReordIndex)
            DatosDocumento.Tables("LOTES").AsEnumerable.Where(Function(r) CInt(r(DocLineColumn)) = ViejaLinea).ToList.ForEach(Sub(r) r(DocLineColumn) = ReordIndex)
            DatosDocumento.Tables("UBICACIONES").AsEnumerable.Where(Function(r) CInt(r(DocLineColumn)) = ViejaLinea).ToList.ForEach(Sub(r) r(DocLineColumn) = ReordIndex)
            ReordIndex += 1
        Next

        ' Each child table then gets its own NroLinea renumbered from 1, apart from the line link.
        ReindexarTabla(DatosDocumento.Tables("SERIAL"), "NroLinea")
        ReindexarTabla(DatosDocumento.Tables("LOTES"), "NroLinea")
        ReindexarTabla(DatosDocumento.Tables("UBICACIONES"), "NroLinea")

    End Sub

    ''' <summary>
    ''' Numbers lineColumn 1, 2, 3 in table order, skipping rows marked Deleted; an empty table is
    ''' left as it is.
    ''' </summary>
    Private Sub ReindexarTabla(dt As DataTable, lineColumn As String)
        If dt.Rows.Count > 0 Then
            Dim indexSeriales As Integer = 1
            For Each line As DataRow In dt.AsEnumerable.Where(Function(r) r.RowState <> DataRowState.Deleted)
                line(lineColumn) = indexSeriales
                indexSeriales += 1
            Next
        End If
    End Sub

    ''' <summary>
    ''' Closes without changing the document line.
    ''' </summary>
    Private Sub Btn_Cancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Shows an in-form banner: type 1 is red and hides after 10 seconds, type 2 is green and hides
    ''' after 5; any other type shows nothing.
    ''' </summary>
    Friend Sub MensajeLocal(ByVal Mensaje As String, ByVal Tipo As Integer)

        Select Case Tipo
            Case 1 'Error
                Me.Mensaje.Visible = True
                Me.Mensaje.BackColor = System.Drawing.Color.Red
                Etiqueta.Text = Mensaje
                Etiqueta.ForeColor = System.Drawing.Color.White
                Timer1.Enabled = True
                Timer1.Interval = 10000
                Timer1.Start()
            Case 2 'Correcto
                Me.Mensaje.Visible = True
                Me.Mensaje.BackColor = System.Drawing.Color.Green
                Etiqueta.Text = Mensaje
                Etiqueta.ForeColor = System.Drawing.Color.White
                Timer1.Enabled = True
                Timer1.Interval = 5000
                Timer1.Start()
        End Select
    End Sub

    ''' <summary>
    ''' One-shot: hides the banner and stops, so the next message restarts the timer.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Mensaje.Visible = False
        Timer1.Stop()
    End Sub

    ''' <summary>
    ''' One-shot focus timer started in Load; stopping it first keeps it from firing again.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Timer2.Stop()
        Me.Select()
        Cbo_UndMed.Focus()
    End Sub
#End Region
End Class
