''' <summary>
''' Lets the cashier pick a quotation held for this register and opening, preview its lines, and
''' load it as the invoice being built on Frm_Main. On load the header grid is filled from
''' Ws.GetCotizacionEnEspera. Each selection change refetches that quotation's lines for the lower
''' grid, and typing in txt_filtro narrows the headers through a DataView. Save, double-click or
''' Enter all reach CargarCotizacionAFactura. That method splits the service result into
''' DatosFactura (invoice tables) and DatosArticulosFactura (article lookup tables), renumbers to
''' Frm_Main's current invoice, reprices on a rate change, drops unsellable lines and pushes
''' everything to the main form. The pricing and line-removal methods share those two fields and
''' only work after CargarCotizacionAFactura has filled both.
''' </summary>
Public Class Frm_CargarCotizacion
    ''' <summary>
    ''' Held quotation headers bound to Grd_Facturas; buscar only filters a view over its first
    ''' table, so the table keeps every fetched row while the form is open.
    ''' </summary>
    Dim DatosCotizacionHDR As New DataSet
    ''' <summary>
    ''' Lines of the currently selected quotation for grd_linea; replaced on every selection change.
    ''' </summary>
    Dim DatosCotizacionLinea As New DataSet
    ''' <summary>
    ''' Invoice-side data of the loaded quotation: the service result minus the two article lookup
    ''' tables. Repricing and line removal edit it in place before it is copied to Frm_Main.
    ''' </summary>
    Dim DatosFactura As New DataSet
    ''' <summary>
    ''' Service result for the chosen quotation. After the invoice tables are stripped it keeps only
    ''' DatosArticulos and DatosArticulosCombo, which the active-product check and price refresh
    ''' look up by article and combo.
    ''' </summary>
    Dim DatosArticulosFactura As New DataSet

#Region "Atajos Teclado"
    ''' <summary>
    ''' Shortcuts go through PerformClick so keyboard and mouse run the same handlers and checks; F4
    ''' and Escape both close the form.
    ''' </summary>
    Private Sub Frm_CargarCotizacion_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Btn_guardar.PerformClick()
            Case Keys.F4
                Btn_Cancelar.PerformClick()
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
        End Select
    End Sub

#End Region


    Private Sub Frm_CargarCotizacion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)
        Globales.FormatearGrid(Grd_Facturas)
        Globales.FormatearGrid(grd_linea)
        ' Headers are requested for this register code and the current CodApertura only, so
        ' quotations from other registers or openings are not listed.
        DatosCotizacionHDR = Ws.GetCotizacionEnEspera(ConfigCaja.CodCaja, CodApertura)
        ' Empty keys bind the line grid before any quotation is chosen, so it already has columns
        ' for DarformatoLinea to format; the call must return at least one table or Tables(0)
        ' throws.
        DatosCotizacionLinea = ws.GetCotizacionLINEEnEsperaNew("", "", "")
        Grd_Facturas.DataSource = DatosCotizacionHDR.Tables(0)
        grd_linea.DataSource = DatosCotizacionLinea.Tables(0)
        Darformato()
        DarformatoLinea()
        Grd_Facturas.Select()
        ' Timer1 moves focus to txt_filtro on its first tick and then stops, so the form opens
        ' ready for typing a search after the grid has been selected.
        Timer1.Enabled = True
        Timer1.Start()
    End Sub
    ''' <summary>
    ''' Hides every column, then shows, labels, orders, aligns and formats only the eight line
    ''' columns. It must run after each rebind of grd_linea because a new DataSource regenerates the
    ''' columns; any column name missing from the bound table throws.
    ''' </summary>
    Private Sub DarformatoLinea()
        Dim Tot_Cols_Visibles As Integer = grd_linea.Columns.Count - 1

        ' Tot_Cols_Visibles is the last column index, so the loop hides every column including the
        ' last.
        For c As Integer = 0 To Tot_Cols_Visibles
            grd_linea.Columns(c).Visible = False
        Next

        grd_linea.Columns("CodBarra").Visible = True
        grd_linea.Columns("Descripcion").Visible = True
        grd_linea.Columns("Cantidad").Visible = True
        grd_linea.Columns("Precio").Visible = True
        grd_linea.Columns("TotalLinea").Visible = True
        grd_linea.Columns("CodArticulo").Visible = True
        grd_linea.Columns("MontoImpuesto").Visible = True
        grd_linea.Columns("PorcImpuesto").Visible = True

        grd_linea.Columns("CodBarra").HeaderText = "Cód. Barra"
        grd_linea.Columns("CodArticulo").HeaderText = "Código SAP"
        grd_linea.Columns("Descripcion").HeaderText = "Descripción"
        grd_linea.Columns("Cantidad").HeaderText = "Cantidad"
        grd_linea.Columns("Precio").HeaderText = "Precio"
        grd_linea.Columns("TotalLinea").HeaderText = "SubTotal"
        grd_linea.Columns("MontoImpuesto").HeaderText = "Monto Impuesto"
        grd_linea.Columns("PorcImpuesto").HeaderText = "% Impuesto"

        ' DisplayIndex changes only on-screen order; the rest of the code still reads cells by
        ' column name.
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
        grd_linea.Columns("Descripcion").Width = 430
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
        ' Quantity decimals follow configuration, so NumDecimalesCantidad of 3 gives format N3,
        ' while money and percentage columns stay fixed at N2.
        grd_linea.Columns("Cantidad").DefaultCellStyle.Format = String.Format("N{0}", ConfigPOS.Interfaces.NumDecimalesCantidad)

        grd_linea.Columns("Precio").DefaultCellStyle.Format = "N2"
        grd_linea.Columns("TotalLinea").DefaultCellStyle.Format = "N2"
        ' MontoDescuento is formatted even though the loop above left it hidden.
        grd_linea.Columns("MontoDescuento").DefaultCellStyle.Format = "N2"
        grd_linea.Columns("MontoImpuesto").DefaultCellStyle.Format = "N2"
        grd_linea.Columns("PorcImpuesto").DefaultCellStyle.Format = "N2"

    End Sub
    ''' <summary>
    ''' Header grid layout by column name; buscar calls it again after each rebind because the
    ''' regenerated columns lose these settings. NomCliente fills the width left over by the fixed
    ''' columns.
    ''' </summary>
    Private Sub Darformato()

        ' CodCaja and CodApertura stay in the grid but hidden because the selection and load code
        ' read them from row cells as keys.
        Grd_Facturas.Columns("CodCaja").Visible = False
        Grd_Facturas.Columns("CodApertura").Visible = False

        Grd_Facturas.Columns("NumFactura").HeaderText = "Nro. factura"
        Grd_Facturas.Columns("FechaFactura").HeaderText = "Fecha"
        Grd_Facturas.Columns("Rif").HeaderText = "Rif"
        Grd_Facturas.Columns("NomCliente").HeaderText = "Nombre cliente"
        Grd_Facturas.Columns("Total").HeaderText = "Total"
        Grd_Facturas.Columns("NomCaja").HeaderText = "Caja"

        Grd_Facturas.Columns("Total").DefaultCellStyle.Format = "N2"

        Grd_Facturas.Columns("NumFactura").Width = 100
        Grd_Facturas.Columns("FechaFactura").Width = 100
        Grd_Facturas.Columns("Rif").Width = 100
        Grd_Facturas.Columns("NomCliente").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Grd_Facturas.Columns("Total").Width = 180
        Grd_Facturas.Columns("NomCaja").Width = 100


        Grd_Facturas.Columns("NumFactura").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_Facturas.Columns("FechaFactura").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_Facturas.Columns("Rif").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_Facturas.Columns("NomCliente").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_Facturas.Columns("Total").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight

    End Sub

    ''' <summary>
    ''' Requires a selected row; CargarCotizacionAFactura then reads CurrentRow rather than the
    ''' selection itself.
    ''' </summary>
    Private Sub Btn_guardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_guardar.Click


        If Grd_Facturas.SelectedRows.Count > 0 Then
            CargarCotizacionAFactura()
        Else
            MessageBox.Show("Seleccione una fila antes de continuar.")
        End If
    End Sub

    ''' <summary>
    ''' Dispose after Close means this instance cannot be shown again.
    ''' </summary>
    Private Sub Btn_Cancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Any cell double-click, header cells included, takes the same guarded path as the save
    ''' button.
    ''' </summary>
    Private Sub Grd_Facturas_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grd_Facturas.CellDoubleClick

        If Grd_Facturas.SelectedRows.Count > 0 Then
            CargarCotizacionAFactura()
        Else
            MessageBox.Show("Seleccione una fila antes de continuar.")
        End If
    End Sub

    ''' <summary>
    ''' Enter on the header grid loads the quotation with the same selection check as the save
    ''' button.
    ''' </summary>
    Private Sub Grd_Facturas_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Grd_Facturas.KeyDown

        If e.KeyCode = Keys.Enter Then
            If Grd_Facturas.SelectedRows.Count > 0 Then
                CargarCotizacionAFactura()
            Else
                MessageBox.Show("Seleccione una fila antes de continuar.")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Loads the quotation under CurrentRow into Frm_Main in a fixed order: reset the main screen,
    ''' fetch, split tables, record the source document, renumber and re-rate, remove unsellable
    ''' lines, then bind, fill header fields and total. Any exception is shown in a message box and
    ''' the form stays open. The trailing AcceptChanges and snapshot after the Try still run on
    ''' whatever Frm_Main.DatosFactura holds at that point.
    ''' </summary>
    Private Sub CargarCotizacionAFactura()

        Try

            ' With zero rows in the grid nothing is loaded; only the trailing AcceptChanges and
            ' snapshot run.
            If Grd_Facturas.Rows.Count > 0 Then

                '//Borrar componentes de Facturación en Pantalla
                Frm_Main.Reiniciar()
                'paso el numero de factura como parametro
                DatosArticulosFactura = Ws.GetTablasCotizacionByCodigoEsperaNew(Grd_Facturas.CurrentRow.Cells("NumFactura").Value, Grd_Facturas.CurrentRow.Cells("CodCaja").Value, Grd_Facturas.CurrentRow.Cells("CodApertura").Value)


                ' check starts as a full copy so removing the two article tables leaves
                ' DatosArticulosFactura untouched; what remains are the invoice tables such as HDR
                ' and LINE.
                Dim check As New DataSet
                check = DatosArticulosFactura.Copy

                'Borrado de dataset con datos de Articulos 
                check.Tables.Remove(check.Tables("DatosArticulos"))
                check.Tables.Remove(check.Tables("DatosArticulosCombo"))
                ' AcceptChanges marks the copied rows unchanged, so only edits made below show as
                ' pending.
                check.AcceptChanges()

                DatosFactura = check.Copy

                ' Frm_Main gets an early copy here; it is replaced later by the renumbered and
                ' filtered data at the bind step.
                Frm_Main.DatosFactura = DatosFactura.Copy

                ' The inverse strip leaves only the article lookup tables. Tables.Remove throws on
                ' a table that is not present, so the empty Catch stops the removals at that table
                ' without aborting the load.
                Try
                    'Borrado de dataset con datos de Articulos 
                    DatosArticulosFactura.Tables.Remove(DatosArticulosFactura.Tables("HDR"))
                    DatosArticulosFactura.Tables.Remove(DatosArticulosFactura.Tables("LINE"))
                    DatosArticulosFactura.Tables.Remove(DatosArticulosFactura.Tables("SERIAL"))
                    DatosArticulosFactura.Tables.Remove(DatosArticulosFactura.Tables("LOTES"))
                    DatosArticulosFactura.Tables.Remove(DatosArticulosFactura.Tables("UBICACIONES"))
                    DatosArticulosFactura.AcceptChanges()
                Catch ex As Exception

                End Try


                ' DatosDocRecuperado ends with exactly one row naming the source quotation by its
                ' original number, register, opening and Rif, with TipoDoc CT. It is filled before
                ' the header number is overwritten below.
                DatosDocRecuperado.Clear()
                Dim drRecup As DataRow = DatosDocRecuperado.NewRow
                drRecup("NumDoc") = DatosFactura.Tables("HDR").Rows(0).Item("NumFactura")
                drRecup("CodCaja") = DatosFactura.Tables("HDR").Rows(0).Item("CodCaja")
                drRecup("CodApertura") = DatosFactura.Tables("HDR").Rows(0).Item("CodApertura")
                drRecup("Rif") = DatosFactura.Tables("HDR").Rows(0).Item("Rif")
                drRecup("TipoDoc") = "CT"
                DatosDocRecuperado.Rows.Add(drRecup)

                '//Actualizar numeros de facturas en datos a mostrar en pantalla
                DatosFactura.Tables("HDR").Rows(0).Item("NumFactura") = Frm_Main.Lbl_NroFactura.Text
                ' The header now carries Frm_Main's next invoice and fiscal ticket numbers instead
                ' of the quotation's own, and DocumentoBase CT records where it came from.
                DatosFactura.Tables("HDR").Rows(0).Item("NumTicketFiscal") = Frm_Main.Lbl_NumFactFiscal.Text
                DatosFactura.Tables("HDR").Rows(0).Item("DocumentoBase") = "CT"

                ' Lines are repriced when any stored rate differs from the current one, so a
                ' stored TasaUSD of 36 against a current 37 triggers it even when EUR and COP
                ' match. The header rates are overwritten right after in either case.
                If Not (DatosFactura.Tables("HDR").Rows(0).Item("TasaUSD") = ConfigPOS.TasaCambio.TasaUsd And _
                    DatosFactura.Tables("HDR").Rows(0).Item("TasaEUR") = ConfigPOS.TasaCambio.TasaEuro And DatosFactura.Tables("HDR").Rows(0).Item("TasaCOP") = ConfigPOS.TasaCambio.TasaPesos) Then
                    ActualizarPreciosFacturaEnEsperaCambioTasaCambio()
                End If

                DatosFactura.Tables("HDR").Rows(0).Item("TasaUSD") = ConfigPOS.TasaCambio.TasaUsd
                DatosFactura.Tables("HDR").Rows(0).Item("TasaEUR") = ConfigPOS.TasaCambio.TasaEuro
                DatosFactura.Tables("HDR").Rows(0).Item("TasaCOP") = ConfigPOS.TasaCambio.TasaPesos

                ' Every line is stamped with the new invoice number and current rates, including
                ' lines the repricing has already updated.
                For i As Integer = 0 To DatosFactura.Tables("LINE").Rows.Count - 1
                    DatosFactura.Tables("LINE").Rows(i).Item("NumFactura") = Frm_Main.Lbl_NroFactura.Text
                    DatosFactura.Tables("LINE").Rows(i).Item("TasaUSD") = ConfigPOS.TasaCambio.TasaUsd
                    DatosFactura.Tables("LINE").Rows(i).Item("TasaEUR") = ConfigPOS.TasaCambio.TasaEuro
                    DatosFactura.Tables("LINE").Rows(i).Item("TasaCOP") = ConfigPOS.TasaCambio.TasaPesos
                Next

                '//verifico si tiene productos activos
                Try
                    ' Unsellable lines are removed only after renumbering. The empty Catch lets
                    ' the load continue if a lookup fails, keeping whatever lines remain at that
                    ' moment.
                    VerificaProductoActivo()
                Catch ex As Exception

                End Try

                ' Read from the early copy given to Frm_Main; nothing above changes TipoDescuento,
                ' so it matches DatosFactura. DBNull becomes an empty string.
                TipoDescuento = If(IsDBNull(Frm_Main.DatosFactura.Tables("HDR").Rows(0).Item("TipoDescuento")), "", Frm_Main.DatosFactura.Tables("HDR").Rows(0).Item("TipoDescuento"))
                Frm_Main.txt_comentario.Text = DatosFactura.Tables("HDR").Rows(0).Item("Comentario")
                Dim codCliente As String = DatosFactura.Tables("HDR").Rows(0).Item("Rif")
                ' The client is looked up again by Rif, so the main form's client fields come from
                ' that lookup rather than from stored header values.
                Frm_Main.BuscarClientes(codCliente)
                'Cargar Otros Datos de la Cabecera
                PorcentajeDescuentoCabecera = CDec(DatosFactura.Tables("HDR").Rows(0).Item("PorcDescuento"))

                ' This copy replaces the early one and becomes the grid's data source. Later edits
                ' on the main form work on Frm_Main's copy, not on DatosFactura.
                Frm_Main.DatosFactura = DatosFactura.Copy
                Frm_Main.grd_articulos.DataSource = Frm_Main.DatosFactura.Tables("LINE")
                Frm_Main.DarFormato()

                Dim c1 = False
                ' NoFiscal switches the main form to delivery-note mode only when
                ' ConfigPOS.ManejaDocNoFiscal also allows it; otherwise the quotation loads as a
                ' normal invoice.
                c1 = DatosFactura.Tables("HDR").Rows(0).Item("NoFiscal")

                If c1 Then
                    'si tiene activo el manejo de no fiscales, cargar accionar la cargan de doc no fiscal

                    If CBool(ConfigPOS.ManejaDocNoFiscal) Then
                        Frm_Main.Chk_NotaEntrega.Visible = True
                        Frm_Main.Chk_NotaEntrega.Checked = True
                        Frm_Main.Lbl_NumFactFiscal.Text = ConfigCaja.NumActualFacturaNF
                        Frm_Main.TipoFacturacion = "NOTA ENTREGA"
                        Frm_Main.CargarNotadeEntrega()
                    End If


                End If

                '//Cargar datos de vendedor
                Dim datalineaSinCombo As New DataTable
                ' The price-list count below works on a copy of LINE, so grouping never touches
                ' the table bound to the main grid.
                datalineaSinCombo = DatosFactura.Tables("LINE").Copy

                Dim dataListadePrecio As New DataSet
                ' All sale price lists are fetched so the chosen code can be turned into its
                ' display name.
                dataListadePrecio = Ws.GetListasDePrecioVenta

                ' When lines use more than one price list, the most frequent code becomes the
                ' current list; with A, A, B it is A. On a tie, the code reached first in the
                ' dictionary wins, because the comparison is strictly greater. GroupBy on zero
                ' lines counts 0, so an empty LINE table leaves the current list as it is.
                If datalineaSinCombo.AsEnumerable().GroupBy(Function(row) row.Field(Of String)("CodigoListaPrecio")).Count > 1 Then
                    Dim listaCodLP As List(Of String) = datalineaSinCombo.AsEnumerable().Select(Function(row) row.Field(Of String)("CodigoListaPrecio")).ToList

                    Dim contCodLP As New Dictionary(Of String, Integer)()
                    ' Contar ocurrencias de cada código
                    For Each cliente As String In listaCodLP
                        If contCodLP.ContainsKey(cliente) Then
                            contCodLP(cliente) += 1
                        Else
                            contCodLP.Add(cliente, 1)
                        End If
                    Next

                    ' Encontrar el código con más ocurrencias
                    Dim maxOcurrencias As Integer = 0
                    Dim codigoConMasOcurrencias As String = ""

                    For Each entry As KeyValuePair(Of String, Integer) In contCodLP
                        If entry.Value > maxOcurrencias Then
                            maxOcurrencias = entry.Value
                            codigoConMasOcurrencias = entry.Key
                        End If
                    Next

                    ' The chosen code is matched against the service's first table; an absent code
                    ' leaves GCodListaPrecioActual and GListaPrecioActual as they were.
                    Dim datalistacodigo As DataRow() = dataListadePrecio.Tables(0).Select(String.Format(" CodigoListaPrecio ='{0}'", codigoConMasOcurrencias))

                    If datalistacodigo.Length > 0 Then
                        ' Trim strips padding from the code and name before they become the
                        ' current price-list globals and the main form's label.
                        GCodListaPrecioActual = Trim(datalistacodigo.First().Item("CodigoListaPrecio"))
                        GListaPrecioActual = Trim(datalistacodigo.First().Item("NombreListaPrecio"))
                        Frm_Main.Txt_NombreListaPrecios.Text = Trim(datalistacodigo.First().Item("NombreListaPrecio"))
                    End If
                ElseIf datalineaSinCombo.Rows.Count > 0 Then
                    ' With every line removed there is no code to read, and the seller, delivery
                    ' person and totals still load. A code not found in the price lists leaves the
                    ' current list unchanged.
                    Dim datalistacodigo As DataRow() = dataListadePrecio.Tables(0).Select(String.Format(" CodigoListaPrecio ='{0}'", datalineaSinCombo.Rows(0).Item("CodigoListaPrecio")))

                    If datalistacodigo.Length > 0 Then
                        GCodListaPrecioActual = Trim(datalistacodigo.First().Item("CodigoListaPrecio"))
                        GListaPrecioActual = Trim(datalistacodigo.First().Item("NombreListaPrecio"))
                        Frm_Main.Txt_NombreListaPrecios.Text = Trim(datalistacodigo.First().Item("NombreListaPrecio"))
                    End If
                End If


                ' An empty seller code on the header falls back to the global seller. A filled one
                ' is shown first from the header and then replaced by the service lookup when that
                ' returns a row.
                If DatosFactura.Tables("HDR").Rows(0).Item("CodigoVendedorSAP") = "" Then
                    Frm_Main.Txt_Vendedor.Text = NombreVendedorSAP
                    Frm_Main.Txt_Vendedor.Tag = CodigoVendedorSAP
                Else
                    Frm_Main.Txt_Vendedor.Text = DatosFactura.Tables("HDR").Rows(0).Item("NombreVendedorSAP")
                    Frm_Main.Txt_Vendedor.Tag = DatosFactura.Tables("HDR").Rows(0).Item("CodigoVendedorSAP")

                    Dim codigoVendedor As DataSet = New DataSet()
                    codigoVendedor = Ws.GetSapVendedoresById(DatosFactura.Tables("HDR").Rows(0).Item("CodigoVendedorSAP"))


                    ' With no table or no row in the lookup result, the header's stored seller
                    ' name and code stay on screen.
                    If codigoVendedor.Tables.Count > 0 Then
                        If codigoVendedor.Tables(0).Rows.Count > 0 Then
                            Frm_Main.Txt_Vendedor.Text = codigoVendedor.Tables(0).Rows(0).Item("NombreVendedor")
                            Frm_Main.Txt_Vendedor.Tag = codigoVendedor.Tables(0).Rows(0).Item("CodigoVendedor")
                        End If
                    End If
                End If

                ' A delivery person counts as set only when the code is neither DBNull nor blank;
                ' then the search button is disabled, otherwise both fields are cleared.
                If Not IsDBNull(DatosFactura.Tables("HDR").Rows(0).Item("CodRepartidor")) AndAlso Not String.IsNullOrWhiteSpace(DatosFactura.Tables("HDR").Rows(0).Item("CodRepartidor").ToString) Then

                    Frm_Main.Txt_Repartidor.Text = DatosFactura.Tables("HDR").Rows(0).Item("NomRepartidor")
                    Frm_Main.Txt_Repartidor.Tag = DatosFactura.Tables("HDR").Rows(0).Item("CodRepartidor")
                    Frm_Main.Btn_BuscarRepartidor.Enabled = False
                Else
                    Frm_Main.Txt_Repartidor.Text = ""
                    Frm_Main.Txt_Repartidor.Tag = ""
                End If

                '//Sumar Factura
                Frm_Main.SumaFactura()

                ' The customer display is updated only if it has been created. RemCurSymbol strips
                ' the currency symbol before CDec, and any failure is ignored so the load still
                ' completes.
                Try
                    If Frm_Visor.Created Then
                        Frm_Visor.Mostrar(CDec(RemCurSymbol(Frm_Main.txt_total.Text)), CDec(RemCurSymbol(Frm_Main.Txt_TotalUSD.Text)), Nothing, Nothing, -1D, -1, "")
                    End If
                Catch
                End Try

                ' The form closes itself first; the following lines still run and act on other
                ' forms, closing Frm_Opciones and restarting the barcode focus timer on Frm_Main.
                Me.Close()
                Me.Dispose()

                ''// habilitar grid del main
                Frm_Opciones.Close()

                Frm_Main.TimerFocoCodBarra.Start()

            End If

        Catch ex As Exception
            ' Err.Description holds the message of the exception just caught.
            FrmMensaje_SoloAceptar.Show(Err.Description, "Información de sistema")
        End Try


        ' Runs even after a failure or with an empty grid: pending changes on Frm_Main's data are
        ' accepted, and ValidaExistencia1 keeps a copy of it as a snapshot.
        Frm_Main.DatosFactura.AcceptChanges()
        ValidaExistencia1 = Frm_Main.DatosFactura.Copy()

    End Sub

    ''' <summary>
    ''' Enter in the filter box loads the selected quotation through the save button; Handled stops
    ''' further processing of the key.
    ''' </summary>
    Private Sub txt_filtro_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_filtro.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Btn_guardar.PerformClick()

        End If
    End Sub

    ''' <summary>
    ''' Each keystroke refilters the headers.
    ''' </summary>
    Private Sub txt_filtro_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_filtro.TextChanged
        buscar()
    End Sub

    ''' <summary>
    ''' Builds a RowFilter that matches the typed text anywhere in NumFactura, Rif or NomCliente;
    ''' typing ab gives NumFactura LIKE '%ab%' or Rif LIKE '%ab%' or NomCliente LIKE '%ab%'. Text
    ''' with a wildcard character, a bracket or a quote goes through EscapeLikeValueWildcards first.
    ''' Errors show in a critical message box.
    ''' </summary>
    Private Sub buscar()
        Try
            Dim dv As New DataView
            Dim xFilter As String = String.Empty
            ' The view is always built over the full table, so clearing the box shows every header
            ' again.
            dv.Table = DatosCotizacionHDR.Tables(0)
            Dim filtro As String = ""

            filtro = txt_filtro.Text
            If filtro.Contains("*") Or filtro.Contains("%") Or filtro.Contains("[") Or filtro.Contains("]") Then
                filtro = EscapeLikeValueWildcards(filtro)
            End If

            If filtro.Contains("'") Then
                filtro = EscapeLikeValueWildcards(filtro)
            End If

            ' The same text fills all three placeholders.
            xFilter = String.Format("NumFactura LIKE '%{0}%' or Rif LIKE '%{1}%' or NomCliente LIKE '%{2}%'", filtro, filtro, filtro)
            dv.RowFilter = xFilter
            ' The grid is rebound to a DataView over DatosCotizacionHDR, so the table rows stay
            ' unchanged and only the view is filtered. The new DataSource regenerates the grid's
            ' columns, so formatting is applied again.
            Grd_Facturas.DataSource = dv
            Darformato()
            Grd_Facturas.Update()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, msg_app_error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs once: it moves focus to the filter box and stops the timer.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        txt_filtro.Focus()
        Timer1.Stop()
    End Sub

    ''' <summary>
    ''' Refetches lines from the service for the current cell's row on each selection change, keyed
    ''' by NumFactura, CodCaja and CodApertura, then rebinds and reformats grd_linea. Errors,
    ''' including a missing CurrentCell, are swallowed, and grd_linea is only rebound when the fetch
    ''' succeeds.
    ''' </summary>
    Private Sub Grd_Facturas_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grd_Facturas.SelectionChanged
        Try

            Dim i As Integer = Grd_Facturas.CurrentCell.RowIndex
            If DatosCotizacionLinea.Tables.Count > 0 Then
                DatosCotizacionLinea.Tables.Clear()
            End If
            DatosCotizacionLinea = ws.GetCotizacionLINEEnEsperaNew(Grd_Facturas.Rows(i).Cells("NumFactura").Value, Grd_Facturas.Rows(i).Cells("CodCaja").Value, Grd_Facturas.Rows(i).Cells("CodApertura").Value)
            grd_linea.DataSource = DatosCotizacionLinea.Tables(0)

            DarformatoLinea()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Re-derives each line's local prices from its stored USD list price at the current TasaUsd;
    ''' EUR and COP are only stamped. With PrecioDeListaUsd 10, PorcImpuesto 16, TasaUsd 40 and
    ''' ArtFactorUM 1, the USD price with tax is 11.6 and PrecioConImpDolares is 464. 11.6 / 1.16
    ''' gives back 10, so PrecioConImp ends at 400. Precio, Precio_UM and PrecioDeLista become 400,
    ''' and PrecioUnt and PrecioUnt_UM become 464.
    ''' </summary>
    Private Sub ActualizarPreciosFacturaEnEsperaCambioTasaCambio()

        Dim PrecioConImp As Decimal = 0.0
        Dim PrecioSinImp As Decimal = 0.0
        Dim PrecioConImpDolares As Decimal = 0.0
        Dim PrecioSinImpDolares As Decimal = 0.0

        For Each dr As DataRow In DatosFactura.Tables("LINE").Rows
            PrecioConImp = 0.0
            PrecioSinImp = 0.0
            PrecioConImpDolares = 0.0
            PrecioSinImpDolares = 0.0

            PrecioSinImp = dr("PrecioDeListaUsd")
            PrecioConImp = FormatNumber(dr("PrecioDeListaUsd") * ConfigPOS.TasaCambio.TasaUsd, 2)
            PrecioSinImpDolares = PrecioSinImp + (PrecioSinImp * (dr("PorcImpuesto") / 100))
            PrecioConImpDolares = PrecioSinImpDolares * ConfigPOS.TasaCambio.TasaUsd

            '//Actualizar Precios
            PrecioSinImp = PrecioSinImpDolares / (1 + (dr("PorcImpuesto") / 100))
            PrecioConImp = PrecioSinImp * ConfigPOS.TasaCambio.TasaUsd

            dr("Precio") = (PrecioConImp * dr("ArtFactorUM"))
            dr("PrecioUnt") = (PrecioConImpDolares * dr("ArtFactorUM"))
            dr("Precio_UM") = PrecioConImp
            dr("PrecioUnt_UM") = PrecioConImpDolares
            ' Only the local list price is rounded to two decimals through FormatNumber; Precio
            ' keeps full precision.
            dr("PrecioDeLista") = FormatNumber(dr("PrecioDeListaUsd") * ConfigPOS.TasaCambio.TasaUsd, 2)

            '//Tasa
            dr("TasaUSD") = ConfigPOS.TasaCambio.TasaUsd
            ' The caller's loop later stamps the same rates on every line again.
            dr("TasaEUR") = ConfigPOS.TasaCambio.TasaEuro
            dr("TasaCOP") = ConfigPOS.TasaCambio.TasaPesos

        Next

    End Sub

    ''' <summary>
    ''' Reprices lines from the catalogue rows in DatosArticulosFactura instead of the stored list
    ''' price, so it needs both fields filled. A line with no catalogue match keeps its current
    ''' prices, and a promotion line of type 05 with ModPromocion 0 is skipped.
    ''' </summary>
    Private Sub ActualizarPreciosFacturaEnEsperaPorCambioPrecio()

        Dim drPre() As DataRow

        Dim PrecioConImp As Decimal = 0.0
        Dim PrecioSinImp As Decimal = 0.0
        Dim PrecioConImpDolares As Decimal = 0.0
        Dim PrecioSinImpDolares As Decimal = 0.0

        For Each dr As DataRow In DatosFactura.Tables("LINE").Rows
            ' An empty CodCombo marks a standalone line; any other value, a combo header included,
            ' goes to the combo lookup.
            If dr("CodCombo") = "" Then

                '// Verificar si esta linea tiene una promocion activa
                If UCase(dr("TienePromocion")) = "05" And CDec(dr("ModPromocion")) = 0 Then
                    'si es determinar precio y no carga el precio, no lo actualizo
                    Continue For
                End If

                ' Matching on both article and price list keeps each line on the price of its own
                ' list.
                drPre = DatosArticulosFactura.Tables("DatosArticulos").Select(String.Format("CodArticulo ='{0}' and CodigoListaPrecio = '{1}'", dr("CodArticulo"), dr("CodigoListaPrecio")))
                PrecioConImp = 0.0
                PrecioSinImp = 0.0
                PrecioConImpDolares = 0.0
                PrecioSinImpDolares = 0.0

                If drPre.Length > 0 Then

                    PrecioSinImpDolares = CDec(drPre.First().Item("PrecioUsd"))
                    PrecioSinImp = CDec(FormatNumber(drPre.First().Item("PrecioUsd") * ConfigPOS.TasaCambio.TasaUsd, 2))
                    PrecioConImpDolares = PrecioSinImpDolares + (PrecioSinImpDolares * (drPre.First().Item("PorcImpuesto") / 100))
                    PrecioConImp = PrecioConImpDolares * ConfigPOS.TasaCambio.TasaUsd

                    '//Actualizar Precios
                    PrecioSinImpDolares = CDec(PrecioConImpDolares / (1 + (drPre.First().Item("PorcImpuesto") / 100)))
                    PrecioSinImp = PrecioSinImpDolares * ConfigPOS.TasaCambio.TasaUsd

                    ' With PrecioUsd 10, catalogue tax 16, rate 40, factor 1, quantity 2 and
                    ' PorcDescuento 5: Precio 400 and precioUSD 10, MontoDescuento 400 × 2 × 0.05
                    ' = 40, DescuentoUSD 1, precioUnt 464, precioUntUSD 11.6. PorcImpuesto is
                    ' replaced by the catalogue's value.
                    dr("NumFactura") = Frm_Main.Lbl_NroFactura.Text
                    dr("PorcImpuesto") = drPre.First().Item("PorcImpuesto")
                    dr("Precio") = (PrecioSinImp * dr("ArtFactorUM"))
                    dr("MontoDescuento") = PrecioSinImp * dr("ArtFactorUM") * dr("Cantidad") * (dr("PorcDescuento") / 100)
                    dr("precioUSD") = (PrecioSinImpDolares * dr("ArtFactorUM"))
                    dr("DescuentoUSD") = (PrecioSinImpDolares * dr("ArtFactorUM") * dr("Cantidad") * (dr("PorcDescuento") / 100))
                    dr("precioUnt") = (PrecioConImp * dr("ArtFactorUM"))
                    dr("precioUntUSD") = (PrecioConImpDolares * dr("ArtFactorUM"))
                    dr("Precio_UM") = PrecioSinImp
                    dr("PrecioUsd_UM") = PrecioSinImpDolares
                    dr("PrecioUnt_UM") = PrecioConImp
                    dr("PrecioUntUSD_UM") = PrecioConImpDolares
                    dr("PrecioDeListaUsd") = PrecioSinImpDolares
                    dr("PrecioDeLista") = FormatNumber(dr("PrecioDeListaUsd") * ConfigPOS.TasaCambio.TasaUsd, 2)
                End If
            Else

                drPre = DatosArticulosFactura.Tables("DatosArticulosCombo").Select(String.Format("CodProducto='{0}' and CodCombo='{1}'", dr("CodArticulo"), dr("CodCombo")))
                PrecioConImp = 0.0
                PrecioSinImp = 0.0
                PrecioConImpDolares = 0.0
                PrecioSinImpDolares = 0.0

                If drPre.Length > 0 Then

                    ' Combo components start from the combo price in dollars and follow the same
                    ' formulas as standalone lines.
                    PrecioSinImpDolares = CDec(drPre.First().Item("PrecioComboDolares"))
                    PrecioSinImp = CDec(FormatNumber(drPre.First().Item("PrecioComboDolares") * ConfigPOS.TasaCambio.TasaUsd, 2))
                    PrecioConImpDolares = PrecioSinImpDolares + (PrecioSinImpDolares * (drPre.First().Item("PorcImpuesto") / 100))
                    PrecioConImp = PrecioConImpDolares * ConfigPOS.TasaCambio.TasaUsd

                    '//Actualizar Precios
                    PrecioSinImpDolares = CDec(PrecioConImpDolares / (1 + (drPre.First().Item("PorcImpuesto") / 100)))
                    PrecioSinImp = PrecioSinImpDolares * ConfigPOS.TasaCambio.TasaUsd

                    dr("NumFactura") = Frm_Main.Lbl_NroFactura.Text
                    dr("PorcImpuesto") = drPre.First().Item("PorcImpuesto")
                    dr("Precio") = (PrecioSinImp * dr("ArtFactorUM"))
                    dr("MontoDescuento") = PrecioSinImp * dr("ArtFactorUM") * dr("Cantidad") * (dr("PorcDescuento") / 100)
                    dr("precioUSD") = (PrecioSinImpDolares * dr("ArtFactorUM"))
                    dr("DescuentoUSD") = (PrecioSinImpDolares * dr("ArtFactorUM") * dr("Cantidad") * (dr("PorcDescuento") / 100))
                    dr("precioUnt") = (PrecioConImp * dr("ArtFactorUM"))
                    dr("precioUntUSD") = (PrecioConImpDolares * dr("ArtFactorUM"))
                    dr("Precio_UM") = PrecioSinImp
                    dr("PrecioUsd_UM") = PrecioSinImpDolares
                    dr("PrecioUnt_UM") = PrecioConImp
                    dr("PrecioUntUSD_UM") = PrecioConImpDolares
                    dr("PrecioDeListaUsd") = PrecioSinImpDolares
                    dr("PrecioDeLista") = FormatNumber(dr("PrecioDeListaUsd") * ConfigPOS.TasaCambio.TasaUsd, 2)

                End If

            End If
        Next

    End Sub

    ''' <summary>
    ''' Removes lines whose article is missing, not for sale (ArtVent false) or blocked, walking
    ''' LINE backwards and repeating full passes until one removes nothing. A standalone line goes
    ''' alone through EliminarLinea. A combo header (CodCombo COMBO) or a component triggers
    ''' EliminarCombo, which takes the whole combo. Each kind of removal shows its own message once,
    ''' after all passes.
    ''' </summary>
    Private Sub VerificaProductoActivo()

        Dim withInActive As Boolean = False
        Dim withInActiveCombo As Boolean = False
        Dim remove As Boolean = False

        ' A combo removal can delete rows on both sides of the current index, so another full pass
        ' runs after any removal. remove flips back to false before that pass.
        Do

            'Recorrer la Factura Buscando Articulos Inactivos y de Venta
            For i As Int32 = (DatosFactura.Tables("LINE").Rows.Count - 1) To 0 Step -1

                ' EliminarCombo can shrink the table by several rows at once, so i may point past
                ' the end; such indices are skipped.
                If i > DatosFactura.Tables("LINE").Rows.Count - 1 Then
                    Continue For
                End If

                If DatosFactura.Tables("LINE").Rows(i).Item("CodCombo") = "" Then

                    Dim drDatosArticulos() As DataRow = DatosArticulosFactura.Tables("DatosArticulos").Select(String.Format("CodArticulo='{0}'", DatosFactura.Tables("LINE").Rows(i).Item("CodArticulo")))
                    If drDatosArticulos.Length > 0 Then

                        ' Not for sale removes the line; otherwise Bloqueado True does, and a
                        ' missing catalogue row removes it too.
                        If drDatosArticulos.First().Item("ArtVent") = Convert.ToBoolean(False) Then
                            EliminarLinea(i)
                            withInActive = True
                            remove = True
                        Else
                            If drDatosArticulos.First().Item("Bloqueado") = Convert.ToBoolean(True) Then
                                EliminarLinea(i)
                                withInActive = True
                                remove = True
                            End If
                        End If

                    Else
                        EliminarLinea(i)
                        withInActive = True
                        remove = True
                    End If

                ElseIf DatosFactura.Tables("LINE").Rows(i).Item("CodCombo") = "COMBO" Then
                    ' A combo header is checked in DatosArticulos by its own article code, and a
                    ' failure removes the whole combo keyed by that code.
                    Dim drDatosArticulos() As DataRow = DatosArticulosFactura.Tables("DatosArticulos").Select(String.Format("CodArticulo='{0}'", DatosFactura.Tables("LINE").Rows(i).Item("CodArticulo")))
                    If drDatosArticulos.Length > 0 Then

                        If drDatosArticulos.First().Item("ArtVent") = Convert.ToBoolean(False) Then
                            EliminarCombo(DatosFactura.Tables("LINE").Rows(i).Item("CodArticulo"))
                            withInActiveCombo = True
                            remove = True
                        Else
                            If drDatosArticulos.First().Item("Bloqueado") = Convert.ToBoolean(True) Then
                                EliminarCombo(DatosFactura.Tables("LINE").Rows(i).Item("CodArticulo"))
                                withInActiveCombo = True
                                remove = True
                            End If
                        End If

                    Else
                        EliminarCombo(DatosFactura.Tables("LINE").Rows(i).Item("CodArticulo"))
                        withInActiveCombo = True
                        remove = True
                    End If

                Else
                    ' Components are checked in DatosArticulosCombo by product and combo. A
                    ' failure removes the combo named in CodCombo, but no match at all leaves the
                    ' line in place.
                    Dim drDatosArticulos() As DataRow = DatosArticulosFactura.Tables("DatosArticulosCombo").Select(String.Format("CodProducto='{0}' and CodCombo='{1}'", DatosFactura.Tables("LINE").Rows(i).Item("CodArticulo"), DatosFactura.Tables("LINE").Rows(i).Item("CodCombo")))
                    If drDatosArticulos.Length > 0 Then

                        If drDatosArticulos.First().Item("ArtVent") = Convert.ToBoolean(False) Then
                            EliminarCombo(DatosFactura.Tables("LINE").Rows(i).Item("CodCombo"))
                            withInActiveCombo = True
                            remove = True
                        Else
                            If drDatosArticulos.First().Item("Bloqueado") = Convert.ToBoolean(True) Then
                                EliminarCombo(DatosFactura.Tables("LINE").Rows(i).Item("CodCombo"))
                                withInActiveCombo = True
                                remove = True
                            End If
                        End If

                    End If

                End If


            Next

            If Not remove Then
                Exit Do
            End If

            remove = Not remove
            ' Commits the pass so the next one starts from a settled table.
            DatosFactura.AcceptChanges()

        Loop


        If withInActive Then
            FrmMensaje_SoloAceptar.Show("Se han eliminado artículos bloquedos o inactivos para su venta", "Información de sistema")
        End If
        If withInActiveCombo Then
            FrmMensaje_SoloAceptar.Show("Se han eliminado combos con artículos no coincidentes o se encuentran inactivos para la venta", "Información de sistema")
        End If

    End Sub


    Private Sub EliminarLinea(ByVal i As Integer)
        Dim n As Integer = 0
        DatosFactura.Tables("LINE").Rows.RemoveAt(i)

        For a As Integer = 0 To DatosFactura.Tables("LINE").Rows.Count - 1
            If DatosFactura.Tables("LINE").Rows(a).RowState <> DataRowState.Deleted Then
                n = n + 1
                DatosFactura.Tables("LINE").Rows(a).Item("NumLineas") = n
            End If
        Next

        DatosFactura.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Removes the first row whose CodArticulo equals the code (the combo header) and every row
    ''' whose CodCombo equals it (its components), then renumbers from 1. With lines P, H, C1, C2, Q
    ''' where C1 and C2 belong to H, only P and Q remain, numbered 1 and 2.
    ''' </summary>
    Private Sub EliminarCombo(ByVal CodigoCombo As String)

        Dim i As Integer
        Dim s As Integer
        Dim n As Integer = 0

        'Eliminar Linea Padre del Combo
        Dim drDatosArticulos() As DataRow = DatosFactura.Tables("LINE").Select(String.Format("CodArticulo='{0}'", CodigoCombo))
        If drDatosArticulos.Length > 0 Then
            s = DatosFactura.Tables("LINE").Rows.IndexOf(drDatosArticulos.First)
            DatosFactura.Tables("LINE").Rows.RemoveAt(s)
        End If

        'Eliminar Lineas Hijas del combo
        drDatosArticulos = DatosFactura.Tables("LINE").Select(String.Format("CodCombo='{0}'", CodigoCombo))
        If drDatosArticulos.Length > 0 Then

            For Each dr As DataRow In drDatosArticulos
                ' Each index is looked up again because every RemoveAt shifts the rows after it.
                i = DatosFactura.Tables("LINE").Rows.IndexOf(dr)
                DatosFactura.Tables("LINE").Rows.RemoveAt(i)
            Next

        End If

        '//Enumerar de nuevo
        For a As Integer = 0 To DatosFactura.Tables("LINE").Rows.Count - 1
            If DatosFactura.Tables("LINE").Rows(a).RowState <> DataRowState.Deleted Then
                n = n + 1
                DatosFactura.Tables("LINE").Rows(a).Item("NumLineas") = n
            End If
        Next

        ' Commits the removals; the caller commits again at the end of each pass.
        DatosFactura.AcceptChanges()


    End Sub
End Class
