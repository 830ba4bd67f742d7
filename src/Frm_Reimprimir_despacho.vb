' Lists the documents issued on the current register so a cashier can reissue their dispatch
' notes, one per location, and it can also draw a copy of a delivery note on the receipt printer.
' Load binds the document headers for ConfigCaja.CodCaja to the upper grid. Each selection change
' fetches that document's lines into DatosFacturaLinea and the lower grid. The save button walks
' the distinct locations of those lines, asks about each one, records the reprint through Ws and,
' when configured, passes the document number to ImpresionOrdenDespacho. Printing is a separate
' path: a caller fills datosfactura2 with a header table and a line table, then calls
' imprimirarticulos, whose PrintPage handler lays the note out from ConfigTickera settings.
Imports System.Drawing.Printing
Imports KLK_ComponentesVisuales.UI

Public Class Frm_Reimprimir_despacho
    ''' <summary>
    ''' Header rows of the reprintable documents, fetched once in Load. Its first table is the
    ''' source for every DataView that buscar builds, so filtering never calls the service again.
    ''' </summary>
    Private DatosFactura As New DataSet()
    ''' <summary>
    ''' Lines of the document selected in Grd_Facturas, replaced on each selection change. The save
    ''' button reads the locations it offers from here, so the prompts follow the most recent
    ''' selection.
    ''' </summary>
    Private DatosFacturaLinea As New DataSet()
    ''' <summary>
    ''' Set to the NomCliente cell of the selected row on each selection change. Convert.ToString
    ''' turns a DBNull name into an empty string.
    ''' </summary>
    Public ClientePrecuenta As String = ""
    ''' <summary>
    ''' Declared without a type, so it is an Object and every use in PrintPage is late bound.
    ''' PrintPage reads row 0 of table 0 as the header and table 1 as the lines. A caller must
    ''' therefore assign a filled DataSet before imprimirarticulos, because the empty DataSet
    ''' created here has no Tables(0).
    ''' </summary>
    Public datosfactura2 = New DataSet()
    ''' <summary>
    ''' F2 runs the save button's reprint flow, and both F4 and Escape close the form through the
    ''' cancel button, so keyboard and mouse go through the same handlers.
    ''' </summary>
    Private Sub Frm_CargarFacturaE_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Btn_guardar.PerformClick()
            Case Keys.F4
                Btn_Cancelar.PerformClick()
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
        End Select
    End Sub

    Private Sub Frm_CargarFacturaE_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)
        FormatearGrid(Grd_Facturas)
        FormatearGrid(grd_linea)
        ' Only documents of this register are listed. The grid is bound to the table itself at
        ' first, and buscar later replaces that binding with a filtered DataView.
        DatosFactura = Ws.GetDespachoReimpresion(ConfigCaja.CodCaja)
        Grd_Facturas.DataSource = DatosFactura.Tables(0)
        darformato()
        ' Empty keys with type "FA" fetch a line table before any document is chosen, which gives
        ' grd_linea its columns. darformatoLinea looks columns up by name, and a name missing from
        ' the result yields Nothing and a NullReferenceException.
        DatosFacturaLinea = Ws.GetFacturaLineSeleccionReimpresionOrdenDespacho("", "", "", "FA")
        grd_linea.DataSource = DatosFacturaLinea.Tables(0)
        darformatoLinea()
        Btn_guardar.Enabled = True
        ' The grid takes the selection now, and Timer1 moves the focus to the filter box on its
        ' first tick, after Load has returned.
        Grd_Facturas.Select()
        Timer1.Enabled = True
        Timer1.Start()
    End Sub
    Private Sub darformatoLinea()
        ' Every column is hidden first, so a column the service adds stays out of view. Only the
        ' nine named below are shown again.
        For i = 0 To grd_linea.Columns.Count - 1 Step 1
            grd_linea.Columns(i).Visible() = False
        Next
        grd_linea.Columns("CodBarra").Visible() = True
        grd_linea.Columns("Descripcion").Visible() = True
        grd_linea.Columns("Cantidad").Visible() = True
        grd_linea.Columns("Precio").Visible() = True
        grd_linea.Columns("TotalLinea").Visible() = True
        grd_linea.Columns("CodArticulo").Visible() = True
        grd_linea.Columns("MontoImpuesto").Visible() = True
        grd_linea.Columns("PorcImpuesto").Visible() = True
        grd_linea.Columns("Ubicacion").Visible() = True

        grd_linea.Columns("CodBarra").HeaderText() = "Cód. Barra"
        grd_linea.Columns("CodArticulo").HeaderText() = "Código SAP"
        grd_linea.Columns("Descripcion").HeaderText() = "Descripción"
        grd_linea.Columns("Cantidad").HeaderText() = "Cantidad"
        grd_linea.Columns("Precio").HeaderText() = "Precio"
        grd_linea.Columns("TotalLinea").HeaderText() = "SubTotal"
        grd_linea.Columns("MontoImpuesto").HeaderText() = "Monto Impuesto"
        grd_linea.Columns("PorcImpuesto").HeaderText() = "% Impuesto"
        grd_linea.Columns("Ubicacion").HeaderText() = "Ubicación"

        ' Ubicacion gets no display index or width here and keeps whatever the binding gave it.
        grd_linea.Columns("CodArticulo").DisplayIndex() = 1
        grd_linea.Columns("CodBarra").DisplayIndex() = 2
        grd_linea.Columns("Descripcion").DisplayIndex() = 3
        grd_linea.Columns("Cantidad").DisplayIndex() = 4
        grd_linea.Columns("Precio").DisplayIndex() = 5
        grd_linea.Columns("PorcImpuesto").DisplayIndex() = 6
        grd_linea.Columns("MontoImpuesto").DisplayIndex() = 7
        grd_linea.Columns("TotalLinea").DisplayIndex() = 8

        grd_linea.Columns("Descripcion").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopLeft
        grd_linea.Columns("Cantidad").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopLeft
        grd_linea.Columns("Precio").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopLeft
        grd_linea.Columns("TotalLinea").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopLeft
        grd_linea.Columns("CodBarra").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopLeft
        grd_linea.Columns("CodArticulo").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopLeft
        grd_linea.Columns("MontoImpuesto").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopLeft
        grd_linea.Columns("PorcImpuesto").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopLeft
        grd_linea.Columns("Ubicacion").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopLeft

        grd_linea.Columns("CodBarra").Width = 100
        grd_linea.Columns("Descripcion").Width = 430
        grd_linea.Columns("Cantidad").Width = 80
        grd_linea.Columns("Precio").Width = 120
        grd_linea.Columns("TotalLinea").Width = 120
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
        grd_linea.Columns("Ubicacion").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft

        ' The number of quantity decimals comes from configuration. For example,
        ' NumDecimalesCantidad of 3 gives the format "N3", so a quantity of 2 is shown with three
        ' decimals.
        grd_linea.Columns("Cantidad").DefaultCellStyle.Format = String.Format("N{0}", ConfigPOS.Interfaces.NumDecimalesCantidad)
        grd_linea.Columns("Precio").DefaultCellStyle.Format = "N2"
        grd_linea.Columns("TotalLinea").DefaultCellStyle.Format = "N2"
        ' MontoDescuento stays hidden but is still formatted, so the line table must carry that
        ' column or this lookup fails.
        grd_linea.Columns("MontoDescuento").DefaultCellStyle.Format = "N2"
        grd_linea.Columns("MontoImpuesto").DefaultCellStyle.Format = "N2"
        grd_linea.Columns("PorcImpuesto").DefaultCellStyle.Format = "N2"

    End Sub
    Private Sub darformato()
        ' NumDoc, CodCaja and CodApertura are hidden, but the save button and SelectionChanged
        ' read them from the grid cells, and buscar filters on NumDoc. They must therefore stay in
        ' the bound table. The visible "Nro. factura" column is NumTicketFiscal.
        Grd_Facturas.Columns("CodCaja").Visible() = False
        Grd_Facturas.Columns("CodApertura").Visible() = False
        Grd_Facturas.Columns("NumDoc").Visible() = False

        Grd_Facturas.Columns("NumDoc").HeaderText() = "Nro. factura"
        Grd_Facturas.Columns("NumTicketFiscal").HeaderText() = "Nro. factura"
        Grd_Facturas.Columns("Fecha").HeaderText() = "Fecha"
        Grd_Facturas.Columns("Rif").HeaderText() = "Rif"
        Grd_Facturas.Columns("NomCliente").HeaderText() = "Nombre cliente"
        Grd_Facturas.Columns("Total").HeaderText() = "Total"
        Grd_Facturas.Columns("NomCaja").HeaderText() = "Caja"
        Grd_Facturas.Columns("Total").DefaultCellStyle.Format = "N2"

        Grd_Facturas.Columns("NumDoc").Width = 100
        Grd_Facturas.Columns("Fecha").Width = 100
        Grd_Facturas.Columns("Rif").Width = 100
        Grd_Facturas.Columns("NomCliente").Width = 280
        Grd_Facturas.Columns("Total").Width = 180
        Grd_Facturas.Columns("NomCaja").Width = 100

        Grd_Facturas.Columns("NumDoc").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_Facturas.Columns("NumTicketFiscal").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_Facturas.Columns("Fecha").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_Facturas.Columns("Rif").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_Facturas.Columns("NomCliente").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_Facturas.Columns("Total").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight

    End Sub
    ''' <summary>
    ''' Asks about each location of the selected document, records the reprint with the service and
    ''' then triggers the dispatch print. The document keys come from the selected grid row, and the
    ''' locations come from the lines SelectionChanged last loaded.
    ''' </summary>
    Private Sub Btn_guardar_Click(sender As Object, e As EventArgs) Handles Btn_guardar.Click
        ' The button stays disabled for the whole loop, so a second F2 or click cannot start
        ' another run. Both the normal end and the Catch enable it again.
        Btn_guardar.Enabled = False
        Dim msgerror As String
        Try
            ' With no current cell this throws, and the outer Catch reports the error.
            Dim intFila As Integer = Grd_Facturas.CurrentCell.RowIndex
            Dim respuesta As String
            Dim listaubicaciones As List(Of String) = New List(Of String)

            Dim x As String = ""
            ' Collects distinct locations in first-seen order, and COMBO rows add none. For
            ' example, lines at A, B and A plus a COMBO line at C give prompts for A and then B
            ' only.
            For Each linea In DatosFacturaLinea.Tables(0).Rows
                If listaubicaciones.Contains(linea.item("Ubicacion")) Then        'SI LA Ubicacion EXISTE NO HACE NADA
                Else
                    If Not linea.item("GrpArticulo") = "COMBO" Then
                        listaubicaciones.Add(linea.item("Ubicacion"))
                    End If
                End If
            Next

            For Each x In listaubicaciones

                ' There is one confirmation per location. Cancel skips only that location, and the
                ' loop continues with the next.
                respuesta = FrmMensaje_AceptarCancelar.Show(String.Format("¿Desea Reimprimir la nota de despacho de la ubicacion {0}?", x.ToString()), "Información del Sistema", "Aceptar", "Cancelar")

                If respuesta = MsgBoxResult.Ok Then

                    ' The reprint is recorded per location with the row's NumDoc, CodCaja,
                    ' CodApertura and TipoDocumento. The service answers "0" on success. Any other
                    ' text is shown as the message, and printing for that location is skipped.
                    msgerror = Ws.UpdateReimprimirDespacho(Grd_Facturas.Rows(intFila).Cells("NumDoc").Value, Grd_Facturas.Rows(intFila).Cells("CodCaja").Value, Grd_Facturas.Rows(intFila).Cells("CodApertura").Value, x.ToString(), Grd_Facturas.Rows(intFila).Cells("TipoDocumento").Value)
                    If msgerror <> "0" Then
                        FrmMensaje_SoloAceptar.Show(msgerror, "Información de sistema")
                        Continue For
                    End If
                    ' The dispatch print runs only when EmiteOrdenDespacho is set. Type "FA" goes
                    ' through CargarDataFacturas and every other type through CargarDataNC. Errors
                    ' from either call are caught and dropped, so the remaining locations are
                    ' still processed.
                    If ConfigPOS.EmiteOrdenDespacho = True Then
                        If Grd_Facturas.Rows(intFila).Cells("TipoDocumento").Value = "FA" Then

                            Try
                                ImpresionOrdenDespacho.NumDoc = Grd_Facturas.Rows(intFila).Cells("NumDoc").Value
                                ImpresionOrdenDespacho.CargarDataFacturas()
                            Catch ex As Exception

                            End Try

                        Else

                            Try
                                ImpresionOrdenDespacho.NumDoc = Grd_Facturas.Rows(intFila).Cells("NumDoc").Value
                                ImpresionOrdenDespacho.CargarDataNC()
                            Catch ex As Exception

                            End Try

                        End If
                    End If
                End If

            Next
            Btn_guardar.Enabled = True
        Catch
            ' Err.Description holds the message of the exception that reached this Catch.
            FrmMensaje_SoloAceptar.Show(Err.Description, "Información de sistema")
            Btn_guardar.Enabled = True
            Exit Sub
        End Try
    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        ' The form is closed and then disposed, so it cannot be shown again.
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub txt_filtro_TextChanged(sender As Object, e As EventArgs) Handles txt_filtro.TextChanged
        ' The grid is refiltered on every keystroke.
        buscar()
    End Sub

    Private Sub buscar()
        Try
            ' Each call builds a fresh DataView over the full table, so the new filter replaces
            ' the previous one instead of narrowing it further. Deleting a character therefore
            ' widens the match again.
            Dim dv As New DataView()
            Dim FilterGrid As String = String.Empty

            dv.Table = DatosFactura.Tables(0)
            ' Single quotes are doubled so a quote typed in the box cannot end the RowFilter
            ' string early. An empty box gives '%%', which lists the rows again.
            ' Brackets, asterisks and percent signs are bracketed so they match literally.
            Dim filtro As String = EscapeLikeValueWildcards(txt_filtro.Text)
            ' Matches the typed text anywhere in NumDoc or Rif. For example, "123" keeps a NumDoc
            ' of 000123 and any Rif that contains 123.
            FilterGrid = "NumDoc Like '%" & filtro & "%' or Rif LIKE '%" & filtro & "%'"

            dv.RowFilter = FilterGrid
            Grd_Facturas.DataSource = dv
            Grd_Facturas.Update()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, msg_app_error)
            Exit Sub
        End Try
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Runs once, because the tick stops the timer after moving the focus.
        txt_filtro.Focus()
        Timer1.Stop()
    End Sub

    ''' <summary>
    ''' This handler also fires while the grid is being bound or refiltered, sometimes with no
    ''' current cell. The catch then leaves the line grid as it was; other failures empty the line
    ''' grid and are reported.
    ''' </summary>
    Private Sub Grd_Facturas_SelectionChanged(sender As Object, e As EventArgs) Handles Grd_Facturas.SelectionChanged
        Try
            Dim intFila As Integer = Grd_Facturas.CurrentCell.RowIndex
            If Not DatosFacturaLinea.Tables.Count = 0 Then
                ' The old tables are cleared before the fetch. If the fetch below throws,
                ' DatosFacturaLinea is left with no tables until a later selection loads again.
                DatosFacturaLinea.Tables.Clear()
            End If
            ClientePrecuenta = Convert.ToString(Grd_Facturas.Rows(intFila).Cells("NomCliente").Value)

            ' The line query uses this register's code from ConfigCaja rather than the row's
            ' CodCaja cell, together with the row's NumDoc, CodApertura and TipoDocumento.
            DatosFacturaLinea = Ws.GetFacturaLineSeleccionReimpresionOrdenDespacho(Grd_Facturas.Rows(intFila).Cells("NumDoc").Value, ConfigCaja.CodCaja, Grd_Facturas.Rows(intFila).Cells("CodApertura").Value, Grd_Facturas.Rows(intFila).Cells("TipoDocumento").Value)
            grd_linea.DataSource = DatosFacturaLinea.Tables(0)
            Call darformatoLinea()
        Catch ex As Exception
            If Grd_Facturas.CurrentCell IsNot Nothing Then
                grd_linea.DataSource = Nothing
                MsgBox(ex.Message, MsgBoxStyle.Critical, msg_app_error)
            End If
        End Try
    End Sub

    Private Sub Grd_Facturas_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles Grd_Facturas.CellContentClick

    End Sub
    ''' <summary>
    ''' Sends the note to the printer named by ConfigTickera.ImpresoraFactura. Print raises
    ''' PrintPage before it returns, so True is returned only after the page has been drawn. A
    ''' drawing failure surfaces as an exception rather than as a False result.
    ''' </summary>
    Public Function imprimirarticulos(datos As DataSet) As Boolean

        PrintDocument1.PrinterSettings.PrinterName = ConfigTickera.ImpresoraFactura
        ' With zero margins and OriginAtMargins False, the fixed x positions in PrintPage (10, 60,
        ' 100, 125, 175, 214, 215) are measured from the corner of the printable area.
        PrintDocument1.DefaultPageSettings.Margins = New Margins(0, 0, 0, 0)
        PrintDocument1.OriginAtMargins = False

        PrintDocument1.Print()

        Return True
    End Function

    ''' <summary>
    ''' Everything is drawn on one page because HasMorePages is never set. A failure partway through
    ''' is passed on, so it reaches the caller of Print.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(sender As Object, e As PrintPageEventArgs) Handles PrintDocument1.PrintPage

        Try
            ' Lucida Console is fixed-pitch, so the width of a text grows with its character
            ' count. The right-alignment arithmetic below depends on that.
            Dim PrintFont As New Font("Lucida Console", 10, FontStyle.Bold)
            Dim PrintFontHeader As New Font("Lucida Console", ConfigTickera.PrinterHeaderSizeFont, FontStyle.Bold)
            Dim PrintFontBody As New Font("Lucida Console", ConfigTickera.PrinterBodySizeFont, FontStyle.Regular)
            Dim PrintFontFooter As New Font("Lucida Console", ConfigTickera.PrinterBodySizeFont, FontStyle.Italic)
            Dim PrintFontBold As New Font("Lucida Console", ConfigTickera.PrinterBodySizeFont, FontStyle.Bold)
            Dim PrintFontForLinea As New Font("Lucida Console", ConfigTickera.PrinterBodySizeFont, FontStyle.Regular)

            Dim yPos As Double = e.MarginBounds.Top
            Dim lPos1 As Double = 0
            Dim dato As Int32 = 0
            Dim dato1 As String = ""
            Dim datoint As Int32 = 0
            Dim datostr As String = ""
            Dim datoncur As Decimal = 0
            Dim dato3 As String = ""
            Dim dato4 As Integer = 0
            Dim datodec As Decimal = 0
            Dim dato7 As Integer = 0

            Dim dato5 As String = ""
            Dim dato6 As Double = 0.0

            Dim xsuma As Double = 0.0

            Dim fila As Integer = 35


            ' The header starts at a fixed 40 from the top. lPos1 is the running vertical
            ' position, advanced by PrinterInterlineHeader in the header and by
            ' PrinterInterlineBody in the body.
            lPos1 = 40

            e.Graphics.DrawString(ConfigTickera.PrinterRif, PrintFontHeader, Brushes.Black, ConfigTickera.PositionX_PrinterRif, lPos1)
            lPos1 = lPos1 + ConfigTickera.PrinterInterlineHeader
            e.Graphics.DrawString(ConfigTickera.Printercompany, PrintFontBody, Brushes.Black, ConfigTickera.PositionX_Printercompany, lPos1)
            lPos1 = lPos1 + ConfigTickera.PrinterInterlineHeader
            ' An address line that is blank or only spaces is skipped without using a row, so the
            ' header closes up.
            If Not Trim(ConfigTickera.PrinterAddress1) = "" Then
                e.Graphics.DrawString(ConfigTickera.PrinterAddress1, PrintFontBody, Brushes.Black, ConfigTickera.PositionX_PrinterAddress1, lPos1)
                lPos1 = lPos1 + ConfigTickera.PrinterInterlineHeader
            End If
            If Not Trim(ConfigTickera.PrinterAddress2) = "" Then
                e.Graphics.DrawString(ConfigTickera.PrinterAddress2, PrintFontBody, Brushes.Black, ConfigTickera.PositionX_PrinterAddress2, lPos1)
                lPos1 = lPos1 + ConfigTickera.PrinterInterlineHeader
            End If
            If Not Trim(ConfigTickera.PrinterAddress3) = "" Then
                e.Graphics.DrawString(ConfigTickera.PrinterAddress3, PrintFontBody, Brushes.Black, ConfigTickera.PositionX_PrinterAddress3, lPos1)
                lPos1 = lPos1 + ConfigTickera.PrinterInterlineHeader
            End If
            If Not Trim(ConfigTickera.PrinterAddress4) = "" Then
                e.Graphics.DrawString(ConfigTickera.PrinterAddress4, PrintFontBody, Brushes.Black, ConfigTickera.PositionX_PrinterAddress4, lPos1)
                lPos1 = lPos1 + ConfigTickera.PrinterInterlineHeader
            End If
            If Not Trim(ConfigTickera.PrinterAddress5) = "" Then
                e.Graphics.DrawString(ConfigTickera.PrinterAddress5, PrintFontBody, Brushes.Black, ConfigTickera.PositionX_PrinterAddress5, lPos1)
                lPos1 = lPos1 + ConfigTickera.PrinterInterlineHeader
            End If
            e.Graphics.DrawString(ConfigTickera.PrinterZipCode, PrintFontBody, Brushes.Black, ConfigTickera.PositionX_PrinterZipCode, lPos1)
            lPos1 = lPos1 + ConfigTickera.PrinterInterlineHeader


            ' A blank string is drawn only to leave an empty row.
            e.Graphics.DrawString("      ", PrintFontBody, Brushes.Black, 100, lPos1)
            lPos1 = lPos1 + ConfigTickera.PrinterInterlineHeader

            ' Header fields are read by column index: 4 for the client, 3 for the ID/RIF, 7 for
            ' the seller, 0 for the document and 2 for the date. The printed labels fix what each
            ' index must hold in table 0.
            e.Graphics.DrawString("Cliente: " & datosfactura2.Tables(0).Rows(0).Item(4), PrintFontBody, Brushes.Black, 10, (lPos1))
            lPos1 = lPos1 + ConfigTickera.PrinterInterlineHeader
            e.Graphics.DrawString("C.I/R.I.F: " & datosfactura2.Tables(0).Rows(0).Item(3), PrintFontBody, Brushes.Black, 10, (lPos1))
            lPos1 = lPos1 + ConfigTickera.PrinterInterlineHeader

            e.Graphics.DrawString("Vendedor: " & datosfactura2.Tables(0).Rows(0).Item(7), PrintFontBody, Brushes.Black, 10, (lPos1))
            lPos1 = lPos1 + ConfigTickera.PrinterInterlineHeader

            Dim direccion As String = datosfactura2.Tables(0).Rows(0).Item("Direccion")

            ' The thresholds 40 and 90 are fixed, while the slice lengths come from configuration.
            ' With PrinterLongDirection1 of 40 and PrinterLongDirection2 of 30, a 100-character
            ' address prints characters 1–40, 41–70 and 71–100. A 50-character address prints 1–40
            ' and 41–50, because Mid stops at the end. An empty address prints nothing and uses no
            ' row.
            Select Case (direccion.Length())
                Case Is <= 0
                Case Is <= 40
                    e.Graphics.DrawString("Dir.: " & Mid(direccion, 1, ConfigTickera.PrinterLongDirection1).ToString(), PrintFontBody, Brushes.Black, 10, (lPos1))
                    lPos1 = lPos1 + ConfigTickera.PrinterInterlineHeader
                Case Is <= 90
                    e.Graphics.DrawString("Dir.: " & Mid(direccion, 1, ConfigTickera.PrinterLongDirection1).ToString(), PrintFontBody, Brushes.Black, 10, (lPos1))
                    lPos1 = lPos1 + ConfigTickera.PrinterInterlineHeader
                    e.Graphics.DrawString(Mid(direccion, ConfigTickera.PrinterLongDirection1 + 1, ConfigTickera.PrinterLongDirection2).ToString(), PrintFontBody, Brushes.Black, 10, (lPos1))
                    lPos1 = lPos1 + ConfigTickera.PrinterInterlineHeader
                Case Else
                    e.Graphics.DrawString("Dir.: " & Mid(direccion, 1, ConfigTickera.PrinterLongDirection1).ToString(), PrintFontBody, Brushes.Black, 10, (lPos1))
                    lPos1 = lPos1 + ConfigTickera.PrinterInterlineHeader
                    e.Graphics.DrawString(Mid(direccion, ConfigTickera.PrinterLongDirection1 + 1, ConfigTickera.PrinterLongDirection2).ToString(), PrintFontBody, Brushes.Black, 10, (lPos1))
                    lPos1 = lPos1 + ConfigTickera.PrinterInterlineHeader
                    e.Graphics.DrawString(Mid(direccion, ConfigTickera.PrinterLongDirection1 + ConfigTickera.PrinterLongDirection2 + 1, ConfigTickera.PrinterLongDirection2).ToString(), PrintFontBody, Brushes.Black, 10, (lPos1))
                    lPos1 = lPos1 + ConfigTickera.PrinterInterlineHeader
            End Select

            e.Graphics.DrawString("Telf.: " & datosfactura2.Tables(0).Rows(0).Item("Telefono"), PrintFontBody, Brushes.Black, 10, (lPos1))
            lPos1 = lPos1 + ConfigTickera.PrinterInterlineHeader

            e.Graphics.DrawString("Doc. POS: " & datosfactura2.Tables(0).Rows(0).Item(0), PrintFontBody, Brushes.Black, 10, (lPos1))
            lPos1 = lPos1 + ConfigTickera.PrinterInterlineHeader
            ' "COPIA" marks the printout as a reissue.
            e.Graphics.DrawString("COPIA", PrintFontBody, Brushes.Black, 125, (lPos1))
            lPos1 = lPos1 + ConfigTickera.PrinterInterlineHeader
            e.Graphics.DrawString("NOTA DE ENTREGA", PrintFontBody, Brushes.Black, 100, (lPos1))
            lPos1 = lPos1 + ConfigTickera.PrinterInterlineHeader


            e.Graphics.DrawString("NOTA DE ENTREGA:", PrintFontBody, Brushes.Black, 10, (lPos1))
            ' Near/Near anchors each value at its top-left x,y, the same as drawing without a
            ' format.
            Dim stringFormat As StringFormat = New StringFormat()

            stringFormat.LineAlignment = StringAlignment.Near
            stringFormat.Alignment = StringAlignment.Near

            e.Graphics.DrawString(datosfactura2.Tables(0).Rows(0).Item(0), PrintFontBody, Brushes.Black, 215, (lPos1), stringFormat)
            lPos1 = lPos1 + ConfigTickera.PrinterInterlineHeader

            e.Graphics.DrawString("FECHA:", PrintFontBody, Brushes.Black, 10, (lPos1))
            ' Column 2 must hold a Date for ToShortDateString. The time printed beside it is the
            ' moment of printing, not the document's time.
            e.Graphics.DrawString(datosfactura2.Tables(0).Rows(0).Item(2).ToShortDateString, PrintFontBody, Brushes.Black, 60, (lPos1), stringFormat)

            e.Graphics.DrawString("HORA:", PrintFontBody, Brushes.Black, 175, (lPos1))
            e.Graphics.DrawString(DateTime.Now.ToString("HH:mm:ss"), PrintFontBody, Brushes.Black, 214, (lPos1), stringFormat)
            lPos1 = lPos1 + ConfigTickera.PrinterInterlineHeader

            e.Graphics.DrawString("--------------------------------------------------", PrintFontBody, Brushes.Black, 10, lPos1)
            lPos1 = lPos1 + ConfigTickera.PrinterInterlineHeader

            ' Each line prints an optional quantity row, then a code row, then a description row
            ' carrying the amount. When column 6 is above zero, the quantity row always appears
            ' with "DCTO:" and that percentage. Otherwise it appears only when column 4 exceeds 1.
            ' For example, quantity 3 at price 5 gives "3.00 X 5.00", while quantity 1 without a
            ' discount gives no quantity row.
            For i = 0 To datosfactura2.Tables(1).Rows.Count - 1
                If datosfactura2.Tables(1).Rows(i).Item(6) > 0 Then

                    If datosfactura2.Tables(1).Rows(i).Item(4) > 1 Then
                        e.Graphics.DrawString(FormatNumber(datosfactura2.Tables(1).Rows(i).Item(4), 2) & " X " & RemCurSymbol(FormatCurrency(datosfactura2.Tables(1).Rows(i).Item(5), 2) & "DCTO:" & FormatNumber(datosfactura2.Tables(1).Rows(i).Item(6), 2) & "%"), PrintFontForLinea, Brushes.Black, 10, lPos1)
                        lPos1 = lPos1 + ConfigTickera.PrinterInterlineBody
                    Else
                        e.Graphics.DrawString(FormatNumber(datosfactura2.Tables(1).Rows(i).Item(4), 2) & " X " & RemCurSymbol(FormatCurrency(datosfactura2.Tables(1).Rows(i).Item(5), 2) & "DCTO:" & FormatNumber(datosfactura2.Tables(1).Rows(i).Item(6), 2) & "%"), PrintFontForLinea, Brushes.Black, 10, lPos1)
                        lPos1 = lPos1 + ConfigTickera.PrinterInterlineBody
                    End If
                Else
                    If datosfactura2.Tables(1).Rows(i).Item(4) > 1 Then
                        e.Graphics.DrawString(FormatNumber(datosfactura2.Tables(1).Rows(i).Item(4), 2) & " X " & RemCurSymbol(FormatCurrency(datosfactura2.Tables(1).Rows(i).Item(5), 2)), PrintFontForLinea, Brushes.Black, 10, lPos1)
                        lPos1 = lPos1 + ConfigTickera.PrinterInterlineBody
                    End If
                End If

                ' The code is cut to 20 characters, followed by a slash and column 11.
                e.Graphics.DrawString(Mid(datosfactura2.Tables(1).Rows(i).Item(2), 1, 20) & "/" & datosfactura2.Tables(1).Rows(i).Item(11), PrintFontForLinea, Brushes.Black, 10, lPos1)
                lPos1 = lPos1 + ConfigTickera.PrinterInterlineBody
                e.Graphics.DrawString(Mid(datosfactura2.Tables(1).Rows(i).Item(3), 1, ConfigTickera.PrinterLongDescription), PrintFontForLinea, Brushes.Black, 10, lPos1)
                ' The amount is column 8 minus column 7, drawn on the same row as the description
                ' because lPos1 is not advanced in between. Its x is PrinterPaperWidth − n·size +
                ' n for n characters. For example, "125,00" (n = 6) at 8 points on a 280-wide
                ' paper gives 280 − 48 + 6 = 238.
                dato5 = RemCurSymbol(FormatCurrency(datosfactura2.Tables(1).Rows(i).Item(8) - datosfactura2.Tables(1).Rows(i).Item(7), 2))
                dato6 = dato5.Length
                xsuma = dato6 * PrintFontBody.SizeInPoints()
                e.Graphics.DrawString(RemCurSymbol(FormatCurrency(datosfactura2.Tables(1).Rows(i).Item(8) - datosfactura2.Tables(1).Rows(i).Item(7), 2)), PrintFontBody, Brushes.Black, ConfigTickera.PrinterPaperWidth - xsuma + dato6, lPos1, stringFormat)
                lPos1 = lPos1 + ConfigTickera.PrinterInterlineBody
            Next
            e.Graphics.DrawString("--------------------------------------------------", PrintFontBody, Brushes.Black, 10, lPos1)
            lPos1 = lPos1 + ConfigTickera.PrinterInterlineBody
            e.Graphics.DrawString("SUBTTL    Bs.", PrintFontBody, Brushes.Black, 10, lPos1)

            ' One subtotal row is printed per header row, and each uses row 0's amounts. For
            ' example, with SubTotal 100 and MontoDescuento 10, column 11 at 10 prints 100, and
            ' column 11 at 0 prints the already-discounted 90.
            For i = 0 To datosfactura2.Tables(0).Rows.Count - 1
                If datosfactura2.Tables(0).Rows(i).Item(11) > 0 Then
                    dato5 = RemCurSymbol(FormatCurrency(datosfactura2.Tables(0).Rows(0).Item("SubTotal"), 2))
                    dato6 = dato5.Length
                    xsuma = dato6 * PrintFontBody.SizeInPoints()
                    e.Graphics.DrawString(RemCurSymbol(FormatCurrency(CDec(datosfactura2.Tables(0).Rows(0).Item("SubTotal")), 2)), PrintFontBody, Brushes.Black, ConfigTickera.PrinterPaperWidth - xsuma + dato6, lPos1)
                    lPos1 = lPos1 + ConfigTickera.PrinterInterlineBody
                Else
                    dato5 = RemCurSymbol(FormatCurrency((CDec(datosfactura2.Tables(0).Rows(0).Item("SubTotal")) - CDec(datosfactura2.Tables(0).Rows(0).Item("MontoDescuento"))), 2))
                    dato6 = dato5.Length
                    xsuma = dato6 * PrintFontBody.SizeInPoints()
                    e.Graphics.DrawString(RemCurSymbol(FormatCurrency((CDec(datosfactura2.Tables(0).Rows(0).Item("SubTotal")) - CDec(datosfactura2.Tables(0).Rows(0).Item("MontoDescuento"))), 2)), PrintFontBody, Brushes.Black, ConfigTickera.PrinterPaperWidth - xsuma + dato6, lPos1)
                    lPos1 = lPos1 + ConfigTickera.PrinterInterlineBody
                End If
            Next
            e.Graphics.DrawString("--------------------------------------------------", PrintFontBody, Brushes.Black, 10, lPos1)
            lPos1 = lPos1 + ConfigTickera.PrinterInterlineBody

            ' The discount row needs both MontoDescuento and column 11 above zero. In the example
            ' above, column 11 at 10 prints "DSCTO (10.00) %" with 10, and column 11 at 0 prints
            ' no discount row, since the subtotal already shows 90.
            If CDec(datosfactura2.Tables(0).Rows(0).Item("MontoDescuento")) > 0 Then
                If datosfactura2.Tables(0).Rows(0).Item(11) > 0 Then
                    e.Graphics.DrawString("DSCTO (" & FormatNumber(datosfactura2.Tables(0).Rows(0).Item(11), 2) & ") %  Bs.", PrintFontBody, Brushes.Black, 10, (lPos1))
                    dato5 = RemCurSymbol(FormatCurrency(datosfactura2.Tables(0).Rows(0).Item("MontoDescuento"), 2))
                    dato6 = dato5.Length
                    xsuma = dato6 * PrintFontBody.SizeInPoints()
                    e.Graphics.DrawString(RemCurSymbol(FormatCurrency(CDec(datosfactura2.Tables(0).Rows(0).Item("MontoDescuento")), 2)), PrintFontBody, Brushes.Black, ConfigTickera.PrinterPaperWidth - xsuma + dato6, lPos1)
                    lPos1 = lPos1 + ConfigTickera.PrinterInterlineBody
                End If

            End If
            ' Shown only when PrinterIvaVisible is "1". The 16 in the labels is fixed text, the
            ' base printed is SubTotal minus MontoDescuento, and the tax is MontoImpuesto.
            If ConfigTickera.PrinterIvaVisible = "1" Then
                e.Graphics.DrawString("BI G (16) %   Bs.", PrintFontBody, Brushes.Black, 10, lPos1)

                dato5 = RemCurSymbol(FormatCurrency(CDec(datosfactura2.Tables(0).Rows(0).Item("SubTotal")) - CDec(datosfactura2.Tables(0).Rows(0).Item("MontoDescuento")), 2))
                dato6 = dato5.Length
                xsuma = dato6 * PrintFontBody.SizeInPoints()
                e.Graphics.DrawString(RemCurSymbol(FormatCurrency(CDec(datosfactura2.Tables(0).Rows(0).Item("SubTotal")) - CDec(datosfactura2.Tables(0).Rows(0).Item("MontoDescuento")), 2)), PrintFontBody, Brushes.Black, ConfigTickera.PrinterPaperWidth - xsuma + dato6, lPos1)
                lPos1 = lPos1 + ConfigTickera.PrinterInterlineBody
                e.Graphics.DrawString("IVA G (16) %  Bs.", PrintFontBody, Brushes.Black, 10, lPos1)
                dato5 = RemCurSymbol(FormatCurrency(CDec(datosfactura2.Tables(0).Rows(0).Item("MontoImpuesto")), 2))
                dato6 = dato5.Length
                xsuma = dato6 * PrintFontBody.SizeInPoints()
                e.Graphics.DrawString(FormatNumber(CDec(datosfactura2.Tables(0).Rows(0).Item("MontoImpuesto")), 2), PrintFontBody, Brushes.Black, ConfigTickera.PrinterPaperWidth - xsuma + dato6, lPos1)
                lPos1 = lPos1 + ConfigTickera.PrinterInterlineBody
                e.Graphics.DrawString("--------------------------------------------------", PrintFontBody, Brushes.Black, 10, lPos1)
                lPos1 = lPos1 + ConfigTickera.PrinterInterlineBody
            End If
            e.Graphics.DrawString("TOTAL     Bs.", PrintFontBold, Brushes.Black, 10, lPos1)
            dato5 = RemCurSymbol(FormatCurrency(CDec(datosfactura2.Tables(0).Rows(0).Item("Total")), 2))
            dato6 = dato5.Length
            xsuma = dato6 * PrintFontBody.SizeInPoints()
            e.Graphics.DrawString(RemCurSymbol(FormatCurrency(CDec(datosfactura2.Tables(0).Rows(0).Item("Total")), 2)), PrintFontBody, Brushes.Black, ConfigTickera.PrinterPaperWidth - xsuma + dato6, lPos1)
            ' The extra 5 points set the total apart from the separator below it.
            lPos1 = lPos1 + ConfigTickera.PrinterInterlineBody + 5
            e.Graphics.DrawString("--------------------------------------------------", PrintFontBody, Brushes.Black, 10, lPos1)
            lPos1 = lPos1 + ConfigTickera.PrinterInterlineBody
            ' The cash row repeats Total.
            e.Graphics.DrawString("EFECTIVO  Bs.", PrintFontBody, Brushes.Black, 10, lPos1)
            dato5 = RemCurSymbol(FormatCurrency(CDec(datosfactura2.Tables(0).Rows(0).Item("Total")), 2))
            dato6 = dato5.Length
            xsuma = dato6 * PrintFontBody.SizeInPoints()
            e.Graphics.DrawString(RemCurSymbol(FormatCurrency(CDec(datosfactura2.Tables(0).Rows(0).Item("Total")), 2)), PrintFontBody, Brushes.Black, ConfigTickera.PrinterPaperWidth - xsuma + dato6, lPos1)
            lPos1 = lPos1 + ConfigTickera.PrinterInterlineBody

            ' Comment lines are compared with "" without Trim, unlike the address lines, so a line
            ' of only spaces still uses a row.
            If Not ConfigTickera.PrinterCommentLine1 = "" Then
                e.Graphics.DrawString(ConfigTickera.PrinterCommentLine1, PrintFontBody, Brushes.Black, 10, (lPos1))
                lPos1 = lPos1 + ConfigTickera.PrinterInterlineBody
            End If
            If Not ConfigTickera.PrinterCommentLine2 = "" Then
                e.Graphics.DrawString(ConfigTickera.PrinterCommentLine2, PrintFontBody, Brushes.Black, 10, (lPos1))
                lPos1 = lPos1 + ConfigTickera.PrinterInterlineBody
            End If
            If Not ConfigTickera.PrinterCommentLine3 = "" Then
                e.Graphics.DrawString(ConfigTickera.PrinterCommentLine3, PrintFontBody, Brushes.Black, 10, (lPos1))
                lPos1 = lPos1 + ConfigTickera.PrinterInterlineBody
            End If
            If Not ConfigTickera.PrinterCommentLine4 = "" Then
                e.Graphics.DrawString(ConfigTickera.PrinterCommentLine4, PrintFontBody, Brushes.Black, 10, (lPos1))
                lPos1 = lPos1 + ConfigTickera.PrinterInterlineBody
            End If
            If Not ConfigTickera.PrinterCommentLine5 = "" Then
                e.Graphics.DrawString(ConfigTickera.PrinterCommentLine5, PrintFontBody, Brushes.Black, 10, (lPos1))
                lPos1 = lPos1 + ConfigTickera.PrinterInterlineBody
            End If

            e.Graphics.DrawString("  ", PrintFontFooter, Brushes.Black, 10, (lPos1 + 10))
            ' The serial is right-aligned with the footer font's size, 10 points below the last
            ' row, using the same width estimate as the amounts.
            dato5 = ConfigTickera.PrinterSerial
            dato6 = dato5.Length
            xsuma = dato6 * PrintFontFooter.SizeInPoints()
            e.Graphics.DrawString(ConfigTickera.PrinterSerial, PrintFontFooter, Brushes.Black, ConfigTickera.PrinterPaperWidth - xsuma + dato6, (lPos1 + 10))
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
