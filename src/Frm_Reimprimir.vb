''' <summary>
''' Lets a cashier list issued sale documents of one type, see the lines of the selected one and
''' print it again. Loading fills the type combo, formats both grids and calls
''' GetDocumentoFiscalReimpresion for the headers; every header selection then queries that
''' document's lines. The reprint button fetches the full document for the current row, picks a
''' printer route from the row's NoFiscal flag, the register's model and TipoDocNoFiscal, and
''' dispatches on route and document type. State is shared with the rest of the program through
''' ConfigCaja's printer port, the Globales report fields and Autorizado, and closing the form
''' resets that port.
''' </summary>
Public Class Frm_Reimprimir
    ''' <summary>
    ''' Header rows for the chosen document type. ConsultarCabeceras replaces it and Buscar filters
    ''' its first table, so both assume Tables(0) exists.
    ''' </summary>
    Public DatosDocumentos As New DataSet
    ''' <summary>
    ''' Detail lines for the selected header. ConsultarDetalle replaces it, and the selection
    ''' handler clears its first table before each new query, so a failed query leaves the detail
    ''' grid empty.
    ''' </summary>
    Dim DatosDocumentosLinea As New DataSet
    ''' <summary>
    ''' Full document data for the row being reprinted, fetched again on every reprint click. The
    ''' ticket, report and free-form routes pass copies of it on, and one fiscal model reads
    ''' NumDocConsPOS from its first row.
    ''' </summary>
    Public DatosReimpresion As New DataSet
    ''' <summary>
    ''' Route names held in upper case so that the UCase of the configured model can be matched
    ''' against them. For example, a model of "printerx" becomes "PRINTERX" and is found.
    ''' </summary>
    Dim PrintersNoFiscal As New List(Of String) From {UCase("Ticket"), UCase("PrinterX")}
    ''' <summary>
    ''' Stays False until the combo is bound, so SelectedIndexChanged events raised while the data
    ''' source and members are being set don't run a header query.
    ''' </summary>
    Dim loaded As Boolean = False


    ''' <summary>
    ''' Shortcut keys are mapped to the buttons by simulating clicks: F2 reprints, and F4 and Escape
    ''' cancel. Keys pressed in a child control reach this form handler only while KeyPreview is on,
    ''' which some failure paths of the reprint handler switch on.
    ''' </summary>
    Private Sub Frm_CargarFacturaE_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Btn_Reimprimir.PerformClick()
            Case Keys.F4
                Btn_Cancelar.PerformClick()
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
        End Select
    End Sub
    Private Sub Frm_CargarFacturaE_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Runs outside the Try below, so a failure in the shortcut setup isn't turned into the
        ' message box shown for load errors.
        Call KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)

        Try
            ' Order matters here. The combo must hold a selected value before any query reads
            ' Cbo_TipoDoc.SelectedValue. The empty detail query runs before the headers so that
            ' DatosDocumentosLinea already has a table, and the detail grid has columns, when the
            ' first header selection arrives.
            LLenarComboTipoDoc()
            FormatearGrid(Grd_Documentos)
            FormatearGrid(Grd_DocumentosLinea)
            ConsultarDetalle("", "", "", "")
            ConsultarCabeceras()

            Btn_Reimprimir.Enabled = True

            ' Selects the header grid first. The timer then moves focus to the filter box on its
            ' first tick, which comes only after Load has returned.
            Grd_Documentos.Select()
            Timer1.Enabled = True
            Timer1.Start()

        Catch ex As Exception
            ' Any failure in loading lands here as a plain message and leaves the form open. This
            ' includes a column name missing from a returned table.
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the type list in code: invoice and credit note always, debit note and delivery order
    ''' only when the matching module flag is on. The Value column holds the code that the queries
    ''' and the Select Case blocks use ("FACT", "NC", "ND", "NE"); Display holds the label.
    ''' </summary>
    Private Sub LLenarComboTipoDoc()
        Dim dts As New DataTable()
        dts.Columns.Add("Value", GetType(String))
        dts.Columns.Add("Display", GetType(String))
        dts.Rows.Add("FACT", "Factura")
        dts.Rows.Add("NC", "Nota de Crédito")

        If ConfigPOS.Modulos.ManejaNDebito Then
            dts.Rows.Add("ND", "Nota de Débito")
        End If
        If ConfigPOS.Modulos.ManejaOrdenDeEntrega Then
            dts.Rows.Add("NE", "Orden de Entrega")
        End If

        Cbo_TipoDoc.DataSource = dts
        ' DisplayMember and ValueMember must name the columns created above so that SelectedValue
        ' returns the type code itself.
        Cbo_TipoDoc.DisplayMember = Trim(dts.Columns("Display").ColumnName)
        Cbo_TipoDoc.ValueMember = Trim(dts.Columns("Value").ColumnName)
        ' Set before forcing index 0, so that if this assignment changes the index the change
        ' handler runs a header query.
        loaded = True 'Válvula de carga completa
        Cbo_TipoDoc.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Reloads the headers on each type change once the combo is fully bound. DarFormato then hides
    ''' or shows the amount columns for the new type.
    ''' </summary>
    Private Sub Cbo_TipoDoc_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_TipoDoc.SelectedIndexChanged
        'Cuando cambie el cbo actualiza
        If loaded Then ConsultarCabeceras()
    End Sub
    ''' <summary>
    ''' Both branches call GetDocumentoFiscalReimpresion with the selected type code and bind its
    ''' first table; they differ only in the register code sent. With BusquedaEspecificaReimpresion
    ''' on, the literal "000000" is sent instead of the register's code, and searching moves to the
    ''' Enter key in Txt_Filtro_KeyDown.
    ''' </summary>
    Private Sub ConsultarCabeceras()
        If ConfigPOS.BusquedaEspecificaReimpresion Then
            DatosDocumentos = Globales.Ws.GetDocumentoFiscalReimpresion("000000", Cbo_TipoDoc.SelectedValue)

            Grd_Documentos.DataSource = DatosDocumentos.Tables(0)
            ' DarFormato runs after every rebinding because it reads the selected type to decide
            ' which amount columns are visible.
            DarFormato()
        Else
            Dim CodCaja = ConfigCaja.CodCaja
            ' A register whose model is FormaLibre sends an empty register code; any other model
            ' sends ConfigCaja.CodCaja. Both sides of the comparison are uppercased, so case in
            ' the setting doesn't matter.
            If UCase(ConfigCaja.ModeloImpresora) = UCase("FormaLibre") Then
                CodCaja = ""
            End If
            DatosDocumentos = Globales.Ws.GetDocumentoFiscalReimpresion(CodCaja, Cbo_TipoDoc.SelectedValue)

            Grd_Documentos.DataSource = DatosDocumentos.Tables(0)
            DarFormato()
        End If
    End Sub

    ''' <summary>
    ''' Fetches one document's lines by its four keys (document number, register, opening, type),
    ''' then rebinds and reformats the detail grid on every call.
    ''' </summary>
    Private Sub ConsultarDetalle(ByVal NumDoc As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal TipoDoc As String)
        DatosDocumentosLinea = Ws.GetDocmentoReimpresionSeleccion(NumDoc, CodCaja, CodApertura, TipoDoc)
        Grd_DocumentosLinea.DataSource = DatosDocumentosLinea.Tables(0)
        DarformatoLinea()
    End Sub
    ''' <summary>
    ''' Hides every column, then shows and formats only the ones this form displays. Each column is
    ''' looked up by name, so the table must contain CodArticulo, CodBarra, Descripcion, Cantidad,
    ''' Precio, TotalLinea, MontoImpuesto, PorcImpuesto and MontoDescuento; if any is missing,
    ''' accessing it throws.
    ''' </summary>
    Private Sub DarformatoLinea()
        'Ocultar todas las columnas
        Dim Tipo As String
        For I = 0 To Grd_DocumentosLinea.Columns.Count - 1
            Grd_DocumentosLinea.Columns(I).Visible = False
        Next

        ' With no selected value the type falls back to "FA". That is not "NE", so the amount
        ' columns are shown. Of the combo's codes ("FACT", "NC", "ND", "NE"), only a delivery
        ' order hides prices.
        Tipo = If(IsNothing(Cbo_TipoDoc.SelectedValue), "FA", Cbo_TipoDoc.SelectedValue)

        'Columnas que se van a visualizar
        Grd_DocumentosLinea.Columns("CodArticulo").Visible = True
        Grd_DocumentosLinea.Columns("CodBarra").Visible = True
        Grd_DocumentosLinea.Columns("Descripcion").Visible = True
        Grd_DocumentosLinea.Columns("Cantidad").Visible = True

        ' Delivery orders show code, barcode, description and quantity only. Every other type adds
        ' price, subtotal, tax amount and tax percent.
        If Tipo <> "NE" Then
            Grd_DocumentosLinea.Columns("Precio").Visible = True
            Grd_DocumentosLinea.Columns("TotalLinea").Visible = True
            Grd_DocumentosLinea.Columns("MontoImpuesto").Visible = True
            Grd_DocumentosLinea.Columns("PorcImpuesto").Visible = True
        End If

        '//Renombra las cabeceras
        Grd_DocumentosLinea.Columns("CodBarra").HeaderText = "Cód. Barra"
        Grd_DocumentosLinea.Columns("CodArticulo").HeaderText = "Código SAP"
        Grd_DocumentosLinea.Columns("Descripcion").HeaderText = "Descripción"
        Grd_DocumentosLinea.Columns("Cantidad").HeaderText = "Cantidad"
        Grd_DocumentosLinea.Columns("Precio").HeaderText = "Precio"
        Grd_DocumentosLinea.Columns("TotalLinea").HeaderText = "SubTotal"
        Grd_DocumentosLinea.Columns("MontoImpuesto").HeaderText = "Monto Impuesto"
        Grd_DocumentosLinea.Columns("PorcImpuesto").HeaderText = "% Impuesto"

        '//Ordena el numero de columnas
        Grd_DocumentosLinea.Columns("CodArticulo").DisplayIndex = 1
        ' Display order from left to right is code, barcode, description, quantity, price, tax
        ' percent, tax amount, subtotal. Positions are also set on the columns hidden for delivery
        ' orders, so the order is the same whenever they are shown.
        Grd_DocumentosLinea.Columns("CodBarra").DisplayIndex = 2
        Grd_DocumentosLinea.Columns("Descripcion").DisplayIndex = 3
        Grd_DocumentosLinea.Columns("Cantidad").DisplayIndex = 4
        Grd_DocumentosLinea.Columns("Precio").DisplayIndex = 5
        Grd_DocumentosLinea.Columns("PorcImpuesto").DisplayIndex = 6
        Grd_DocumentosLinea.Columns("MontoImpuesto").DisplayIndex = 7
        Grd_DocumentosLinea.Columns("TotalLinea").DisplayIndex = 8

        '//Alinea las cabeceras
        Grd_DocumentosLinea.Columns("Descripcion").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_DocumentosLinea.Columns("Cantidad").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_DocumentosLinea.Columns("Precio").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_DocumentosLinea.Columns("TotalLinea").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_DocumentosLinea.Columns("CodBarra").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_DocumentosLinea.Columns("CodArticulo").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_DocumentosLinea.Columns("MontoImpuesto").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_DocumentosLinea.Columns("PorcImpuesto").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopLeft

        '//Tamaño de la columna
        Grd_DocumentosLinea.Columns("CodBarra").Width = 100

        ' Delivery orders have only four visible columns, so the description fills the remaining
        ' width. Other types turn autosize off and fix it at 430 pixels so the Width setting takes
        ' effect.
        If Tipo = "NE" Then
            Grd_DocumentosLinea.Columns("Descripcion").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Else
            Grd_DocumentosLinea.Columns("Descripcion").AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            Grd_DocumentosLinea.Columns("Descripcion").Width = 430
        End If
        Grd_DocumentosLinea.Columns("Cantidad").Width = 80
        Grd_DocumentosLinea.Columns("Precio").Width = 120
        Grd_DocumentosLinea.Columns("TotalLinea").Width = 120
        Grd_DocumentosLinea.Columns("CodArticulo").Width = 100
        Grd_DocumentosLinea.Columns("MontoImpuesto").Width = 120
        Grd_DocumentosLinea.Columns("PorcImpuesto").Width = 120

        '//Alineación de las celdas
        Grd_DocumentosLinea.Columns("CodBarra").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        ' Quantities and amounts align right; codes, barcodes and descriptions align left.
        Grd_DocumentosLinea.Columns("Descripcion").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_DocumentosLinea.Columns("Cantidad").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        Grd_DocumentosLinea.Columns("Precio").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        Grd_DocumentosLinea.Columns("TotalLinea").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        Grd_DocumentosLinea.Columns("CodArticulo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_DocumentosLinea.Columns("MontoImpuesto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        Grd_DocumentosLinea.Columns("PorcImpuesto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight

        '//Formato de las celdas
        Grd_DocumentosLinea.Columns("Cantidad").DefaultCellStyle.Format = String.Format("N{0}", ConfigPOS.Interfaces.NumDecimalesCantidad)
        ' Quantity, set just above, uses the standard numeric format with the configured number of
        ' decimals. For example, NumDecimalesCantidad = 3 gives "N3", so 12.5 shows with three
        ' decimals under the current culture. The money columns below get VenezuelaFormat as their
        ' provider instead.
        Grd_DocumentosLinea.Columns("Precio").DefaultCellStyle.FormatProvider = VenezuelaFormat
        Grd_DocumentosLinea.Columns("TotalLinea").DefaultCellStyle.FormatProvider = VenezuelaFormat
        Grd_DocumentosLinea.Columns("MontoDescuento").DefaultCellStyle.FormatProvider = VenezuelaFormat
        Grd_DocumentosLinea.Columns("MontoImpuesto").DefaultCellStyle.FormatProvider = VenezuelaFormat
        Grd_DocumentosLinea.Columns("PorcImpuesto").DefaultCellStyle.FormatProvider = VenezuelaFormat

        '//Muestra el sigo de las los montos
        Grd_DocumentosLinea.Columns("Precio").DefaultCellStyle.Format = "C2"
        ' "C2" is the currency format with two decimals. The symbol and separators come from the
        ' VenezuelaFormat provider set above, so changing that provider changes how every amount
        ' in this grid is drawn.
        Grd_DocumentosLinea.Columns("TotalLinea").DefaultCellStyle.Format = "C2"
        Grd_DocumentosLinea.Columns("MontoDescuento").DefaultCellStyle.Format = "C2"
        Grd_DocumentosLinea.Columns("MontoImpuesto").DefaultCellStyle.Format = "C2"
        Grd_DocumentosLinea.Columns("PorcImpuesto").DefaultCellStyle.Format = "C2"

    End Sub

    ''' <summary>
    ''' Same hide-then-show scheme for the header grid. NumDoc, CodCaja and CodApertura stay hidden
    ''' but must remain in the table, because the reprint and selection handlers read them from the
    ''' current row to build their queries.
    ''' </summary>
    Private Sub DarFormato()
        Dim Tipo As String
        Dim I As Integer
        'Ocultar todas las columnas
        For I = 0 To Grd_Documentos.ColumnCount - 1
            Grd_Documentos.Columns(I).Visible = False
        Next

        ' Same fallback as in the detail grid: with no selection the type is "FA", which keeps the
        ' amount columns visible.
        Tipo = If(IsNothing(Cbo_TipoDoc.SelectedValue), "FA", Cbo_TipoDoc.SelectedValue)

        'Columnas que se van a visualizar
        Grd_Documentos.Columns("NumTicketFiscal").Visible = True
        Grd_Documentos.Columns("Fecha").Visible = True
        Grd_Documentos.Columns("Rif").Visible = True
        Grd_Documentos.Columns("NomCliente").Visible = True

        ' For a delivery order, subtotal, discount, tax and total stay hidden. Number, date, tax
        ' id, client, register, comment and type show for every type.
        If Tipo <> "NE" Then
            Grd_Documentos.Columns("SubTotal").Visible = True
            Grd_Documentos.Columns("MontoDescuento").Visible = True
            Grd_Documentos.Columns("MontoImpuesto").Visible = True
            Grd_Documentos.Columns("Total").Visible = True

        End If
        Grd_Documentos.Columns("NomCaja").Visible = True
        Grd_Documentos.Columns("Comentario").Visible = True

        ' The NoFiscal column is shown only when the POS handles non-fiscal documents. The reprint
        ' handler reads this cell in every case to choose a printer, whether it is visible or not.
        If ConfigPOS.ManejaDocNoFiscal Then
            Grd_Documentos.Columns("NoFiscal").Visible = True
        End If

        Grd_Documentos.Columns("TipoDoc").Visible = True

        '//Renombra las cabeceras
        Grd_Documentos.Columns("NumTicketFiscal").HeaderText = "Nro. factura"
        Grd_Documentos.Columns("Fecha").HeaderText = "Fecha"
        Grd_Documentos.Columns("Rif").HeaderText = "Rif"
        Grd_Documentos.Columns("NomCliente").HeaderText = "Nombre cliente"
        Grd_Documentos.Columns("SubTotal").HeaderText = "SubTotal"
        Grd_Documentos.Columns("MontoDescuento").HeaderText = "Descuento"
        Grd_Documentos.Columns("MontoImpuesto").HeaderText = "Impuesto"
        Grd_Documentos.Columns("Total").HeaderText = "Total"
        Grd_Documentos.Columns("NomCaja").HeaderText = "Caja"
        Grd_Documentos.Columns("TipoDoc").HeaderText = "Tipo Doc."
        Grd_Documentos.Columns("NoFiscal").HeaderText = "NF"

        '//Formato de las celdas
        Grd_Documentos.Columns("SubTotal").DefaultCellStyle.FormatProvider = VenezuelaFormat
        ' Amount columns share the provider and "C2" format used in the detail grid, so header
        ' totals and line amounts are drawn alike.
        Grd_Documentos.Columns("MontoDescuento").DefaultCellStyle.FormatProvider = VenezuelaFormat
        Grd_Documentos.Columns("MontoImpuesto").DefaultCellStyle.FormatProvider = VenezuelaFormat
        Grd_Documentos.Columns("Total").DefaultCellStyle.FormatProvider = VenezuelaFormat

        '//Muestra el sigo de las los montos
        Grd_Documentos.Columns("SubTotal").DefaultCellStyle.Format = "C2"
        Grd_Documentos.Columns("MontoDescuento").DefaultCellStyle.Format = "C2"
        Grd_Documentos.Columns("MontoImpuesto").DefaultCellStyle.Format = "C2"
        Grd_Documentos.Columns("Total").DefaultCellStyle.Format = "C2"

        '//Tamaño de la columna
        Grd_Documentos.Columns("NumTicketFiscal").Width = 100
        Grd_Documentos.Columns("Fecha").Width = 100
        Grd_Documentos.Columns("Rif").Width = 100
        Grd_Documentos.Columns("NomCliente").Width = 280
        ' Only these six columns get a fixed width; the rest keep the grid's default width.
        Grd_Documentos.Columns("Total").Width = 180
        Grd_Documentos.Columns("NomCaja").Width = 100

        '//Alineación de las celdas
        Grd_Documentos.Columns("NumTicketFiscal").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_Documentos.Columns("Fecha").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_Documentos.Columns("Rif").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_Documentos.Columns("NomCliente").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_Documentos.Columns("SubTotal").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        Grd_Documentos.Columns("MontoDescuento").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        Grd_Documentos.Columns("MontoImpuesto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        Grd_Documentos.Columns("Total").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
    End Sub

    ''' <summary>
    ''' Reprints the document in the current header row. It fetches the full document, picks a
    ''' printer route string, then dispatches on that route and on the row's type. On success a
    ''' printing branch closes the splash, clears Autorizado and closes the form. On failure it
    ''' shows a message, re-enables the button and leaves the form open for another try.
    ''' </summary>
    Private Sub Btn_Reimprimir_Click(sender As Object, e As EventArgs) Handles Btn_Reimprimir.Click

        Try
            'Obtener la fila seleccionada
            Dim Fila As Integer = -1
            ' An empty grid ends the handler with nothing printed. If the grid has rows but no
            ' current cell, reading RowIndex throws and row 0 is used.
            If Grd_Documentos.Rows.Count > 0 Then
                Try
                    Fila = Grd_Documentos.CurrentCell.RowIndex
                Catch ex As Exception
                    Fila = 0 ' Entro aca cuando quedan en blanco todos los num de factura de devolucion
                End Try
            Else
                Exit Sub
            End If

            ' The document is fetched from the row's NumDoc, CodCaja, CodApertura and TipoDoc
            ' cells before any printer is touched. The ticket, report and free-form routes and one
            ' fiscal model use it; the other fiscal models reprint by NumTicketFiscal alone.
            Dim impresora As String
            Dim DatosImpresion As New DataSet

            '//consulta las tablas vinculadas al numdoc ya que es el numdoc quien va a determinar la consulta que se hara
            DatosReimpresion = Globales.Ws.GetTablasDocumentoByCodigoReimprimir(Grd_Documentos.Rows(Fila).Cells("NumDoc").Value, Grd_Documentos.Rows(Fila).Cells("CodCaja").Value, Grd_Documentos.Rows(Fila).Cells("CodApertura").Value, Grd_Documentos.Rows(Fila).Cells("TipoDoc").Value)

            Dim res As String

            ' Fiscal rows (NoFiscal False) go to the configured model unchanged. Non-fiscal rows
            ' take the nested choice below, keyed on TipoDocNoFiscal: "T" gives the ticket route,
            ' "R" the report or free-form route, "F" the configured printer on its secondary port,
            ' and any other value the report route.
            If Grd_Documentos.Rows(Fila).Cells("NoFiscal").Value = False Then
                impresora = ConfigCaja.ModeloImpresora
            Else
                ' A register whose model is itself one of the non-fiscal routes follows
                ' TipoDocNoFiscal directly. Trace: model "Ticket" with TipoDocNoFiscal "r"
                ' uppercases to "R", matches the second test, and the route becomes "PrinterX".
                If PrintersNoFiscal.Contains(UCase(ConfigCaja.ModeloImpresora)) And UCase(ConfigCaja.TipoDocNoFiscal) = "T" Then
                    impresora = "Ticket"
                ElseIf PrintersNoFiscal.Contains(UCase(ConfigCaja.ModeloImpresora)) And UCase(ConfigCaja.TipoDocNoFiscal) = "R" Then
                    impresora = "PrinterX"
                Else

                    ' Models outside the list land here, and so does a listed model with a type
                    ' other than T or R. With "R", a FormaLibre register keeps the free-form route
                    ' and any other model uses the report route.
                    If UCase(ConfigCaja.TipoDocNoFiscal) = "T" Then
                        impresora = "Ticket"
                    ElseIf UCase(ConfigCaja.TipoDocNoFiscal) = "R" Then

                        If (UCase(ConfigCaja.ModeloImpresora)) = UCase("FormaLibre") Then
                            impresora = "FormaLibre"
                        Else
                            impresora = "PrinterX"

                        End If

                    ElseIf UCase(ConfigCaja.TipoDocNoFiscal) = "F" Then

                        ' With type "F" the non-fiscal document prints on the configured model.
                        ' The fiscal branches open ConfigCaja.PuertoImpresora, so they see the
                        ' port switched just below.
                        impresora = ConfigCaja.ModeloImpresora

                        If ConfigPOS.ManejaDocNoFiscal Then

                            If UCase(ConfigCaja.TipoDocNoFiscal) = "F" Then

                                res = UCase(ConfigCaja.ModeloImpresora)

                                ' The model matched in the first Case switches its port through
                                ' its own routine. Every other model has the shared
                                ' ConfigCaja.PuertoImpresora overwritten with the secondary port,
                                ' and FormClosing resets it.
                                Select Case UCase(res)
                                    Case UCase("BemaTech")
                                        ImpresionBemaTech.CambiarPuertoIniNF()
                                    Case Else

                                        ConfigCaja.PuertoImpresora = ConfigCaja.PuertoImpresoraSecundaria

                                End Select
                            End If
                        End If

                    Else
                        impresora = "PrinterX"
                    End If

                End If
            End If

            ' Delivery orders are forced to the report route on any register not set to
            ' FormaLibre, overriding the choice above. For example, an "NE" row on a fiscal model
            ' still prints through "PrinterX". FormaLibre registers keep their route and print
            ' delivery orders on free form.
            If UCase(ConfigCaja.ModeloImpresora) <> UCase("FormaLibre") Then
                If UCase(Grd_Documentos.Rows(Fila).Cells("TipoDoc").Value) = "NE" Then impresora = "PrinterX"
            End If

            ' The route is matched case-insensitively: each Case label is passed through UCase,
            ' and the "FORMALIBRE" label is already written in upper case.
            Select Case UCase(impresora)
                Case UCase("Desarrollos PNP")
                    ' The splash is shown and the button disabled before the port is opened. Each
                    ' success or failure path below closes the splash and re-enables the button.
                    Globales.Show_Progress(msg_processing, 30)
                    Btn_Reimprimir.Enabled = False
                    If ImpresionPNP.AbrirpuertoPNP(ConfigCaja.PuertoImpresora) = True Then

                        ' This model handles only invoices and credit notes. Any other type shows
                        ' the unknown-type message, closes the port and leaves the form open.
                        Select Case UCase(Grd_Documentos.Rows(Fila).Cells("TipoDoc").Value)
                            Case UCase("FACT")
                                ' The document is reprinted by its fiscal number from the grid.
                                ' The splash close is wrapped in an empty Try so that a failure
                                ' there can't stop the port close, Autorizado reset and form close
                                ' around it.
                                If ImpresionPNP.ReImprimirFacturaPNP(Grd_Documentos.Rows(Fila).Cells("NumTicketFiscal").Value) Then
                                    ImpresionPNP.CerrarpuertoPNP()
                                    Try
                                        Globales.CerrarSplashRobusto()
                                    Catch : End Try
                                    Btn_Reimprimir.Enabled = True
                                    Autorizado = False
                                    Me.Close()
                                    Me.Dispose()
                                Else
                                    Try
                                        Globales.CerrarSplashRobusto()
                                    Catch : End Try
                                    ' A failure keeps the form open with the button enabled, so
                                    ' the cashier can retry after checking the printer.
                                    FrmMensaje_SoloAceptar.Show("Error Remprimiendo documento fiscal, por favor verifique", "Información del Sistema")
                                    Btn_Reimprimir.Enabled = True
                                    ImpresionPNP.CerrarpuertoPNP()
                                End If
                            Case UCase("NC")
                                If ImpresionPNP.ReImprimirNotaCreditoPNP(Grd_Documentos.Rows(Fila).Cells("NumTicketFiscal").Value) Then
                                    ImpresionPNP.CerrarpuertoPNP()
                                    Try
                                        Globales.CerrarSplashRobusto()
                                    Catch : End Try
                                    Btn_Reimprimir.Enabled = True
                                    Autorizado = False
                                    Me.Close()
                                    Me.Dispose()
                                Else
                                    Try
                                        Globales.CerrarSplashRobusto()
                                    Catch : End Try
                                    FrmMensaje_SoloAceptar.Show("Error Remprimiendo documento fiscal, por favor verifique", "Información del Sistema")
                                    Btn_Reimprimir.Enabled = True
                                    ImpresionPNP.CerrarpuertoPNP()
                                End If

                            Case Else
                                'Mensaje de Error al no reconocer el Tipo de Documento
                                Try
                                    Globales.CerrarSplashRobusto()
                                Catch : End Try
                                FrmMensaje_SoloAceptar.Show("Error: No se reconose el Tipo de Documento a Reimprimir", "Información del Sistema")
                                ImpresionPNP.CerrarpuertoPNP()
                                Btn_Reimprimir.Enabled = True
                        End Select
                    Else
                        Try
                            Globales.CerrarSplashRobusto()
                        Catch : End Try
                        ' The port in the message is ConfigCaja.PuertoImpresora, which for a
                        ' non-fiscal "F" document is the secondary port set above.
                        FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                        Btn_Reimprimir.Enabled = True
                    End If

                ' Same open, dispatch and close sequence as the model above, with a status check
                ' added between opening the port and printing.
                Case UCase("Factory HKA")
                    Globales.Show_Progress(msg_processing, 30)
                    Btn_Reimprimir.Enabled = False
                    ' ValidarStatus fills the status and flag values; on a bad status,
                    ' ErrorPrinter turns them into text. The handler shows that text, closes the
                    ' port and exits before anything is printed.
                    If ImpresionHKA.AbrirPuertoFHKA(ConfigCaja.PuertoImpresora) = True Then
                        Dim Flag As Integer = 0
                        Dim Retorno As Boolean
                        Dim StatusRet As Integer = 0
                        Dim ResError As String = ""

                        Retorno = ImpresionHKA.ValidarStatus(StatusRet, Flag)
                        If Retorno = False Then
                            ResError = ImpresionHKA.ErrorPrinter(StatusRet, Flag)
                            Try
                                Globales.CerrarSplashRobusto()
                            Catch : End Try
                            FrmMensaje_SoloAceptar.Show("Error en Impresora Fiscal:" + vbCrLf + ResError, "Información del sistema")
                            Btn_Reimprimir.Enabled = True
                            ImpresionHKA.CerrarPuertoFHKA()
                            Exit Sub
                        End If

                        ' Unlike the previous model, this one also handles debit notes.
                        Select Case UCase(Grd_Documentos.Rows(Fila).Cells("TipoDoc").Value)
                            Case UCase("FACT")
                                If ImpresionHKA.ReImprimirFacturaFHKA(Grd_Documentos.Rows(Fila).Cells("NumTicketFiscal").Value) Then
                                    ImpresionHKA.CerrarPuertoFHKA()
                                    Try
                                        Globales.CerrarSplashRobusto()
                                    Catch : End Try
                                    Btn_Reimprimir.Enabled = True
                                    Autorizado = False
                                    Me.Close()
                                    Me.Dispose()
                                Else
                                    Try
                                        Globales.CerrarSplashRobusto()
                                    Catch : End Try
                                    FrmMensaje_SoloAceptar.Show("Error Reimprimiendo factura fiscal, por favor verifique", "Información del Sistema")
                                    Btn_Reimprimir.Enabled = True
                                    ImpresionHKA.CerrarPuertoFHKA()
                                End If
                            Case UCase("NC")
                                If ImpresionHKA.ReImprimirNotaCreditoFHKA(Grd_Documentos.Rows(Fila).Cells("NumTicketFiscal").Value) Then
                                    ImpresionHKA.CerrarPuertoFHKA()
                                    Try
                                        Globales.CerrarSplashRobusto()
                                    Catch : End Try
                                    Btn_Reimprimir.Enabled = True
                                    Autorizado = False
                                    Me.Close()
                                    Me.Dispose()
                                Else
                                    Try
                                        Globales.CerrarSplashRobusto()
                                    Catch : End Try
                                    FrmMensaje_SoloAceptar.Show("Error Reimprimiendo Nota de Credito fiscal, por favor verifique", "Información del Sistema")
                                    Btn_Reimprimir.Enabled = True
                                    ImpresionHKA.CerrarPuertoFHKA()
                                End If
                            ' Debit notes are reprinted by the same fiscal number. This type is
                            ' offered in the combo only when ManejaNDebito is on.
                            Case UCase("ND")
                                If ImpresionHKA.ReImprimirNotaDebitoFHKA(Grd_Documentos.Rows(Fila).Cells("NumTicketFiscal").Value) Then
                                    ImpresionHKA.CerrarPuertoFHKA()
                                    Try
                                        Globales.CerrarSplashRobusto()
                                    Catch : End Try
                                    Btn_Reimprimir.Enabled = True
                                    Autorizado = False
                                    Me.Close()
                                    Me.Dispose()
                                Else
                                    Try
                                        Globales.CerrarSplashRobusto()
                                    Catch : End Try
                                    FrmMensaje_SoloAceptar.Show("Error Reimprimiendo Nota de Debito fiscal, por favor verifique", "Información del Sistema")
                                    Btn_Reimprimir.Enabled = True
                                    ImpresionHKA.CerrarPuertoFHKA()
                                End If
                            ' Delivery orders don't reach here on non-FormaLibre registers,
                            ' because they were moved to the report route. Other unrecognised
                            ' types close the port and leave the form open.
                            Case Else
                                'Mensaje de Error al no reconocer el Tipo de Documento
                                Try
                                    Globales.CerrarSplashRobusto()
                                Catch : End Try
                                FrmMensaje_SoloAceptar.Show("Error: No se reconose el Tipo de Documento a Reimprimir", "Información del Sistema")
                                ImpresionHKA.CerrarPuertoFHKA()
                                Btn_Reimprimir.Enabled = True
                        End Select
                    Else
                        Try
                            Globales.CerrarSplashRobusto()
                        Catch : End Try
                        FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                        Btn_Reimprimir.Enabled = True
                    End If
                ' This model reports success as 0 from opening the port, from ValidarStatus and
                ' from each reprint call, unlike the Boolean results of the other fiscal models. A
                ' nonzero status is turned into text by ValoresEstados.
                Case UCase("VMAX")
                    Globales.Show_Progress(msg_processing, 30)
                    Btn_Reimprimir.Enabled = False
                    If ImpresionVMAX.AbrirpuertoVMAX(ConfigCaja.PuertoImpresora) = 0 Then
                        Dim ResultadoStr As String = ""
                        Dim StatusImpresora As Integer = 0
                        StatusImpresora = ImpresionVMAX.ValidarStatus()

                        If StatusImpresora <> 0 Then
                            ResultadoStr = ImpresionVMAX.ValoresEstados(StatusImpresora)
                            Try
                                Globales.CerrarSplashRobusto()
                            Catch : End Try
                            FrmMensaje_SoloAceptar.Show("Error en Impresora Fiscal:" + vbCrLf + ResultadoStr, "Información del sistema")
                            Btn_Reimprimir.Enabled = True
                            ImpresionVMAX.CerrarpuertoVMAX()
                            Exit Sub
                        End If


                        ' Handles invoices and credit notes only; a debit note gets the
                        ' unknown-type message.
                        Select Case UCase(Grd_Documentos.Rows(Fila).Cells("TipoDoc").Value)
                            Case UCase("FACT")
                                If ImpresionVMAX.ReImprimirFacturaVMAX(Grd_Documentos.Rows(Fila).Cells("NumTicketFiscal").Value) = 0 Then
                                    ImpresionVMAX.CerrarpuertoVMAX()
                                    Try
                                        Globales.CerrarSplashRobusto()
                                    Catch : End Try
                                    Btn_Reimprimir.Enabled = True
                                    Autorizado = False
                                    Me.Close()
                                    Me.Dispose()
                                Else
                                    Try
                                        Globales.CerrarSplashRobusto()
                                    Catch : End Try
                                    FrmMensaje_SoloAceptar.Show("Error Reimprimiendo factura fiscal, por favor verifique", "Información del Sistema")
                                    Btn_Reimprimir.Enabled = True
                                    ImpresionVMAX.CerrarpuertoVMAX()
                                End If
                            Case UCase("NC")
                                If ImpresionVMAX.ReImprimirNotaCreditoVMAX(Grd_Documentos.Rows(Fila).Cells("NumTicketFiscal").Value) = 0 Then
                                    ImpresionVMAX.CerrarpuertoVMAX()
                                    Try
                                        Globales.CerrarSplashRobusto()
                                    Catch : End Try
                                    Btn_Reimprimir.Enabled = True
                                    Autorizado = False
                                    Me.Close()
                                    Me.Dispose()
                                Else
                                    Try
                                        Globales.CerrarSplashRobusto()
                                    Catch : End Try
                                    FrmMensaje_SoloAceptar.Show("Error Reimprimiendo Nota de Credito fiscal, por favor verifique", "Información del Sistema")
                                    Btn_Reimprimir.Enabled = True
                                    ImpresionVMAX.CerrarpuertoVMAX()
                                End If
                            Case Else
                                'Mensaje de Error al no reconocer el Tipo de Documento
                                Try
                                    Globales.CerrarSplashRobusto()
                                Catch : End Try
                                FrmMensaje_SoloAceptar.Show("Error: No se reconose el Tipo de Documento a Reimprimir", "Información del Sistema")
                                ImpresionVMAX.CerrarpuertoVMAX()
                                Btn_Reimprimir.Enabled = True
                        End Select
                    Else
                        Try
                            Globales.CerrarSplashRobusto()
                        Catch : End Try
                        FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                        Btn_Reimprimir.Enabled = True
                    End If
                ' TORBEVO has no reprint; the handler stops here and the form stays open.
                Case UCase("TORBEVO")
                    FrmMensaje_SoloAceptar.Show("Esta opción no se encuentra disponible para esta impresora", "Informacion del sistema")
                    Exit Sub
                Case UCase("BemaTech")
                    ' This model doesn't dispatch on document type. It reprints through an audit
                    ' call keyed by NumDocConsPOS from the first row of the fetched document, so
                    ' that row and value must exist for every type. It shows no progress splash
                    ' first, though it still closes one.
                    If ImpresionBemaTech.AbrirPuertoBemaTech(ConfigCaja.PuertoImpresora) = True Then
                        Dim RetornoImp As String = ImpresionBemaTech.Analisa_RetornoImpresora
                        Dim MensajeError As String = ""
                        Dim NumeroError As Integer = 0

                        Dim DocFiscal = ImpresionBemaTech.ReImprimirAuditoriaDocumento(DatosReimpresion.Tables(0).Rows(0)("NumDocConsPOS"))

                        If DocFiscal Then
                            ImpresionBemaTech.CerrarPuertoBemaTech()
                            Try
                                Globales.CerrarSplashRobusto()
                            Catch : End Try
                            Btn_Reimprimir.Enabled = True
                            Autorizado = False
                            Me.Close()
                            Me.Dispose()
                        Else
                            Try
                                Globales.CerrarSplashRobusto()
                            Catch : End Try
                            ' The printer's return is read again after the failure, so the message
                            ' carries the error text from this attempt.
                            RetornoImp = ImpresionBemaTech.Analisa_RetornoImpresora
                            FrmMensaje_SoloAceptar.Show(String.Format("Error imprimiendo copia Doc. fiscal. Error: {0}, por favor verifique", RetornoImp), "Información del Sistema")
                            Btn_Reimprimir.Enabled = True
                            ImpresionBemaTech.CerrarPuertoBemaTech()
                            ' KeyPreview is turned on so the form's F2/F4/Esc handler gets keys
                            ' even while a grid or the filter box has focus.
                            Me.KeyPreview = True
                            Exit Sub
                        End If
                    Else
                        Try
                            Globales.CerrarSplashRobusto()
                        Catch : End Try
                        FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                        Btn_Reimprimir.Enabled = True
                    End If
                Case UCase("AEG")
                    Globales.Show_Progress(msg_processing, 30)
                    Btn_Reimprimir.Enabled = False

                    ' This model opens no port here; only a status check gates the reprint. A
                    ' failed check returns with the button re-enabled and no message from this
                    ' handler.
                    Dim StatusImpresora As Boolean = ImpresionAEG.ValidarStatus()

                    If StatusImpresora = False Then
                        Try
                            Globales.CerrarSplashRobusto()
                        Catch : End Try
                        Btn_Reimprimir.Enabled = True
                        Me.KeyPreview = True
                        Exit Sub
                    End If

                    ' Invoices, credit notes and debit notes are each reprinted by fiscal number,
                    ' with no port opened or closed around the calls in this branch.
                    Select Case UCase(Grd_Documentos.Rows(Fila).Cells("TipoDoc").Value)
                        Case UCase("FACT")
                            If ImpresionAEG.ReImprimirFacturaAEG(Grd_Documentos.Rows(Fila).Cells("NumTicketFiscal").Value) Then
                                Try
                                    Globales.CerrarSplashRobusto()
                                Catch : End Try
                                Btn_Reimprimir.Enabled = True
                                Autorizado = False
                                Me.Close()
                                Me.Dispose()
                            Else
                                Try
                                    Globales.CerrarSplashRobusto()
                                Catch : End Try
                                FrmMensaje_SoloAceptar.Show("Error Reimprimiendo factura fiscal, por favor verifique", "Información del Sistema")
                                Btn_Reimprimir.Enabled = True
                            End If
                        Case UCase("NC")
                            If ImpresionAEG.ReImprimirNotaCreditoAEG(Grd_Documentos.Rows(Fila).Cells("NumTicketFiscal").Value) Then
                                Try
                                    Globales.CerrarSplashRobusto()
                                Catch : End Try
                                Btn_Reimprimir.Enabled = True
                                Autorizado = False
                                Me.Close()
                                Me.Dispose()
                            Else
                                Try
                                    Globales.CerrarSplashRobusto()
                                Catch : End Try
                                FrmMensaje_SoloAceptar.Show("Error Reimprimiendo Nota de Credito fiscal, por favor verifique", "Información del Sistema")
                                Btn_Reimprimir.Enabled = True
                            End If
                        Case UCase("ND")
                            If ImpresionAEG.ReImprimirNotaDebitoAEG(Grd_Documentos.Rows(Fila).Cells("NumTicketFiscal").Value) Then
                                Try
                                    Globales.CerrarSplashRobusto()
                                Catch : End Try
                                Btn_Reimprimir.Enabled = True
                                Autorizado = False
                                Me.Close()
                                Me.Dispose()
                            Else
                                Try
                                    Globales.CerrarSplashRobusto()
                                Catch : End Try
                                FrmMensaje_SoloAceptar.Show("Error Reimprimiendo Nota de Debito fiscal, por favor verifique", "Información del Sistema")
                                Btn_Reimprimir.Enabled = True
                            End If
                        Case Else
                            'Mensaje de Error al no reconocer el Tipo de Documento
                            Try
                                Globales.CerrarSplashRobusto()
                            Catch : End Try
                            FrmMensaje_SoloAceptar.Show("Error: No se reconose el Tipo de Documento a Reimprimir", "Información del Sistema")
                            Btn_Reimprimir.Enabled = True
                    End Select
                ' Non-fiscal ticket route. The helper functions below open a modal print form, and
                ' ConfigTickera.PrinterTipoDocumento picks the layout: "N" gives the note layouts,
                ' anything else the invoice or credit-note layout.
                Case UCase("Ticket")

                    'Funcionalidades de Nota de entrega son diferentes de factura y Nota credito 
                    Globales.Show_Progress(msg_processing, 30)
                    Btn_Reimprimir.Enabled = False
                    ' Exceptions inside this branch end in the empty Catch at its end rather than
                    ' in the outer handler's message.
                    Try
                        Select Case UCase(Grd_Documentos.Rows(Fila).Cells("TipoDoc").Value)
                            Case UCase("FACT")
                                ' The helper returns True once its print form closes, so this
                                ' branch goes on to close the reprint form after the print form is
                                ' dismissed.
                                If ReImprimirFacturaNF(DatosReimpresion, ConfigTickera.PrinterTipoDocumento) Then
                                    Try
                                        Globales.CerrarSplashRobusto()
                                    Catch : End Try
                                    Btn_Reimprimir.Enabled = True
                                    Autorizado = False
                                    Me.Close()
                                    Me.Dispose()
                                Else
                                    Try
                                        Globales.CerrarSplashRobusto()
                                    Catch : End Try
                                    FrmMensaje_SoloAceptar.Show("Error Reimprimiendo factura, por favor verifique", "Información del Sistema")
                                    Btn_Reimprimir.Enabled = True
                                End If
                            ' Credit notes use the second helper, which picks between the
                            ' return-note and credit-note layouts.
                            Case UCase("NC")
                                If ReImprimirNotaCreditoNF(DatosReimpresion, ConfigTickera.PrinterTipoDocumento) Then
                                    Try
                                        Globales.CerrarSplashRobusto()
                                    Catch : End Try
                                    Btn_Reimprimir.Enabled = True
                                    Autorizado = False
                                    Me.Close()
                                    Me.Dispose()
                                Else
                                    Try
                                        Globales.CerrarSplashRobusto()
                                    Catch : End Try
                                    FrmMensaje_SoloAceptar.Show("Error Reimprimiendo Nota de Credito fiscal, por favor verifique", "Información del Sistema")
                                    Btn_Reimprimir.Enabled = True
                                End If
                            ' Debit notes and delivery orders have no ticket layout here and fall
                            ' into the unknown-type message.
                            Case Else
                                'Mensaje de Error al no reconocer el Tipo de Documento
                                Try
                                    Globales.CerrarSplashRobusto()
                                Catch : End Try
                                FrmMensaje_SoloAceptar.Show("Error: No se reconose el Tipo de Documento a Reimprimir", "Información del Sistema")
                                Btn_Reimprimir.Enabled = True
                        End Select
                    Catch ex As Exception
                    End Try

                ' Report route. ReportsLaunch is created without arguments, so the report name and
                ' the two copies of the fetched document placed in the shared Globales fields are
                ' the only values this code hands it; they are set before it is created.
                Case UCase("PrinterX")
                    Globales.Show_Progress(msg_processing, 30)
                    Btn_Reimprimir.Enabled = False

                    Try

                        Select Case UCase(Grd_Documentos.Rows(Fila).Cells("TipoDoc").Value)
                            Case UCase("FACT")

                                Globales.Reporte = "ReimprimirFacturas"
                                ' Copy duplicates both structure and data, so the report data
                                ' stays separate from DatosReimpresion, which the next click
                                ' replaces.
                                Globales.Data_Reporte = DatosReimpresion.Copy()
                                Globales.Data_Reporte1 = DatosReimpresion.Copy()

                                Dim Reportes As New ReportsLaunch

                                ' With ImprimirDocAuto on, the report form is shown modeless and
                                ' this handler goes straight on to close the reprint form.
                                ' Otherwise it blocks in ShowDialog until the report is closed,
                                ' and the report form is then disposed here.
                                If Not Reportes.Created Then
                                    If ConfigPOS.ImprimirDocAuto Then
                                        Reportes.Show()
                                    Else
                                        Reportes.ShowDialog()
                                        Reportes.Dispose()
                                        Reportes = Nothing
                                    End If
                                Else
                                    Reportes.Close()
                                    If ConfigPOS.ImprimirDocAuto Then
                                        Reportes.Show()
                                    Else
                                        Reportes.ShowDialog()
                                        Reportes.Dispose()
                                        Reportes = Nothing
                                    End If
                                End If


                                'Si no ocurre ningun error en el proceso

                                Try
                                    Globales.CerrarSplashRobusto()
                                Catch : End Try
                                Btn_Reimprimir.Enabled = True
                                Autorizado = False

                                ' The reprint form closes right after the report is launched,
                                ' whether or not the report form is still open.
                                Me.Close()
                                Me.Dispose()

                            ' Credit notes take the same path under the "ReimprimirNotaCredito"
                            ' report name.
                            Case UCase("NC")

                                Globales.Reporte = "ReimprimirNotaCredito"
                                Globales.Data_Reporte = DatosReimpresion.Copy()
                                Globales.Data_Reporte1 = DatosReimpresion.Copy()

                                Dim Reportes As New ReportsLaunch

                                If Not Reportes.Created Then
                                    If ConfigPOS.ImprimirDocAuto Then
                                        Reportes.Show()
                                    Else
                                        Reportes.ShowDialog()
                                        Reportes.Dispose()
                                        Reportes = Nothing
                                    End If
                                Else
                                    Reportes.Close()
                                    If ConfigPOS.ImprimirDocAuto Then
                                        Reportes.Show()
                                    Else
                                        Reportes.ShowDialog()
                                        Reportes.Dispose()
                                        Reportes = Nothing
                                    End If
                                End If


                                'Si no ocurre ningun error en el proceso

                                Try
                                    Globales.CerrarSplashRobusto()
                                Catch : End Try
                                Btn_Reimprimir.Enabled = True
                                Autorizado = False

                                Me.Close()
                                Me.Dispose()

                            ' Delivery orders reach this route either through TipoDocNoFiscal or
                            ' through the override for non-FormaLibre registers.
                            Case UCase("NE")

                                Globales.Reporte = "ReImpresion_OrdenDeEntrega"
                                Globales.Data_Reporte = DatosReimpresion.Copy()
                                Globales.Data_Reporte1 = DatosReimpresion.Copy()
                                Dim Reportes As New ReportsLaunch()

                                If Not Reportes.Created Then
                                    If ConfigPOS.ImprimirDocAuto Then
                                        Reportes.Show()
                                    Else
                                        Reportes.ShowDialog()
                                        Reportes.Dispose()
                                        Reportes = Nothing
                                    End If
                                Else
                                    Reportes.Close()
                                    If ConfigPOS.ImprimirDocAuto Then
                                        Reportes.Show()
                                    Else
                                        Reportes.ShowDialog()
                                        Reportes.Dispose()
                                        Reportes = Nothing
                                    End If
                                End If

                                'Si no ocurre ningun error en el proceso

                                Try
                                    Globales.CerrarSplashRobusto()
                                Catch : End Try
                                Btn_Reimprimir.Enabled = True
                                Autorizado = False

                                Me.Close()
                                Me.Dispose()
                            ' Debit notes have no report on this route and end with the
                            ' unknown-type message.
                            Case Else
                                'Mensaje de Error al no reconocer el Tipo de Documento

                                Try
                                    Globales.CerrarSplashRobusto()
                                Catch : End Try
                                FrmMensaje_SoloAceptar.Show("Error: No se reconose el Tipo de Documento a Reimprimir", "Información del Sistema")
                                Btn_Reimprimir.Enabled = True

                        End Select
                    Catch ex As Exception
                    End Try

                ' Free-form route, used by FormaLibre registers for fiscal rows and for non-fiscal
                ' rows with type "R". Unlike the other routes, it shows no progress splash before
                ' printing.
                Case "FORMALIBRE"

                    Btn_Reimprimir.Enabled = False

                    Try

                        Select Case UCase(Grd_Documentos.Rows(Fila).Cells("TipoDoc").Value)
                            Case UCase("FACT")

                                ' The row's NoFiscal flag chooses between the fiscal and
                                ' non-fiscal free-form layouts for invoices and credit notes.
                                If Grd_Documentos.Rows(Fila).Cells("NoFiscal").Value = False Then
                                    Globales.Reporte = "ReImpresion_FormaLibre_Factura"
                                Else
                                    Globales.Reporte = "ReImpresion_FormaLibre_FacturaNF"
                                End If


                                Globales.Data_Reporte = DatosReimpresion.Copy()

                                Dim Reportes As New ReportsLaunch

                                If Not Reportes.Created Then
                                    If ConfigPOS.ImprimirDocAuto Then
                                        Reportes.Show()
                                    Else
                                        Reportes.ShowDialog()
                                        Reportes.Dispose()
                                        Reportes = Nothing
                                    End If
                                Else
                                    Reportes.Close()
                                    If ConfigPOS.ImprimirDocAuto Then
                                        Reportes.Show()
                                    Else
                                        Reportes.ShowDialog()
                                        Reportes.Dispose()
                                        Reportes = Nothing
                                    End If
                                End If

                                ' With ReporteSerialLoteFactura on, separate serial and lot
                                ' reports follow the invoice, each only if its table in
                                ' Data_Reporte has rows. Globales.Reporte is switched before each
                                ' launch while Data_Reporte stays the invoice copy, so the fetched
                                ' document needs tables named "SERIAL" and "LOTES".
                                If ConfigPOS.ReporteSerialLoteFactura Then

                                    If Globales.Data_Reporte.Tables("SERIAL").Rows.Count > 0 Then

                                        ' A new ReportsLaunch is created for each follow-up
                                        ' report; in modeless mode the earlier report form remains
                                        ' open.
                                        Reportes = New ReportsLaunch()
                                        Globales.Reporte = "Seriales_Factura"
                                        If Not Reportes.Created Then
                                            If ConfigPOS.ImprimirDocAuto Then
                                                Reportes.Show()
                                            Else
                                                Reportes.ShowDialog()
                                                Reportes.Dispose()
                                                Reportes = Nothing
                                            End If
                                        Else
                                            Reportes.Close()
                                            If ConfigPOS.ImprimirDocAuto Then
                                                Reportes.Show()
                                            Else
                                                Reportes.ShowDialog()
                                                Reportes.Dispose()
                                                Reportes = Nothing
                                            End If
                                        End If
                                    End If

                                    If Globales.Data_Reporte.Tables("LOTES").Rows.Count > 0 Then

                                        Reportes = New ReportsLaunch()
                                        Globales.Reporte = "Lotes_Factura"
                                        If Not Reportes.Created Then
                                            If ConfigPOS.ImprimirDocAuto Then
                                                Reportes.Show()
                                            Else
                                                Reportes.ShowDialog()
                                                Reportes.Dispose()
                                                Reportes = Nothing
                                            End If
                                        Else
                                            Reportes.Close()
                                            If ConfigPOS.ImprimirDocAuto Then
                                                Reportes.Show()
                                            Else
                                                Reportes.ShowDialog()
                                                Reportes.Dispose()
                                                Reportes = Nothing
                                            End If
                                        End If

                                    End If

                                End If

                                'Si no ocurre ningun error en el proceso

                                Try
                                    Globales.CerrarSplashRobusto()
                                Catch : End Try
                                Btn_Reimprimir.Enabled = True
                                Autorizado = False

                                Me.Close()
                                Me.Dispose()

                            ' Credit notes choose their layout the same way as invoices, but they
                            ' skip the serial and lot reports and also fill Data_Reporte1.
                            Case UCase("NC")
                                If Grd_Documentos.Rows(Fila).Cells("NoFiscal").Value = False Then
                                    Globales.Reporte = "ReImpresion_FormaLibre_NotaCredito"
                                Else
                                    Globales.Reporte = "ReImpresion_FormaLibre_NotaCreditoNF"
                                End If


                                Globales.Data_Reporte = DatosReimpresion.Copy()
                                Globales.Data_Reporte1 = DatosReimpresion.Copy()

                                Dim Reportes As New ReportsLaunch

                                If Not Reportes.Created Then
                                    If ConfigPOS.ImprimirDocAuto Then
                                        Reportes.Show()
                                    Else
                                        Reportes.ShowDialog()
                                        Reportes.Dispose()
                                        Reportes = Nothing
                                    End If
                                Else
                                    Reportes.Close()
                                    If ConfigPOS.ImprimirDocAuto Then
                                        Reportes.Show()
                                    Else
                                        Reportes.ShowDialog()
                                        Reportes.Dispose()
                                        Reportes = Nothing
                                    End If
                                End If


                                'Si no ocurre ningun error en el proceso

                                Try
                                    Globales.CerrarSplashRobusto()
                                Catch : End Try
                                Btn_Reimprimir.Enabled = True
                                Autorizado = False

                                Me.Close()
                                Me.Dispose()

                            ' Debit notes have a single free-form layout, whatever the row's
                            ' NoFiscal flag says.
                            Case UCase("ND")
                                Globales.Reporte = "ReImpresion_FormaLibre_NotaDebito"
                                Globales.Data_Reporte = DatosReimpresion.Copy()
                                Globales.Data_Reporte1 = DatosReimpresion.Copy()

                                Dim Reportes As New ReportsLaunch

                                If Not Reportes.Created Then
                                    If ConfigPOS.ImprimirDocAuto Then
                                        Reportes.Show()
                                    Else
                                        Reportes.ShowDialog()
                                        Reportes.Dispose()
                                        Reportes = Nothing
                                    End If
                                Else
                                    Reportes.Close()
                                    If ConfigPOS.ImprimirDocAuto Then
                                        Reportes.Show()
                                    Else
                                        Reportes.ShowDialog()
                                        Reportes.Dispose()
                                        Reportes = Nothing
                                    End If
                                End If


                                'Si no ocurre ningun error en el proceso

                                Try
                                    Globales.CerrarSplashRobusto()
                                Catch : End Try
                                Btn_Reimprimir.Enabled = True
                                Autorizado = False

                                Me.Close()
                                Me.Dispose()

                            ' On this route delivery orders come only from FormaLibre registers,
                            ' since other registers send them to the report route.
                            Case UCase("NE")
                                Globales.Reporte = "ReImpresion_FormaLibre_NotaDeEntrega"
                                Globales.Data_Reporte = DatosReimpresion.Copy()
                                Globales.Data_Reporte1 = DatosReimpresion.Copy()
                                Dim Reportes As New ReportsLaunch()

                                If Not Reportes.Created Then
                                    If ConfigPOS.ImprimirDocAuto Then
                                        Reportes.Show()
                                    Else
                                        Reportes.ShowDialog()
                                        Reportes.Dispose()
                                        Reportes = Nothing
                                    End If
                                Else
                                    Reportes.Close()
                                    If ConfigPOS.ImprimirDocAuto Then
                                        Reportes.Show()
                                    Else
                                        Reportes.ShowDialog()
                                        Reportes.Dispose()
                                        Reportes = Nothing
                                    End If
                                End If


                                'Si no ocurre ningun error en el proceso

                                Try
                                    Globales.CerrarSplashRobusto()
                                Catch : End Try
                                Btn_Reimprimir.Enabled = True
                                Autorizado = False

                                Me.Close()
                                Me.Dispose()

                            Case Else

                                'Mensaje de Error al no reconocer el Tipo de Documento
                                Try
                                    Globales.CerrarSplashRobusto()
                                Catch : End Try
                                FrmMensaje_SoloAceptar.Show("Error: No se reconose el Tipo de Documento a Reimprimir", "Información del Sistema")
                                Btn_Reimprimir.Enabled = True

                        End Select
                    Catch ex As Exception
                    End Try

                Case "FACTURA ELECT"


            End Select
        Catch ex As Exception

            ' Ends here on any exception outside the routes' own Try blocks, such as a failed
            ' document fetch or a missing cell or row. Err.Description carries the exception's
            ' message.
            FrmMensaje_SoloAceptar.Show(Err.Description, "Información de sistema")

        End Try
    End Sub

    ''' <summary>
    ''' Closes without printing. FormClosing still runs and resets the printer port.
    ''' </summary>
    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' With BusquedaEspecificaReimpresion on, typing doesn't filter; the search runs only on Enter
    ''' in Txt_Filtro_KeyDown. Otherwise every keystroke filters the loaded headers again.
    ''' </summary>
    Private Sub Txt_filtro_TextChanged(sender As Object, e As EventArgs) Handles Txt_Filtro.TextChanged

        If ConfigPOS.BusquedaEspecificaReimpresion Then

        Else
            Buscar()
        End If

    End Sub
    ''' <summary>
    ''' Filters the headers already loaded, without a new query, matching the typed text anywhere
    ''' inside the fiscal number or the tax id.
    ''' </summary>
    Private Sub Buscar()
        Try
            'Si es por Rif y Nombres
            Dim Dv As New DataView
            Dim Filtro As String = String.Empty

            ' Always filters DatosDocumentos.Tables(0), the full set from the last
            ' ConsultarCabeceras, never the result of an earlier filter.
            Dv.Table = DatosDocumentos.Tables(0)

            Dim ValorFiltro As String = Txt_Filtro.Text

            ' Escaping runs only when a LIKE wildcard, bracket or quote is present; other text goes
            ' into the filter unchanged.
            If ValorFiltro.Contains("*") Or ValorFiltro.Contains("%") Or ValorFiltro.Contains("[") Or ValorFiltro.Contains("]") Or ValorFiltro.Contains("'") Then
                ValorFiltro = EscapeLikeValueWildcards(ValorFiltro)
            End If

            ' Example: typing 0012 gives NumTicketFiscal LIKE '%0012%' or Rif LIKE '%0012%', so a
            ' row matches when either column contains the text.
            Filtro = $"NumTicketFiscal LIKE '%{ValorFiltro}%' or Rif LIKE '%{ValorFiltro}%'"

            Dv.RowFilter = Filtro
            ' The view replaces the bound table as DataSource, so the grid shows only matching
            ' rows until the next filter or header query.
            Grd_Documentos.DataSource = Dv
            Grd_Documentos.Update()

        Catch ex As Exception
            ' A filter the DataView can't parse throws when RowFilter is set, before the
            ' DataSource changes, so the grid keeps its previous rows.
            MsgBox(ex.Message, MsgBoxStyle.Critical, msg_app_error)
        End Try
    End Sub

    ''' <summary>
    ''' One-shot timer: it stops itself on the first tick, right after moving focus to the filter
    ''' box.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Txt_Filtro.Focus()
        Timer1.Stop()
    End Sub
    ''' <summary>
    ''' Keeps the detail grid in step with the current header row by querying that row's lines by
    ''' its four keys. With no header rows, it queries with empty keys.
    ''' </summary>
    Private Sub Grd_Facturas_SelectionChanged(sender As Object, e As EventArgs) Handles Grd_Documentos.SelectionChanged
        Try
            Dim Fila As Integer = -1
            'Obtener la fila seleccionada
            If DatosDocumentosLinea.Tables.Count > 0 Then
                ' The old lines are cleared first, so if the query below fails the detail grid is
                ' left empty rather than showing the previous document.
                DatosDocumentosLinea.Tables(0).Clear()
            End If

            If Grd_Documentos.Rows.Count > 0 Then
                Try
                    Fila = Grd_Documentos.CurrentCell.RowIndex
                Catch ex As Exception
                    Fila = 0 ' Entro aca cuando quedan en blanco todos los num de factura de devolucion
                End Try
                ' Errors from the cell reads or the query are swallowed by the empty Catch, so
                ' moving through rows never raises a message.
                ConsultarDetalle(Grd_Documentos.Rows(Fila).Cells("NumDoc").Value, Grd_Documentos.Rows(Fila).Cells("CodCaja").Value, Grd_Documentos.Rows(Fila).Cells("CodApertura").Value, Grd_Documentos.Rows(Fila).Cells("TipoDoc").Value)
            Else
                ConsultarDetalle("", "", "", "")
            End If
        Catch : End Try
    End Sub
    ''' <summary>
    ''' Opens the ticket print form for an invoice reprint with a copy of DatosReimpresion and waits
    ''' for it to close. Tipo "N", in any case, selects "ReImp_NotaEntrega"; any other value selects
    ''' "ReImp_Factura". Every path returns True.
    ''' </summary>
    Public Function ReImprimirFacturaNF(ByVal datos As DataSet, ByVal Tipo As String) As Boolean

        If UCase(Tipo) = UCase("N") Then
            Dim Frm_Print_Doc = New Frm_PrintDocTicket

            Frm_Print_Doc.DatosImpresion = DatosReimpresion.Copy
            Frm_Print_Doc.Caso = "ReImp_NotaEntrega"
            Frm_Print_Doc.tempMensajeVoucher = ""
            Frm_Print_Doc.TopMost = True

            ' Manual start position is needed for the Location set below to be used instead of the
            ' default placement.
            Frm_Print_Doc.StartPosition = FormStartPosition.Manual

            ' Places the print form at the bottom-left of the working area of the screen showing
            ' Frm_Main, 5 pixels past the left edge. For example, an area with Left 0 and Bottom
            ' 1040 and a form 600 high puts it at (-5, 440).
            Dim area As Rectangle = Screen.GetWorkingArea(Frm_Main)
            Frm_Print_Doc.Location = New Point(area.Left - 5, area.Bottom - Frm_Print_Doc.Height)


            Frm_Print_Doc.ShowDialog()
            Frm_Print_Doc.Dispose()

        Else
            Dim Frm_Print_Doc = New Frm_PrintDocTicket

            Frm_Print_Doc.DatosImpresion = DatosReimpresion.Copy
            Frm_Print_Doc.Caso = "ReImp_Factura"
            Frm_Print_Doc.tempMensajeVoucher = ""

            Frm_Print_Doc.TopMost = True

            Frm_Print_Doc.StartPosition = FormStartPosition.Manual

            Dim area As Rectangle = Screen.GetWorkingArea(Frm_Main)
            Frm_Print_Doc.Location = New Point(area.Left - 5, area.Bottom - Frm_Print_Doc.Height)


            Frm_Print_Doc.ShowDialog()
            Frm_Print_Doc.Dispose()

        End If

        Return True
    End Function

    ''' <summary>
    ''' Credit-note counterpart: "N" selects "ReImp_NotaDevolucion" and anything else
    ''' "ReImp_NotaCredito". It uses the same copy, placement and modal wait, and it also returns
    ''' True on every path.
    ''' </summary>
    Public Function ReImprimirNotaCreditoNF(ByVal datos As DataSet, ByVal Tipo As String) As Boolean

        If UCase(Tipo) = UCase("N") Then
            Dim Frm_Print_Doc = New Frm_PrintDocTicket
            Frm_Print_Doc.DatosImpresion = DatosReimpresion.Copy
            Frm_Print_Doc.Caso = "ReImp_NotaDevolucion"
            Frm_Print_Doc.tempMensajeVoucher = ""
            Frm_Print_Doc.TopMost = True

            Frm_Print_Doc.StartPosition = FormStartPosition.Manual

            Dim area As Rectangle = Screen.GetWorkingArea(Frm_Main)
            Frm_Print_Doc.Location = New Point(area.Left - 5, area.Bottom - Frm_Print_Doc.Height)

            Frm_Print_Doc.ShowDialog()

        Else
            Dim Frm_Print_Doc = New Frm_PrintDocTicket
            Frm_Print_Doc.DatosImpresion = DatosReimpresion.Copy
            Frm_Print_Doc.Caso = "ReImp_NotaCredito"
            Frm_Print_Doc.tempMensajeVoucher = ""
            Frm_Print_Doc.TopMost = True

            Frm_Print_Doc.StartPosition = FormStartPosition.Manual

            Dim area As Rectangle = Screen.GetWorkingArea(Frm_Main)
            Frm_Print_Doc.Location = New Point(area.Left - 5, area.Bottom - Frm_Print_Doc.Height)


            Frm_Print_Doc.ShowDialog()
        End If


        Return True
    End Function


    ''' <summary>
    ''' Active only in specific-search mode. Enter with text opens the search form in
    ''' "BUSCAR_DOC_REIMPRESION" mode, pre-filled with the typed text. Enter on an empty box shows a
    ''' message and keeps focus in the box.
    ''' </summary>
    Private Sub Txt_Filtro_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Filtro.KeyDown
        If ConfigPOS.BusquedaEspecificaReimpresion Then
            If e.KeyCode = Keys.Enter Then
                ' Marks Enter as handled so the key isn't processed any further once this handler
                ' has dealt with it.
                e.Handled = True
                If Txt_Filtro.Text = "" Then
                    FrmMensaje_SoloAceptar.Show("Debe seleccionar factura o rif ", "Información de sistema")
                    Txt_Filtro.Focus()
                    Exit Sub
                Else
                    Dim BuscarFactura = New Frm_Busqueda

                    BuscarFactura.StartPosition = FormStartPosition.CenterScreen
                    BuscarFactura.Caso = "BUSCAR_DOC_REIMPRESION"
                    BuscarFactura.Text = "Buscar factura"
                    BuscarFactura.Lbl_Buscar.Text = "Cédula/Nombre"
                    BuscarFactura.txt_filtro.Text = Txt_Filtro.Text
                    BuscarFactura.txt_filtro.Focus()
                    ' ShowDialog blocks until the search form closes; this handler doesn't reload
                    ' the grid afterwards.
                    BuscarFactura.ShowDialog()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resets the printer port on close, but only when the POS handles non-fiscal documents and
    ''' TipoDocNoFiscal is "F", the mode in which the reprint handler may have moved the port. With
    ''' Frm_Main's Chk_NotaEntrega unchecked the primary port is restored; with it checked the
    ''' secondary port is set again. The model in the first Case uses its own routines instead of
    ''' ConfigCaja.PuertoImpresora.
    ''' </summary>
    Private Sub Frm_Reimprimir_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Exceptions during the reset are swallowed, so a port problem never stops the form from
        ' closing.
        Try

            If ConfigPOS.ManejaDocNoFiscal AndAlso UCase(ConfigCaja.TipoDocNoFiscal) = "F" AndAlso Frm_Main.Chk_NotaEntrega.Checked = False Then

                Dim res As String = UCase(ConfigCaja.ModeloImpresora)

                Select Case UCase(res)

                    Case UCase("BemaTech")
                        ImpresionBemaTech.RestaurarPuertoIni()
                    Case Else
                        ConfigCaja.PuertoImpresora = ConfigCaja.PuertoImpresoraPrincipal
                End Select

            ElseIf ConfigPOS.ManejaDocNoFiscal AndAlso UCase(ConfigCaja.TipoDocNoFiscal) = "F" Then

                Dim res As String = UCase(ConfigCaja.ModeloImpresora)

                Select Case UCase(res)
                    Case UCase("BemaTech")
                        ImpresionBemaTech.CambiarPuertoIniNF()
                    Case Else

                        ConfigCaja.PuertoImpresora = ConfigCaja.PuertoImpresoraSecundaria

                End Select
            End If

        Catch ex As Exception


        End Try


    End Sub
End Class
