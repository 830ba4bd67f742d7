' Lists a customer's credit invoices, lets the user tick some of them, totals their pending
' balances in bolívars and in USD, and passes the ticked rows to Frm_PagoCred for payment. The
' Facturas dataset is the shared state: the grid is bound to its first table, and every selection
' query, total and validation reads the "Sel" column there. A customer code given to
' BuscarFacturas reloads that table and recalculates each row at the current USD rate. Grid clicks
' lead to SumarDocumentosSeleccionados, which fills the amount boxes that Btn_guardar validates.
' The global exchange rates are backed up at load and put back on each search and on close.
Imports KLK_ComponentesVisuales.UI

Public Class Frm_CobroFactura
    ''' <summary>
    ''' Table 0 must hold the columns that Darformato and the queries use by name (Sel, NumDoc,
    ''' NumTicketFiscal, FechaDoc, the amount columns and TasaUSD), or those calls throw.
    ''' </summary>
    Dim Facturas As DataSet = New DataSet
    Public DatosCliente As DataSet = New DataSet
    ''' <summary>
    ''' When True, Btn_guardar refuses selected invoices dated after G_FechaContabilizacion.
    ''' BuscarFacturas sets it back to False.
    ''' </summary>
    Public ContabilizacionFechasAnteriores As Boolean = False
    ''' <summary>
    ''' Copies of the global rates taken in Load. They are written back on close and on every
    ''' search, so rate edits made while this form is open do not outlive it.
    ''' </summary>
    Private TasaUsdResp As Decimal
    Private TasaEurResp As Decimal
    Private TasaCOPResp As Decimal
    ''' <summary>
    ''' Evaluated when the form instance is built, not at each Load. It is used only for the date
    ''' label.
    ''' </summary>
    Dim fechaServidor As DateTime = GetServerTimeOrDefault()

    Private Sub Frm_CobroFactura_Load(sender As Object, e As EventArgs) Handles Me.Load
        UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)

        Lbl_nombrecliente.Text = ""
        ' The backups below must be taken here, before any dialog opened from this form can change
        ' ConfigPOS.TasaCambio.
        Txt_TasaUsd.Text = Picardecimales(ConfigPOS.TasaCambio.TasaUsd, 2)
        Txt_TasaEUR.Text = Picardecimales(ConfigPOS.TasaCambio.TasaEuro, 2)
        Txt_tasaCOP.Text = Picardecimales(ConfigPOS.TasaCambio.TasaPesos, 2)
        TasaUsdResp = ConfigPOS.TasaCambio.TasaUsd
        TasaEurResp = ConfigPOS.TasaCambio.TasaEuro
        TasaCOPResp = ConfigPOS.TasaCambio.TasaPesos
        FormatearGrid(Grd_Facturas)
        Facturas = Ws.GetFacturasCredito("")
        Grd_Facturas.DataSource = Facturas.Tables(0)

        lblfecha.Text = FormatDateTime(fechaServidor.Date, DateFormat.ShortDate)

        Darformato()
    End Sub

    Private Sub Frm_CobroFactura_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Puts back the rates in force when the form loaded, undoing any change made while it was
        ' open.
        ConfigPOS.TasaCambio.TasaUsd = TasaUsdResp
        ConfigPOS.TasaCambio.TasaEuro = TasaEurResp
        ConfigPOS.TasaCambio.TasaPesos = TasaCOPResp
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Maps F2 to save, F4 to cancel and F5 to search by clicking the matching buttons.
    ''' </summary>
    Private Sub Frm_CobroFactura_KeyDown(sender As Object, e As KeyEventArgs)
        Select Case e.KeyCode
            Case Keys.F2
                Btn_guardar.PerformClick()
            Case Keys.F4
                Btn_Cancelar.PerformClick()
            Case Keys.F5
                Btn_Buscar.PerformClick()
        End Select
    End Sub

    ''' <summary>
    ''' The checks run from cheapest to strictest, and each stops the save with a message. A
    ''' non-numeric amount box makes CDec throw, and the Catch shows that exception's text instead.
    ''' </summary>
    Private Sub Btn_guardar_Click(sender As Object, e As EventArgs) Handles Btn_guardar.Click
        Try
            ' Option Strict Off converts the text to a number here, so "0,00" counts as zero.
            If Txt_aPagar.Text = 0 Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar una factura para procesar el pago", "Información de sistema")

                Exit Sub
            End If

            Dim FacturasSeleccionadas As Integer = 0

            FacturasSeleccionadas = (From c As DataRow In Facturas.Tables(0)
                                     Where c.Field(Of Boolean)("Sel")).Count

            If FacturasSeleccionadas = 0 Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar una factura para procesar el pago", "Información de sistema")

                Exit Sub
            End If

            ' Both currencies are checked, because the user may have edited either box and the
            ' other is only a converted copy.
            If CDec(Txt_aCobrarUsd.Text) > CDec(Txt_aPagarUSD.Text) Then
                MensajeLocal("El monto ingresado es mayor a monto a pagar", 1)

                FrmMensaje_SoloAceptar.Show("El monto ingresado es mayor a monto a pagar", "Información de sistema")
                Exit Sub
            End If

            If CDec(Txt_aCobrar.Text) > CDec(Txt_aPagar.Text) Then
                MensajeLocal("El monto ingresado es mayor a monto a pagar", 1)

                FrmMensaje_SoloAceptar.Show("El monto ingresado es mayor a monto a pagar", "Información de sistema")
                Exit Sub
            End If

            ' Runs only after the user has picked an earlier accounting date through
            ' Label31_Click.
            If ContabilizacionFechasAnteriores = True Then
                If ValidarFecha(Facturas, G_FechaContabilizacion) = False Then

                    MensajeLocal("No es posible procesar la operacion. Uno o Varios de los Documentos Seleccionados poseen fecha de emision menor al la fecha de contabilización del cobro seleccionada", 1)

                    FrmMensaje_SoloAceptar.Show("No es posible procesar la operacion. Uno o Varios de los Documentos Seleccionados poseen fecha de emision menor al la fecha de contabilización del cobro seleccionada", "Información de sistema")

                    Exit Sub
                End If
            End If

            Frm_PagoCred.StartPosition = FormStartPosition.CenterScreen


            ' CopyToDataTable throws on an empty sequence. The earlier count check ensures at
            ' least one row reaches it.
            Frm_PagoCred.DocumentosACobrar = (From c As DataRow In Facturas.Tables(0)
                                              Where c.Field(Of Boolean)("Sel")).CopyToDataTable()

            ' Only Txt_Usd gets the USD amount. The payment, remaining and IGTF boxes all start
            ' from the same bolívar amount the user chose to collect.
            Frm_PagoCred.Txt_Usd.Text = FormatNumber(Txt_aCobrarUsd.Text, 2)
            Frm_PagoCred.Txt_Monto.Text = FormatNumber(Txt_aCobrar.Text, 2)
            Frm_PagoCred.Txt_aPagar.Text = FormatNumber(Txt_aCobrar.Text, 2)
            Frm_PagoCred.Txt_Restan.Text = FormatNumber(Txt_aCobrar.Text, 2)
            Frm_PagoCred.Txt_TpagarIGTF.Text = FormatNumber(Txt_aCobrar.Text, 2)
            Frm_PagoCred.Txt_TMontoIGTF.Text = FormatNumber(Txt_aCobrar.Text, 2)

            ' This form closes only after the payment dialog returns OK. On any other result the
            ' selection and amounts stay as they were.
            If Frm_PagoCred.ShowDialog() = DialogResult.OK Then Close()
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(ex.Message, "Información del Sistema")
        End Try
    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Opens the customer search modally. Its Caso value "BUSCARCLIENTE" selects the search type
    ''' inside Frm_Busqueda.
    ''' </summary>
    Private Sub Btn_Buscar_Click(sender As Object, e As EventArgs) Handles Btn_Buscar.Click
        Dim f As New Frm_Busqueda

        f.StartPosition = FormStartPosition.CenterScreen
        f.Caso = "BUSCARCLIENTE"
        f.Text = "Buscar cliente"
        f.Lbl_Buscar.Text = "Rif-Cédula/Nombre"
        f.txt_filtro.Focus()
        f.ShowDialog()
    End Sub
    ''' <summary>
    ''' Clearing the columns first lets the grid rebuild them from the new table. Darformato then
    ''' formats that fresh set.
    ''' </summary>
    Sub BuscarFacturas(ByVal CodCliente As String)
        Grd_Facturas.Columns.Clear()
        DatosCliente = Ws.GetClienteSelectRif(CodCliente)
        Facturas = Ws.GetFacturasCredito(CodCliente)
        ' Each new customer starts without an earlier accounting date and with the rates from form
        ' load.
        ContabilizacionFechasAnteriores = False
        ConfigPOS.TasaCambio.TasaUsd = TasaUsdResp
        ConfigPOS.TasaCambio.TasaEuro = TasaEurResp
        ConfigPOS.TasaCambio.TasaPesos = TasaCOPResp
        Txt_TasaUsd.Text = Picardecimales(ConfigPOS.TasaCambio.TasaUsd, 2)
        Txt_TasaEUR.Text = Picardecimales(ConfigPOS.TasaCambio.TasaEuro, 2)
        Txt_tasaCOP.Text = Picardecimales(ConfigPOS.TasaCambio.TasaPesos, 2)
        ' The amounts are recalculated before binding, so the grid first paints with values at the
        ' restored rate.
        ActualizarMontosPorTasaCambio()
        Grd_Facturas.DataSource = Facturas.Tables(0)

        Darformato()
        ' Returns zeros unless rows arrive from the service with Sel already True.
        SumarDocumentosSeleccionados()
        Grd_Facturas.Select()
    End Sub
    ''' <summary>
    ''' Recalculates bolívar amounts from the stored USD amounts at the current rate. Example:
    ''' MontoSinAplicarUSD 10 at TasaUsd 36.5 gives MontoSinAplicar 365. With
    ''' MontoSinAplicarOriginalUsd 10 and MontoSinAplicarOriginal 300, Diferencial = 365 - 300 = 65.
    ''' </summary>
    Sub ActualizarMontosPorTasaCambio()
        For Each FilaMonto As DataRow In Facturas.Tables(0).Rows
            FilaMonto("MontoSinAplicar") = FilaMonto("MontoSinAplicarUSD") * ConfigPOS.TasaCambio.TasaUsd
            FilaMonto("Diferencial") = (FilaMonto("MontoSinAplicarOriginalUsd") * ConfigPOS.TasaCambio.TasaUsd) - FilaMonto("MontoSinAplicarOriginal")
        Next
    End Sub
    Private Sub Darformato()
        ' Starts with every column hidden and read-only. The lines below then show ten columns,
        ' and only Sel stays editable.
        For i = 0 To Grd_Facturas.Columns.Count - 1
            Grd_Facturas.Columns.Item(i).Visible = False
            Grd_Facturas.Columns.Item(i).ReadOnly = True

        Next i
        Grd_Facturas.Columns("Sel").ReadOnly = False

        Grd_Facturas.Columns("Sel").HeaderText = "Sel"
        Grd_Facturas.Columns("Sel").DisplayIndex = 0
        Grd_Facturas.Columns("NumTicketFiscal").DisplayIndex = 1

        Grd_Facturas.Columns("Sel").Visible = True
        Grd_Facturas.Columns("NumTicketFiscal").Visible = True
        Grd_Facturas.Columns("FechaDoc").Visible = True
        Grd_Facturas.Columns("Tipo").Visible = True
        Grd_Facturas.Columns("Total").Visible = True
        Grd_Facturas.Columns("TotalUSD").Visible = True
        Grd_Facturas.Columns("MontoSinAplicar").Visible = True
        Grd_Facturas.Columns("MontoSinAplicarUSD").Visible = True
        Grd_Facturas.Columns("TasaUSD").Visible = True
        Grd_Facturas.Columns("Diferencial").Visible = True

        Grd_Facturas.Columns("NumTicketFiscal").HeaderText = "Nro. Documento"
        Grd_Facturas.Columns("Tipo").HeaderText = "Tipo"
        Grd_Facturas.Columns("FechaDoc").HeaderText = "Fecha"
        Grd_Facturas.Columns("Total").HeaderText = "Total Doc."
        Grd_Facturas.Columns("TotalUSD").HeaderText = "Total Doc. Usd"
        Grd_Facturas.Columns("MontoSinAplicar").HeaderText = "Pendiente"
        Grd_Facturas.Columns("MontoSinAplicarUSD").HeaderText = "Pendiente USD"
        Grd_Facturas.Columns("Diferencial").HeaderText = "Diferencial Cambiario"
        Grd_Facturas.Columns("TasaUSD").HeaderText = "Tasa Usd Original"


        ' These N2 formats are replaced by the C2 assignments further down for all but TasaUSD.
        ' The later assignment is the one that takes effect.
        Grd_Facturas.Columns("Total").DefaultCellStyle.Format = "N2"
        Grd_Facturas.Columns("TotalUSD").DefaultCellStyle.Format = "N2"
        Grd_Facturas.Columns("MontoSinAplicar").DefaultCellStyle.Format = "N2"
        Grd_Facturas.Columns("MontoSinAplicarUSD").DefaultCellStyle.Format = "N2"
        Grd_Facturas.Columns("Diferencial").DefaultCellStyle.Format = "N2"
        Grd_Facturas.Columns("TasaUSD").DefaultCellStyle.Format = "N2"

        ' The provider decides the currency symbol and separators that C2 uses: VenezuelaFormat
        ' for bolívar columns, USAFormat for USD columns. TasaUSD has no provider and stays a
        ' plain N2 number.
        Grd_Facturas.Columns("Total").DefaultCellStyle.FormatProvider = VenezuelaFormat
        Grd_Facturas.Columns("TotalUSD").DefaultCellStyle.FormatProvider = USAFormat
        Grd_Facturas.Columns("MontoSinAplicar").DefaultCellStyle.FormatProvider = VenezuelaFormat
        Grd_Facturas.Columns("MontoSinAplicarUSD").DefaultCellStyle.FormatProvider = USAFormat
        Grd_Facturas.Columns("Diferencial").DefaultCellStyle.FormatProvider = VenezuelaFormat

        Grd_Facturas.Columns("Total").DefaultCellStyle.Format = "C2"
        Grd_Facturas.Columns("TotalUSD").DefaultCellStyle.Format = "C2"
        Grd_Facturas.Columns("MontoSinAplicar").DefaultCellStyle.Format = "C2"
        Grd_Facturas.Columns("MontoSinAplicarUSD").DefaultCellStyle.Format = "C2"
        Grd_Facturas.Columns("Diferencial").DefaultCellStyle.Format = "C2"
        Grd_Facturas.Columns("TasaUSD").DefaultCellStyle.Format = "N2"

        ' NumDoc stays hidden, but it is still styled here, so the column must exist in the table.
        Grd_Facturas.Columns("NumDoc").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_Facturas.Columns("FechaDoc").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopLeft

        Grd_Facturas.Columns("NumTicketFiscal").Width = 110
        Grd_Facturas.Columns("Tipo").Width = 100
        Grd_Facturas.Columns("FechaDoc").Width = 90
        Grd_Facturas.Columns("Total").Width = 120
        Grd_Facturas.Columns("TotalUSD").Width = 100
        Grd_Facturas.Columns("Sel").Width = 35
        Grd_Facturas.Columns("MontoSinAplicar").Width = 120
        Grd_Facturas.Columns("MontoSinAplicarUSD").Width = 100
        Grd_Facturas.Columns("TasaUSD").Width = 100
        Grd_Facturas.Columns("Diferencial").Width = 120

        Grd_Facturas.Columns("NumTicketFiscal").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Grd_Facturas.Columns("NumDoc").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Grd_Facturas.Columns("FechaDoc").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Grd_Facturas.Columns("Total").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Grd_Facturas.Columns("TotalUSD").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Grd_Facturas.Columns("MontoSinAplicar").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Grd_Facturas.Columns("MontoSinAplicarUSD").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Grd_Facturas.Columns("TasaUSD").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Grd_Facturas.Columns("Diferencial").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

    End Sub

    ''' <summary>
    ''' Totals MontoSinAplicar and MontoSinAplicarUSD over the ticked rows. Field(Of Boolean) or
    ''' Field(Of Decimal) throws on a DBNull value. The Catch then sets both totals to zero rather
    ''' than showing a partial sum.
    ''' </summary>
    Sub SumarDocumentosSeleccionados()
        Dim ResultadoBs As Decimal
        Dim ResultadoUsd As Decimal
        ResultadoBs = 0
        ResultadoUsd = 0
        Try
            ResultadoBs = (From c As DataRow In Facturas.Tables(0)
                          Where c.Field(Of Boolean)("Sel")).Sum(Function(x) x.Field(Of Decimal)("MontoSinAplicar"))

            ResultadoUsd = (From c As DataRow In Facturas.Tables(0)
                          Where c.Field(Of Boolean)("Sel")).Sum(Function(x) x.Field(Of Decimal)("MontoSinAplicarUSD"))


        Catch ex As Exception
            ResultadoBs = 0
            ResultadoUsd = 0
        End Try

        ' The amounts to pay and to collect receive the same totals. The user can then lower the
        ' collected amount but not raise it above the pending one.
        Txt_aPagar.Text = FormatNumber(ResultadoBs, 2)
        Txt_aPagarUSD.Text = FormatNumber(ResultadoUsd, 2)
        Txt_aCobrar.Text = FormatNumber(ResultadoBs, 2)
        Txt_aCobrarUsd.Text = FormatNumber(ResultadoUsd, 2)
    End Sub

    ''' <summary>
    ''' The parameter hides the field of the same name, so it checks whatever dataset is passed in.
    ''' Example: ticked invoices dated the 3rd and the 10th with accounting date the 8th give 8 &lt;
    ''' 10, so the result is False.
    ''' </summary>
    Function ValidarFecha(ByVal Facturas As DataSet, ByVal FechaContabilizacion As Date) As Boolean
        Dim filas As EnumerableRowCollection(Of DataRow)

        filas = From c As DataRow In Facturas.Tables(0)
                Where c.Field(Of Boolean)("Sel")

        If filas.Any = False Then ' Si no ha seleccionado ningun documento la fecha no es relevante
            Return True
        Else
            Dim FechaMaximaPagoDocumento As Date
            FechaMaximaPagoDocumento = filas.Max(Function(d) d.Field(Of Date)("FechaDoc"))

            If FechaContabilizacion < FechaMaximaPagoDocumento Then
                Return False
            End If


        End If
        Return True
    End Function

    ''' <summary>
    ''' Commits a checkbox click at once, so the DataRow's Sel value is already updated when the
    ''' click handlers query Facturas. Without this, the totals would trail one click behind.
    ''' </summary>
    Private Sub Grd_Facturas_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles Grd_Facturas.CurrentCellDirtyStateChanged
        If Grd_Facturas.IsCurrentCellDirty() Then
            Grd_Facturas.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub


    ''' <summary>
    ''' The four cell events all lead to SeleccionarLinea, so every way of ticking a box recomputes
    ''' the totals.
    ''' </summary>
    Private Sub Grd_Facturas_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles Grd_Facturas.CellClick
        SeleccionarLinea(sender, e)
    End Sub


    Private Sub Grd_Facturas_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles Grd_Facturas.CellDoubleClick
        SeleccionarLinea(sender, e)
    End Sub

    Private Sub Grd_Facturas_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles Grd_Facturas.CellContentClick
        SeleccionarLinea(sender, e)
    End Sub

    Private Sub Grd_Facturas_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles Grd_Facturas.CellContentDoubleClick
        SeleccionarLinea(sender, e)
    End Sub


    ''' <summary>
    ''' Acts only on the Sel column. When a row becomes ticked, its numbers go into the global
    ''' NFacturaCredito fields. When no row remains ticked, both are cleared. Unticking one row
    ''' while others stay ticked keeps the earlier values.
    ''' </summary>
    Private Sub SeleccionarLinea(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        Try
            ' A click on the row header gives ColumnIndex -1, and Columns.Item throws. The empty
            ' Catch makes such clicks do nothing.
            If Grd_Facturas.Columns.Item(e.ColumnIndex).Name = "Sel" Then
                ' RowIndex -1 is the column header. That click still recomputes the totals but
                ' sets no invoice number.
                If e.RowIndex > -1 Then
                    If Grd_Facturas.Rows(e.RowIndex).Cells.Item("Sel").Value = True Then
                        NFacturaCredito = Grd_Facturas.Rows(e.RowIndex).Cells.Item("NumDoc").Value
                        NFacturaCreditoFiscal = Grd_Facturas.Rows(e.RowIndex).Cells.Item("NumTicketFiscal").Value
                    End If

                    If (From c As DataRow In Facturas.Tables(0)
                        Where c.Field(Of Boolean)("Sel")).Count = 0 Then
                        NFacturaCredito = ""
                        NFacturaCreditoFiscal = ""
                    End If
                End If
                SumarDocumentosSeleccionados()

            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Double-clicking the Sel header toggles every row. If all are ticked, all become unticked;
    ''' otherwise all become ticked. On an empty grid All returns True, so the untick loop runs over
    ''' no rows.
    ''' </summary>
    Private Sub Grd_Facturas_ColumnHeaderMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles Grd_Facturas.ColumnHeaderMouseDoubleClick
        If Grd_Facturas.Columns.Item(e.ColumnIndex).Name = "Sel" Then
            If Grd_Facturas.Rows.OfType(Of DataGridViewRow)().Select(Function(Row) Row).ToArray().All(Function(c) c.Cells("Sel").Value = True) Then
                For Each j As DataGridViewRow In Grd_Facturas.Rows.OfType(Of DataGridViewRow)().Select(Function(Row) Row).ToArray()
                    j.Cells("Sel").Value = False
                Next
            Else
                For Each j As DataGridViewRow In Grd_Facturas.Rows.OfType(Of DataGridViewRow)().Select(Function(Row) Row).ToArray()
                    j.Cells("Sel").Value = True
                Next
            End If

            ' Each branch moves the current cell to NumTicketFiscal and back to Sel, so the
            ' current row redisplays its new checkbox value.
            If sender.CurrentCell IsNot Nothing Then
            If sender.CurrentCell.ColumnIndex = 0 Then 'AJUSTAR EN CASO DE DOUBLECLICK
                sender.CurrentCell = sender.Item("NumTicketFiscal", sender.CurrentCell.RowIndex)
                sender.CurrentCell = sender.Item("Sel", sender.CurrentCell.RowIndex)
            ElseIf sender.CurrentCell.ColumnIndex = sender.Columns.Count - 1 Then
                sender.CurrentCell = sender.Item("NumTicketFiscal", sender.CurrentCell.RowIndex)
                sender.CurrentCell = sender.Item("Sel", sender.CurrentCell.RowIndex)
            Else
                sender.CurrentCell = sender.Item("NumTicketFiscal", sender.CurrentCell.RowIndex)
                sender.CurrentCell = sender.Item("Sel", sender.CurrentCell.RowIndex)
            End If
            End If
            Grd_Facturas.Refresh()
            Grd_Facturas.Update()
            Grd_Facturas.Select()

            ' After a bulk toggle, the first grid row supplies the invoice numbers, whichever rows
            ' are ticked. The next check clears them if the toggle left nothing ticked.
            If Grd_Facturas.RowCount > 0 Then
                NFacturaCredito = Grd_Facturas.Rows(0).Cells.Item("NumDoc").Value
                NFacturaCreditoFiscal = Grd_Facturas.Rows(0).Cells.Item("NumTicketFiscal").Value
            End If

            If (From c As DataRow In Facturas.Tables(0)
                Where c.Field(Of Boolean)("Sel")).Count = 0 Then
                NFacturaCredito = ""
                NFacturaCreditoFiscal = ""
            End If

            SumarDocumentosSeleccionados()
        End If
    End Sub

    ''' <summary>
    ''' Key filtering through SoloNum applies to both amount boxes and, through MyBase, to keys that
    ''' reach the form itself.
    ''' </summary>
    Private Sub TextBoxX1_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown, Txt_aCobrarUsd.KeyDown, Txt_aCobrar.KeyDown

        SoloNum(sender, e)

    End Sub

    ''' <summary>
    ''' Key characters pass through DecimalPointComa for the same controls as the KeyDown handler
    ''' above.
    ''' </summary>
    Private Sub TextBoxX2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress, Txt_aCobrarUsd.KeyPress, Txt_aCobrar.KeyPress

        DecimalPointComa(sender, e)

    End Sub

    ''' <summary>
    ''' Mirrors the bolívar amount into the USD box.
    ''' </summary>
    Private Sub Txt_aCobrar_TextChanged(sender As Object, e As EventArgs) Handles Txt_aCobrar.TextChanged

        Try

            ' Only the box with focus converts. Setting the other box's text raises its
            ' TextChanged without focus, so the two handlers do not feed each other in a loop.
            If sender.ContainsFocus Then


                If IsNumeric(sender.Text) Then

                    ' Entering exactly the full pending amount copies the stored USD total,
                    ' avoiding rounding drift. Example: pending 365,00 Bs and 10,00 USD; typing
                    ' 365,00 gives 10,00 directly, while 182,50 at rate 36.5 gives 182,50 / 36.5 =
                    ' 5,00.
                    If (CDec(sender.text) = CDec(Txt_aPagar.Text)) Then


                        Txt_aCobrarUsd.Text = FormatNumber(CDec(Txt_aPagarUSD.Text), 2)

                    Else

                        Txt_aCobrarUsd.Text = FormatNumber((CDec(sender.Text) / ConfigPOS.TasaCambio.TasaUsd), 2)
                    End If
                Else
                    ' Text that is not a number, such as an empty box while typing, shows zero
                    ' USD.
                    Txt_aCobrarUsd.Text = FormatNumber(0, 2)
                End If

            End If
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Mirror of the handler above: USD times the rate gives bolívars, and the exact pending USD
    ''' total maps to the stored bolívar total.
    ''' </summary>
    Private Sub Txt_aCobrarUsd_TextChanged(sender As Object, e As EventArgs) Handles Txt_aCobrarUsd.TextChanged

        Try

            If sender.ContainsFocus Then

                If IsNumeric(sender.Text) Then

                    If (CDec(sender.text) = CDec(Txt_aPagarUSD.Text)) Then


                        Txt_aCobrar.Text = FormatNumber(CDec(Txt_aPagar.Text), 2)

                    Else

                        Txt_aCobrar.Text = FormatNumber((CDec(sender.Text) * ConfigPOS.TasaCambio.TasaUsd), 2)
                    End If

                Else
                    Txt_aCobrar.Text = FormatNumber(0, 2)
                End If

            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' On leaving either amount box, an empty box becomes 0,00, and any other value is reformatted
    ''' to two decimals.
    ''' </summary>
    Private Sub Txt_aCobrar_Leave(sender As Object, e As EventArgs) Handles Txt_aCobrar.Leave, Txt_aCobrarUsd.Leave
        If Trim(sender.text).Length = 0 Then
            sender.text = FormatNumber(0, 2)
        Else
            sender.text = FormatNumber(sender.text, 2)
            If sender.Name = Txt_aCobrarUsd.Name Then
                ' An amount above the pending total only shows the red banner here. Btn_guardar is
                ' where the save is blocked.
                If CDec(sender.text) > CDec(Txt_aPagarUSD.Text) Then
                    MensajeLocal("El monto ingresado es mayor a monto a pagar", 1)

                End If
            Else
                If CDec(sender.text) > CDec(Txt_aPagar.Text) Then
                    MensajeLocal("El monto ingresado es mayor a monto a pagar", 1)
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Shows a banner: type 1 is red for 10 seconds, type 2 is green for 5 seconds, and any other
    ''' type shows nothing. A new message restarts the timer.
    ''' </summary>
    Friend Sub MensajeLocal(ByVal Mensaje As String, ByVal Tipo As Integer)
        Select Case Tipo
            Case 1
                Me.Mensaje.Visible = True
                Me.Mensaje.BackColor = Color.Red
                Etiqueta.Text = Mensaje
                Etiqueta.ForeColor = Color.White
                Timer1.Enabled = True
                Timer1.Interval = 10000
                Timer1.Start()
            Case 2
                Me.Mensaje.Visible = True
                Me.Mensaje.BackColor = Color.Green
                Etiqueta.Text = Mensaje
                Etiqueta.ForeColor = Color.White
                Timer1.Enabled = True
                Timer1.Interval = 5000
                Timer1.Start()
        End Select
    End Sub

    ''' <summary>
    ''' Fires once after the interval set in MensajeLocal, then stops until the next message.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Mensaje.Visible = False
        Timer1.Stop()
    End Sub

    ''' <summary>
    ''' Lets the user pick an earlier accounting date. Users without the
    ''' FRONT_CambiarFechaContabilizacion access need authorization first.
    ''' </summary>
    Private Sub Label31_Click(sender As Object, e As EventArgs) Handles Label10.Click, Label31.Click

        Dim PAU As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_CambiarFechaContabilizacion")

        If PAU = False Then
            ' Reset first, so a True left over from an earlier authorization cannot let this
            ' attempt through.
            Autorizado = False
            If Frm_Autorizacion.Created = False Then
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "FECHA CONTABILIZACION"
                Frm_Autorizacion.lbl_Permiso.Text = "CAMBIAR FECHA DE CONTABILIZACION"
                Frm_Autorizacion.ShowDialog()
                Frm_Autorizacion.TopMost = True
            Else
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.Caso = "FECHA CONTABILIZACION"
                Frm_Autorizacion.lbl_Permiso.Text = "CAMBIAR FECHA DE CONTABILIZACION"
                Frm_Autorizacion.TopMost = True
            End If
            If Autorizado = True Then

            Else
                Exit Sub
            End If
        Else
            ' A user with the right authorizes themselves.
            NombreAutorizado = Usuario
        End If
        If Frm_FechaContabilizacion.Created = False Then

            Frm_FechaContabilizacion.StartPosition = FormStartPosition.CenterScreen
            Frm_FechaContabilizacion.TopMost = True
            Frm_FechaContabilizacion.Caso = "COBRO_CREDITO"
            Frm_FechaContabilizacion.BringToFront()
            ' Reopening the date dialog shows the accounting date chosen earlier. Otherwise it
            ' starts at the local machine's date, not at fechaServidor.
            If ContabilizacionFechasAnteriores = True Then
                Frm_FechaContabilizacion.DT_FechaContailizacion.Value = G_FechaContabilizacion
            Else
                Frm_FechaContabilizacion.DT_FechaContailizacion.Value = Date.Today
            End If
            Frm_FechaContabilizacion.Txt_TasaUSD.SelectAll()
            Frm_FechaContabilizacion.Txt_TasaUSD.Focus()
            Frm_FechaContabilizacion.ShowDialog()

        Else
            ' An existing dialog is only brought forward and reconfigured. It is not shown modally
            ' again.
            Frm_FechaContabilizacion.BringToFront()
            Frm_FechaContabilizacion.TopMost = True
            Frm_FechaContabilizacion.Caso = "COBRO_CREDITO"
            Frm_FechaContabilizacion.Txt_TasaUSD.SelectAll()
            Frm_FechaContabilizacion.Txt_TasaUSD.Focus()
        End If
    End Sub


End Class
