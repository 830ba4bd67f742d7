' Lists one set of movements for the current opening, seller and shift in a single grid, with two
' sums shown below it. The caller sets Caso, and where needed TipoCobro, TipoCobro2 and
' TipoMoneda, before the form loads. Load then picks one ws query by Caso, stores the DataSet in
' datos and passes it to the matching Formato method. Each Formato method binds table 0 to
' Data_Auditoria, sets headers, widths and number formats by column name, and ends by calling one
' Totalizar method. Each Totalizar method reads the bound table back from the grid's DataSource
' and writes two sums to txt_total and txt_totalOM. Closing clears the data and the grid columns,
' then disposes the form.
Imports DevComponents.DotNetBar.Validator
Imports System.Globalization

Public Class Frm_ListaMov
    ''' <summary>
    ''' Caso selects both the ws query and the Formato method in Load, so it must be set before the
    ''' form is shown. Any value that no Case matches falls through to the general movements query,
    ''' which receives Caso itself.
    ''' </summary>
    Public Caso As String = ""
    ''' <summary>
    ''' Only the Sobrante, Vuelto_Trasf and Vuelto_Merchant branch reads TipoCobro and TipoCobro2,
    ''' and it passes both to the shared vueltos query.
    ''' </summary>
    Public TipoCobro As String = ""
    Public TipoCobro2 As String = ""
    ''' <summary>
    ''' Only the Vuelto_Efectivo branch and the Case Else branch read this value; the other queries
    ''' take no currency argument.
    ''' </summary>
    Public TipoMoneda As String = ""

    ''' <summary>
    ''' Holds the last query result for the life of the form. FormatoGeneral reads this field
    ''' directly instead of its parameter, and Closing clears it.
    ''' </summary>
    Dim datos As New DataSet

    ''' <summary>
    ''' Runs once per showing. The grid is prepared first, then exactly one branch queries and
    ''' formats. Nothing in this handler catches errors, so an exception from a ws call propagates
    ''' out of Load. So does an exception from a Formato method that has no Try of its own.
    ''' </summary>
    Private Sub Frm_ListaMov_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' FormatearGrid runs before any DataSource is bound, so the per-column settings that the
        ' Formato methods make afterwards are applied after it.
        FormatearGrid(Data_Auditoria)
        Select Case Caso
            Case "Egresos"
                datos = ws.GetArqueoCaja_Egresos(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte)
                FormatoEgresos(datos)
            Case "EgresosNC"
                datos = ws.GetArqueoCaja_EgresosNC(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte)
                FormatoEgresosNC(datos)
            Case "MovimientosNC"
                ' This branch and Case Else are the only ones that forward Caso to the query; here
                ' its value is always MovimientosNC.
                datos = ws.GetArqueoCaja_MovimientosNC(CodApertura, CodigoVendedorPOS, NroTurno, Caso, TipoReporte)
                FormatoNotaCredito(datos)
            ' These three values run the same query and layout. Caso itself is not passed, so
            ' their results differ only through TipoCobro and TipoCobro2.
            Case "Sobrante", "Vuelto_Trasf", "Vuelto_Merchant"
                datos = ws.GetArqueoCaja_Vueltos(CodApertura, CodigoVendedorPOS, NroTurno, TipoCobro, TipoCobro2, TipoReporte)
                FormatoVueltos_Sobrante(datos)
            Case "Vuelto_Efectivo"
                ' Unlike the branch above, this query takes TipoMoneda rather than the TipoCobro
                ' values. Its layout also shows the TipoCobro and TipoMoneda columns.
                datos = ws.GetArqueoCaja_Vueltos_Efectivo_EOM(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte, TipoMoneda)
                FormatoVueltosEfectivoOM(datos)
            Case "OM"
                datos = ws.GetTotales_OM(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte)
                FormatoTotalesOM(datos)

            Case "PaseBoveda"
                datos = ws.GetArqueoCaja_PaseBoveda(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte)
                FormatoPaseBoveda(datos)
            Case "IGTF"
                datos = ws.GetArqueoCaja_IGTF(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte)
                Formato_IGTF(datos)
            Case "FacturaCredito"
                datos = ws.GetArqueoCaja_FacturaCredito(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte)
                FormatoFactCredito(datos)
            Case "Anticipo"
                datos = ws.GetArqueoCaja_AnticiposGenerados(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte)
                FormatoAnticipo(datos)
            Case "MontoApertura"
                datos = ws.GetArqueoCaja_FondoDeCaja(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte)
                FormatoFondoDeCaja(datos)
            Case "Reintegros"
                datos = ws.GetArqueoCaja_Reintegros(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte)
                FormatoReintegros(datos)
            Case "FacturasContado"
                datos = ws.GetArqueoCaja_FacturaDeContado(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte)
                FormatoFacturasDeContado(datos)
            Case Else
                ' The query receives both Caso and TipoMoneda. FormatoGeneral then adapts to
                ' whether extra currency columns come back.
                datos = ws.GetArqueoCaja_Movimientos(CodApertura, CodigoVendedorPOS, NroTurno, Caso, TipoReporte, TipoMoneda)
                FormatoGeneral(datos)
        End Select
    End Sub

    ''' <summary>
    ''' Expects NFactura, FormadePago, NTransaccion, TarjetaCredito and Monto in table 0. If a named
    ''' column is absent, Columns(name) returns Nothing and the next property access throws. There
    ''' is no Try here, so the exception leaves Load.
    ''' </summary>
    Private Sub FormatoGeneral(ByVal datosConsultados As DataSet)
        Data_Auditoria.DataSource = datosConsultados.Tables(0)
        Data_Auditoria.Columns("NFactura").HeaderText = "N° Factura"
        Data_Auditoria.Columns("FormadePago").HeaderText = "Tipo Cobro"
        Data_Auditoria.Columns("NTransaccion").HeaderText = "N° Transacción"
        Data_Auditoria.Columns("TarjetaCredito").HeaderText = "Lote"
        Data_Auditoria.Columns("Monto").HeaderText = "Monto"

        Data_Auditoria.Columns("FormadePago").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Data_Auditoria.Columns("NTransaccion").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        ' No FormatProvider is set on Monto, so "c" uses the grid's default culture. MontoUsd
        ' below may get an explicit one instead.
        Data_Auditoria.Columns("Monto").DefaultCellStyle.Format = "c"
        Data_Auditoria.Columns("Monto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' This test reads the field datos, not the parameter; Load assigns datos just before the
        ' call, so both refer to the same DataSet. More than five columns means the result carries
        ' MontoUsd, Tasa and ComentarioUSD beyond the base five. With exactly five, this block is
        ' skipped. Totalizar then throws on MontoUsd, which leaves txt_totalOM at 0.00 while
        ' txt_total still shows the Monto sum.
        If datos.Tables(0).Columns.Count > 5 Then
            Data_Auditoria.Columns("MontoUsd").HeaderText = "Monto OM"

            ' The culture is chosen from the first row only, so every row is formatted alike. With
            ' no rows, or a first ComentarioUSD matching none of the three words, MontoUsd keeps
            ' the grid's default culture.
            If datos.Tables(0).Rows.Count > 0 Then
                ' The cell is typed Object and is compared against a String. For example, a first
                ' row holding DOLARES selects en-US, so a MontoUsd of 1234.5 shows as $1,234.50
                ' under C2.
                If datos.Tables(0).Rows(0)("ComentarioUSD") = "DOLARES" Then
                    Data_Auditoria.Columns("MontoUsd").DefaultCellStyle.FormatProvider = CultureInfo.GetCultureInfo("en-US")
                ElseIf datos.Tables(0).Rows(0)("ComentarioUSD") = "EUROS" Then
                    Data_Auditoria.Columns("MontoUsd").DefaultCellStyle.FormatProvider = CultureInfo.GetCultureInfo("es-ES")
                ElseIf datos.Tables(0).Rows(0)("ComentarioUSD") = "PESOS" Then
                    Data_Auditoria.Columns("MontoUsd").DefaultCellStyle.FormatProvider = CultureInfo.GetCultureInfo("es-CO")
                End If
            End If

            ' C2 always shows two decimals, with the currency symbol of whichever provider was
            ' chosen above.
            Data_Auditoria.Columns("MontoUsd").DefaultCellStyle.Format = "C2"
            Data_Auditoria.Columns("MontoUsd").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Data_Auditoria.Columns("Tasa").HeaderText = "Tasa"
            Data_Auditoria.Columns("Tasa").DefaultCellStyle.Format = "N2"
            Data_Auditoria.Columns("Tasa").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ' ComentarioUSD is hidden only after it has been used to pick the culture; the column
            ' stays in the bound table.
            Data_Auditoria.Columns("ComentarioUSD").Visible = False
        End If

        ' Formato_IGTF calls the same method, since both layouts total Monto and MontoUsd.
        Totalizar()
    End Sub
    Private Sub FormatoNotaCredito(ByVal datosConsultados As DataSet)
        ' The Catch below is empty. If any named column is absent, formatting stops at that line
        ' and TotalizarNC never runs, so the total boxes keep whatever text they already held.
        Try
            Data_Auditoria.DataSource = datosConsultados.Tables(0)
            Data_Auditoria.Columns("NumNota").HeaderText = "N° Nota crédito"
            Data_Auditoria.Columns("FacturaAfectada").HeaderText = "Factura afectada"
            Data_Auditoria.Columns("fechafactura").HeaderText = "Fecha Factura"
            Data_Auditoria.Columns("NomCliente").HeaderText = "Cliente"
            Data_Auditoria.Columns("Total").HeaderText = "Monto"


            Data_Auditoria.Columns("NomCliente").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            Data_Auditoria.Columns("Total").DefaultCellStyle.Format = "c"
            Data_Auditoria.Columns("Total").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            Data_Auditoria.Columns("TotalUSD").HeaderText = "Monto USD"
            ' TotalUSD always gets en-US currency formatting here, whatever the row data; a value
            ' of 50 displays as $50.00.
            Data_Auditoria.Columns("TotalUSD").DefaultCellStyle.FormatProvider = CultureInfo.GetCultureInfo("en-US")
            Data_Auditoria.Columns("TotalUSD").DefaultCellStyle.Format = "C2"
            Data_Auditoria.Columns("TotalUSD").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' Sums Total and TotalUSD, the two amount columns formatted above.
            TotalizarNC()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The grid shows TipoCobro, Monto and MontoUsd. TotalizarTotalesOM sums Monto and MontoUsd,
    ''' and any failure there leaves both totals at 0.00.
    ''' </summary>
    Private Sub FormatoTotalesOM(ByVal datosConsultados As DataSet)
        Try
            Data_Auditoria.DataSource = datosConsultados.Tables(0)
            Data_Auditoria.Columns("TipoCobro").HeaderText = "Forma de Pago"
            Data_Auditoria.Columns("Monto").HeaderText = "Monto"
            Data_Auditoria.Columns("MontoUsd").HeaderText = "Monto OM"
            Data_Auditoria.Columns("ComentarioUSD").HeaderText = "Moneda"

            Data_Auditoria.Columns("TipoCobro").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            Data_Auditoria.Columns("Monto").DefaultCellStyle.Format = "c"
            Data_Auditoria.Columns("Monto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ' MontoUsd gets N2 with no currency symbol. The currency name is shown in the separate
            ' ComentarioUSD column, headed Moneda.
            Data_Auditoria.Columns("MontoUsd").DefaultCellStyle.Format = "N2"
            Data_Auditoria.Columns("MontoUsd").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            TotalizarTotalesOM()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Totals the same columns as FormatoEgresos but uses different headers and sets Fill on both
    ''' TipoEgreso and Comentario. There is no Try, so an absent column throws out of Load.
    ''' </summary>
    Private Sub FormatoEgresosNC(ByVal datosConsultados As DataSet)
        Data_Auditoria.DataSource = datosConsultados.Tables(0)
        Data_Auditoria.Columns("CodEgreso").HeaderText = "N° Reintegro"
        Data_Auditoria.Columns("TipoEgreso").HeaderText = "Tipo Reintegro"
        Data_Auditoria.Columns("Comentario").HeaderText = "Comentario"
        Data_Auditoria.Columns("Monto").HeaderText = "Monto"

        Data_Auditoria.Columns("TipoEgreso").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Data_Auditoria.Columns("Comentario").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        Data_Auditoria.Columns("Monto").DefaultCellStyle.Format = "c"
        Data_Auditoria.Columns("Monto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Data_Auditoria.Columns("MontoUsd").HeaderText = "Monto Usd"
        Data_Auditoria.Columns("MontoUsd").DefaultCellStyle.FormatProvider = CultureInfo.GetCultureInfo("en-US")
        Data_Auditoria.Columns("MontoUsd").DefaultCellStyle.Format = "c"
        Data_Auditoria.Columns("MontoUsd").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' TasaUSD is formatted but never totaled; TotalizarEgreso reads only Monto and MontoUsd.
        Data_Auditoria.Columns("TasaUSD").HeaderText = "Tasa"
        Data_Auditoria.Columns("TasaUSD").DefaultCellStyle.Format = "N2"
        Data_Auditoria.Columns("TasaUSD").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        TotalizarEgreso()
    End Sub
    ''' <summary>
    ''' Here Monto uses N2, a plain number without a symbol, while MontoUsd gets en-US currency.
    ''' TipoEgreso is labelled Motivo.
    ''' </summary>
    Private Sub FormatoEgresos(ByVal datosConsultados As DataSet)
        Data_Auditoria.DataSource = datosConsultados.Tables(0)
        Data_Auditoria.Columns("NroEgreso").HeaderText = "N° Egreso"
        Data_Auditoria.Columns("TipoEgreso").HeaderText = "Motivo"
        Data_Auditoria.Columns("Comentario").HeaderText = "Comentario"
        Data_Auditoria.Columns("Monto").HeaderText = "Monto"
        Data_Auditoria.Columns("Comentario").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Data_Auditoria.Columns("Monto").DefaultCellStyle.Format = "N2"
        Data_Auditoria.Columns("Monto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Data_Auditoria.Columns("MontoUsd").HeaderText = "Monto OM"
        Data_Auditoria.Columns("MontoUsd").DefaultCellStyle.FormatProvider = CultureInfo.GetCultureInfo("en-US")
        Data_Auditoria.Columns("MontoUsd").DefaultCellStyle.Format = "c"
        Data_Auditoria.Columns("MontoUsd").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Data_Auditoria.Columns("TasaUSD").HeaderText = "Tasa"
        Data_Auditoria.Columns("TasaUSD").DefaultCellStyle.Format = "N2"
        Data_Auditoria.Columns("TasaUSD").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        TotalizarEgreso()
    End Sub
    ''' <summary>
    ''' Shows TipoCobro as Tipo Vuelto and TipoMoneda as Moneda. The Sobrante layout below hides the
    ''' first of these and does not label the second.
    ''' </summary>
    Private Sub FormatoVueltosEfectivoOM(ByVal datosConsultados As DataSet)
        Try
            Data_Auditoria.DataSource = datosConsultados.Tables(0)
            Data_Auditoria.Columns("NumFactura").HeaderText = "N° Documento"
            Data_Auditoria.Columns("CodCliente").HeaderText = "Cod.cliente"
            Data_Auditoria.Columns("NomCliente").HeaderText = "Nombre"
            Data_Auditoria.Columns("Ncobro").HeaderText = "Nro.cobro"
            Data_Auditoria.Columns("TipoCobro").HeaderText = "Tipo Vuelto"
            Data_Auditoria.Columns("TipoMoneda").HeaderText = "Moneda"

            Data_Auditoria.Columns("NomCliente").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            Data_Auditoria.Columns("Montovuelto").HeaderText = "Monto vuelto"
            Data_Auditoria.Columns("Montovuelto").DefaultCellStyle.Format = "C"
            Data_Auditoria.Columns("Montovuelto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' For change rows, TotalUSD rather than MontoUsd is the OM column; TotalizarVueltos
            ' sums it together with Montovuelto.
            Data_Auditoria.Columns("TotalUSD").HeaderText = "Total OM"
            Data_Auditoria.Columns("TotalUSD").DefaultCellStyle.FormatProvider = CultureInfo.GetCultureInfo("en-US")
            Data_Auditoria.Columns("TotalUSD").DefaultCellStyle.Format = "c"
            Data_Auditoria.Columns("TotalUSD").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' Runs only if every column line above succeeded; otherwise the empty Catch skips it
            ' and the boxes keep their old text.
            TotalizarVueltos()

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Shared by the Sobrante, Vuelto_Trasf and Vuelto_Merchant cases.
    ''' </summary>
    Private Sub FormatoVueltos_Sobrante(ByVal datosConsultados As DataSet)
        Try
            Data_Auditoria.DataSource = datosConsultados.Tables(0)
            Data_Auditoria.Columns("NumFactura").HeaderText = "N° Documento"
            Data_Auditoria.Columns("CodCliente").HeaderText = "Cod.cliente"
            Data_Auditoria.Columns("NomCliente").HeaderText = "Nombre"
            Data_Auditoria.Columns("Ncobro").HeaderText = "Nro.cobro"

            Data_Auditoria.Columns("NomCliente").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            Data_Auditoria.Columns("Montovuelto").HeaderText = "Monto vuelto"
            Data_Auditoria.Columns("Montovuelto").DefaultCellStyle.Format = "C"
            Data_Auditoria.Columns("Montovuelto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            Data_Auditoria.Columns("TotalUSD").HeaderText = "Total OM"
            Data_Auditoria.Columns("TotalUSD").DefaultCellStyle.FormatProvider = CultureInfo.GetCultureInfo("en-US")
            Data_Auditoria.Columns("TotalUSD").DefaultCellStyle.Format = "c"
            Data_Auditoria.Columns("TotalUSD").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ' TipoCobro stays in the bound data but is hidden from view.
            Data_Auditoria.Columns("TipoCobro").Visible = False

            TotalizarVueltos()

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' MontoOM gets N2 without a symbol and sits next to the TipoMoneda column. The totals come
    ''' from Monto and MontoOM.
    ''' </summary>
    Private Sub FormatoPaseBoveda(ByVal datosConsultados As DataSet)
        Try
            Data_Auditoria.DataSource = datosConsultados.Tables(0)

            Data_Auditoria.Columns("NroPase").HeaderText = "N° Documento"
            Data_Auditoria.Columns("Monto").HeaderText = "Monto"

            Data_Auditoria.Columns("MontoOM").HeaderText = "Monto OM"
            Data_Auditoria.Columns("TipoMoneda").HeaderText = "Tipo Moneda"
            Data_Auditoria.Columns("NombreVendedorPOS").HeaderText = "Realizado por"

            Data_Auditoria.Columns("NombreVendedorPOS").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            Data_Auditoria.Columns("Monto").DefaultCellStyle.Format = "c"
            Data_Auditoria.Columns("MontoOM").DefaultCellStyle.Format = "N2"

            Data_Auditoria.Columns("Monto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Data_Auditoria.Columns("MontoOM").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' Reached only when all the column settings above succeed.
            TotalizarPaseBoveda()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' There is no Try here. The method reuses Totalizar, which reads MontoUsd through
    ''' DataRow.Field. That column-name lookup ignores case when names are unique, so it also
    ''' matches a column named montoUsd.
    ''' </summary>
    Private Sub Formato_IGTF(ByVal datosConsultados As DataSet)

        Data_Auditoria.DataSource = datosConsultados.Tables(0)
        Data_Auditoria.Columns("NFactura").HeaderText = "N° Factura"
        Data_Auditoria.Columns("TipoCobroIGTF").HeaderText = "Tipo Cobro"
        Data_Auditoria.Columns("NTransaccion").HeaderText = "N° Transacción"
        Data_Auditoria.Columns("TarjetaCredito").HeaderText = "Lote"
        ' ComentarioUSD stays visible here as Moneda, unlike in FormatoGeneral where it is hidden.
        Data_Auditoria.Columns("ComentarioUSD").HeaderText = "Moneda"

        Data_Auditoria.Columns("TipoCobroIGTF").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Data_Auditoria.Columns("NTransaccion").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        Data_Auditoria.Columns("Monto").HeaderText = "Monto"

        Data_Auditoria.Columns("Monto").DefaultCellStyle.Format = "c"
        Data_Auditoria.Columns("Monto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' TarjetaCredito (Lote) gets a fixed width of 60 pixels, while the two Fill columns share
        ' the remaining space.
        Data_Auditoria.Columns("TarjetaCredito").Width = 60
        Data_Auditoria.Columns("montoUsd").HeaderText = "Monto OM"
        Data_Auditoria.Columns("montoUsd").DefaultCellStyle.Format = "N2"
        Data_Auditoria.Columns("montoUsd").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Data_Auditoria.Columns("Tasa").HeaderText = "Tasa"
        Data_Auditoria.Columns("Tasa").DefaultCellStyle.Format = "N2"
        Data_Auditoria.Columns("Tasa").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Totalizar()
    End Sub
    ''' <summary>
    ''' There is no Try, so an absent column throws out of Load. The pending amounts MontoSinAplicar
    ''' and MontoSinAplicarUSD are formatted but not summed.
    ''' </summary>
    Private Sub FormatoFactCredito(ByVal datosConsultados As DataSet)
        Data_Auditoria.DataSource = datosConsultados.Tables(0)
        Data_Auditoria.Columns("NumFactura").HeaderText = "N° Factura"
        Data_Auditoria.Columns("CodCliente").HeaderText = "Cod. Cliente"
        Data_Auditoria.Columns("NomCliente").HeaderText = "Nombre"

        Data_Auditoria.Columns("NomCliente").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        Data_Auditoria.Columns("Total").HeaderText = "Total"
        Data_Auditoria.Columns("Total").DefaultCellStyle.Format = "c"
        Data_Auditoria.Columns("Total").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Data_Auditoria.Columns("TotalUSD").HeaderText = "Total USD"
        Data_Auditoria.Columns("TotalUSD").DefaultCellStyle.FormatProvider = CultureInfo.GetCultureInfo("en-US")
        Data_Auditoria.Columns("TotalUSD").DefaultCellStyle.Format = "C"
        Data_Auditoria.Columns("TotalUSD").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Data_Auditoria.Columns("MontoSinAplicar").HeaderText = "Monto Pendiente"
        Data_Auditoria.Columns("MontoSinAplicar").DefaultCellStyle.Format = "c"
        Data_Auditoria.Columns("MontoSinAplicar").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Data_Auditoria.Columns("MontoSinAplicarUSD").HeaderText = "Monto Pendiente USD"
        Data_Auditoria.Columns("MontoSinAplicarUSD").DefaultCellStyle.FormatProvider = CultureInfo.GetCultureInfo("en-US")
        Data_Auditoria.Columns("MontoSinAplicarUSD").DefaultCellStyle.Format = "C"
        Data_Auditoria.Columns("MontoSinAplicarUSD").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Totals only Total and TotalUsd; the pending-amount columns do not reach either box.
        TotalizarFactCredito()
    End Sub

    ''' <summary>
    ''' Monto is relabelled Total and MontoUSD is relabelled Total USD. TasaUSD is shown with two
    ''' decimals and is not summed.
    ''' </summary>
    Private Sub FormatoAnticipo(ByVal datosConsultados As DataSet)
        Data_Auditoria.DataSource = datosConsultados.Tables(0)
        Data_Auditoria.Columns("NroDoc").HeaderText = "N° Documento"
        Data_Auditoria.Columns("CodCliente").HeaderText = "Cod. Cliente"
        Data_Auditoria.Columns("NomCliente").HeaderText = "Nombre"
        Data_Auditoria.Columns("TasaUSD").HeaderText = "Tasa"

        Data_Auditoria.Columns("NomCliente").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        Data_Auditoria.Columns("Monto").HeaderText = "Total"
        Data_Auditoria.Columns("Monto").DefaultCellStyle.Format = "c"
        Data_Auditoria.Columns("Monto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Data_Auditoria.Columns("MontoUSD").HeaderText = "Total USD"
        Data_Auditoria.Columns("MontoUSD").DefaultCellStyle.FormatProvider = CultureInfo.GetCultureInfo("en-US")
        Data_Auditoria.Columns("MontoUSD").DefaultCellStyle.Format = "C"
        Data_Auditoria.Columns("MontoUSD").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Data_Auditoria.Columns("TasaUSD").DefaultCellStyle.Format = "N2"
        Data_Auditoria.Columns("TasaUSD").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Uses the short date pattern of the current culture.
        Data_Auditoria.Columns("Fecha").DefaultCellStyle.Format = "d"

        ' Sums Monto and MontoUsd; DataRow's case-insensitive lookup matches the MontoUSD column.
        TotalizarAnticipos()
    End Sub

    ''' <summary>
    ''' Monto gets plain N2, and DescripcionMoneda names its currency. MontoBs and MontoUsd carry
    ''' currency formats, and only those two are totaled.
    ''' </summary>
    Private Sub FormatoFondoDeCaja(ByVal datosConsultados As DataSet)
        Try
            Data_Auditoria.DataSource = datosConsultados.Tables(0)
            ' TipoMoneda is hidden, and DescripcionMoneda is shown under the Moneda header.
            Data_Auditoria.Columns("TipoMoneda").Visible = False
            Data_Auditoria.Columns("NroFDC").HeaderText = "N° FDC"
            Data_Auditoria.Columns("DescripcionMoneda").HeaderText = "Moneda"
            Data_Auditoria.Columns("Monto").HeaderText = "Monto"
            Data_Auditoria.Columns("MontoBs").HeaderText = "Monto Bs"
            Data_Auditoria.Columns("MontoUsd").HeaderText = "Monto Usd"
            Data_Auditoria.Columns("TasaUsd").HeaderText = "Tasa"
            Data_Auditoria.Columns("NomVendedorPOS").HeaderText = "Cajero"

            Data_Auditoria.Columns("NomVendedorPOS").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            Data_Auditoria.Columns("Fecha").DefaultCellStyle.Format = "d"

            Data_Auditoria.Columns("Monto").DefaultCellStyle.Format = "N2"
            Data_Auditoria.Columns("Monto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Data_Auditoria.Columns("MontoBs").DefaultCellStyle.Format = "c"
            Data_Auditoria.Columns("MontoBs").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Data_Auditoria.Columns("MontoUsd").DefaultCellStyle.FormatProvider = CultureInfo.GetCultureInfo("en-US")
            Data_Auditoria.Columns("MontoUsd").DefaultCellStyle.Format = "c"
            Data_Auditoria.Columns("MontoUsd").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Data_Auditoria.Columns("TasaUsd").DefaultCellStyle.Format = "N2"
            Data_Auditoria.Columns("TasaUsd").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' Sums MontoBs into txt_total and MontoUSD into txt_totalOM; Monto is never summed.
            TotalizarFDC()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' There is no Try. Both MontoUsd and MontoOM are displayed, but TotalizarReintegro puts the
    ''' MontoUsd sum into the OM box, not MontoOM.
    ''' </summary>
    Private Sub FormatoReintegros(ByVal datosConsultados As DataSet)
        Data_Auditoria.DataSource = datosConsultados.Tables(0)
        Data_Auditoria.Columns("NumNCFiscal").HeaderText = "N° Nota Crédito"
        Data_Auditoria.Columns("FormadePago").HeaderText = "Forma de reintegro"
        Data_Auditoria.Columns("NTransaccion").HeaderText = "N° Transacción"

        Data_Auditoria.Columns("FormadePago").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Data_Auditoria.Columns("NTransaccion").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        Data_Auditoria.Columns("TipoMonedaOM").HeaderText = "Moneda"

        Data_Auditoria.Columns("Monto").HeaderText = "Monto"
        Data_Auditoria.Columns("Monto").DefaultCellStyle.Format = "c"
        Data_Auditoria.Columns("Monto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Data_Auditoria.Columns("MontoUsd").HeaderText = "Monto Usd"
        Data_Auditoria.Columns("MontoUsd").DefaultCellStyle.FormatProvider = CultureInfo.GetCultureInfo("en-US")
        Data_Auditoria.Columns("MontoUsd").DefaultCellStyle.Format = "c"
        Data_Auditoria.Columns("MontoUsd").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Data_Auditoria.Columns("MontoOM").HeaderText = "Monto OM"
        Data_Auditoria.Columns("MontoOM").DefaultCellStyle.Format = "N2"
        Data_Auditoria.Columns("MontoOM").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Data_Auditoria.Columns("Tasa").HeaderText = "Tasa"
        Data_Auditoria.Columns("Tasa").DefaultCellStyle.Format = "N2"
        Data_Auditoria.Columns("Tasa").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        TotalizarReintegro()
    End Sub

    Private Sub FormatoFacturasDeContado(ByVal datosConsultados As DataSet)
        Try
            Data_Auditoria.DataSource = datosConsultados.Tables(0)
            Data_Auditoria.Columns("NumFactura").HeaderText = "N° Factura"
            Data_Auditoria.Columns("CodCliente").HeaderText = "Cod. Cliente"
            Data_Auditoria.Columns("NomCliente").HeaderText = "Nombre"

            Data_Auditoria.Columns("NomCliente").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            Data_Auditoria.Columns("Total").HeaderText = "Total"
            Data_Auditoria.Columns("Total").DefaultCellStyle.Format = "c"
            Data_Auditoria.Columns("Total").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            Data_Auditoria.Columns("TotalUSD").HeaderText = "Total USD"
            Data_Auditoria.Columns("TotalUSD").DefaultCellStyle.FormatProvider = CultureInfo.GetCultureInfo("en-US")
            Data_Auditoria.Columns("TotalUSD").DefaultCellStyle.Format = "C"
            Data_Auditoria.Columns("TotalUSD").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' Totals come from Total and TotalUsd only.
            TotalizarFacturaContado()
        Catch ex As Exception

        End Try
    End Sub

#Region "METODOS DE TOTALIZACION"

    ''' <summary>
    ''' Sums Monto and MontoUsd over the bound table. Field(Of Decimal) throws on DBNull or on a
    ''' value not stored as Decimal. The empty Catch keeps whatever was summed before the throw: if
    ''' Monto succeeds and MontoUsd fails, txt_total shows the real sum and txt_totalOM shows 0.00.
    ''' An empty table sums to 0 in both.
    ''' </summary>
    Private Sub Totalizar()
        Dim total As Decimal = 0
        Dim total_USD As Decimal = 0
        Dim dtaux As New DataTable
        ' The DataSource is the DataTable that the calling Formato method bound, so the sums cover
        ' every row of that table. The new DataTable from the line above is simply replaced.
        dtaux = Data_Auditoria.DataSource
        Try
            total = (From row In dtaux Select row.Field(Of Decimal)("Monto")).Sum
            total_USD = (From row In dtaux Select row.Field(Of Decimal)("MontoUsd")).Sum
        Catch ex As Exception
        End Try
        ' FormatNumber with 2 digits uses the current culture; under en-US a sum of 1234.5 becomes
        ' 1,234.50.
        txt_total.Text = FormatNumber(total, 2)
        txt_totalOM.Text = FormatNumber(total_USD, 2)
    End Sub
    ''' <summary>
    ''' Reads Monto and MontoUsd. If either is absent from the bound table, the catch leaves
    ''' both boxes at 0.00.
    ''' </summary>
    Private Sub TotalizarTotalesOM()
        ' Follows the same sequence and failure rule as Totalizar: a throw on MontoUsd still
        ' leaves the Monto sum in txt_total.
        Dim total As Decimal = 0
        Dim total_USD As Decimal = 0
        Dim dtaux As New DataTable
        dtaux = Data_Auditoria.DataSource
        Try
            total = (From row In dtaux Select row.Field(Of Decimal)("Monto")).Sum
            total_USD = (From row In dtaux Select row.Field(Of Decimal)("MontoUsd")).Sum
        Catch ex As Exception
        End Try
        txt_total.Text = FormatNumber(total, 2)
        txt_totalOM.Text = FormatNumber(total_USD, 2)
    End Sub
    ''' <summary>
    ''' Reads the same two columns as Totalizar and serves both egreso layouts.
    ''' </summary>
    Private Sub TotalizarEgreso()
        Dim total As Decimal = 0
        Dim total_USD As Decimal = 0
        Dim dtaux As New DataTable
        dtaux = Data_Auditoria.DataSource
        Try
            total = (From row In dtaux Select row.Field(Of Decimal)("Monto")).Sum
            total_USD = (From row In dtaux Select row.Field(Of Decimal)("MontoUsd")).Sum
        Catch ex As Exception
        End Try
        txt_total.Text = FormatNumber(total, 2)
        txt_totalOM.Text = FormatNumber(total_USD, 2)
    End Sub

    ''' <summary>
    ''' Reads Total and TotalUSD. For example, two rows with Total 100.25 and 50 make txt_total show
    ''' 150.25.
    ''' </summary>
    Private Sub TotalizarNC()
        Dim total As Decimal = 0
        Dim total_USD As Decimal = 0
        Dim dtaux As New DataTable
        dtaux = Data_Auditoria.DataSource
        Try
            total = (From row In dtaux Select row.Field(Of Decimal)("Total")).Sum
            total_USD = (From row In dtaux Select row.Field(Of Decimal)("TotalUSD")).Sum
        Catch ex As Exception
        End Try
        txt_total.Text = FormatNumber(total, 2)
        txt_totalOM.Text = FormatNumber(total_USD, 2)
    End Sub

    ''' <summary>
    ''' Reads Montovuelto and TotalUSD, and serves both change layouts.
    ''' </summary>
    Private Sub TotalizarVueltos()
        Dim total As Decimal = 0
        Dim total_USD As Decimal = 0
        Dim dtaux As New DataTable
        dtaux = Data_Auditoria.DataSource
        Try
            total = (From row In dtaux Select row.Field(Of Decimal)("Montovuelto")).Sum
            total_USD = (From row In dtaux Select row.Field(Of Decimal)("TotalUSD")).Sum
        Catch ex As Exception
        End Try
        txt_total.Text = FormatNumber(total, 2)
        txt_totalOM.Text = FormatNumber(total_USD, 2)
    End Sub
    ''' <summary>
    ''' Reads MontoOM instead of MontoUsd for the OM box.
    ''' </summary>
    Private Sub TotalizarPaseBoveda()
        Dim total As Decimal = 0
        Dim total_USD As Decimal = 0
        Dim dtaux As New DataTable
        dtaux = Data_Auditoria.DataSource
        Try
            total = (From row In dtaux Select row.Field(Of Decimal)("Monto")).Sum
            total_USD = (From row In dtaux Select row.Field(Of Decimal)("MontoOM")).Sum
        Catch ex As Exception
        End Try
        txt_total.Text = FormatNumber(total, 2)
        txt_totalOM.Text = FormatNumber(total_USD, 2)
    End Sub

    ''' <summary>
    ''' Reads Monto and MontoUsd, the columns shown as Total and Total USD in the anticipo layout.
    ''' </summary>
    Private Sub TotalizarAnticipos()
        Dim total As Decimal = 0
        Dim total_USD As Decimal = 0
        Dim dtaux As New DataTable
        dtaux = Data_Auditoria.DataSource
        Try
            total = (From row In dtaux Select row.Field(Of Decimal)("Monto")).Sum
            total_USD = (From row In dtaux Select row.Field(Of Decimal)("MontoUsd")).Sum
        Catch ex As Exception
        End Try
        txt_total.Text = FormatNumber(total, 2)
        txt_totalOM.Text = FormatNumber(total_USD, 2)
    End Sub

    ''' <summary>
    ''' TotalUsd matches the table's TotalUSD column through DataRow's case-insensitive name lookup.
    ''' </summary>
    Private Sub TotalizarFacturaContado()
        Dim total As Decimal = 0
        Dim total_USD As Decimal = 0
        Dim dtaux As New DataTable
        dtaux = Data_Auditoria.DataSource
        Try
            total = (From row In dtaux Select row.Field(Of Decimal)("Total")).Sum
            total_USD = (From row In dtaux Select row.Field(Of Decimal)("TotalUsd")).Sum
        Catch ex As Exception
        End Try
        txt_total.Text = FormatNumber(total, 2)
        txt_totalOM.Text = FormatNumber(total_USD, 2)
    End Sub

    ''' <summary>
    ''' Sums Total and TotalUsd; MontoSinAplicar and MontoSinAplicarUSD are left out.
    ''' </summary>
    Private Sub TotalizarFactCredito()
        Dim total As Decimal = 0
        Dim total_USD As Decimal = 0
        Dim dtaux As New DataTable
        dtaux = Data_Auditoria.DataSource
        Try
            total = (From row In dtaux Select row.Field(Of Decimal)("Total")).Sum
            total_USD = (From row In dtaux Select row.Field(Of Decimal)("TotalUsd")).Sum
        Catch ex As Exception
        End Try
        txt_total.Text = FormatNumber(total, 2)
        txt_totalOM.Text = FormatNumber(total_USD, 2)
    End Sub

    ''' <summary>
    ''' Totals MontoBs rather than Monto, so the first box holds the Bs amounts.
    ''' </summary>
    Private Sub TotalizarFDC()
        Dim total As Decimal = 0
        Dim total_USD As Decimal = 0
        Dim dtaux As New DataTable
        dtaux = Data_Auditoria.DataSource
        Try
            total = (From row In dtaux Select row.Field(Of Decimal)("MontoBs")).Sum
            total_USD = (From row In dtaux Select row.Field(Of Decimal)("MontoUSD")).Sum
        Catch ex As Exception
        End Try
        txt_total.Text = FormatNumber(total, 2)
        txt_totalOM.Text = FormatNumber(total_USD, 2)
    End Sub

    ''' <summary>
    ''' Reads MontoUsd, so the MontoOM column shown in the reintegro layout does not feed
    ''' txt_totalOM.
    ''' </summary>
    Private Sub TotalizarReintegro()
        Dim total As Decimal = 0
        Dim total_USD As Decimal = 0
        Dim dtaux As New DataTable
        dtaux = Data_Auditoria.DataSource
        Try
            total = (From row In dtaux Select row.Field(Of Decimal)("Monto")).Sum
            total_USD = (From row In dtaux Select row.Field(Of Decimal)("MontoUsd")).Sum
        Catch ex As Exception
        End Try
        txt_total.Text = FormatNumber(total, 2)
        txt_totalOM.Text = FormatNumber(total_USD, 2)
    End Sub
#End Region

    ''' <summary>
    ''' Runs when the form begins closing. datos.Clear removes all rows from every table in the
    ''' DataSet, the grid loses all its columns, and then the form is disposed.
    ''' </summary>
    Private Sub Frm_ListaMov_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        datos.Clear()
        Data_Auditoria.Columns.Clear()
        MyBase.Dispose()
    End Sub
End Class
