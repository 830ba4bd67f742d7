' Lets the user pick an earlier collection receipt from a grid and reprint it. On load, the upper
' grid is filled from Ws.GetReciboCobroReimpresion, and the lower grid from the detail call with
' empty keys. Each selection change reloads the lower grid with that receipt's lines, keyed by
' NroRecibo, CodCaja and CodApertura. Typing in txt_filtro narrows the upper grid by receipt
' number through a DataView. Printing fetches the receipt's tables, passes a copy to ReportsLaunch
' through the shared Data_Reporte and Reporte values, then closes and disposes the form.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports KLK_ComponentesVisuales.UI

Public Class Frm_ReimprimirReciboCobro

    ''' <summary>
    ''' Header rows for the upper grid. buscar filters its first table, so it must be loaded before
    ''' any text is typed, and BuscarRecibos replaces it.
    ''' </summary>
    Dim DatosReciboHDR As New DataSet
    ''' <summary>
    ''' Detail rows for the lower grid, replaced on every selection change of the upper grid.
    ''' </summary>
    Dim DatosReciboLINE As New DataSet
    ''' <summary>
    ''' Declared without a type, so it is Object. The print button fills it with the chosen
    ''' receipt's tables.
    ''' </summary>
    Public DatosReimpresion = New DataSet

    ''' <summary>
    ''' Keys go through PerformClick, so they run the same handlers as a mouse click. PerformClick
    ''' does nothing while the button is disabled, so F2 cannot start a second print while one is
    ''' running.
    ''' </summary>
    Private Sub Frm_CargarFacturaE_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Btn_guardar.PerformClick()
            Case Keys.F4
                Btn_Cancelar.PerformClick()
            Case Keys.F5
                Btn_Buscar.PerformClick()
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
            Case Keys.F3
        End Select
    End Sub

    Private Sub Frm_CargarFacturaE_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)

        FormatearGrid(Grd_Facturas)
        FormatearGrid(grd_linea)
        ' Each grid is bound before it is formatted, because darformato and DarformatoLinea look
        ' up columns by name, and those columns exist only after the table is bound.
        DatosReciboHDR = Ws.GetReciboCobroReimpresion("")
        Grd_Facturas.DataSource = DatosReciboHDR.Tables(0)
        darformato()

        DatosReciboLINE = Ws.GetReciboCobroDetalleReimpresion("", "", "")
        grd_linea.DataSource = DatosReciboLINE.Tables(0)
        DarformatoLinea()

        Btn_guardar.Enabled = True
        Grd_Facturas.Select()
        ' Grd_Facturas is selected first, then the timer moves focus to the filter box once the
        ' form is showing. Timer1_Tick stops the timer, so this happens once.
        Timer1.Enabled = True
        Timer1.Start()

    End Sub

    ''' <summary>
    ''' Hides every column, then shows seven by name. A table without any of these names makes the
    ''' column indexer throw. The amount columns use "C" with en-US, so 1234.5 shows as $1,234.50
    ''' whatever the machine's culture.
    ''' </summary>
    Private Sub DarformatoLinea()
        For Recorrer As Integer = 0 To grd_linea.Columns.Count - 1
            grd_linea.Columns(Recorrer).Visible = False
        Next

        grd_linea.Columns("NroRecibo").Visible = True
        grd_linea.Columns("NumFactFiscal").Visible = True
        grd_linea.Columns("TotalDeudaUSD").Visible = True
        grd_linea.Columns("TotalAbonadoUSD").Visible = True
        grd_linea.Columns("MontoSinAplicarUSD").Visible = True
        grd_linea.Columns("FechaFactura").Visible = True
        grd_linea.Columns("CodigoVendedorPOS").Visible = True

        grd_linea.Columns("NroRecibo").HeaderText = "Nro. Recibo"
        grd_linea.Columns("NumFactFiscal").HeaderText = "Nro. Factura"
        grd_linea.Columns("TotalDeudaUSD").HeaderText = "Deuda"
        grd_linea.Columns("TotalAbonadoUSD").HeaderText = "Monto Abonado"
        grd_linea.Columns("MontoSinAplicarUSD").HeaderText = "Monto Pendiente"
        grd_linea.Columns("FechaFactura").HeaderText = "Fecha Factura"
        grd_linea.Columns("CodigoVendedorPOS").HeaderText = "Vendedor"

        ' Fill lets the paid-amount column take whatever width is left over.
        grd_linea.Columns("TotalAbonadoUSD").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        grd_linea.Columns("TotalDeudaUSD").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        grd_linea.Columns("TotalAbonadoUSD").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        grd_linea.Columns("MontoSinAplicarUSD").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight

        grd_linea.Columns("TotalDeudaUSD").DefaultCellStyle.FormatProvider = Globalization.CultureInfo.GetCultureInfo("en-US")
        grd_linea.Columns("TotalAbonadoUSD").DefaultCellStyle.FormatProvider = Globalization.CultureInfo.GetCultureInfo("en-US")
        grd_linea.Columns("MontoSinAplicarUSD").DefaultCellStyle.FormatProvider = Globalization.CultureInfo.GetCultureInfo("en-US")
        grd_linea.Columns("TotalDeudaUSD").DefaultCellStyle.Format = "C"
        grd_linea.Columns("TotalAbonadoUSD").DefaultCellStyle.Format = "C"
        grd_linea.Columns("MontoSinAplicarUSD").DefaultCellStyle.Format = "C"
        grd_linea.Columns("FechaFactura").DefaultCellStyle.Format = "d"
    End Sub

    ''' <summary>
    ''' Same hide-then-show pattern for the header grid. CodCaja, CodApertura and Direccion stay
    ''' hidden but are still read from the row by the print and selection handlers, so they must
    ''' remain in the bound table.
    ''' </summary>
    Private Sub darformato()
        For Recorrer As Integer = 0 To Grd_Facturas.ColumnCount - 1
            Grd_Facturas.Columns(Recorrer).Visible = False
        Next

        Grd_Facturas.Columns("NroRecibo").Visible = True
        Grd_Facturas.Columns("CodCliente").Visible = True
        Grd_Facturas.Columns("NomCliente").Visible = True
        Grd_Facturas.Columns("TotalDeudaUSD").Visible = True
        Grd_Facturas.Columns("TotalAbonadoUSD").Visible = True
        Grd_Facturas.Columns("MontoSinAplicarUSD").Visible = True
        Grd_Facturas.Columns("Fecha").Visible = True
        Grd_Facturas.Columns("NomCaja").Visible = True
        Grd_Facturas.Columns("Telefono").Visible = True

        Grd_Facturas.Columns("NroRecibo").HeaderText = "Nro. Recibo"
        Grd_Facturas.Columns("CodCliente").HeaderText = "Rif/cedula"
        Grd_Facturas.Columns("NomCliente").HeaderText = "Nombre"
        Grd_Facturas.Columns("TotalDeudaUSD").HeaderText = "Total Deuda"
        Grd_Facturas.Columns("TotalAbonadoUSD").HeaderText = "Total Abonado USD"
        Grd_Facturas.Columns("MontoSinAplicarUSD").HeaderText = "Total Pendiente USD"
        Grd_Facturas.Columns("Fecha").HeaderText = "Fecha"
        Grd_Facturas.Columns("NomCaja").HeaderText = "Caja"
        Grd_Facturas.Columns("Telefono").HeaderText = "Teléfono"

        Grd_Facturas.Columns("TotalDeudaUSD").DefaultCellStyle.FormatProvider = Globalization.CultureInfo.GetCultureInfo("en-US")
        Grd_Facturas.Columns("TotalAbonadoUSD").DefaultCellStyle.FormatProvider = Globalization.CultureInfo.GetCultureInfo("en-US")
        Grd_Facturas.Columns("MontoSinAplicarUSD").DefaultCellStyle.FormatProvider = Globalization.CultureInfo.GetCultureInfo("en-US")
        Grd_Facturas.Columns("TotalDeudaUSD").DefaultCellStyle.Format = "C"
        Grd_Facturas.Columns("TotalAbonadoUSD").DefaultCellStyle.Format = "C"
        Grd_Facturas.Columns("MontoSinAplicarUSD").DefaultCellStyle.Format = "C"
        Grd_Facturas.Columns("Fecha").DefaultCellStyle.Format = "d"

        ' Only these text columns get fixed widths. The amount and phone columns keep the grid's
        ' own sizing.
        Grd_Facturas.Columns("NroRecibo").Width = 100
        Grd_Facturas.Columns("Fecha").Width = 100
        Grd_Facturas.Columns("CodCliente").Width = 100
        Grd_Facturas.Columns("NomCliente").Width = 280
        Grd_Facturas.Columns("NomCaja").Width = 100

        Grd_Facturas.Columns("NroRecibo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_Facturas.Columns("Fecha").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_Facturas.Columns("CodCliente").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_Facturas.Columns("NomCliente").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_Facturas.Columns("TotalDeudaUSD").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        Grd_Facturas.Columns("TotalAbonadoUSD").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        Grd_Facturas.Columns("MontoSinAplicarUSD").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
    End Sub

    ''' <summary>
    ''' Reprints the receipt under the grid's current cell. On an empty or fully filtered grid
    ''' CurrentCell is Nothing, and the outer Catch shows the error. Errors inside the inner Try close
    ''' the splash, re-enable the button and show a message.
    ''' </summary>
    Private Sub Btn_guardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_guardar.Click
        Try
            Dim linea As Integer
            linea = Grd_Facturas.CurrentCell.RowIndex
            ' The receipt is identified by three keys taken from the current row. This fetch runs
            ' before the splash and the button disable, so a failure here goes to the outer Catch
            ' with the button still enabled.
            DatosReimpresion = Ws.GetTablasReciboCobroByCodigoReimpresion(Grd_Facturas.Rows(linea).Cells("NroRecibo").Value, Grd_Facturas.Rows(linea).Cells("CodCaja").Value, Grd_Facturas.Rows(linea).Cells("CodApertura").Value)
            Show_Progress(msg_processing, 30)
            Btn_guardar.Enabled = False
            Try
                ' ReportsLaunch gets only the phone and address as properties. The report name and
                ' the receipt tables go through Reporte and Data_Reporte, which are set before the
                ' report form is shown.
                Data_Reporte = Nothing
                Reporte = "ReciboCobro"
                Dim frm As New ReportsLaunch
                frm.TelefonoCliente = Grd_Facturas.Rows(linea).Cells("Telefono").Value
                frm.DireccionCliente = Grd_Facturas.Rows(linea).Cells("Direccion").Value
                ' Copy gives the report its own DataSet with structure and data, so replacing
                ' DatosReimpresion later does not touch what the report holds.
                Data_Reporte = DatosReimpresion.Copy()
                If Not frm.Created Then
                    ' With ImprimirDocAuto, Show returns at once, and this form closes while the
                    ' report form stays open. Otherwise ShowDialog blocks until the report is
                    ' closed, then the report form is disposed.
                    If ConfigPOS.ImprimirDocAuto Then
                        frm.Show()
                    Else
                        frm.ShowDialog()
                        frm.Dispose()
                        frm = Nothing
                    End If
                Else
                    frm.Close()
                    If ConfigPOS.ImprimirDocAuto Then
                        frm.Show()
                    Else
                        frm.ShowDialog()
                        frm.Dispose()
                        frm = Nothing
                    End If
                End If

                ' The splash is closed inside its own empty Try, so a failure there does not skip
                ' re-enabling the button and closing the form.
                Try
                    CerrarSplashRobusto()
                Catch
                End Try

                Btn_guardar.Enabled = True
                Autorizado = False
                ' Close and then Dispose, so this instance cannot be shown again; a new one must
                ' be created.
                Me.Close()
                Me.Dispose()
            Catch ex As Exception
                Try
                    CerrarSplashRobusto()
                Catch
                End Try
                Btn_guardar.Enabled = True
                FrmMensaje_SoloAceptar.Show(ex.Message, "Información de sistema")
            End Try
        Catch
            ' Err.Description holds the message of the exception caught here, such as the one
            ' raised when CurrentCell is Nothing.
            FrmMensaje_SoloAceptar.Show(Err.Description, "Información de sistema")
        End Try
    End Sub

    ''' <summary>
    ''' Cancel, F4 and Escape all close and dispose the form without printing.
    ''' </summary>
    Private Sub Btn_Cancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub txt_filtro_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_filtro.TextChanged
        buscar()
    End Sub
    ''' <summary>
    ''' Each keystroke builds a new DataView over the header table and rebinds the grid. The
    ''' rebinding can raise SelectionChanged, which then reloads the detail lines.
    ''' </summary>
    Private Sub buscar()
        Try
            Dim DatosFiltrados As New DataView
            Dim Filtro As String = String.Empty
            DatosFiltrados.Table = DatosReciboHDR.Tables(0)

            ' Quotes are doubled and *, %, [ and ] bracketed, so typed text cannot break the RowFilter.
            ' Typing "12" keeps receipts such as "0012" and "1203".
            Filtro = "NroRecibo LIKE '%" & EscapeLikeValueWildcards(txt_filtro.Text) & "%'"
            ' An invalid filter throws here and is shown in a MsgBox, and the grid keeps its
            ' previous source.
            DatosFiltrados.RowFilter = Filtro
            Grd_Facturas.DataSource = DatosFiltrados
            Grd_Facturas.Update()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, msg_app_error)
        End Try
    End Sub


    ''' <summary>
    ''' A one-shot delay that puts focus on the filter box after the form is displayed.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        txt_filtro.Focus()
        Timer1.Stop()
    End Sub

    ''' <summary>
    ''' Any failure here is swallowed silently, for example no current cell or a missing column, and
    ''' the lower grid keeps its previous content. The old tables are cleared before the new DataSet
    ''' replaces them.
    ''' </summary>
    Private Sub Grd_Facturas_SelectionChanged(sender As Object, e As EventArgs) Handles Grd_Facturas.SelectionChanged
        Try
            Dim linea As Integer
            linea = Grd_Facturas.CurrentCell.RowIndex
            If DatosReciboLINE.Tables.Count > 0 Then
                DatosReciboLINE.Tables.Clear()
            End If
            DatosReciboLINE = Ws.GetReciboCobroDetalleReimpresion(Grd_Facturas.Rows(linea).Cells("NroRecibo").Value, Grd_Facturas.Rows(linea).Cells("CodCaja").Value, Grd_Facturas.Rows(linea).Cells("CodApertura").Value)
            grd_linea.DataSource = DatosReciboLINE.Tables(0)
            DarformatoLinea()


        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the header grid for one customer code and resets the detail grid with empty keys.
    ''' Unlike Load, it does not restart the focus timer or change Btn_guardar.Enabled.
    ''' </summary>
    Public Sub BuscarRecibos(ByVal CodCliente As String)
        FormatearGrid(Grd_Facturas)
        FormatearGrid(grd_linea)
        DatosReciboHDR = Ws.GetReciboCobroReimpresion(CodCliente)
        Grd_Facturas.DataSource = DatosReciboHDR.Tables(0)
        darformato()

        DatosReciboLINE = Ws.GetReciboCobroDetalleReimpresion("", "", "")
        grd_linea.DataSource = DatosReciboLINE.Tables(0)
        DarformatoLinea()

        Grd_Facturas.Select()
    End Sub

    ''' <summary>
    ''' Opens the customer search modally, with Caso selecting the search mode and TopMost keeping
    ''' it above other windows. ShowDialog blocks until the search closes, and its result is not
    ''' read here.
    ''' </summary>
    Private Sub Btn_Buscar_Click(sender As Object, e As EventArgs) Handles Btn_Buscar.Click
        Dim MyFormBuscar As New Frm_Busqueda
        MyFormBuscar.StartPosition = FormStartPosition.CenterScreen
        MyFormBuscar.Caso = "BUSCARCLIENTE_REIMPRESION_RECIBOCOBRO"
        MyFormBuscar.Text = "Buscar cliente"
        MyFormBuscar.Lbl_Buscar.Text = "Rif-Cédula/Nombre"
        MyFormBuscar.txt_filtro.Focus()
        MyFormBuscar.TopMost = True
        MyFormBuscar.ShowDialog()
    End Sub
End Class
