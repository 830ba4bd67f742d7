' Lets the cashier pick one or more pending delivery notes for this register and opening and turns
' them into the invoice being edited on Frm_Main. On load, the header grid is filled from the web
' service. Each selection change reloads the detail grid for the current row. Saving first
' validates the checked rows, then runs CargarNotaEntregaAFacturaSeleccionadas. That routine
' builds DatosFactura by merging each note's lines, serials, lots and locations, reprices the
' lines, and then copies the result into Frm_Main and closes this form. The four DataSet fields
' are shared between the loader, the repricing routines and Existe, which all read DatosFactura
' and DatosArticulosFactura as they stand at the time of the call.
Imports KLK_ComponentesVisuales.UI
Public Class Frm_CargarNotaDeEntrega
    ''' <summary>
    ''' Pending delivery note headers, bound to Grd_Facturas. Buscar filters a DataView over this
    ''' table, while validation and loading always read the full table.
    ''' </summary>
    Dim DatosNotaEntregaHDR As New DataSet
    ''' <summary>
    ''' Detail lines of the delivery note under the current header row, replaced on every selection
    ''' change.
    ''' </summary>
    Dim DatosNotaEntregaLinea As New DataSet
    ''' <summary>
    ''' Invoice being assembled. Existe and both repricing routines read its LINE table, so they
    ''' only give meaningful results while a load is in progress.
    ''' </summary>
    Dim DatosFactura As New DataSet
    ''' <summary>
    ''' Tables of the note currently being merged, replaced on every pass of the loader loop. After
    ''' the per-note tables are removed, its DatosArticulos and DatosArticulosCombo tables are what
    ''' ActualizarPreciosFacturaEnEsperaPorCambioPrecio prices from.
    ''' </summary>
    Dim DatosArticulosFactura As New DataSet

    ''' <summary>
    ''' Keyboard shortcuts route through the buttons' PerformClick, so F2 goes through the same
    ''' validation as a click on save, while F4 and Escape both cancel.
    ''' </summary>
    Private Sub Frm_CargarNotaDeEntrega_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F2 : Btn_guardar.PerformClick() 'Confirmar pedido
            Case Keys.F4 : Btn_Cancelar.PerformClick()
            Case Keys.Escape : Btn_Cancelar.PerformClick() 'Cancelar
        End Select
    End Sub

    Private Sub Frm_CargarNotaDeEntrega_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)
        FormatearGrid(Grd_Facturas)
        FormatearGrid(grd_linea)
        ' Only notes for the current register and opening are listed.
        DatosNotaEntregaHDR = Ws.GetNotaDeEntregaPorFacturar(ConfigCaja.CodCaja, CodApertura)
        ' Empty keys give a detail table whose columns are already bound before any row is
        ' selected. DarformatoLinea, called next, looks columns up by name and would throw if they
        ' were absent.
        DatosNotaEntregaLinea = Ws.GetNotaDeEntregaPorFacturarDetalle("", "", "")
        Grd_Facturas.DataSource = DatosNotaEntregaHDR.Tables(0)
        grd_linea.DataSource = DatosNotaEntregaLinea.Tables(0)

        Darformato()
        DarformatoLinea()
        ' Timer1 then moves the focus to the filter box once the form is shown.
        Grd_Facturas.Select()
        Timer1.Enabled = True
        Timer1.Start()
    End Sub

    ''' <summary>
    ''' Hides and locks every header column, then reopens only the ones the user sees. Of those,
    ''' only Checked stays editable. Buscar calls this again after rebinding, because a new
    ''' DataSource regenerates the columns.
    ''' </summary>
    Private Sub Darformato()

        For Each c As DataGridViewColumn In Grd_Facturas.Columns
            c.Visible = False
            c.ReadOnly = True
        Next

        ' Checked is the tick box the user marks. Validation and loading select notes by this
        ' column, not by grid selection.
        Grd_Facturas.Columns("Checked").ReadOnly = False
        Grd_Facturas.Columns("Checked").Visible = True
        Grd_Facturas.Columns("NumTicketFiscal").Visible = True
        Grd_Facturas.Columns("FechaFactura").Visible = True
        Grd_Facturas.Columns("Rif").Visible = True
        Grd_Facturas.Columns("NomCliente").Visible = True
        Grd_Facturas.Columns("NomCaja").Visible = True

        Grd_Facturas.Columns("Checked").HeaderText = "Sel."
        Grd_Facturas.Columns("NumFactura").HeaderText = "Nro. factura"
        Grd_Facturas.Columns("NumTicketFiscal").HeaderText = "Nro. factura"
        Grd_Facturas.Columns("FechaFactura").HeaderText = "Fecha"
        Grd_Facturas.Columns("Rif").HeaderText = "Rif"
        Grd_Facturas.Columns("NomCliente").HeaderText = "Nombre cliente"

        Grd_Facturas.Columns("Total").HeaderText = "Total"
        Grd_Facturas.Columns("NomCaja").HeaderText = "Caja"

        ' N2 shows two decimals with group separators, so 1234.5 displays as 1,234.50 under an
        ' invariant-style culture.
        Grd_Facturas.Columns("Total").DefaultCellStyle.Format = "N2"

        Grd_Facturas.Columns("NumFactura").Width = 100
        Grd_Facturas.Columns("FechaFactura").Width = 100
        Grd_Facturas.Columns("Rif").Width = 100
        Grd_Facturas.Columns("NomCliente").AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Grd_Facturas.Columns("Total").Width = 180
        Grd_Facturas.Columns("NomCaja").Width = 100

        Grd_Facturas.Columns("NumFactura").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_Facturas.Columns("FechaFactura").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_Facturas.Columns("Rif").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_Facturas.Columns("NomCliente").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_Facturas.Columns("Total").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight

    End Sub

    ''' <summary>
    ''' Same pattern for the detail grid: hide all columns, show four, then set headers, order,
    ''' alignment, widths and formats. It runs after every rebinding in SelectionChanged.
    ''' </summary>
    Private Sub DarformatoLinea()

        For f = 0 To grd_linea.Columns.Count - 1
            grd_linea.Columns(f).Visible = False
        Next

        grd_linea.Columns("CodBarra").Visible = True
        grd_linea.Columns("Descripcion").Visible = True
        grd_linea.Columns("Cantidad").Visible = True
        grd_linea.Columns("CodArticulo").Visible = True


        grd_linea.Columns("CodBarra").HeaderText = "Cód. Barra"
        grd_linea.Columns("CodArticulo").HeaderText = "Código SAP"
        grd_linea.Columns("Descripcion").HeaderText = "Descripción"
        grd_linea.Columns("Cantidad").HeaderText = "Cantidad"
        grd_linea.Columns("Precio").HeaderText = "Precio"
        grd_linea.Columns("TotalLinea").HeaderText = "SubTotal"
        grd_linea.Columns("MontoImpuesto").HeaderText = "Monto Impuesto"
        grd_linea.Columns("PorcImpuesto").HeaderText = "% Impuesto"


        ' DisplayIndex changes only the visual order. Columns are still addressed by name
        ' everywhere else.
        grd_linea.Columns("CodArticulo").DisplayIndex = 1
        grd_linea.Columns("CodBarra").DisplayIndex = 2
        grd_linea.Columns("Descripcion").DisplayIndex = 3
        grd_linea.Columns("Cantidad").DisplayIndex = 4
        grd_linea.Columns("Precio").DisplayIndex = 5
        grd_linea.Columns("PorcImpuesto").DisplayIndex = 6
        grd_linea.Columns("MontoImpuesto").DisplayIndex = 7
        grd_linea.Columns("TotalLinea").DisplayIndex = 8

        grd_linea.Columns("Descripcion").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopLeft
        grd_linea.Columns("Cantidad").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopLeft
        grd_linea.Columns("Precio").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopLeft
        grd_linea.Columns("TotalLinea").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopLeft
        grd_linea.Columns("CodBarra").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopLeft
        grd_linea.Columns("CodArticulo").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopLeft
        grd_linea.Columns("MontoImpuesto").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopLeft
        grd_linea.Columns("PorcImpuesto").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopLeft


        grd_linea.Columns("CodBarra").Width = 100
        grd_linea.Columns("Descripcion").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        grd_linea.Columns("Cantidad").Width = 80
        grd_linea.Columns("Precio").Width = 120
        grd_linea.Columns("CodArticulo").Width = 100
        grd_linea.Columns("MontoImpuesto").Width = 120
        grd_linea.Columns("PorcImpuesto").Width = 120

        grd_linea.Columns("CodBarra").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        grd_linea.Columns("Descripcion").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        grd_linea.Columns("Cantidad").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        grd_linea.Columns("Precio").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        grd_linea.Columns("TotalLinea").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        grd_linea.Columns("CodArticulo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        grd_linea.Columns("MontoImpuesto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        grd_linea.Columns("PorcImpuesto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight

        ' Quantity decimals come from configuration. With NumDecimalesCantidad = 3 the format is
        ' N3, and 2.5 displays as 2.500.
        grd_linea.Columns("Cantidad").DefaultCellStyle.Format = String.Format("N{0}", ConfigPOS.Interfaces.NumDecimalesCantidad)
        grd_linea.Columns("Precio").DefaultCellStyle.Format = "N2"
        grd_linea.Columns("TotalLinea").DefaultCellStyle.Format = "N2"
        grd_linea.Columns("MontoDescuento").DefaultCellStyle.Format = "N2"
        grd_linea.Columns("MontoImpuesto").DefaultCellStyle.Format = "N2"
        grd_linea.Columns("PorcImpuesto").DefaultCellStyle.Format = "N2"

    End Sub

    ''' <summary>
    ''' Requires some grid row to be selected, but the notes actually loaded are the ones with
    ''' Checked ticked, which ValidarRegistrosSeleccionados checks next.
    ''' </summary>
    Private Sub Btn_guardar_Click(sender As Object, e As EventArgs) Handles Btn_guardar.Click
        If Grd_Facturas.SelectedRows.Count > 0 Then
            If Not ValidarRegistrosSeleccionados() Then Exit Sub
            CargarNotaEntregaAFacturaSeleccionadas()
        Else
            MessageBox.Show("Seleccione una fila antes de continuar.")
        End If
    End Sub

    ''' <summary>
    ''' Returns False after showing a message when no note is checked, or when the checked notes
    ''' span more than one CodCliente. Only then does loading start.
    ''' </summary>
    Private Function ValidarRegistrosSeleccionados() As Boolean
        Dim drNotasSeleccionadas As DataRow()
        ' Reads the full header table, so rows hidden by the current filter still count if they
        ' are checked.
        drNotasSeleccionadas = DatosNotaEntregaHDR.Tables(0).AsEnumerable().Where(Function(c) c.Field(Of Boolean)("Checked")).ToArray()

        If drNotasSeleccionadas.Length = 0 Then
            MsgBox("Debe seleccionar al menos un registro.", MsgBoxStyle.Exclamation, "Información del Sistema")
            Return False
        End If

        ' Distinct client codes among the checked notes. For example, two notes for one client
        ' plus one for another give two codes and are refused.
        Dim codigosDeCliente = From r In drNotasSeleccionadas.AsEnumerable() Select r.Field(Of String)("CodCliente") Distinct

        If codigosDeCliente.Count() > 1 Then
            MsgBox("Solo puede seleccionar registros que pertenezcan al mismo código de cliente.", MsgBoxStyle.Exclamation, "Información del Sistema")
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Reset Frm_Main, build the merged invoice note by note, stamp the header with the base
    ''' document numbers, then push everything into Frm_Main and close. Any exception anywhere in
    ''' the routine is shown as a message by the outer Catch.
    ''' </summary>
    Private Sub CargarNotaEntregaAFacturaSeleccionadas()
        Try
            'Reiniciar estructura de factura en edición
            Frm_Main.Reiniciar()

            'Vaciar lista de factura en memoria, para mantenerla sincronizada con las acciones del usuario
            Globales.DatosDocRecuperado.Clear()

            'Obtiene las tablas de la factura en edición y elimina las tablas no empleadas en la FrmPrincipal
            DatosFactura = Ws.GetTablasNotaDeEntregaPorFacturar("XXXXXXX", "XXXXXXX", "XXXXXXX")
            ' The combined DatosFactura keeps only the per-document tables. The article price
            ' tables are read later from each note's own DatosArticulosFactura.
            DatosFactura.Tables.Remove(DatosFactura.Tables("DatosArticulos"))
            DatosFactura.Tables.Remove(DatosFactura.Tables("DatosArticulosCombo"))
            DatosFactura.AcceptChanges()

            Dim drNotasSeleccionadas As DataRow()
            Dim drNotaDeEntrega As DataRow
            Dim NumeroDocumentoBase As String = ""
            Dim NumeroDocumentoBaseTicketFiscal As String = ""
            Dim NumeroDocumentoBaseNroControl As String = ""
            Dim drLote As DataRow, drSerial As DataRow, drDestino As DataRow
            ' Same Checked filter as ValidarRegistrosSeleccionados, so the validated set and the
            ' loaded set match.
            drNotasSeleccionadas = DatosNotaEntregaHDR.Tables(0).AsEnumerable().Where(Function(c) c.Field(Of Boolean)("Checked")).ToArray()
            For Each drNotaDeEntrega In drNotasSeleccionadas
                'Obtiene las tablas de la factura en origen (albarán de entrega)
                DatosArticulosFactura = Ws.GetTablasNotaDeEntregaPorFacturar(CStr(drNotaDeEntrega("NumFactura")), CStr(drNotaDeEntrega("CodCaja")), CStr(drNotaDeEntrega("CodApertura")))
                'Ingresa los datos de la cabecera
                If DatosFactura.Tables("HDR").Rows.Count() = 0 Then
                    ' Only the first checked note supplies the header. Later notes add lines but
                    ' leave the header untouched. The exchange rates are overwritten with the
                    ' current configured rates rather than kept from the note.
                    DatosFactura.Tables("HDR").ImportRow(DatosArticulosFactura.Tables("HDR").Rows(0))
                    DatosFactura.Tables("HDR").Rows(0).Item("TasaUSD") = ConfigPOS.TasaCambio.TasaUsd
                    DatosFactura.Tables("HDR").Rows(0).Item("TasaEUR") = ConfigPOS.TasaCambio.TasaEuro
                    DatosFactura.Tables("HDR").Rows(0).Item("TasaCOP") = ConfigPOS.TasaCambio.TasaPesos
                End If

                ' Each source line is either appended as a new line or merged into an existing
                ' line with the same article, warehouse, combo, price list and unit.
                ' VerificaAgregarNuevaLinea decides which.
                For Each DrArticulo As DataRow In DatosArticulosFactura.Tables("LINE").Rows

                    If VerificaAgregarNuevaLinea(DrArticulo) Then
                        ' With a FormaLibre printer and the delivery-note checkbox off, the line
                        ' count is capped by CantidadArticulosFormaLibre. On reaching the cap, the
                        ' whole load stops before anything is copied to Frm_Main.
                        If UCase(ConfigCaja.ModeloImpresora) = UCase("FormaLibre") And Frm_Main.Chk_NotaEntrega.Checked = False Then
                            If DatosFactura.Tables("LINE").Rows.Count >= ConfigPOS.CantidadArticulosFormaLibre Then
                                FrmMensaje_SoloAceptar.Show("Ha alcanzado el limite de artículos para el modelo de impresora actual", "Información de sistema")
                                Exit Sub
                            End If
                        End If

                        ' Source lines carry the number of the note they came from. They are
                        ' relabelled with the invoice number currently shown on Frm_Main.
                        DrArticulo.Item("NumFactura") = Frm_Main.Lbl_NroFactura.Text

                        ' Serials are matched by the source line number in NumLineas. They must be
                        ' read before the renumbering further down, or the match would use the new
                        ' number.
                        Dim drArticuloOrigenSerial = DatosArticulosFactura.Tables("SERIAL").Select(String.Format("CodArticulo='{0}' and NroLineaFactura = {1}", DrArticulo.Item("CodArticulo"), DrArticulo.Item("NumLineas")))
                        If drArticuloOrigenSerial.Count > 0 Then
                            For Each drSerial In drArticuloOrigenSerial
                                drSerial("NroLinea") = (DatosFactura.Tables("SERIAL").Rows.Count + 1)
                                drSerial("NroLineaFactura") = (DatosFactura.Tables("LINE").Rows.Count + 1)
                                drSerial("NroLineaSerial") = (DatosFactura.Tables("SERIAL").Select(String.Format("CodArticulo='{0}' and NroLineaFactura = {1}", DrArticulo.Item("CodArticulo"), drSerial("NroLineaFactura"))).Count + 1)
                                DatosFactura.Tables("SERIAL").ImportRow(drSerial)
                                DatosFactura.Tables("SERIAL").AcceptChanges()
                            Next
                        End If

                        ' Lots follow the same source-line matching as serials, but rows with the
                        ' same lot on the target line are summed instead of duplicated.
                        Dim drArticuloLote = DatosArticulosFactura.Tables("LOTES").Select(String.Format("CodArticulo='{0}' and NroLineaFactura = {1}", DrArticulo.Item("CodArticulo"), DrArticulo.Item("NumLineas")))
                        If drArticuloLote.Count > 0 Then
                            For Each drLote In drArticuloLote
                                ' A lot already present on this new line absorbs the quantity. Only
                                ' lots not yet present there get a new row with new numbers.
                                Dim dr = DatosFactura.Tables("LOTES").Select(String.Format("Lote='{0}' and CodArticulo='{1}' and NroLineaFactura = {2}", drLote("Lote"), DrArticulo.Item("CodArticulo"), DatosFactura.Tables("LINE").Rows.Count + 1))
                                If dr.Length > 0 Then
                                    ' For example, a lot already on the line with Cantidad 4 and
                                    ' an incoming row of 2 for the same lot leave one row with 6.
                                    ' The incoming row is not imported.
                                    dr.First()("Cantidad") += drLote("Cantidad")
                                    dr.First()("CantidadXUndMed") += drLote("CantidadXUndMed")
                                Else
                                    ' NroLinea numbers rows across the whole LOTES table, while
                                    ' NroLineaLote numbers them within one article line.
                                    drLote("NroLinea") = (DatosFactura.Tables("LOTES").Rows.Count + 1)
                                    drLote("NroLineaFactura") = (DatosFactura.Tables("LINE").Rows.Count + 1)
                                    drLote("NroLineaLote") = (DatosFactura.Tables("LOTES").Select(String.Format("CodArticulo='{0}' and NroLineaFactura = {1}", DrArticulo.Item("CodArticulo"), drLote("NroLineaFactura"))).Count + 1)
                                    DatosFactura.Tables("LOTES").ImportRow(drLote)
                                End If
                                DatosFactura.Tables("LOTES").AcceptChanges()
                            Next
                        End If

                        ' Locations follow the same rules as lots, keyed by CodUbicacion instead
                        ' of Lote.
                        Dim drArticuloUbicacion = DatosArticulosFactura.Tables("UBICACIONES").Select(String.Format("CodArticulo='{0}' and NroLineaFactura = {1}", DrArticulo.Item("CodArticulo"), DrArticulo.Item("NumLineas")))
                        If drArticuloUbicacion.Count > 0 Then
                            For Each drDestino In drArticuloUbicacion
                                ' Locations are matched by bin on this new line, the way lots are
                                ' matched by lot.
                                Dim dr = DatosFactura.Tables("UBICACIONES").Select(String.Format("CodUbicacion='{0}' and CodArticulo='{1}' and NroLineaFactura = {2}", drDestino("CodUbicacion"), DrArticulo.Item("CodArticulo"), DatosFactura.Tables("LINE").Rows.Count + 1))
                                If dr.Length > 0 Then
                                    dr.First()("Cantidad") += drDestino("Cantidad")
                                    dr.First()("CantidadXUndMed") += drDestino("CantidadXUndMed")
                                Else
                                    drDestino("NroLinea") = (DatosFactura.Tables("UBICACIONES").Rows.Count + 1)
                                    drDestino("NroLineaFactura") = (DatosFactura.Tables("LINE").Rows.Count + 1)
                                    drDestino("NroLineaUbic") = (DatosFactura.Tables("UBICACIONES").Select(String.Format("CodArticulo='{0}' and NroLineaFactura = {1}", DrArticulo.Item("CodArticulo"), drDestino("NroLineaFactura"))).Count + 1)
                                    DatosFactura.Tables("UBICACIONES").ImportRow(drDestino)
                                End If
                                DatosFactura.Tables("UBICACIONES").AcceptChanges()
                            Next
                        End If

                        ' Renumbers the line to its position in the combined invoice. This has to
                        ' come after the serial, lot and location lookups, which still needed the
                        ' old source number.
                        DrArticulo.Item("NumLineas") = (DatosFactura.Tables("LINE").Rows.Count + 1)
                        DatosFactura.Tables("LINE").ImportRow(DrArticulo)
                    Else
                        'Solo puede existir una instancia del mismo artículo, almacén, unidad de medida, y combo; por lo tanto, actualiza la cantidad
                        Dim drExistente = DatosFactura.Tables("LINE").Select(String.Format("CodArticulo = '{0}' And CodigoAlmacen = '{1}' and CodCombo = '{2}' and CodigoListaPrecio = '{3}' and ArtUMVenta = '{4}' ", DrArticulo.Item("CodArticulo"), DrArticulo.Item("CodigoAlmacen"), DrArticulo.Item("CodCombo"), DrArticulo.Item("CodigoListaPrecio"), DrArticulo.Item("ArtUMVenta")))
                        If drExistente.Length > 0 Then
                            ' Adds the incoming quantity and then recomputes the unit total from
                            ' the new quantity. For example, 3 + 2 = 5 with ArtFactorUM 12 gives
                            ' TotalCantidadXUndMed 60.
                            drExistente.First()("Cantidad") += DrArticulo.Item("Cantidad")
                            drExistente.First()("TotalCantidadXUndMed") = drExistente.First()("Cantidad") * drExistente.First().Item("ArtFactorUM")

                            ' si es serial o con numero de lote
                            Dim drArticuloOrigenSerial = DatosArticulosFactura.Tables("SERIAL").Select(String.Format("CodArticulo='{0}' and NroLineaFactura = {1}", DrArticulo.Item("CodArticulo"), DrArticulo.Item("NumLineas")))
                            If drArticuloOrigenSerial.Count > 0 Then
                                For Each drSerial In drArticuloOrigenSerial
                                    drSerial("NroLinea") = (DatosFactura.Tables("SERIAL").Rows.Count + 1)
                                    ' When merging, serials, lots and locations attach to the
                                    ' existing line's number instead of to a new one.
                                    drSerial("NroLineaFactura") = drExistente.First()("NumLineas")
                                    drSerial("NroLineaSerial") = (DatosFactura.Tables("SERIAL").Select(String.Format("CodArticulo='{0}' and NroLineaFactura = {1}", DrArticulo.Item("CodArticulo"), drSerial("NroLineaFactura")))).Count + 1
                                    DatosFactura.Tables("SERIAL").ImportRow(drSerial)
                                    DatosFactura.Tables("SERIAL").AcceptChanges()
                                Next
                            End If
                            Dim drArticuloLote = DatosArticulosFactura.Tables("LOTES").Select(String.Format("CodArticulo='{0}' and NroLineaFactura = {1}", DrArticulo.Item("CodArticulo"), DrArticulo.Item("NumLineas")))
                            If drArticuloLote.Count > 0 Then
                                For Each drLote In drArticuloLote
                                    ' Lots are matched on the existing line's number, so a lot
                                    ' delivered in two notes ends up as one row with the summed
                                    ' quantity.
                                    Dim dr = DatosFactura.Tables("LOTES").Select(String.Format("Lote='{0}' and CodArticulo='{1}' and NroLineaFactura = {2}", drLote("Lote"), DrArticulo.Item("CodArticulo"), drExistente.First()("NumLineas")))
                                    If dr.Length > 0 Then
                                        dr.First()("Cantidad") += drLote("Cantidad")
                                        dr.First()("CantidadXUndMed") += drLote("CantidadXUndMed")
                                    Else
                                        drLote("NroLinea") = (DatosFactura.Tables("LOTES").Rows.Count + 1)
                                        drLote("NroLineaFactura") = drExistente.First()("NumLineas")
                                        drLote("NroLineaLote") = (DatosFactura.Tables("LOTES").Select(String.Format("CodArticulo='{0}' and NroLineaFactura = {1}", DrArticulo.Item("CodArticulo"), drLote("NroLineaFactura")))).Count + 1
                                        DatosFactura.Tables("LOTES").ImportRow(drLote)
                                    End If

                                    DatosFactura.Tables("LOTES").AcceptChanges()
                                Next
                            End If

                            Dim drArticuloUbicacion = DatosArticulosFactura.Tables("UBICACIONES").Select(String.Format("CodArticulo='{0}' and NroLineaFactura = {1}", DrArticulo.Item("CodArticulo"), DrArticulo.Item("NumLineas")))
                            If drArticuloUbicacion.Count > 0 Then
                                For Each drDestino In drArticuloUbicacion
                                    Dim dr = DatosFactura.Tables("UBICACIONES").Select(String.Format("CodUbicacion='{0}' and CodArticulo='{1}' and NroLineaFactura = {2}", drDestino("CodUbicacion"), DrArticulo.Item("CodArticulo"), drExistente.First()("NumLineas")))
                                    If dr.Length > 0 Then
                                        dr.First()("Cantidad") += drDestino("Cantidad")
                                        dr.First()("CantidadXUndMed") += drDestino("CantidadXUndMed")
                                    Else
                                        drDestino("NroLinea") = (DatosFactura.Tables("UBICACIONES").Rows.Count + 1)
                                        drDestino("NroLineaFactura") = drExistente.First()("NumLineas")
                                        drDestino("NroLineaUbic") = (DatosFactura.Tables("UBICACIONES").Select(String.Format("CodArticulo='{0}' and NroLineaFactura = {1}", DrArticulo.Item("CodArticulo"), drDestino("NroLineaFactura")))).Count + 1
                                        DatosFactura.Tables("UBICACIONES").ImportRow(drDestino)
                                    End If

                                    DatosFactura.Tables("UBICACIONES").AcceptChanges()
                                Next
                            End If

                        End If
                    End If
                Next

                'Codifica eliminando tablas
                DatosArticulosFactura.Tables.Remove(DatosArticulosFactura.Tables("HDR"))
                DatosArticulosFactura.Tables.Remove(DatosArticulosFactura.Tables("LINE"))
                DatosArticulosFactura.Tables.Remove(DatosArticulosFactura.Tables("SERIAL"))
                DatosArticulosFactura.Tables.Remove(DatosArticulosFactura.Tables("LOTES"))
                DatosArticulosFactura.Tables.Remove(DatosArticulosFactura.Tables("UBICACIONES"))
                DatosArticulosFactura.AcceptChanges()

                'Respalda la cabecera en la lista de facturas en memoria
                Dim drMemoria = Globales.DatosDocRecuperado.NewRow()
                drMemoria("NumDoc") = drNotaDeEntrega("NumFactura")
                drMemoria("CodCaja") = drNotaDeEntrega("CodCaja")
                drMemoria("CodApertura") = drNotaDeEntrega("CodApertura")
                drMemoria("Rif") = drNotaDeEntrega("Rif")
                drMemoria("TipoDoc") = "NE"
                Globales.DatosDocRecuperado.Rows.Add(drMemoria)

                ' Both updates walk every LINE row so far, including lines from earlier notes, on
                ' each pass. The second update prices them from the current note's article tables,
                ' so a line with no match there keeps its previous price.
                ActualizarPreciosFacturaEnEsperaCambioTasaCambio()
                ActualizarPreciosFacturaEnEsperaPorCambioPrecio()
            Next

            Dim totalizador As Char = ","
            ' Joins the values of all checked notes with commas, so notes 100 and 105 give
            ' "100,105". The same order is used for ticket and control numbers.
            NumeroDocumentoBase = String.Join(totalizador, drNotasSeleccionadas.Cast(Of DataRow)().[Select](Function(drNota) drNota("NumFactura").ToString()))
            NumeroDocumentoBaseTicketFiscal = String.Join(totalizador, drNotasSeleccionadas.Cast(Of DataRow)().[Select](Function(drNota) drNota("NumTicketFiscal").ToString()))
            NumeroDocumentoBaseNroControl = String.Join(totalizador, drNotasSeleccionadas.Cast(Of DataRow)().[Select](Function(drNota) drNota("NroControl").ToString()))
            DatosFactura.Tables("HDR").Rows(0).Item("DocumentoBase") = "NE"
            DatosFactura.Tables("HDR").Rows(0).Item("NumDocBase") = NumeroDocumentoBase
            DatosFactura.Tables("HDR").Rows(0).Item("NumTicketFiscalBase") = NumeroDocumentoBaseTicketFiscal
            DatosFactura.Tables("HDR").Rows(0).Item("NroControlDocBase") = NumeroDocumentoBaseNroControl

            ' Header and lines take the invoice and fiscal numbers currently shown on Frm_Main.
            DatosFactura.Tables("HDR").Rows(0).Item("NumFactura") = Frm_Main.Lbl_NroFactura.Text
            DatosFactura.Tables("HDR").Rows(0).Item("NumTicketFiscal") = Frm_Main.Lbl_NumFactFiscal.Text

            For f = 0 To DatosFactura.Tables("LINE").Rows.Count - 1
                DatosFactura.Tables("LINE").Rows(f).Item("NumFactura") = Frm_Main.Lbl_NroFactura.Text
            Next

            ' DataSet.Copy hands Frm_Main a deep copy, so later changes to DatosFactura in this
            ' form do not reach it. The copy is made again below, after the client lookup.
            Frm_Main.DatosFactura = DatosFactura.Copy

            TipoDescuento = ""
            ' With several notes, the comment lists their fiscal ticket numbers. With one note,
            ' the note's own header comment is kept.
            Frm_Main.txt_comentario.Text = If(drNotasSeleccionadas.Count > 1,
                             $"Basado en Ordenes de Entrega: {NumeroDocumentoBaseTicketFiscal}",
                             DatosFactura.Tables.Item("HDR").Rows(0).Item("Comentario"))
            'Busca por el Cliente Y manda el campo CodCliente = No. De factura original.. PARA pre-cargar los distintos datos digits.
            Frm_Main.BuscarClientes(DatosFactura.Tables("HDR").Rows(0).Item("Rif"))

            PorcentajeDescuentoCabecera = 0

            Frm_Main.DatosFactura = DatosFactura.Copy
            ' The grid is bound to Frm_Main's copy, not to DatosFactura, so edits on the main form
            ' go to that copy.
            Frm_Main.grd_articulos.DataSource = Frm_Main.DatosFactura.Tables("LINE")
            Frm_Main.DarFormato()
            Dim NotaEntrega As Boolean
            NotaEntrega = False
            ' The flag comes from the header of the first checked note. Delivery-note mode is
            ' turned on only if the configuration allows non-fiscal documents.
            NotaEntrega = DatosFactura.Tables("HDR").Rows(0).Item("NoFiscal")
            If NotaEntrega = True Then
                If ConfigPOS.ManejaDocNoFiscal = True Then
                    Frm_Main.Chk_NotaEntrega.Visible = True
                    Frm_Main.Chk_NotaEntrega.Checked = True
                    Frm_Main.Lbl_NumFactFiscal.Text = ConfigCaja.NumActualFacturaNF
                    Frm_Main.TipoFacturacion = "NOTA ENTREGA"
                    Frm_Main.CargarNotadeEntrega()
                End If
            End If

            Dim lista As DataTable = New DataTable()
            lista = DatosFactura.Tables("LINE").Copy()
            Dim Listaprecio As DataSet = New DataSet
            Listaprecio = Ws.GetListasDePrecioVenta()
            Dim drLista() As DataRow
            ' Chooses the price list shown on Frm_Main. With more than one list among the lines,
            ' the most frequent one wins. Otherwise the first line's list is used, and an empty
            ' LINE table makes Rows(0) throw into the outer Catch.
            If lista.AsEnumerable().GroupBy(Function(c) c.Field(Of String)("CodigoListaPrecio")).Count > 1 Then
                ' Obtener todas las listas de precio
                Dim linecuments = lista.AsEnumerable().[Select](Function(row) row.Field(Of String)("CodigoListaPrecio")).ToList()

                ' Crear un diccionario para contar la frecuencia de cada nombre
                Dim frequencyCounter = New Dictionary(Of String, Integer)()
                For Each linecument In linecuments
                    If frequencyCounter.ContainsKey(linecument) Then
                        frequencyCounter(linecument) += 1
                    Else
                        frequencyCounter.Add(linecument, 1)
                    End If
                Next

                ' Encontrar la lista de precio mas repetida
                Dim maxFrequency As Integer = 0
                Dim mostFrequentlinecument As String = ""

                ' Uses a strict greater-than, so on a tie the list that comes first in the
                ' dictionary is kept. For example, lists A, A, B give A with 2.
                For Each kvp In frequencyCounter
                    If kvp.Value > maxFrequency Then
                        maxFrequency = kvp.Value
                        mostFrequentlinecument = kvp.Key
                    End If
                Next

                drLista = Listaprecio.Tables(0).Select($" CodigoListaPrecio ='{mostFrequentlinecument}'")
                If drLista.Length > 0 Then
                    GCodListaPrecioActual = Trim(CStr(drLista.First.Item("CodigoListaPrecio")))
                    GListaPrecioActual = Trim(CStr(drLista.First.Item("NombreListaPrecio")))
                    Frm_Main.Txt_NombreListaPrecios.Text = Trim(CStr(drLista.First.Item("NombreListaPrecio")))
                End If
            Else
                drLista = Listaprecio.Tables(0).Select($" CodigoListaPrecio ='{lista.Rows(0).Item("CodigoListaPrecio")}'")
                If drLista.Length > 0 Then
                    GCodListaPrecioActual = Trim(CStr(drLista.First.Item("CodigoListaPrecio")))
                    GListaPrecioActual = Trim(CStr(drLista.First.Item("NombreListaPrecio")))
                    Frm_Main.Txt_NombreListaPrecios.Text = Trim(CStr(drLista.First.Item("NombreListaPrecio")))
                End If
            End If


            ' With several notes, or no seller code in the header, the seller falls back to the
            ' globals NombreVendedorSAP and CodigoVendedorSAP. Otherwise the header seller is
            ' used, and the web service lookup replaces it when it returns a row.
            If DatosFactura.Tables.Item("HDR").Rows(0).Item("CodigoVendedorSAP") = "" Or drNotasSeleccionadas.Count > 1 Then
                Frm_Main.Txt_Vendedor.Text = NombreVendedorSAP
                Frm_Main.Txt_Vendedor.Tag = CodigoVendedorSAP
            Else
                Frm_Main.Txt_Vendedor.Text = DatosFactura.Tables.Item("HDR").Rows(0).Item("NombreVendedorSAP")
                Frm_Main.Txt_Vendedor.Tag = DatosFactura.Tables.Item("HDR").Rows(0).Item("CodigoVendedorSAP")
                Dim dsvendedor As DataSet = New DataSet
                dsvendedor = Ws.GetSapVendedoresById(DatosFactura.Tables.Item("HDR").Rows(0).Item("CodigoVendedorSAP"))
                If dsvendedor.Tables.Count > 0 Then
                    If dsvendedor.Tables.Item(0).Rows.Count > 0 Then
                        Frm_Main.Txt_Vendedor.Text = dsvendedor.Tables.Item(0).Rows(0).Item("NombreVendedor")
                        Frm_Main.Txt_Vendedor.Tag = dsvendedor.Tables.Item(0).Rows(0).Item("CodigoVendedor")
                    End If
                End If
            End If
            ' A blank or null delivery person clears the fields. A present one is copied, and its
            ' search button is disabled.
            If IsDBNull(DatosFactura.Tables.Item("HDR").Rows(0).Item("CodRepartidor")) OrElse String.IsNullOrWhiteSpace(DatosFactura.Tables.Item("HDR").Rows(0).Item("CodRepartidor").ToString) Then
                Frm_Main.Txt_Repartidor.Text = ""
                Frm_Main.Txt_Repartidor.Tag = ""
            Else
                Frm_Main.Txt_Repartidor.Text = DatosFactura.Tables.Item("HDR").Rows(0).Item("NomRepartidor")
                Frm_Main.Txt_Repartidor.Tag = DatosFactura.Tables.Item("HDR").Rows(0).Item("CodRepartidor")
                Frm_Main.Btn_BuscarRepartidor.Enabled = False
            End If
            ' Totals are recomputed on Frm_Main before they are read for the customer display.
            Frm_Main.SumaFactura()

            Try
                ' Sends totals with the currency symbol removed. Any failure of the display is
                ' swallowed, so the load still completes.
                If Frm_Visor.Created Then Frm_Visor.Mostrar(RemCurSymbol(Frm_Main.txt_total.Text), RemCurSymbol(Frm_Main.Txt_TotalUSD.Text), Nothing, Nothing, -1D, -1, "")
            Catch ex As Exception
            End Try

            ' From here the loaded invoice cannot get new products, barcodes, warehouse changes,
            ' deletions or a parked sale through these controls.
            Frm_Main.txt_cedula.Enabled = False
            Frm_Main.Cmb_Prefijo.Enabled = False
            Frm_Main.btn_borrar.Enabled = False
            Frm_Main.btn_VentaenEspera.Enabled = False
            Frm_Main.Btn_Buscarproducto.Enabled = False
            Frm_Main.txt_barra.Enabled = False
            Frm_Main.Cmb_Alm.Enabled = False
            ' The statements after Close and Dispose still run, since they touch only Frm_Main and
            ' globals.
            Me.Close()
            Me.Dispose()
            Frm_Opciones.Close()

            Frm_Main.TimerFocoCodBarra.Start()

            Frm_Main.DatosFactura.AcceptChanges()
            ' AcceptChanges leaves every row Unchanged before the global snapshot
            ' ValidaExistencia1 is taken as a copy.
            ValidaExistencia1 = Frm_Main.DatosFactura.Copy
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(ex.Message, "Información de sistema")
        End Try
    End Sub

    ''' <summary>
    ''' Closes without touching Frm_Main, because nothing is reset until the load actually starts.
    ''' </summary>
    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub txt_filtro_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_filtro.KeyDown
        ' Key code 13 is Enter. It is handled so the box does not process it and triggers save,
        ' with its validation.
        If e.KeyCode = 13 Then
            e.Handled = True
            Btn_guardar.PerformClick()
        End If
    End Sub

    Private Sub txt_filtro_TextChanged(sender As Object, e As EventArgs) Handles txt_filtro.TextChanged
        Buscar()
    End Sub

    ''' <summary>
    ''' Rebuilds the header filter on every keystroke. The typed text is matched as a substring of
    ''' the note number, the RIF or the client name.
    ''' </summary>
    Private Sub Buscar()
        Try
            Dim dv As DataView = New DataView
            Dim Filtro As String = String.Empty
            dv.Table = DatosNotaEntregaHDR.Tables(0)
            Dim codigo As String = ""
            codigo = txt_filtro.Text
            ' Characters that a LIKE filter treats specially are passed through
            ' EscapeLikeValueWildcards before they are inserted into the pattern.
            If codigo.Contains("*") Or codigo.Contains("%") Or codigo.Contains("[") Or codigo.Contains("]") Then
                codigo = EscapeLikeValueWildcards(codigo)
            End If
            If codigo.Contains("'") Then
                codigo = EscapeLikeValueWildcards(codigo)
            End If
            ' For example, typing 123 shows rows whose NumFactura, Rif or NomCliente contains 123.
            ' An empty box matches every row.
            Filtro = $"NumFactura LIKE '%{codigo}%' or Rif LIKE '%{codigo}%' or NomCliente LIKE '%{codigo}%'"
            dv.RowFilter = Filtro
            ' The grid now shows a filtered view, but validation and loading read the full table.
            ' Checked rows hidden by the filter are still loaded. The new DataSource regenerates
            ' the grid's columns, so formatting is applied again.
            Grd_Facturas.DataSource = dv
            Darformato()
            Grd_Facturas.Update()

        Catch ex As Exception
            ' A bad filter expression is reported instead of being thrown out of the TextChanged
            ' event.
            MsgBox(ex.Message, MsgBoxStyle.Critical, msg_app_error)
        End Try
    End Sub

    ''' <summary>
    ''' One-shot: focuses the filter box after load, then stops itself so focus is not pulled back
    ''' later.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        txt_filtro.Focus()
        Timer1.Stop()
    End Sub

    ''' <summary>
    ''' Reloads the detail lines for the current row, keyed by note number, register and opening. If
    ''' CurrentCell is Nothing, or the call fails, the exception is swallowed and the previous
    ''' detail stays shown.
    ''' </summary>
    Private Sub Grd_Facturas_SelectionChanged(sender As Object, e As EventArgs) Handles Grd_Facturas.SelectionChanged
        Try
            Dim Cur As Integer = Grd_Facturas.CurrentCell.RowIndex
            ' Clearing the old tables before replacing the DataSet empties the grid's current
            ' source first.
            If DatosNotaEntregaLinea.Tables.Count > 0 Then DatosNotaEntregaLinea.Tables.Clear()
            DatosNotaEntregaLinea = Ws.GetNotaDeEntregaPorFacturarDetalle(CStr(Grd_Facturas.Rows(Cur).Cells("NumFactura").Value), CStr(Grd_Facturas.Rows(Cur).Cells("CodCaja").Value), CStr(Grd_Facturas.Rows(Cur).Cells("CodApertura").Value))
            grd_linea.DataSource = DatosNotaEntregaLinea.Tables(0)
            DarformatoLinea()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Reprices every LINE row from its stored dollar list price at the current dollar rate. It
    ''' also stamps all three configured rates on each row.
    ''' </summary>
    Private Sub ActualizarPreciosFacturaEnEsperaCambioTasaCambio()
        Dim Precio As Decimal = 0
        Dim PrecioOrigen As Decimal = 0
        Dim PrecioUnt As Decimal = 0
        Dim PrecioUntOrigen As Decimal = 0
        For Each drArticulo As DataRow In DatosFactura.Tables("LINE").Rows
            drArticulo.Item("TasaUSD") = ConfigPOS.TasaCambio.TasaUsd
            drArticulo.Item("TasaEUR") = ConfigPOS.TasaCambio.TasaEuro
            drArticulo.Item("TasaCOP") = ConfigPOS.TasaCambio.TasaPesos

            PrecioOrigen = 0
            PrecioUntOrigen = 0
            PrecioUnt = 0
            Precio = 0

            ' For example, PrecioDeListaUsd 10, PorcImpuesto 16 and TasaUsd 36 give a gross of
            ' 11.6 USD and PrecioUnt 417.6. The net, 11.6 / 1.16 = 10, gives Precio 360.
            PrecioOrigen = drArticulo.Item("PrecioDeListaUsd")
            Precio = FormatNumber(drArticulo.Item("PrecioDeListaUsd") * ConfigPOS.TasaCambio.TasaUsd, 2)
            PrecioUntOrigen = PrecioOrigen + (PrecioOrigen * (drArticulo.Item("PorcImpuesto") / 100))
            PrecioUnt = PrecioUntOrigen * ConfigPOS.TasaCambio.TasaUsd
            PrecioOrigen = PrecioUntOrigen / (1 + drArticulo.Item("PorcImpuesto") / 100)
            Precio = PrecioOrigen * ConfigPOS.TasaCambio.TasaUsd

            ' Unit-of-measure prices are the per-unit values times ArtFactorUM. With factor 12,
            ' the example gives Precio 4320 and PrecioUnt 5011.2.
            drArticulo.Item("Precio") = (Precio * drArticulo.Item("ArtFactorUM"))
            drArticulo.Item("PrecioUnt") = (PrecioUnt * drArticulo.Item("ArtFactorUM"))

            drArticulo.Item("Precio_UM") = Precio
            drArticulo.Item("PrecioUnt_UM") = PrecioUnt
            ' PrecioDeLista is rounded to two decimals through FormatNumber and converted back on
            ' assignment.
            drArticulo.Item("PrecioDeLista") = FormatNumber(drArticulo.Item("PrecioDeListaUsd") * ConfigPOS.TasaCambio.TasaUsd, 2)
        Next
    End Sub
    ''' <summary>
    ''' Reprices each LINE row from the current note's article tables. Plain articles are looked up
    ''' in DatosArticulos by article and price list, and combo parts in DatosArticulosCombo by
    ''' product and combo. Tax percentage, discount amounts and both currencies are rewritten. Rows
    ''' with no match are left as they are.
    ''' </summary>
    Private Sub ActualizarPreciosFacturaEnEsperaPorCambioPrecio()
        Dim drDetalle As DataRow()
        Dim Precio As Decimal = 0
        Dim PrecioOrigen As Decimal = 0
        Dim PrecioUnt As Decimal = 0
        Dim PrecioUntOrigen As Decimal = 0

        For Each drArticulo As DataRow In DatosFactura.Tables("LINE").Rows
            If drArticulo.Item("CodCombo") = "" Then
                ' Rows with TienePromocion "05" and ModPromocion 0 are skipped, so they keep the
                ' prices they came with.
                If UCase(drArticulo.Item("TienePromocion")) = "05" And CDec(drArticulo.Item("ModPromocion")) = 0 Then Continue For
                drDetalle = DatosArticulosFactura.Tables("DatosArticulos").Select($"CodArticulo ='{drArticulo.Item("CodArticulo")}' and CodigoListaPrecio = '{drArticulo.Item("CodigoListaPrecio")}'")
                Precio = 0
                PrecioOrigen = 0
                PrecioUnt = 0
                PrecioUntOrigen = 0
                If drDetalle.Length > 0 Then
                    ' Same gross-then-net round trip as in the rate update, but starting from the
                    ' catalog's PrecioUsd instead of the line's stored list price.
                    PrecioOrigen = drDetalle.First.Item("PrecioUsd")
                    Precio = FormatNumber(drDetalle.First.Item("PrecioUsd") * ConfigPOS.TasaCambio.TasaUsd, 2)
                    PrecioUntOrigen = PrecioOrigen + (PrecioOrigen * (drDetalle.First.Item("PorcImpuesto") / 100))
                    PrecioUnt = PrecioUntOrigen * ConfigPOS.TasaCambio.TasaUsd
                    PrecioOrigen = PrecioUntOrigen / (1 + drDetalle.First.Item("PorcImpuesto") / 100)
                    Precio = PrecioOrigen * ConfigPOS.TasaCambio.TasaUsd

                    drArticulo.Item("NumFactura") = Frm_Main.Lbl_NroFactura.Text
                    drArticulo.Item("PorcImpuesto") = drDetalle.First.Item("PorcImpuesto")

                    drArticulo.Item("Precio") = (Precio * drArticulo.Item("ArtFactorUM"))
                    ' The discount is the price times factor times quantity times percentage. For
                    ' example, 360 × 1 × 2 × 10% = 72.
                    drArticulo.Item("MontoDescuento") = (Precio * drArticulo.Item("ArtFactorUM")) * drArticulo.Item("Cantidad") * (drArticulo.Item("PorcDescuento") / 100)
                    drArticulo.Item("precioUSD") = (PrecioOrigen * drArticulo.Item("ArtFactorUM"))
                    drArticulo.Item("DescuentoUSD") = (PrecioOrigen * drArticulo.Item("ArtFactorUM")) * drArticulo.Item("Cantidad") * (drArticulo.Item("PorcDescuento") / 100)

                    drArticulo.Item("precioUnt") = (PrecioUnt * drArticulo.Item("ArtFactorUM"))
                    drArticulo.Item("precioUntUSD") = (PrecioUntOrigen * drArticulo.Item("ArtFactorUM"))

                    drArticulo.Item("Precio_UM") = Precio
                    drArticulo.Item("PrecioUsd_UM") = PrecioOrigen
                    drArticulo.Item("PrecioUnt_UM") = PrecioUnt
                    drArticulo.Item("PrecioUntUSD_UM") = PrecioUntOrigen
                    ' The dollar list price is overwritten with the catalog net. A later rate
                    ' update therefore starts from this new value.
                    drArticulo.Item("PrecioDeListaUsd") = PrecioOrigen
                    drArticulo.Item("PrecioDeLista") = FormatNumber(drArticulo.Item("PrecioDeListaUsd") * ConfigPOS.TasaCambio.TasaUsd, 2)

                End If
            Else
                drDetalle = DatosArticulosFactura.Tables("DatosArticulosCombo").Select($"CodProducto='{drArticulo.Item("CodArticulo")}' and CodCombo='{drArticulo.Item("CodCombo")}'")
                Precio = 0
                PrecioOrigen = 0
                PrecioUnt = 0
                PrecioUntOrigen = 0
                If drDetalle.Length > 0 Then
                    ' Combo parts take PrecioComboDolares as the dollar net, and the same formulas
                    ' as plain articles.
                    PrecioOrigen = drDetalle.First.Item("PrecioComboDolares")
                    Precio = FormatNumber(drDetalle.First.Item("PrecioComboDolares") * ConfigPOS.TasaCambio.TasaUsd, 2)
                    PrecioUntOrigen = PrecioOrigen + (PrecioOrigen * (drDetalle.First.Item("PorcImpuesto") / 100))
                    PrecioUnt = PrecioUntOrigen * ConfigPOS.TasaCambio.TasaUsd
                    PrecioOrigen = PrecioUntOrigen / (1 + drDetalle.First.Item("PorcImpuesto") / 100)
                    Precio = PrecioOrigen * ConfigPOS.TasaCambio.TasaUsd

                    drArticulo.Item("NumFactura") = Frm_Main.Lbl_NroFactura.Text
                    drArticulo.Item("PorcImpuesto") = drDetalle.First.Item("PorcImpuesto")

                    drArticulo.Item("Precio") = (Precio * drArticulo.Item("ArtFactorUM"))
                    drArticulo.Item("MontoDescuento") = (Precio * drArticulo.Item("ArtFactorUM")) * drArticulo.Item("Cantidad") * (drArticulo.Item("PorcDescuento") / 100)
                    drArticulo.Item("precioUSD") = (PrecioOrigen * drArticulo.Item("ArtFactorUM"))
                    drArticulo.Item("DescuentoUSD") = (PrecioOrigen * drArticulo.Item("ArtFactorUM")) * drArticulo.Item("Cantidad") * (drArticulo.Item("PorcDescuento") / 100)

                    drArticulo.Item("precioUnt") = (PrecioUnt * drArticulo.Item("ArtFactorUM"))
                    drArticulo.Item("precioUntUSD") = (PrecioUntOrigen * drArticulo.Item("ArtFactorUM"))

                    drArticulo.Item("Precio_UM") = Precio
                    drArticulo.Item("PrecioUsd_UM") = PrecioOrigen
                    drArticulo.Item("PrecioUnt_UM") = PrecioUnt
                    drArticulo.Item("PrecioUntUSD_UM") = PrecioUntOrigen

                    drArticulo.Item("PrecioDeListaUsd") = PrecioOrigen
                    drArticulo.Item("PrecioDeLista") = FormatNumber(drArticulo.Item("PrecioDeListaUsd") * ConfigPOS.TasaCambio.TasaUsd, 2)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Returns True, meaning "append a new line", when no live line with the same key exists, when
    ''' measurable articles are not grouped, or when unit-level articles are not grouped and
    ''' CasoVentaArticulo selects them. For example, with case "2" and a serialized article, a
    ''' duplicate still gets its own line.
    ''' </summary>
    Private Function VerificaAgregarNuevaLinea(DrArticulo As DataRow) As Boolean
        Dim PermitirDuplicidad = (Not Existe(DrArticulo.Item("CodArticulo"), DrArticulo.Item("CodigoAlmacen"), DrArticulo.Item("CodCombo"), DrArticulo.Item("CodigoListaPrecio"), DrArticulo.Item("ArtUMVenta")))
        Dim ArtSerializado As Boolean = DrArticulo.Item("ArtSerializado")
        Dim ArtIMEI As Boolean = DrArticulo.Item("ArtIMEI")

        ' Measurable articles force separate lines only while AgruparArtPesables is off.
        Dim ArtMedible As Boolean = (Not ConfigPOS.AgruparArtPesables) And DrArticulo.Item("ArtMedible")
        Dim AgregaNuevaLinea As Boolean = False

        '*************************************************************************
        'Esta variable de configuracion, CasoVentaArticulo, tiene 3 opciones:
        '1 - Se trata a los serializados como articulos normales, pudhiendo
        '   venderse por cantidad de 1 en 1, y el serial es opcional.
        '2 - Se obliga a que se use un serial distinto para cada articulo
        '   agregado; pudiendo ser autogenerado o seleccionado de la existencia.
        '3 - El caso 1, pero en el formulario de seleccion de articulos;
        '   los articulos serializados solo aparecen si tienen existencia.

        '*************************************************************************
        If ConfigPOS.AgruparArtSerializados = False Then
            ' Case "1" splits serialized or IMEI articles, "2" only serialized, "3" only IMEI. Any
            ' other value never forces a split.
            Select Case CasoVentaArticulo
                Case "1" : AgregaNuevaLinea = (ArtSerializado Or ArtIMEI)
                Case "2" : AgregaNuevaLinea = ArtSerializado
                Case "3" : AgregaNuevaLinea = ArtIMEI
                Case Else : AgregaNuevaLinea = False
            End Select
        End If

        Return (PermitirDuplicidad Or AgregaNuevaLinea Or ArtMedible)

    End Function
    ''' <summary>
    ''' Builds a DataTable.Select filter on DatosFactura's LINE table. CodCombo is always compared,
    ''' even when empty. Warehouse, price list and unit are added only when non-blank, so a blank
    ''' warehouse matches lines in any warehouse.
    ''' </summary>
    Public Function Existe(IdArticulo As String, Optional Almacen As String = "", Optional CodCombo As String = "", Optional CodListaPrecio As String = "", Optional ByVal UndMed As String = "") As Boolean
        Dim Query As String = ""
        Query = $"(CodArticulo = '{IdArticulo}') "
        If Len(Trim(Almacen)) > 0 Then Query &= $"And CodigoAlmacen = '{Almacen}' "
        Query &= $"and CodCombo = '{CodCombo}' "
        If Len(Trim(CodListaPrecio)) > 0 Then Query &= $"and CodigoListaPrecio = '{CodListaPrecio}' "
        If Len(Trim(UndMed)) > 0 Then Query &= $"and ArtUMVenta = '{UndMed}' "
        Dim dr() As DataRow
        dr = DatosFactura.Tables("LINE").Select(Query)

        For Each drArticulo In dr
            Dim existenciaProducto = DatosFactura.Tables("LINE").Rows.IndexOf(drArticulo)
            ' Any matching row not marked Deleted makes the article count as present.
            If Not DatosFactura.Tables("LINE").Rows(existenciaProducto).RowState = DataRowState.Deleted Then Return True
        Next

        Return False

    End Function

End Class
