''' <summary>
''' Lists the held invoices of the current register and opening, lets the cashier filter them and
''' preview their lines, and loads a chosen one into Frm_Main as the invoice being worked on. Load
''' binds Grd_Facturas from DatosPedidoHDR, and each selection change refetches that invoice's lines
''' into grd_linea. Enter, F2, a double click or the accept button all lead to RecuperarFactura.
''' That method fetches the full document and splits it into DatosFactura, which holds the document
''' tables, and DatosArticulosFactura, which holds the catalog tables. It then runs the rate, price,
''' product and loyalty checks on DatosFactura before copying it into Frm_Main.DatosFactura, so
''' those checks must come before that copy. The other buttons print a pre-bill, mark a held invoice
''' as permanent, or sync documents from the ERP and reload the list.
''' </summary>
Public Class Frm_CargarFacturaE
    ''' <summary>
    ''' Header rows of held invoices for this register and opening. Its first table is the
    ''' unfiltered source that buscar wraps in a DataView, so the reloads in Load and
    ''' RecuperarProfit_Click replace what the filter sees.
    ''' </summary>
    Dim DatosPedidoHDR As New DataSet
    ''' <summary>
    ''' Lines of the invoice selected in Grd_Facturas. Grd_Facturas_SelectionChanged clears its
    ''' tables and replaces it with a fresh fetch on each selection change.
    ''' </summary>
    Dim DatosPedidoLinea As New DataSet
    ''' <summary>
    ''' Working copy of the recovered document that holds only the document tables (HDR, LINE and
    ''' the rest). The repricing, product and loyalty methods edit it in place before
    ''' RecuperarFactura copies it into Frm_Main.DatosFactura.
    ''' </summary>
    Dim DatosFactura As New DataSet
    ''' <summary>
    ''' Receives NomCliente of the row that Grd_Facturas_SelectionChanged last handled. It is
    ''' public, so it can be read from outside this form.
    ''' </summary>
    Public ClientePrecuenta As String = ""
    ''' <summary>
    ''' Full result of GetTablasFacturasByCodigoEspera. RecuperarFactura strips the document tables
    ''' from it, leaving the catalog tables DatosArticulos and DatosArticulosCombo.
    ''' VerificaPreciosActualizado, both repricing methods and VerificaProductoActivo read prices
    ''' and flags from those tables. Btn_guardarEsperaPermanente_Click overwrites it with an
    ''' unstripped result.
    ''' </summary>
    Dim DatosArticulosFactura As New DataSet

    ''' <summary>
    ''' F2 and Escape go through PerformClick, so the keyboard path runs the same handlers as a
    ''' mouse click, including the selected-row check.
    ''' </summary>
    Private Sub Frm_CargarFacturaE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Btn_guardar.PerformClick()
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
        End Select
    End Sub
    'Aplica Filtro y Carga Datos de Facturas en Espera
    Private Sub Frm_CargarFacturaE_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Configura los atajos visibles para este formulario
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)

        ' Both grids get the shared formatting first. The column-specific layout comes from
        ' Darformato and DarformatoLinea after each binding.
        Globales.FormatearGrid(Me.Grd_Facturas)
        Globales.FormatearGrid(grd_linea)
        ' Held invoices are fetched for the current CodCaja and Globales.CodApertura only, so the
        ' list shows this register's session alone.
        DatosPedidoHDR = Globales.Ws.GetFacturasenEsperaNuevo(Globales.ConfigCaja.CodCaja, Globales.CodApertura)
        ' Empty keys give grd_linea a table to bind before any invoice is selected.
        ' DarformatoLinea then looks its columns up by name, so that table must already carry
        ' them.
        DatosPedidoLinea = Globales.Ws.GetFacturaLineEnEsperaNew("", "", "")
        ' A Nothing result, or one without tables, leaves the grid unbound and skips its
        ' formatting instead of failing.
        If Not DatosPedidoHDR Is Nothing Then

            If DatosPedidoHDR.Tables.Count > 0 Then
                Me.Grd_Facturas.DataSource = DatosPedidoHDR.Tables(0)
                Darformato()
            End If
        End If
        If Not DatosPedidoLinea Is Nothing Then

            If DatosPedidoLinea.Tables.Count > 0 Then
                Me.grd_linea.DataSource = DatosPedidoLinea.Tables(0)
                DarformatoLinea()
            End If
        End If
        ' Y is Btn_Cancelar's row and is reused for every button moved below. X starts at
        ' Btn_Cancelar's left edge and changes only when the permanent-hold button is placed.
        Dim Y As Integer = Btn_Cancelar.Bounds.Top
        Dim X As Integer = Btn_Cancelar.Bounds.Left
        Dim ubicacionBTN = Btn_Cancelar
        ' When pre-bill printing is off, the button is hidden and pushed 500 pixels right on the
        ' cancel row, and ubicacionBTN stays on Btn_Cancelar. Otherwise ubicacionBTN points to
        ' Btn_precuenta, and its width sets the permanent-hold button's offset.
        If Not Globales.ConfigPOS.ImprimePrecuenta Then
            Btn_precuenta.Enabled = False
            Btn_precuenta.Visible = False
            Btn_precuenta.Location = New Point(Btn_precuenta.Left + 500, Y)
            ubicacionBTN = Btn_Cancelar
        Else
            Btn_precuenta.Enabled = True
            Btn_precuenta.Visible = True
            ubicacionBTN = Btn_precuenta
        End If
        ' Btn_guardarEsperaPermanente is governed by ConfigPOS.DescuntoIVAFactura. When shown, it
        ' is placed to the right of X on row Y.
        If Not Globales.ConfigPOS.DescuntoIVAFactura Then
            Btn_guardarEsperaPermanente.Enabled = False
            Btn_guardarEsperaPermanente.Visible = False
            Btn_guardarEsperaPermanente.Location = New Point(Btn_guardarEsperaPermanente.Left + 500, Y)
        Else
            ' X is still Btn_Cancelar's left edge, moved by the width of ubicacionBTN plus a
            ' 3-pixel gap. Example: Btn_Cancelar.Left of 200 and a visible Btn_precuenta 120 wide
            ' put the button at X 323.
            X = X + (ubicacionBTN.Width + 3)
            Btn_guardarEsperaPermanente.Enabled = True
            Btn_guardarEsperaPermanente.Visible = True
            Btn_guardarEsperaPermanente.Location = New Point(X, Y)
        End If
        'Sincronización de Profit al recuperar
        If Globales.ConfigPOS.TipoERP = "PROFIT" Then
            ' The sync button needs TipoERP "PROFIT" and a TipoDocSincFrontPROFIT other than "0".
            ' RecuperarProfit_Click acts on the values "1", "2" and "3".
            RecuperarProfit.Enabled = (Globales.ConfigPOS.TipoDocSincFrontPROFIT <> "0")
            RecuperarProfit.Visible = (Globales.ConfigPOS.TipoDocSincFrontPROFIT <> "0")
        Else
            RecuperarProfit.Enabled = False
            RecuperarProfit.Visible = False
        End If

        ' With at least one held invoice, the first row becomes current and selected, so Enter, F2
        ' or the accept button work at once without a click. CurrentRow is what RecuperarFactura
        ' reads.
        If Grd_Facturas.Rows.Count > 0 Then
            Grd_Facturas.CurrentCell = Grd_Facturas.Rows(0).Cells("NumFactura")
            Grd_Facturas.Rows(0).Selected = True
        End If
        ' Timer1_Tick gives txt_filtro the focus from a later tick, after Load has finished, and
        ' stops the timer, so it fires once per start.
        Timer1.Enabled = True
        Timer1.Start()
    End Sub
    ''' <summary>
    ''' Hides every column and then re-shows eight by name, so any extra column from the line query
    ''' stays hidden. Every name used here, MontoDescuento included, must exist in the bound table,
    ''' or the column indexer throws.
    ''' </summary>
    Private Sub DarformatoLinea()
        Dim CantCol As Integer = grd_linea.Columns.Count - 1
        For i As Integer = 0 To CantCol
            grd_linea.Columns(i).Visible = False
        Next

        Me.grd_linea.Columns("CodBarra").Visible = True
        Me.grd_linea.Columns("Descripcion").Visible = True
        Me.grd_linea.Columns("Cantidad").Visible = True
        Me.grd_linea.Columns("Precio").Visible = True
        Me.grd_linea.Columns("TotalLinea").Visible = True
        Me.grd_linea.Columns("CodArticulo").Visible = True
        Me.grd_linea.Columns("MontoImpuesto").Visible = True
        Me.grd_linea.Columns("PorcImpuesto").Visible = True

        Me.grd_linea.Columns("CodBarra").HeaderText = "Cód. Barra"
        Me.grd_linea.Columns("CodArticulo").HeaderText = "Código Art."
        Me.grd_linea.Columns("Descripcion").HeaderText = "Descripción"
        Me.grd_linea.Columns("Cantidad").HeaderText = "Cantidad"
        Me.grd_linea.Columns("Precio").HeaderText = "Precio"
        Me.grd_linea.Columns("TotalLinea").HeaderText = "SubTotal"
        Me.grd_linea.Columns("MontoImpuesto").HeaderText = "Monto Impuesto"
        Me.grd_linea.Columns("PorcImpuesto").HeaderText = "% Impuesto"

        ' DisplayIndex values run from 1 to 8 in this order: article code, barcode, description,
        ' quantity, price, tax percent, tax amount and subtotal. The hidden columns keep the
        ' remaining positions.
        Me.grd_linea.Columns("CodArticulo").DisplayIndex = 1
        Me.grd_linea.Columns("CodBarra").DisplayIndex = 2
        Me.grd_linea.Columns("Descripcion").DisplayIndex = 3
        Me.grd_linea.Columns("Cantidad").DisplayIndex = 4
        Me.grd_linea.Columns("Precio").DisplayIndex = 5
        Me.grd_linea.Columns("PorcImpuesto").DisplayIndex = 6
        Me.grd_linea.Columns("MontoImpuesto").DisplayIndex = 7
        Me.grd_linea.Columns("TotalLinea").DisplayIndex = 8

        'Alineamos a la izquierda los encabezados
        Me.grd_linea.Columns("Descripcion").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopLeft
        Me.grd_linea.Columns("Cantidad").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopLeft
        Me.grd_linea.Columns("Precio").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopLeft
        Me.grd_linea.Columns("TotalLinea").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopLeft
        Me.grd_linea.Columns("CodBarra").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopLeft
        Me.grd_linea.Columns("CodArticulo").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopLeft
        Me.grd_linea.Columns("MontoImpuesto").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopLeft
        Me.grd_linea.Columns("PorcImpuesto").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopLeft

        'Ajuste de ancho de las columnas
        Me.grd_linea.Columns("CodBarra").Width = 100
        Me.grd_linea.Columns("Descripcion").Width = 430
        Me.grd_linea.Columns("Cantidad").Width = 80
        Me.grd_linea.Columns("Precio").Width = 120
        Me.grd_linea.Columns("CodArticulo").Width = 100
        Me.grd_linea.Columns("MontoImpuesto").Width = 120
        Me.grd_linea.Columns("PorcImpuesto").Width = 120

        ' Text columns are left aligned and numeric columns right aligned, so digits line up
        ' across rows.
        Me.grd_linea.Columns("CodBarra").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Me.grd_linea.Columns("Descripcion").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Me.grd_linea.Columns("Cantidad").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        Me.grd_linea.Columns("Precio").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        Me.grd_linea.Columns("TotalLinea").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        Me.grd_linea.Columns("CodArticulo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Me.grd_linea.Columns("MontoImpuesto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        Me.grd_linea.Columns("PorcImpuesto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight

        ' Quantity decimals come from configuration. For example, NumDecimalesCantidad 3 builds
        ' the format "N3" and shows 1.5 as 1.500, while the money columns are fixed at two
        ' decimals.
        Me.grd_linea.Columns("Cantidad").DefaultCellStyle.Format = String.Format("N{0}", Globales.ConfigPOS.Interfaces.NumDecimalesCantidad)
        Me.grd_linea.Columns("Precio").DefaultCellStyle.Format = "N2"
        Me.grd_linea.Columns("TotalLinea").DefaultCellStyle.Format = "N2"
        ' MontoDescuento is hidden by the loop above but still gets its format.
        Me.grd_linea.Columns("MontoDescuento").DefaultCellStyle.Format = "N2"
        Me.grd_linea.Columns("MontoImpuesto").DefaultCellStyle.Format = "N2"
        Me.grd_linea.Columns("PorcImpuesto").DefaultCellStyle.Format = "N2"

    End Sub
    ''' <summary>
    ''' Follows the same pattern as DarformatoLinea for the header grid: all columns hidden, then
    ''' six shown by name. It runs after every rebinding, including each keystroke in buscar,
    ''' because a new DataSource regenerates the columns.
    ''' </summary>
    Private Sub Darformato()
        Dim CantCol As Integer = Grd_Facturas.Columns.Count - 1
        For i As Integer = 0 To CantCol
            Grd_Facturas.Columns(i).Visible = False
        Next
        Me.Grd_Facturas.Columns("CodCaja").Visible = False
        Me.Grd_Facturas.Columns("CodApertura").Visible = False
        Me.Grd_Facturas.Columns("EsperaPermanente").Visible = False
        Me.Grd_Facturas.Columns("NumFactura").HeaderText = "Nro. factura"
        Me.Grd_Facturas.Columns("NumFactura").Visible = True
        Me.Grd_Facturas.Columns("FechaFactura").HeaderText = "Fecha"
        Me.Grd_Facturas.Columns("FechaFactura").Visible = True
        Me.Grd_Facturas.Columns("Rif").HeaderText = "Rif"
        Me.Grd_Facturas.Columns("Rif").Visible = True
        Me.Grd_Facturas.Columns("NomCliente").HeaderText = "Nombre cliente"
        Me.Grd_Facturas.Columns("NomCliente").Visible = True
        Me.Grd_Facturas.Columns("Total").HeaderText = "Total"
        Me.Grd_Facturas.Columns("Total").Visible = True
        Me.Grd_Facturas.Columns("NomCaja").HeaderText = "Caja"
        Me.Grd_Facturas.Columns("NomCaja").Visible = True

        Me.Grd_Facturas.Columns("Total").DefaultCellStyle.Format = "N2"

        Me.Grd_Facturas.Columns("NumFactura").Width = 100
        Me.Grd_Facturas.Columns("FechaFactura").Width = 100
        Me.Grd_Facturas.Columns("Rif").Width = 100
        ' NomCliente takes whatever width the fixed-width columns leave.
        Me.Grd_Facturas.Columns("NomCliente").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Me.Grd_Facturas.Columns("Total").Width = 180
        Me.Grd_Facturas.Columns("NomCaja").Width = 100

        ' All headers are left aligned first; then only the Total cells are right aligned.
        For Each col As DataGridViewColumn In Grd_Facturas.Columns
            col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopLeft
        Next
        Me.Grd_Facturas.Columns("Total").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
    End Sub

    ''' <summary>
    ''' The button, a double click and Enter in the grid share one guard. With no selected row, only
    ''' a message is shown and nothing is loaded.
    ''' </summary>
    Private Sub Btn_guardar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_guardar.Click
        If Grd_Facturas.SelectedRows.Count > 0 Then
            RecuperarFactura()
        Else
            MessageBox.Show("Seleccione una fila antes de continuar.")
        End If

    End Sub


    Private Sub Grd_Facturas_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grd_Facturas.CellDoubleClick
        If Grd_Facturas.SelectedRows.Count > 0 Then
            RecuperarFactura()
        Else
            MessageBox.Show("Seleccione una fila antes de continuar.")
        End If

    End Sub

    ''' <summary>
    ''' Only Enter is handled here; other keys keep their normal grid behaviour.
    ''' </summary>
    Private Sub Grd_Facturas_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Grd_Facturas.KeyDown
        If e.KeyCode = Keys.Enter Then
            If Grd_Facturas.SelectedRows.Count > 0 Then
                RecuperarFactura()
            Else
                MessageBox.Show("Seleccione una fila antes de continuar.")
            End If

        End If
    End Sub
    ''' <summary>
    ''' Loads the current held invoice into Frm_Main, and the order of its steps matters. The
    ''' original identity is saved to DatosDocRecuperado before NumFactura is overwritten. Rates,
    ''' prices and lines are refreshed and checked before the final copy to Frm_Main. BuscarClientes
    ''' runs before the loyalty and price-list blocks that read Frm_Main.DatosCliente. The Finally
    ''' block runs on success, on failure and when the grid is empty.
    ''' </summary>
    Private Sub RecuperarFactura()
        Try
            ' Captured once, so both start-time fields filled below get the same value.
            Dim fechaActual = GetServerTimeOrDefault()
            ' The current row, not the selected row checked by the callers, supplies NumFactura.
            If Grd_Facturas.Rows.Count > 0 Then
                DatosArticulosFactura = Globales.Ws.GetTablasFacturasByCodigoEspera(Grd_Facturas.CurrentRow.Cells("NumFactura").Value)

                'Creamos variable para no borrar los datos originales en DatosArticulosFactura
                Dim DatosArticulosFacturaMod As New DataSet
                ' Working on a copy keeps DatosArticulosFactura intact while the catalog tables
                ' are dropped from the copy. As a result, DatosFactura ends up holding the
                ' document tables only.
                DatosArticulosFacturaMod = DatosArticulosFactura.Copy
                'Removemos por no ser necesaria para este uso
                DatosArticulosFacturaMod.Tables.Remove(DatosArticulosFacturaMod.Tables("DatosArticulos"))
                DatosArticulosFacturaMod.Tables.Remove(DatosArticulosFacturaMod.Tables("DatosArticulosCombo"))
                DatosArticulosFacturaMod.AcceptChanges()

                DatosFactura = DatosArticulosFacturaMod.Copy()

                ' This early copy is what the almacen test below reads. It is replaced by the
                ' final copy later in this method, and if a later step throws, the Finally block
                ' works on this copy.
                Frm_Main.DatosFactura = DatosFactura.Copy()
                ' Removing the document tables leaves DatosArticulosFactura with its catalog
                ' tables only. If a table is missing from the result, Remove throws; the error is
                ' swallowed and the removals after it do not run.
                Try


                    DatosArticulosFactura.Tables.Remove(DatosArticulosFactura.Tables("HDR"))
                    DatosArticulosFactura.Tables.Remove(DatosArticulosFactura.Tables("LINE"))
                    DatosArticulosFactura.Tables.Remove(DatosArticulosFactura.Tables("SERIAL"))
                    DatosArticulosFactura.Tables.Remove(DatosArticulosFactura.Tables("LOTES"))
                    DatosArticulosFactura.Tables.Remove(DatosArticulosFactura.Tables("UBICACIONES"))
                    DatosArticulosFactura.AcceptChanges()

                Catch ex As Exception

                End Try
                ' DatosDocRecuperado is cleared so it holds one row describing the held document
                ' as fetched. This must happen before the header's NumFactura is overwritten
                ' below, or the held number would be lost.
                Globales.DatosDocRecuperado.Clear()

                Dim R_DatosDocRecuperado As DataRow = Globales.DatosDocRecuperado.NewRow
                R_DatosDocRecuperado("NumDoc") = DatosFactura.Tables("HDR").Rows(0)("NumFactura")

                R_DatosDocRecuperado("CodCaja") = DatosFactura.Tables("HDR").Rows(0)("CodCaja")
                R_DatosDocRecuperado("CodApertura") = DatosFactura.Tables("HDR").Rows(0)("CodApertura")
                R_DatosDocRecuperado("Rif") = DatosFactura.Tables("HDR").Rows(0)("Rif")
                R_DatosDocRecuperado("TipoDoc") = "FA"
                Globales.DatosDocRecuperado.Rows.Add(R_DatosDocRecuperado)

                ' The recovered document takes the invoice and fiscal ticket numbers shown in
                ' Frm_Main. From here on, the held number lives only in DatosDocRecuperado.
                DatosFactura.Tables("HDR").Rows(0)("NumFactura") = Frm_Main.Lbl_NroFactura.Text
                DatosFactura.Tables("HDR").Rows(0)("NumTicketFiscal") = Frm_Main.Lbl_NumFactFiscal.Text


                ' Only the "Caja" process fills start times, and only where they are DBNull, so a
                ' time already stored in the held document is kept.
                If Globales.ConfigCaja.TipoProceso = "Caja" Then
                    If IsDBNull(DatosFactura.Tables("HDR").Rows(0)("HoraInicioFactura")) Then
                        DatosFactura.Tables("HDR").Rows(0)("HoraInicioFactura") = fechaActual
                    End If
                    If IsDBNull(DatosFactura.Tables("HDR").Rows(0)("HoraInicioPedidoMovil")) Then
                        DatosFactura.Tables("HDR").Rows(0)("HoraInicioPedidoMovil") = fechaActual
                    End If
                End If
                If Frm_Main.DatosFactura.Tables("HDR").Rows.Count > 0 Then
                    ' The rate refresh, the price check, the line NumFactura update and the
                    ' product check run only when the early copy's almacen is blank. A document
                    ' with a warehouse skips them and keeps its stored prices and rates.
                    If String.IsNullOrWhiteSpace(Frm_Main.DatosFactura.Tables("HDR").Rows(0)("almacen")) Then
                        'ACTUALIZAR PRECIOS POR TILDE EN PRODUCTOS. FAC Y PED EN ESPERA 12-12-2024
                        If Not Globales.ConfigPOS.FuncionConectorERP Then
                            'actualizar precio en caso de que tenga un cambio de tasa
                            If Not (DatosFactura.Tables("HDR").Rows(0)("TasaUSD") = Globales.ConfigPOS.TasaCambio.TasaUsd And DatosFactura.Tables("HDR").Rows(0)("TasaEUR") = Globales.ConfigPOS.TasaCambio.TasaEuro And DatosFactura.Tables("HDR").Rows(0)("TasaCOP") = Globales.ConfigPOS.TasaCambio.TasaPesos) Then
                                ' Runs when any of the USD, EUR or COP rates stored in the header
                                ' differs from the current configuration. For example, a header at
                                ' TasaUSD 36.5 against a configured 37 reprices every line, even
                                ' if EUR and COP match.
                                ActualizarPreciosFacturaEnEsperaCambioTasaCambio()
                            End If
                        Else
                            'asigno la tasa en la recuperación de documento en el puesto de trabajo 
                            Globales.ConfigPOS.TasaCambio.TasaUsd = DatosFactura.Tables("HDR").Rows(0)("TasaUSD")
                            ' With the connector on, the held USD rate is adopted as the current
                            ' global rate instead of repricing. The next assignment therefore
                            ' writes that same USD value back, while EUR and COP still take the
                            ' configured values.
                            Frm_Main.txt_tasa.Text = DatosFactura.Tables("HDR").Rows(0)("TasaUSD")
                        End If
                        ' The header and every line are stamped with the rates now in force. The
                        ' lines also get the new invoice number, keeping them in step with the
                        ' header change above.
                        DatosFactura.Tables("HDR").Rows(0)("TasaUSD") = Globales.ConfigPOS.TasaCambio.TasaUsd
                        DatosFactura.Tables("HDR").Rows(0)("TasaEUR") = Globales.ConfigPOS.TasaCambio.TasaEuro
                        DatosFactura.Tables("HDR").Rows(0)("TasaCOP") = Globales.ConfigPOS.TasaCambio.TasaPesos
                        For j As Integer = 0 To DatosFactura.Tables("LINE").Rows.Count - 1
                            DatosFactura.Tables("LINE").Rows(j)("NumFactura") = Frm_Main.Lbl_NroFactura.Text
                            DatosFactura.Tables("LINE").Rows(j)("TasaUSD") = Globales.ConfigPOS.TasaCambio.TasaUsd
                            DatosFactura.Tables("LINE").Rows(j)("TasaEUR") = Globales.ConfigPOS.TasaCambio.TasaEuro
                            DatosFactura.Tables("LINE").Rows(j)("TasaCOP") = Globales.ConfigPOS.TasaCambio.TasaPesos
                        Next

                        If Not Globales.ConfigPOS.FuncionConectorERP Then
                            ' The price check needs the catalog tables left in
                            ' DatosArticulosFactura by the removals above. Repricing happens only
                            ' when the cashier picks the first option, which returns 1; otherwise
                            ' the held prices stay.
                            If Not VerificaPreciosActualizado() Then

                                If FrmMensaje_AceptarCancelar.Show("La factura posee precios sin actualizar ¿Desea actualizar los precios?", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then
                                    ActualizarPreciosFacturaEnEsperaPorCambioPrecio()
                                End If

                            End If
                        End If

                        ' Errors from the product check are swallowed; lines it removed before the
                        ' failure stay removed.
                        Try
                            VerificaProductoActivo()
                        Catch ex As Exception

                        End Try

                    End If
                End If

                ' A DBNull discount type becomes an empty string instead of being stored in the
                ' global as DBNull.
                Globales.TipoDescuento = If(IsDBNull(DatosFactura.Tables("HDR").Rows(0)("TipoDescuento")), "", DatosFactura.Tables("HDR").Rows(0)("TipoDescuento"))

                Frm_Main.txt_comentario.Text = DatosFactura.Tables("HDR").Rows(0)("Comentario")
                ' The customer is looked up by the header's Rif before VerificarPtosFidelizacion
                ' and the price-list block below, both of which read Frm_Main.DatosCliente.
                Frm_Main.BuscarClientes(DatosFactura.Tables("HDR").Rows(0)("Rif"))

                ' May zero PuntosFidelizacionGastados in DatosFactura, so it must run before the
                ' final copy to Frm_Main.
                VerificarPtosFidelizacion()

                Globales.PorcentajeDescuentoCabecera = DatosFactura.Tables("HDR").Rows(0)("PorcDescuento")
                ' The final copy replaces the early one, and the grid binds to its LINE table.
                ' Later header reads in this method still use DatosFactura, which carries the same
                ' values.
                Frm_Main.DatosFactura = DatosFactura.Copy()
                Frm_Main.grd_articulos.DataSource = Frm_Main.DatosFactura.Tables("LINE")

                Frm_Main.DarFormato()
                Dim flagDeliveryPicking As Boolean = False
                'Pick o Delivery
                flagDeliveryPicking = DatosFactura.Tables("HDR").Rows(0)("NoFiscal")
                ' A header marked NoFiscal switches Frm_Main to delivery-note mode only when
                ' ManejaDocNoFiscal is enabled; otherwise the flag has no effect here.
                If flagDeliveryPicking Then
                    If Globales.ConfigPOS.ManejaDocNoFiscal Then
                        Frm_Main.Chk_NotaEntrega.Visible = True
                        Frm_Main.Chk_NotaEntrega.Checked = True
                        Frm_Main.Lbl_NumFactFiscal.Text = Globales.ConfigCaja.NumActualFacturaNF
                        Frm_Main.TipoFacturacion = "NOTA ENTREGA"
                        Frm_Main.CargarNotadeEntrega()
                    End If
                End If

                ' With LPDfltRecuperarPedido, the price list comes from the customer record,
                ' falling back to the configured default code and name when those fields are
                ' DBNull. Otherwise the price list is inferred from the document lines.
                If Globales.ConfigPOS.ListaPrecio.LPDfltRecuperarPedido Then


                    If Not IsDBNull(Frm_Main.DatosCliente.Tables(0).Rows(0).Item("ListaPrecio")) Then
                        Globales.GCodListaPrecioActual = Frm_Main.DatosCliente.Tables(0).Rows(0).Item("ListaPrecio")
                    Else
                        Globales.GCodListaPrecioActual = Globales.ConfigPOS.ListaPrecio.CodListaPrecioSap
                    End If

                    If Not IsDBNull(Frm_Main.DatosCliente.Tables(0).Rows(0).Item("NombreListaPrecio")) Then
                        Globales.GListaPrecioActual = Frm_Main.DatosCliente.Tables(0).Rows(0).Item("NombreListaPrecio")
                    Else
                        Globales.GListaPrecioActual = Globales.ConfigPOS.ListaPrecio.NomListaPrecioSap
                    End If
                    Frm_Main.Txt_NombreListaPrecios.Text = Globales.GListaPrecioActual

                Else
                    ' The lines are copied, so the grouping below works on a snapshot of LINE.
                    Dim tbl As New DataTable
                    tbl = DatosFactura.Tables("LINE").Copy()

                    Dim DatosListasProfit As New DataSet
                    DatosListasProfit = Globales.Ws.GetListasDePrecioVenta
                    Dim existedif = tbl.AsEnumerable().GroupBy(Function(c) c.Field(Of String)("CodigoListaPrecio"))
                    ' More than one group means the lines use more than one CodigoListaPrecio;
                    ' then the code used by the most lines wins. Example: lines on A, A and B give
                    ' counts A=2 and B=1, so A is looked up. On a tie, the first code to reach the
                    ' top count in the loop is kept, since only a strictly larger count replaces
                    ' it.
                    If existedif.Count > 1 Then
                        Dim rows = tbl.AsEnumerable().Select(Function(row) row.Field(Of String)("CodigoListaPrecio")).ToList
                        Dim counts As New Dictionary(Of String, Integer)


                        'Validar si un código se repite en la lista
                        For Each elem In rows
                            If counts.ContainsKey(elem) Then
                                counts(elem) += 1
                            Else
                                counts.Add(elem, 1)
                            End If
                        Next

                        Dim countlist As Integer = 0
                        Dim CodMayores As String = ""
                        'Obtenemos el código que más se repite
                        For Each kvp In counts
                            If kvp.Value > countlist Then
                                countlist = kvp.Value
                                CodMayores = kvp.Key
                            End If
                        Next

                        ' The chosen code is matched against the sale price lists. When no list
                        ' matches, the global list and the text box keep their previous values.
                        Dim ListaEncontrada() As DataRow = DatosListasProfit.Tables(0).Select(String.Format(" CodigoListaPrecio ='{0}'", CodMayores))

                        If ListaEncontrada.Length > 0 Then
                            Globales.GCodListaPrecioActual = Trim(ListaEncontrada.First.Item("CodigoListaPrecio"))
                            Globales.GListaPrecioActual = Trim(ListaEncontrada.First.Item("NombreListaPrecio"))
                            Frm_Main.Txt_NombreListaPrecios.Text = Trim(ListaEncontrada.First.Item("NombreListaPrecio"))
                        End If
                    Else
                        ' With a single code, the first line's code is used, with the same lookup
                        ' and the same no-match rule as above.
                        Dim ListaEncontrada() As DataRow = DatosListasProfit.Tables(0).Select(String.Format(" CodigoListaPrecio ='{0}'", tbl.Rows(0).Item("CodigoListaPrecio")))
                        If ListaEncontrada.Length > 0 Then
                            Globales.GCodListaPrecioActual = Trim(ListaEncontrada.First.Item("CodigoListaPrecio"))
                            Globales.GListaPrecioActual = Trim(ListaEncontrada.First.Item("NombreListaPrecio"))
                            Frm_Main.Txt_NombreListaPrecios.Text = Trim(ListaEncontrada.First.Item("NombreListaPrecio"))
                        End If
                    End If

                End If

                'cargar vendedor
                If DatosFactura.Tables("HDR").Rows(0).Item("CodigoVendedorSAP") = "" Then
                    ' A blank CodigoVendedorSAP falls back to the global default vendor and leaves
                    ' the vendor search enabled.
                    Frm_Main.Txt_Vendedor.Text = Globales.NombreVendedorSAP
                    Frm_Main.Txt_Vendedor.Tag = Globales.CodigoVendedorSAP
                    Frm_Main.Btn_BuscarVendedor.Enabled = True
                Else
                    ' The stored name is shown first and is replaced by GetSapVendedoresById's
                    ' name and code only when that call returns a row. In both cases the vendor
                    ' search is disabled.
                    Frm_Main.Txt_Vendedor.Text = DatosFactura.Tables("HDR").Rows(0)("NombreVendedorSAP")
                    Frm_Main.Txt_Vendedor.Tag = DatosFactura.Tables("HDR").Rows(0).Item("CodigoVendedorSAP")

                    Dim DatosVendedoresNEW As New DataSet
                    DatosVendedoresNEW = Globales.Ws.GetSapVendedoresById(DatosFactura.Tables("HDR").Rows(0).Item("CodigoVendedorSAP"))

                    If DatosVendedoresNEW.Tables.Count > 0 Then
                        If DatosVendedoresNEW.Tables(0).Rows.Count > 0 Then
                            Frm_Main.Txt_Vendedor.Text = DatosVendedoresNEW.Tables(0).Rows(0).Item("NombreVendedor")
                            Frm_Main.Txt_Vendedor.Tag = DatosVendedoresNEW.Tables(0).Rows(0).Item("CodigoVendedor")
                        End If
                    End If
                    Frm_Main.Btn_BuscarVendedor.Enabled = False
                End If

                'cargar repartidor
                If IsDBNull(DatosFactura.Tables("HDR").Rows(0).Item("CodRepartidor")) OrElse String.IsNullOrWhiteSpace(DatosFactura.Tables("HDR").Rows(0).Item("CodRepartidor").ToString) Then
                    ' A DBNull or blank CodRepartidor clears the text and tag and leaves the
                    ' search button's state as it was. A stored courier is shown and its search
                    ' disabled.
                    Frm_Main.Txt_Repartidor.Text = ""
                    Frm_Main.Txt_Repartidor.Tag = ""
                Else
                    Frm_Main.Txt_Repartidor.Text = DatosFactura.Tables("HDR").Rows(0)("NomRepartidor")
                    Frm_Main.Txt_Repartidor.Tag = DatosFactura.Tables("HDR").Rows(0).Item("CodRepartidor")
                    Frm_Main.Btn_BuscarRepartidor.Enabled = False
                End If
                ' Totals are recalculated after all the line, rate and discount changes above.
                Frm_Main.SumaFactura()

                'Mostrar factura recuperada en visor   

                Try
                    ' The customer display is updated only if Frm_Visor was created. RemCurSymbol
                    ' strips the currency symbol from the totals, and any error here is ignored so
                    ' the recovery can finish.
                    If Frm_Visor.Created Then
                        Frm_Visor.Mostrar(RemCurSymbol(Frm_Main.txt_total.Text), RemCurSymbol(Frm_Main.Txt_TotalUSD.Text), Nothing, Nothing, -1, -1, "")
                    End If
                Catch
                End Try
                ' This form and Frm_Opciones are closed and disposed, and Frm_Main's barcode focus
                ' timer is restarted.
                Me.Close()
                Me.Dispose()
                Frm_Opciones.Close()
                Frm_Opciones.Dispose()
                Frm_Main.TimerFocoCodBarra.Start()
            End If

        Catch ex As Exception
            ' Any failure in the steps above is reported with Err.Description; the Finally block
            ' still runs.
            FrmMensaje_SoloAceptar.Show(Err.Description, "Información de sistema")
        Finally
            ' Runs on every path. It accepts pending changes of Frm_Main.DatosFactura and stores a
            ' copy in ValidaExistencia1. When the header's almacen starts with "EC-", it also
            ' clicks Frm_Main.btn_procesar.
            Frm_Main.DatosFactura.AcceptChanges()

            ValidaExistencia1 = Frm_Main.DatosFactura.Copy

            If Frm_Main.DatosFactura.Tables("HDR").Rows.Count > 0 Then
                If Frm_Main.DatosFactura.Tables("HDR").Rows(0).Item("almacen") <> "" Then
                    If Frm_Main.DatosFactura.Tables("HDR").Rows(0).Item("almacen").ToString.StartsWith("EC-") Then
                        Frm_Main.btn_procesar.PerformClick()
                    End If
                End If
            End If
        End Try

    End Sub

    Private Sub txt_filtro_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_filtro.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Handled stops the Enter key from being processed further once it has triggered the
            ' accept button.
            e.Handled = True
            Me.Btn_guardar.PerformClick()
        End If
    End Sub

    Private Sub txt_filtro_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_filtro.TextChanged

        buscar()
    End Sub

    ''' <summary>
    ''' Filters the header list by a substring of NumFactura, Rif or NomCliente. Example: typing 123
    ''' builds NumFactura LIKE '%123%' or Rif LIKE '%123%' or NomCliente LIKE '%123%'.
    ''' </summary>
    Private Sub buscar()

        Try
            Dim dv As DataView
            dv = New DataView
            Dim strsql As String = String.Empty
            ' A new view is built on each keystroke over the unfiltered first table, so filters
            ' never stack on one another.
            dv.Table = DatosPedidoHDR.Tables(0)
            Dim valor As String = ""
            valor = txt_filtro.Text
            ' Text containing a LIKE wildcard, a bracket or a single quote is passed through
            ' Globales.EscapeLikeValueWildcards before being placed inside the quoted filter
            ' string.
            If valor.Contains("*") Or valor.Contains("%") Or valor.Contains("[") Or valor.Contains("]") Then
                valor = Globales.EscapeLikeValueWildcards(valor)
            End If
            If valor.Contains("'") Then
                valor = Globales.EscapeLikeValueWildcards(valor)
            End If
            strsql = String.Format("NumFactura LIKE '%{0}%' or Rif LIKE '%{1}%' or NomCliente LIKE '%{2}%'", valor, valor, valor)
            dv.RowFilter = strsql
            ' The new DataSource regenerates the grid's columns, so formatting is applied again.
            Grd_Facturas.DataSource = dv
            Darformato()
            Grd_Facturas.Update()
        Catch ex As Exception
            ' A filter or binding error is shown as a critical message instead of propagating.
            MsgBox(ex.Message, MsgBoxStyle.Critical, msg_app_error)
        End Try
    End Sub

    ''' <summary>
    ''' Fires once: it focuses the filter box and stops, so typing goes straight to the filter.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        txt_filtro.Focus()
        Timer1.Stop()
    End Sub


    ''' <summary>
    ''' Previews the lines of the row under the current cell, fetched by that row's NumFactura,
    ''' CodCaja and CodApertura. Any error is swallowed, such as having no current cell while the
    ''' grid is being rebound.
    ''' </summary>
    Private Sub Grd_Facturas_SelectionChanged(sender As Object, e As EventArgs) Handles Grd_Facturas.SelectionChanged
        Dim i As Integer

        Try
            i = Grd_Facturas.CurrentCell.RowIndex
            If DatosPedidoLinea.Tables.Count > 0 Then
                DatosPedidoLinea.Tables.Clear()
            End If
            ClientePrecuenta = Grd_Facturas.Rows(i).Cells("NomCliente").Value
            DatosPedidoLinea = Globales.Ws.GetFacturaLineEnEsperaNew(Grd_Facturas.Rows(i).Cells("NumFactura").Value, Grd_Facturas.Rows(i).Cells("CodCaja").Value, Grd_Facturas.Rows(i).Cells("CodApertura").Value)
            grd_linea.DataSource = DatosPedidoLinea.Tables(0)
            DarformatoLinea()
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Returns False at the first live line whose stored PrecioUntUSD no longer matches the catalog
    ''' price plus tax, and True when none differs. CodCombo sorts lines into three kinds: blank for
    ''' ordinary articles, "COMBO" for the combo line itself, and any other value for combo
    ''' components. The combo line is not checked. Components are checked against
    ''' DatosArticulosCombo and fall back to the article rules when absent. Lines with a
    ''' CodPromocion whose TienePromocion is "05" with ModPromocion 0 are not checked.
    ''' </summary>
    Public Function VerificaPreciosActualizado() As Boolean

        For Each r As DataRow In DatosFactura.Tables("LINE").Rows
            ' Rows marked Deleted are skipped, since reading their fields would throw.
            If Not r.RowState = DataRowState.Deleted Then


                If r("CodCombo") = "" Then
                    Dim DatosNuevoArticulo As DataRow()

                    'Validamos que no aplique por promocion por porcentaje o por precio fijo
                    If Not r("CodPromocion") = "" Then
                        If Not (UCase(r("TienePromocion")) = "05" And CDec(r("ModPromocion")) = 0) Then

                            'Ponemos codigo de lista de precio para que no traiga otro precio
                            DatosNuevoArticulo = DatosArticulosFactura.Tables("DatosArticulos").Select(String.Format("CodArticulo='{0}' and CodigoListaPrecio = '{1}'", r("CodArticulo"), r.Item("CodigoListaPrecio")))
                            If DatosNuevoArticulo.Length = 0 Then Continue For
                            ' The expected price with tax is the catalog USD price plus its tax.
                            ' Example: PrecioUsd 10 with PorcImpuesto 16 gives 11.6. A line whose
                            ' article is not in DatosArticulos under its price list is skipped.
                            Dim PrecioUSDnuevo As Decimal = CDec(DatosNuevoArticulo.First.Item("PrecioUsd")) + (CDec(DatosNuevoArticulo.First.Item("PrecioUsd")) * (r("PorcImpuesto") / 100))
                            ' The comparison has two stages: a decimal mismatch against the price
                            ' rounded to six decimals only counts when both values also differ as
                            ' six-decimal strings. Example: a stored 11.6000001 against a computed
                            ' 11.6 fails the first test, but both format as 11.600000, so the line
                            ' passes.
                            If CDec(r("PrecioUntUSD")) <> CDec(FormatNumber(PrecioUSDnuevo, 6)) Then
                                If CStr(FormatNumber(r("PrecioUntUSD"), 6)) <> CStr(FormatNumber(PrecioUSDnuevo, 6)) Then
                                    Return False
                                Else
                                    'Continuar
                                End If
                            Else
                                'Continuar
                            End If
                        Else
                            'Continuar
                        End If
                    Else
                        'Ponemos codigo de lista de precio para que no traiga otro precio
                        DatosNuevoArticulo = DatosArticulosFactura.Tables("DatosArticulos").Select(String.Format("CodArticulo='{0}' and CodigoListaPrecio = '{1}'", r("CodArticulo"), r.Item("CodigoListaPrecio")))
                        ' A line whose article is not found under its own price list is treated as
                        ' up to date.
                        If DatosNuevoArticulo.Length = 0 Then Continue For
                        Dim PrecioUSDnuevo As Decimal = CDec(DatosNuevoArticulo.First.Item("PrecioUsd")) + (CDec(DatosNuevoArticulo.First.Item("PrecioUsd")) * (r("PorcImpuesto") / 100))
                        If CDec(r("PrecioUntUSD")) <> CDec(FormatNumber(PrecioUSDnuevo, 6)) Then
                            If CStr(FormatNumber(r("PrecioUntUSD"), 6)) <> CStr(FormatNumber(PrecioUSDnuevo, 6)) Then
                                Return False
                            Else
                                'Continuar
                            End If
                        Else
                            'Continuar
                        End If
                    End If
                Else
                    If r("CodCombo") = "COMBO" Then
                    Else
                        Dim DatosNuevoArticulo As DataRow() = DatosArticulosFactura.Tables("DatosArticulosCombo").Select(String.Format("CodProducto='{0}' and CodCombo='{1}'", r("CodArticulo"), r("CodCombo")))
                        If DatosNuevoArticulo.Length > 0 Then
                            ' A component's price is PrecioComboDolares plus tax; for example, 5
                            ' at 16 percent gives 5.8. The decimal test here compares against the
                            ' unrounded value, and the six-decimal string test still decides.
                            Dim PrecioUSDNewCombo As Decimal = CDec(DatosNuevoArticulo.First.Item("PrecioComboDolares")) + (CDec(DatosNuevoArticulo.First.Item("PrecioComboDolares")) * (r("PorcImpuesto") / 100))
                            If CBool(CDec(r("PrecioUntUSD") <> PrecioUSDNewCombo)) Then
                                If CStr(FormatNumber(r("PrecioUntUSD"), 6)) <> CStr(FormatNumber(PrecioUSDNewCombo, 6)) Then
                                    Return False
                                Else
                                    'Continuar
                                End If
                            Else
                                'Continuar
                            End If
                        Else
                            'Validamos que no aplique por promocion por porcentaje o por precio fijo
                            If Not r("CodPromocion") = "" Then
                                If Not (UCase(r("TienePromocion")) = "05" And CDec(r("ModPromocion")) = 0) Then

                                    'Ponemos codigo de lista de precio para que no traiga otro precio
                                    DatosNuevoArticulo = DatosArticulosFactura.Tables("DatosArticulos").Select(String.Format("CodArticulo='{0}' and CodigoListaPrecio = '{1}'", r("CodArticulo"), r.Item("CodigoListaPrecio")))
                                    If DatosNuevoArticulo.Length = 0 Then Continue For
                                    Dim PrecioUSDnuevo As Decimal = CDec(DatosNuevoArticulo.First.Item("PrecioUsd")) + (CDec(DatosNuevoArticulo.First.Item("PrecioUsd")) * (r("PorcImpuesto") / 100))
                                    If CDec(r("PrecioUntUSD")) <> CDec(FormatNumber(PrecioUSDnuevo, 6)) Then
                                        If CStr(FormatNumber(r("PrecioUntUSD"), 6)) <> CStr(FormatNumber(PrecioUSDnuevo, 6)) Then
                                            Return False
                                        Else
                                            'Continuar
                                        End If
                                    Else
                                        'Continuar
                                    End If
                                Else
                                    'Continuar
                                End If
                            Else
                                'Ponemos codigo de lista de precio para que no traiga otro precio
                                DatosNuevoArticulo = DatosArticulosFactura.Tables("DatosArticulos").Select(String.Format("CodArticulo='{0}' and CodigoListaPrecio = '{1}'", r("CodArticulo"), r.Item("CodigoListaPrecio")))
                                If DatosNuevoArticulo.Length = 0 Then Continue For
                                Dim PrecioUSDnuevo As Decimal = CDec(DatosNuevoArticulo.First.Item("PrecioUsd")) + (CDec(DatosNuevoArticulo.First.Item("PrecioUsd")) * (r("PorcImpuesto") / 100))
                                If CDec(r("PrecioUntUSD")) <> CDec(FormatNumber(PrecioUSDnuevo, 6)) Then
                                    If CStr(FormatNumber(r("PrecioUntUSD"), 6)) <> CStr(FormatNumber(PrecioUSDnuevo, 6)) Then
                                        Return False
                                    Else
                                        'Continuar
                                    End If
                                Else
                                    'Continuar
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Next
        Return True
    End Function

#Region "Actualización de Precios Factura en Espera - 09-10-2019"

    ''' <summary>
    ''' Reprices every line in local currency from its stored USD list price and the current
    ''' TasaUsd; the USD price fields are not written. Example with PrecioDeListaUsd 10,
    ''' PorcImpuesto 16, TasaUsd 40 and ArtFactorUM 1: PrecioUSD_UM 11.6, PrecioUnt_UM 464,
    ''' PrecioUntUSD_UM 10, Precio_UM 400, Precio 400, PrecioUnt 464 and PrecioDeLista 400.00.
    ''' </summary>
    Private Sub ActualizarPreciosFacturaEnEsperaCambioTasaCambio()


        Dim precioSinIVA As Decimal = 0
        Dim precioTotalIVA As Decimal = 0
        Dim precioTotalIVABs As Decimal = 0
        Dim precioSiniVABs As Decimal = 0
        Dim Precio_UM As Decimal = 0
        Dim PrecioUSD_UM As Decimal = 0
        Dim PrecioUntUSD_UM As Decimal = 0
        Dim PrecioUnt_UM As Decimal = 0


        ' Each line also gets the current three rates, so the line rates agree with the header
        ' rates written by RecuperarFactura.
        For Each r As DataRow In DatosFactura.Tables("LINE").Rows

            r("TasaUSD") = Globales.ConfigPOS.TasaCambio.TasaUsd
            r("TasaEUR") = Globales.ConfigPOS.TasaCambio.TasaEuro
            r("TasaCOP") = Globales.ConfigPOS.TasaCambio.TasaPesos


            precioSinIVA = 0
            PrecioUSD_UM = 0
            precioTotalIVA = 0
            precioTotalIVABs = 0
            PrecioUnt_UM = 0
            precioSiniVABs = 0
            Dim precioDeLista As Decimal = r("PrecioDeListaUsd")
            ' actualizando precios
            precioSiniVABs = FormatNumber((r("PrecioDeListaUsd") * Globales.ConfigPOS.TasaCambio.TasaUsd), 2)
            PrecioUSD_UM = precioDeLista + (precioDeLista * (r("PorcImpuesto") / 100))
            PrecioUnt_UM = PrecioUSD_UM * Globales.ConfigPOS.TasaCambio.TasaUsd
            ' Dividing the tax-inclusive USD price by 1 plus the tax rate returns the list price,
            ' which is then converted to the local net price.
            PrecioUntUSD_UM = PrecioUSD_UM / (1 + (r("PorcImpuesto") / 100))
            precioSinIVA = PrecioUntUSD_UM * Globales.ConfigPOS.TasaCambio.TasaUsd
            ' The _UM prices are per base unit, and the line prices multiply by ArtFactorUM. With
            ' a factor of 6, the example gives Precio 2400 and PrecioUnt 2784, while Precio_UM
            ' stays 400.
            r("Precio") = precioSinIVA * r("ArtFactorUM")
            r("PrecioUnt") = PrecioUnt_UM * r("ArtFactorUM")
            r("Precio_UM") = precioSinIVA
            r("PrecioUnt_UM") = PrecioUnt_UM
            r("PrecioDeLista") = FormatNumber((r("PrecioDeListaUsd") * Globales.ConfigPOS.TasaCambio.TasaUsd), 2)


        Next
    End Sub
#End Region

#Region "Actualización de Precios por cambio de Precios de Facturas en Espera - 24-02-2021"

    ''' <summary>
    ''' Replaces each line's prices with the current catalog price for its article and price list,
    ''' or for its combo component, and also takes the catalog tax percent. Lines not found in the
    ''' catalog keep their prices. Example with PrecioUsd 10, PorcImpuesto 16, TasaUsd 40,
    ''' ArtFactorUM 2, Cantidad 3 and PorcDescuento 5: Precio 800, MontoDescuento 120, precioUSD 20,
    ''' DescuentoUSD 3, precioUnt 928, precioUntUSD 23.2, PrecioUnt_UM 464 and PrecioDeLista 400.00.
    ''' </summary>
    Private Sub ActualizarPreciosFacturaEnEsperaPorCambioPrecio()
        Dim ArticuloEnPedido() As DataRow
        Dim precioSinIVA As Decimal
        Dim precioTotalIVA As Decimal
        Dim precioTotalIVABs As Decimal
        Dim precioSiniVABs As Decimal
        For Each r As DataRow In DatosFactura.Tables("LINE").Rows

            ' Only lines with a blank CodCombo take the article branch. Any other CodCombo value
            ' is looked up in DatosArticulosCombo by CodProducto and CodCombo.
            If r("CodCombo") = "" Then

                'Validamos que no se le aplico promocion por porcentaje o por precio fijo
                If Not (UCase(r("TienePromocion")) = "05" And CDec(r("ModPromocion")) = 0) Then

                    'Ponemos codigo de lista de precio para que no traiga otro precio
                    ArticuloEnPedido = DatosArticulosFactura.Tables("DatosArticulos").Select(String.Format("CodArticulo ='{0}' and CodigoListaPrecio = '{1}'", r("CodArticulo"), r.Item("CodigoListaPrecio")))

                    precioSinIVA = 0
                    precioTotalIVA = 0
                    precioTotalIVABs = 0
                    precioSiniVABs = 0
                    If ArticuloEnPedido.Length > 0 Then
                        precioSinIVA = CDec(ArticuloEnPedido.First.Item("PrecioUsd"))
                        precioSiniVABs = FormatNumber((ArticuloEnPedido.First.Item("PrecioUsd") * Globales.ConfigPOS.TasaCambio.TasaUsd), 2)


                        ' Tax is added and then divided out again, so precioSinIVA ends at the
                        ' catalog USD price, up to decimal rounding, and precioSiniVABs at that
                        ' price times TasaUsd.
                        precioTotalIVA = (precioSinIVA) + ((precioSinIVA) * (ArticuloEnPedido.First.Item("PorcImpuesto") / 100))
                        precioTotalIVABs = precioTotalIVA * Globales.ConfigPOS.TasaCambio.TasaUsd
                        precioSinIVA = precioTotalIVA / (1 + (ArticuloEnPedido.First.Item("PorcImpuesto") / 100))
                        precioSiniVABs = precioSinIVA * Globales.ConfigPOS.TasaCambio.TasaUsd

                        ' Each repriced line also takes the new invoice number.
                        r("NumFactura") = Frm_Main.Lbl_NroFactura.Text
                        r("PorcImpuesto") = ArticuloEnPedido.First.Item("PorcImpuesto")
                        r("Precio") = precioSiniVABs * r("ArtFactorUM")
                        ' Discounts are recomputed from the new net price as net line price times
                        ' Cantidad times PorcDescuento over 100. This is done in local currency
                        ' here and in USD a few lines below.
                        r("MontoDescuento") = (((precioSiniVABs * r("ArtFactorUM")) * r("Cantidad")) * (r("PorcDescuento") / 100))

                        r("precioUSD") = precioSinIVA * r("ArtFactorUM")
                        r("DescuentoUSD") = (((precioSinIVA * r("ArtFactorUM")) * r("Cantidad")) * (r("PorcDescuento") / 100))

                        r("precioUnt") = precioTotalIVABs * r("ArtFactorUM")
                        r("precioUntUSD") = precioTotalIVA * r("ArtFactorUM")
                        r("Precio_UM") = precioSiniVABs
                        r("PrecioUsd_UM") = precioSinIVA

                        r("PrecioUnt_UM") = precioTotalIVABs
                        r("PrecioUntUSD_UM") = precioTotalIVA
                        r("PrecioDeListaUsd") = precioSinIVA
                        r("PrecioDeLista") = FormatNumber((r("PrecioDeListaUsd") * Globales.ConfigPOS.TasaCambio.TasaUsd), 2)


                    Else

                    End If
                Else

                End If
            Else
                ArticuloEnPedido = DatosArticulosFactura.Tables("DatosArticulosCombo").Select(String.Format("CodProducto='{0}' and CodCombo='{1}'", r("CodArticulo"), r("CodCombo")))


                precioSinIVA = 0
                precioTotalIVA = 0
                precioTotalIVABs = 0
                precioSiniVABs = 0

                ' Combo components follow the same arithmetic, with PrecioComboDolares as the base
                ' price.
                If ArticuloEnPedido.Length > 0 Then
                    precioSinIVA = CDec(ArticuloEnPedido.First.Item("PrecioComboDolares"))
                    precioSiniVABs = FormatNumber((ArticuloEnPedido.First.Item("PrecioComboDolares") * Globales.ConfigPOS.TasaCambio.TasaUsd), 2)


                    precioTotalIVA = (precioSinIVA) + ((precioSinIVA) * (ArticuloEnPedido.First.Item("PorcImpuesto") / 100))
                    precioTotalIVABs = precioTotalIVA * Globales.ConfigPOS.TasaCambio.TasaUsd
                    precioSinIVA = precioTotalIVA / (1 + (ArticuloEnPedido.First.Item("PorcImpuesto") / 100))
                    precioSiniVABs = precioSinIVA * Globales.ConfigPOS.TasaCambio.TasaUsd

                    r("NumFactura") = Frm_Main.Lbl_NroFactura.Text
                    r("PorcImpuesto") = ArticuloEnPedido.First.Item("PorcImpuesto")
                    r("Precio") = precioSiniVABs * r("ArtFactorUM")
                    r("MontoDescuento") = (((precioSiniVABs * r("ArtFactorUM")) * r("Cantidad")) * (r("PorcDescuento") / 100))

                    r("precioUSD") = precioSinIVA * r("ArtFactorUM")
                    r("DescuentoUSD") = (((precioSinIVA * r("ArtFactorUM")) * r("Cantidad")) * (r("PorcDescuento") / 100))

                    r("precioUnt") = precioTotalIVABs * r("ArtFactorUM")
                    r("precioUntUSD") = precioTotalIVA * r("ArtFactorUM")

                    r("Precio_UM") = precioSiniVABs
                    r("PrecioUsd_UM") = precioSinIVA

                    r("PrecioUnt_UM") = precioTotalIVABs
                    r("PrecioUntUSD_UM") = precioTotalIVA
                    r("PrecioDeListaUsd") = precioSinIVA
                    r("PrecioDeLista") = FormatNumber((r("PrecioDeListaUsd") * Globales.ConfigPOS.TasaCambio.TasaUsd), 2)

                Else

                End If

            End If
        Next
    End Sub

#End Region

    ''' <summary>
    ''' Removes lines that can no longer be sold. Ordinary articles are removed when missing from
    ''' DatosArticulos, when ArtVent is False or when Bloqueado is True. A combo line whose own
    ''' article fails the same test is removed together with its components. A whole combo is also
    ''' removed when one of its components, found in DatosArticulosCombo, is flagged. A message is
    ''' shown once at the end for each kind of removal.
    ''' </summary>
    Private Sub VerificaProductoActivo()

        Dim BorradoArticulo As Boolean = False
        Dim BorradoCombo As Boolean = False
        Dim BorradoLineas As Boolean = False
1703:
        ' Walks backwards so that RemoveAt on the current index does not shift rows not yet
        ' visited.
        For i As Integer = DatosFactura.Tables("LINE").Rows.Count - 1 To 0 Step -1
            If DatosFactura.Tables("LINE").Rows(i)("CodCombo") = "" Then 'Si la línea es un artículo, pasa. Si es una línea de una combo, no.
                Dim ArticuloEnPedido() As DataRow
                ArticuloEnPedido = DatosArticulosFactura.Tables("DatosArticulos").Select(String.Format("CodArticulo='{0}'", DatosFactura.Tables("LINE").Rows(i)("CodArticulo")))
                If ArticuloEnPedido.Length > 0 Then
                    'Si el artículo no es para venta se borra
                    If ArticuloEnPedido.First.Item("ArtVent") = False Then
                        'Borrar 
                        EliminarLinea(i)
                        BorradoArticulo = True
                        BorradoLineas = True
                    Else
                        'Si el artículo esta bloqueado se borra
                        If ArticuloEnPedido.First.Item("Bloqueado") = True Then
                            EliminarLinea(i)
                            BorradoArticulo = True
                            BorradoLineas = True
                        End If
                    End If
                Else
                    'Si el artículo no existe se borra
                    EliminarLinea(i)
                    BorradoArticulo = True
                    BorradoLineas = True
                End If
            Else
                If DatosFactura.Tables("LINE").Rows(i)("CodCombo") = "COMBO" Then
                    'Si es una combo
                    Dim ArticuloEnPedido() As DataRow
                    ArticuloEnPedido = DatosArticulosFactura.Tables("DatosArticulos").Select(String.Format("CodArticulo='{0}'", DatosFactura.Tables("LINE").Rows(i)("CodArticulo")))
                    If ArticuloEnPedido.Length > 0 Then
                        'Si el artículo no es para venta se borra
                        If ArticuloEnPedido.First.Item("ArtVent") = False Then
                            EliminarCombo(DatosFactura.Tables("LINE").Rows(i)("CodArticulo"))
                            BorradoCombo = True
                            BorradoLineas = True
                        Else
                            'Si el artículo está bloqueado se borra
                            If ArticuloEnPedido.First.Item("Bloqueado") = True Then
                                EliminarCombo(DatosFactura.Tables("LINE").Rows(i)("CodArticulo"))
                                BorradoCombo = True
                                BorradoLineas = True
                            End If
                        End If
                    Else
                        'Si el artículo no existe se borra
                        EliminarCombo(DatosFactura.Tables("LINE").Rows(i)("CodArticulo"))
                        BorradoCombo = True
                        BorradoLineas = True
                    End If
                Else
                    'Si es item de una combo
                    Dim CodComLinea() As DataRow
                    CodComLinea = DatosArticulosFactura.Tables("DatosArticulosCombo").Select(String.Format("CodProducto='{0}' and CodCombo='{1}'", DatosFactura.Tables("LINE").Rows(i)("CodArticulo"), DatosFactura.Tables("LINE").Rows(i)("CodCombo")))
                    If CodComLinea.Length > 0 Then
                        'Si el artículo item de la combo no es para venta se borra la combo
                        If CodComLinea.First.Item("ArtVent") = False Then
                            ' EliminarCombo removes several rows at once, so the index no longer
                            ' matches the table and the pass stops here; the restart below handles
                            ' the rest.
                            EliminarCombo(DatosFactura.Tables("LINE").Rows(i)("CodCombo"))
                            BorradoCombo = True
                            BorradoLineas = True
                            Exit For
                        Else
                            'Si el artículo item de la combo está bloqueado se borra la combo
                            If CodComLinea.First.Item("Bloqueado") = True Then
                                EliminarCombo(DatosFactura.Tables("LINE").Rows(i)("CodCombo"))
                                BorradoCombo = True
                                BorradoLineas = True
                                Exit For
                            End If
                        End If
                    End If
                End If
            End If
        Next
        If BorradoLineas = True Then
            'Si se borro algo se debe volver a ejecutar por si la combo está en otro lado
            BorradoLineas = False
            ' After any removal, the pass starts over from the label before the loop with the flag
            ' cleared, because removing a combo may have taken rows the backward loop still
            ' expected. A restart happens only after a removal and the table only shrinks, so the
            ' first pass with no removal exits.
            DatosFactura.AcceptChanges()
            GoTo 1703
        End If
        ' BorradoArticulo and BorradoCombo are not reset between passes, so each message appears
        ' once if any pass removed that kind of line.
        If BorradoArticulo Then
            FrmMensaje_SoloAceptar.Show("Se han eliminado artículos bloquedos o inactivos para su venta", "Información de sistema")
        End If
        If BorradoCombo Then
            FrmMensaje_SoloAceptar.Show("Se han eliminado combos con artículos no coincidentes o se encuentran inactivos para la venta", "Información de sistema")
        End If
    End Sub

    ''' <summary>
    ''' Removes the row at index i and renumbers NumLineas from 1 over the remaining live rows, then
    ''' accepts the changes. Example: with four lines and the second removed, the rest are
    ''' renumbered 1, 2 and 3.
    ''' </summary>
    Private Sub EliminarLinea(ByVal i As Integer)
        DatosFactura.Tables("LINE").Rows.RemoveAt(i)
        Dim CantLineas As Integer = 0
        For j As Integer = 0 To DatosFactura.Tables("LINE").Rows.Count - 1
            If Not DatosFactura.Tables("LINE").Rows(j).RowState = DataRowState.Deleted Then
                CantLineas += 1
                DatosFactura.Tables("LINE").Rows(j)("NumLineas") = CantLineas
            End If
        Next
        DatosFactura.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Removes the first line whose CodArticulo equals CodigoCombo, which is the combo line itself,
    ''' then every line whose CodCombo equals it. It then renumbers NumLineas as EliminarLinea does.
    ''' With no matching rows, only the renumbering and AcceptChanges take effect.
    ''' </summary>
    Private Sub EliminarCombo(ByVal CodigoCombo As String)
        Dim CodComboComp() As DataRow = DatosFactura.Tables("LINE").Select(String.Format("CodArticulo='{0}'", CodigoCombo))
        If CodComboComp.Length > 0 Then
            Dim rownum As Integer = DatosFactura.Tables("LINE").Rows.IndexOf(CodComboComp.First)
            DatosFactura.Tables("LINE").Rows.RemoveAt(rownum)
        End If

        Dim MLineas() As DataRow = DatosFactura.Tables("LINE").Select(String.Format("CodCombo='{0}'", CodigoCombo))
        If MLineas.Length > 0 Then
            For Each l As DataRow In MLineas
                ' Each row's position is looked up again, since every RemoveAt shifts the rows
                ' after it.
                Dim rownum As Integer = DatosFactura.Tables("LINE").Rows.IndexOf(l)
                DatosFactura.Tables("LINE").Rows.RemoveAt(rownum)
            Next
        End If

        Dim CantLineas As Integer = 0
        For j As Integer = 0 To DatosFactura.Tables("LINE").Rows.Count - 1
            If Not DatosFactura.Tables("LINE").Rows(j).RowState = DataRowState.Deleted Then
                CantLineas += 1
                DatosFactura.Tables("LINE").Rows(j)("NumLineas") = CantLineas
            End If
        Next
        DatosFactura.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Sets Frm_Main's loyalty discount from the points the held document had spent. The points are
    ''' kept only if the customer has loyalty, redemption for an extra discount is enabled and the
    ''' customer has accumulated points. Both the point balance and the discount cap must also allow
    ''' it. Otherwise the document's spent points and Frm_Main's loyalty values are zeroed.
    ''' </summary>
    Private Sub VerificarPtosFidelizacion()
        If Frm_Main.DatosCliente.Tables.Count > 0 AndAlso Frm_Main.DatosCliente.Tables(0).Rows.Count > 0 AndAlso Frm_Main.DatosCliente.Tables(0).Rows(0).Item("Fidelizacion") Then
            If Globales.DatosFidelizacion.Tables.Count > 0 AndAlso Globales.DatosFidelizacion.Tables(0).Rows.Count > 0 AndAlso Globales.DatosFidelizacion.Tables(0).Rows(0).Item("CanjePtosPorDescuentoAdicional") AndAlso Frm_Main.DatosCliente.Tables(0).Rows(0).Item("PtosAcumulados") > 0 Then
                ' The rate per point is rounded to four decimals before multiplying. Example:
                ' PorcDescPorCadaXPtosCanjeado 1 and PorCadaXPtosCanjeado 50 give 0.02, so 100
                ' points spent yield a 2 percent extra discount.
                Dim DescFid As Decimal = DatosFactura.Tables(0).Rows(0).Item("PuntosFidelizacionGastados") * Math.Round(Globales.DatosFidelizacion.Tables(0).Rows(0).Item("PorcDescPorCadaXPtosCanjeado") / Globales.DatosFidelizacion.Tables(0).Rows(0).Item("PorCadaXPtosCanjeado"), 4)
                Frm_Main.PorcDescAdicionalFidelizacion = DescFid
                Frm_Main.PuntosGastados = DatosFactura.Tables(0).Rows(0).Item("PuntosFidelizacionGastados")
                ' Spending more points than the customer now holds, or a discount above
                ' MaxPorcDescAdicional, cancels the redemption. In the example above, a cap of 1.5
                ' would zero it.
                If Frm_Main.DatosCliente.Tables(0).Rows(0).Item("PtosAcumulados") < DatosFactura.Tables(0).Rows(0).Item("PuntosFidelizacionGastados") Then
                    DatosFactura.Tables(0).Rows(0).Item("PuntosFidelizacionGastados") = 0
                    Frm_Main.PorcDescAdicionalFidelizacion = 0
                    Frm_Main.PuntosGastados = 0
                End If
                If DescFid > Globales.DatosFidelizacion.Tables(0).Rows(0).Item("MaxPorcDescAdicional") Then
                    DatosFactura.Tables(0).Rows(0).Item("PuntosFidelizacionGastados") = 0
                    Frm_Main.PorcDescAdicionalFidelizacion = 0
                    Frm_Main.PuntosGastados = 0
                End If
            Else
                DatosFactura.Tables(0).Rows(0).Item("PuntosFidelizacionGastados") = 0
                Frm_Main.PorcDescAdicionalFidelizacion = 0
                Frm_Main.PuntosGastados = 0
            End If
        Else
            ' Without customer loyalty, the customer's own loyalty percentage is cleared as well
            ' as the redemption.
            DatosFactura.Tables(0).Rows(0).Item("PuntosFidelizacionGastados") = 0
            Frm_Main.PorcDescFidelizacionCliente = 0
            Frm_Main.PorcDescAdicionalFidelizacion = 0
            Frm_Main.PuntosGastados = 0
        End If
    End Sub


    ''' <summary>
    ''' Closes and disposes this form without touching Frm_Main.
    ''' </summary>
    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
        Me.Dispose()
    End Sub


    ''' <summary>
    ''' Prints a pre-bill through the printer module that matches ModeloImpresora, compared in upper
    ''' case. Nothing is printed when grd_linea is empty or the model matches neither branch.
    ''' </summary>
    Private Sub Btn_precuenta_Click(sender As Object, e As EventArgs) Handles Btn_precuenta.Click
        If grd_linea.Rows.Count > 0 Then
            Dim Modelo As String = UCase(Globales.ConfigCaja.ModeloImpresora)

            'Imprimir Presupuesto/Precuenta PNP
            If Modelo = UCase("Desarrollos PNP") Then
                ' If the port fails to open, the splash is closed and a message naming
                ' PuertoImpresora is shown.
                If ImpresionPNP.AbrirpuertoPNP(Globales.ConfigCaja.PuertoImpresora) Then

                    ' The status check must pass before printing. On failure the splash is closed,
                    ' the message for Globales.ValorPNP is shown and the port is closed before
                    ' leaving.
                    If Not ImpresionPNP.ValidarEstatus("N") Then

                        Try
                            Globales.CerrarSplashRobusto()
                        Catch
                        End Try

                        FrmMensaje_SoloAceptar.Show(ImpresionPNP.ValorMensaje(Globales.ValorPNP), Globales.msg_app_error)
                        ImpresionPNP.CerrarpuertoPNP()

                        Exit Sub

                    Else
                        ' A successful print closes the port, then closes and disposes this form.
                        ' A failed print reports the error, closes the port and leaves the form
                        ' open.
                        If ImpresionPNP.PrecuentaPNP() Then
                            ImpresionPNP.CerrarpuertoPNP()
                            Me.Close()
                            Me.Dispose()
                        Else
                            FrmMensaje_SoloAceptar.Show("Error imprimiendo precuenta, por favor verifique", Globales.msg_app_error)
                            ImpresionPNP.CerrarpuertoPNP()
                        End If
                    End If

                Else
                    Try
                        Globales.CerrarSplashRobusto()
                    Catch
                    End Try

                    FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & Globales.ConfigCaja.PuertoImpresora & " por favor verifique", Globales.msg_app_error)
                End If
            ElseIf Modelo = UCase("Factory HKA") Then
                ' Any earlier open port is closed first; errors from that close are ignored.
                Try
                    ImpresionHKA.CerrarPuertoFHKA()
                Catch ex As Exception

                End Try
                If ImpresionHKA.AbrirPuertoFHKA(Globales.ConfigCaja.PuertoImpresora) Then
                    Dim estatuspuerto As Integer = 0
                    Dim parmValue As Integer = 0
                    Dim MsgError As String = ""

                    ' When the status check fails, its two integer arguments are passed to
                    ' ErrorPrinter to build the message shown, and the port is closed before
                    ' leaving.
                    If Not ImpresionHKA.ValidarStatus(estatuspuerto, parmValue) Then

                        MsgError = ImpresionHKA.ErrorPrinter(estatuspuerto, parmValue)

                        FrmMensaje_SoloAceptar.Show("Error en Impresora Fiscal:" & ControlChars.NewLine & MsgError, "Información del sistema")

                        ImpresionHKA.CerrarPuertoFHKA()
                        Exit Sub
                    Else

                        If ImpresionHKA.Precuenta Then
                            ImpresionHKA.CerrarPuertoFHKA()
                            Me.Close()
                        Else
                            FrmMensaje_SoloAceptar.Show("Error imprimiendo precuenta, por favor verifique", Globales.msg_app_error)
                            ImpresionHKA.CerrarPuertoFHKA()
                        End If

                    End If
                Else

                    FrmMensaje_SoloAceptar.Show("Error abriendo puerto en impresión de estatus: " & Globales.ConfigCaja.PuertoImpresora & " por favor verifique", Globales.msg_app_error)
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Marks or unmarks the current held invoice as permanent. A user without the FRONT_MarcaEspera
    ''' permission must get authorization through Frm_Autorizacion before the question is asked.
    ''' </summary>
    Private Sub Btn_guardarEsperaPermanente_Click(sender As Object, e As EventArgs) Handles Btn_guardarEsperaPermanente.Click
        If Grd_Facturas.CurrentRow Is Nothing Then Exit Sub
        Dim AutorizadoEspera As Boolean = Globales.Ws.HasAccessFRONT(Globales.Usuario, "FRONT_MarcaEspera")

        If Not AutorizadoEspera Then

            ' Autorizado is cleared before the authorization form and read after it. Only True
            ' lets the marking go on, and Autorizado is then cleared again, so a later action must
            ' authorize anew.
            Autorizado = False

            If Not Frm_Autorizacion.Created Then

                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "MARCAESPERA"
                Frm_Autorizacion.lbl_Permiso.Text = "FACTURA EN ESPERA"
                Frm_Autorizacion.ShowDialog()
                Frm_Autorizacion.TopMost = True

            Else
                ' When the form already exists, it is only brought to the front and set up. No
                ' dialog is awaited, so Autorizado is read straight after.
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.Caso = "MARCAESPERA"
                Frm_Autorizacion.lbl_Permiso.Text = "FACTURA EN ESPERA"
                Frm_Autorizacion.TopMost = True

            End If


            If Not Autorizado Then
                Exit Sub
            Else
                Autorizado = False

            End If

        Else
            ' A user who has the permission is recorded as the authorizing name.
            NombreAutorizado = Usuario
        End If

        ' The document is fetched again by the current row's NumFactura, and its header supplies
        ' the keys sent with the update.
        DatosArticulosFactura = Globales.Ws.GetTablasFacturasByCodigoEspera(Grd_Facturas.CurrentRow.Cells("NumFactura").Value)
        'Se pregunta si la factura se marca como espera permanente para que no se borre

        Dim resultadoEspera As String = FrmMensaje_TresOpciones.Show("¿Marcar Para no borrar?", "Información del Sistema")
        Dim respEspera As String
        ' The first option sends "True" and the second sends "FALSE". Any other answer sends
        ' nothing and leaves the invoice unchanged.
        If resultadoEspera = 1 Then
            respEspera = Globales.Ws.UpdateFacturaEsperaPermanente(DatosArticulosFactura.Tables("HDR").Rows(0)("NumFactura"), DatosArticulosFactura.Tables("HDR").Rows(0)("CodCaja"), DatosArticulosFactura.Tables("HDR").Rows(0)("CodApertura"), "True")
        ElseIf resultadoEspera = 2 Then
            respEspera = Globales.Ws.UpdateFacturaEsperaPermanente(DatosArticulosFactura.Tables("HDR").Rows(0)("NumFactura"), DatosArticulosFactura.Tables("HDR").Rows(0)("CodCaja"), DatosArticulosFactura.Tables("HDR").Rows(0)("CodApertura"), "FALSE")
        Else


        End If


    End Sub


#Region "Sincronización de Profit"
    ''' <summary>
    ''' Sistema de recuperación con sincronización de Profit
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>registros profit 2k8 y 2k12</remarks>
    Private Sub RecuperarProfit_Click(sender As Object, e As EventArgs) Handles RecuperarProfit.Click
        ' Set by each sync that runs. It decides between the success path, which reloads the list,
        ' and the no-configuration warning.
        Dim recuperoProfitFlag As Boolean = False
        Try
            ' The progress splash is closed on every path below and again in Finally, with errors
            ' from each close ignored.
            Globales.Show_Progress("Sincronizando documentos desde el ERP...", 30)

            'profit k8
            If Globales.ConfigPOS.TipoERP = "PROFIT" AndAlso Globales.ConfigPOS.SubTipoERP.ToUpper = CStr("2k8").ToUpper Then
                'carga de pedido
                If (New String() {"1", "3"}).Contains(Globales.ConfigPOS.TipoDocSincFrontPROFIT) Then
                    ' SubTipoERP "2k8" or "2k12", compared in upper case, picks the sync class.
                    ' TipoDocSincFrontPROFIT "1" syncs orders, "2" syncs quotations and "3" syncs
                    ' both, each through a new instance.
                    Dim pro2k8 As New RecuperarProfit.Profit2K8
                    pro2k8.SincronizarPedidoCotizacion("PEDIDO")
                    recuperoProfitFlag = True
                End If
                'carga de cotización
                If (New String() {"2", "3"}).Contains(Globales.ConfigPOS.TipoDocSincFrontPROFIT) Then
                    Dim pro2k8 As New RecuperarProfit.Profit2K8
                    pro2k8.SincronizarPedidoCotizacion("COTIZACION")
                    recuperoProfitFlag = True
                End If
            End If

            'profit k12
            If Globales.ConfigPOS.TipoERP = "PROFIT" AndAlso Globales.ConfigPOS.SubTipoERP.ToUpper = CStr("2k12").ToUpper Then
                'carga de pedido
                If (New String() {"1", "3"}).Contains(Globales.ConfigPOS.TipoDocSincFrontPROFIT) Then
                    Dim pro2k12 As New RecuperarProfit.Profit2K12
                    pro2k12.SincronizarPedidoCotizacion("PEDIDO")
                    recuperoProfitFlag = True
                End If
                'carga de cotización
                If (New String() {"2", "3"}).Contains(Globales.ConfigPOS.TipoDocSincFrontPROFIT) Then
                    Dim pro2k12 As New RecuperarProfit.Profit2K12
                    pro2k12.SincronizarPedidoCotizacion("COTIZACION")
                    recuperoProfitFlag = True
                End If
            End If

            'fin de sinconizar 
            If recuperoProfitFlag Then
                Try
                    Globales.CerrarSplashRobusto()
                Catch
                End Try

                MessageBox.Show("Sincronización realizada con éxito.", "Proceso Completado", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' After a sync, the header and line lists are reloaded and formatted as in Load,
                ' and the first row is selected again.
                DatosPedidoHDR = Globales.Ws.GetFacturasenEsperaNuevo(Globales.ConfigCaja.CodCaja, Globales.CodApertura)
                DatosPedidoLinea = Globales.Ws.GetFacturaLineEnEsperaNew("", "", "")
                If Not DatosPedidoHDR Is Nothing Then

                    If DatosPedidoHDR.Tables.Count > 0 Then
                        Me.Grd_Facturas.DataSource = DatosPedidoHDR.Tables(0)
                        Darformato()
                    End If
                End If
                If Not DatosPedidoLinea Is Nothing Then

                    If DatosPedidoLinea.Tables.Count > 0 Then
                        Me.grd_linea.DataSource = DatosPedidoLinea.Tables(0)
                        DarformatoLinea()
                    End If
                End If
                If Grd_Facturas.Rows.Count > 0 Then
                    Grd_Facturas.CurrentCell = Grd_Facturas.Rows(0).Cells("NumFactura")
                    Grd_Facturas.Rows(0).Selected = True
                End If
            Else
                Try
                    Globales.CerrarSplashRobusto()
                Catch
                End Try
                ' Reached when TipoERP or SubTipoERP matched no branch, or when the document type
                ' was none of "1", "2" or "3".
                MessageBox.Show("No se encontró una configuración válida de Profit para sincronizar.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Catch ex As Exception
            'Cerrar el Splash aunque ocurra un error para que no se quede pegado
            Try
                Globales.CerrarSplashRobusto()
            Catch
            End Try
            ' A sync error is reported with its message, and the list is not reloaded.
            MessageBox.Show("Ocurrió un error al intentar sincronizar: " & ex.Message, "Error de Sincronización", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            'Cerrar el Splash si se abrió y se dejó pasar por algún motivo
            Try
                Globales.CerrarSplashRobusto()
            Catch
            End Try
        End Try
    End Sub

#End Region

End Class
