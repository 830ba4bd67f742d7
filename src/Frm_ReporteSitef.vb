Imports System.Data.OleDb
Imports DevComponents.DotNetBar.Super
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports EVSAZA.KLKTEMP.clases.sitef
Imports KLK_ComponentesVisuales.UI

Public Class Frm_ReporteSitef

    ''' <summary>
    ''' Holds the last successful history result. It is replaced only when a reply passes the checks
    ''' in Consultar. Its first table is both the grid's DataSource and the table Exportar counts
    ''' and edits, so edits made during export also show in the grid.
    ''' </summary>
    Public DatosCierres As New DataSet

    Private Sub Frm_ReporteSitef_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)
        ' Both pickers start at today, so the automatic query at load covers only the current day.
        Dt_FechaDesde.Value = Date.Today
        Dt_FechaHasta.Value = Date.Today
        FormatearGrid(Grd_movimientos)

        Dim Ds As New DataSet, filaTodos As DataRow
        Ds = Ws.GetBancoAll()
        filaTodos = Ds.Tables(0).NewRow()
        filaTodos("NombreBanco") = "TODOS"
        filaTodos("CodigoBanco") = "TODOS"
        Ds.Tables(0).Rows.InsertAt(filaTodos, 0)

        Cbo_Banco.DataSource = Ds.Tables(0)
        Cbo_Banco.DisplayMember = Trim(Ds.Tables(0).Columns("NombreBanco").ColumnName.ToString)
        Cbo_Banco.ValueMember = Trim(Ds.Tables(0).Columns("CodigoBanco").ColumnName.ToString)
        Cbo_Banco.SelectedIndex = -1

        ' Cargar ComboBox Tipo de Reporte
        Dim dtTipo As New DataTable()
        dtTipo.TableName = "TipoReporte"
        dtTipo.Columns.Add("Value", GetType(String))
        dtTipo.Columns.Add("Display", GetType(String))
        ' The first column is the value sent as typereport; the second is only the text the user
        ' sees.
        dtTipo.Rows.Add("totales", "Totales")
        dtTipo.Rows.Add("detallado", "Detallado")

        Cbo_TipoReporte.DataSource = dtTipo
        Cbo_TipoReporte.DisplayMember = Trim(dtTipo.Columns("Display").ColumnName.ToString)
        Cbo_TipoReporte.ValueMember = Trim(dtTipo.Columns("Value").ColumnName.ToString)
        ' Index 0 selects "totales", so the query run at load has a report type to send.
        Cbo_TipoReporte.SelectedIndex = 0

        ' Runs one query at load: today's dates, no bank filter and the "totales" report.
        Consultar()
    End Sub

    Private Sub Btn_Consultar_Click(sender As Object, e As EventArgs) Handles Btn_consultar.Click
        Consultar()
    End Sub

    ''' <summary>
    ''' Builds the request from the stf session values and the current filters, calls the history
    ''' endpoint, and on success rebinds the grid. Any failure, including a missing key or a bank
    ''' code that is not numeric, ends in the message box and leaves the previous grid contents in
    ''' place.
    ''' </summary>
    Private Sub Consultar()

        Try
            Dim ValorBanco As String = ""

            If Cbo_Banco.SelectedIndex > -1 Then
                ' SelectedValue is the CodigoBanco of the chosen row, converted implicitly to a
                ' String.
                ValorBanco = Cbo_Banco.SelectedValue
            End If

            ' Armar el Diccionario que se va a enviar                    
            Dim datosParaEnviar As New Dictionary(Of String, Object)
            datosParaEnviar.Add("username", stf.UsuarioSitef)
            datosParaEnviar.Add("token", stf.TokenEncriptadoSitef)
            datosParaEnviar.Add("idBranch", stf.CodigoSucursalSitef)
            datosParaEnviar.Add("codestall", stf.CodigoCajaSitef)
            ' Only the date part is sent, formatted as year-month-day; the time part of the
            ' pickers is dropped.
            datosParaEnviar.Add("trxDateIni", Dt_FechaDesde.Value.ToString("yyyy-MM-dd"))
            datosParaEnviar.Add("trxDateEnd", Dt_FechaHasta.Value.ToString("yyyy-MM-dd"))
            datosParaEnviar.Add("typereport", Cbo_TipoReporte.SelectedValue)

            If ValorBanco = "" Or ValorBanco = "TODOS" Then
                datosParaEnviar.Add("acquirer", DBNull.Value)
            Else
                datosParaEnviar.Add("acquirer", CInt(ValorBanco))
            End If

            ' The endpoint path and the serialized dictionary go to stf.MetodoPagoElectronico. Its
            ' JObject reply is read for "code" and "data".
            Dim jsonResponse As JObject = stf.MetodoPagoElectronico("Auth/getHistoryByStallSitef", JsonConvert.SerializeObject(datosParaEnviar))

            ' Success needs all three: a "code" key, a code whose text is "200", and a "data" key.
            ' Anything else shows the raw reply and leaves DatosCierres unchanged.
            If jsonResponse.ContainsKey("code") AndAlso jsonResponse("code").ToString() = "200" AndAlso jsonResponse.ContainsKey("data") Then
                Dim objdata As JObject = jsonResponse("data")
                ' Wrapping the Historico array under a "datos" property gives Json.NET a JSON
                ' object whose property is an array of rows. The DataSet converter reads that as
                ' one table named "datos", which the next line renames.
                Dim jsonString As String = "{ datos: " + JsonConvert.SerializeObject(objdata("Historico")) + " }"
                DatosCierres = JsonConvert.DeserializeObject(Of DataSet)(jsonString)
                DatosCierres.Tables(0).TableName = "Historico"

                ' NORMALIZAR COLUMNAS para evitar problemas de tipo (sqlEntry vs nvarchar)
                Dim requiredColumns As List(Of String) = New List(Of String) From {
                    "id", "dateTransaction", "invoiceNumber", "nameTransaction", "paymentReference",
                    "lote", "amount", "destinationId", "destinationMobile", "destinationBank",
                    "adquiriente", "telefonoDebito", "transCode", "transMsg"
                }

                ' Adds only the columns the reply lacks, and every row gets an empty value in
                ' them. A column that already exists keeps the type the deserializer inferred.
                ' DarFormato and Exportar look columns up by these names, so each name must exist
                ' before the table is bound.
                For Each col As String In requiredColumns
                    If Not DatosCierres.Tables(0).Columns.Contains(col) Then
                        If col = "amount" Then
                            DatosCierres.Tables(0).Columns.Add(col, GetType(Double))
                        ElseIf col = "lote" OrElse col = "id" OrElse col = "merchantId" Then
                            DatosCierres.Tables(0).Columns.Add(col, GetType(Long))
                        Else
                            DatosCierres.Tables(0).Columns.Add(col, GetType(String))
                        End If
                    End If
                Next

                ' Binding replaces whatever the grid showed before.
                Grd_movimientos.DataSource = DatosCierres.Tables(0)
                FormatearGrid(Grd_movimientos)

                ' With zero rows the column layout is not applied; the grid keeps what
                ' FormatearGrid set.
                If Grd_movimientos.RowCount > 0 Then
                    DarFormato()
                End If
            Else
                ' Shows the full JSON reply so the code or message from the service is visible.
                FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de Sitef.{vbCrLf}Respuesta: {jsonResponse.ToString}", "Información del Sistema")
                Exit Sub
            End If

        Catch ex As Exception
            ' ex.ToString includes the exception type and stack trace along with the message.
            FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de Sitef.{vbCrLf}{ex.ToString}", "Información del Sistema")
        End Try

    End Sub

    ''' <summary>
    ''' Hides every column, then shows the fourteen normalized columns and sets their titles, order,
    ''' widths and formats. Each column is looked up by name, so a missing name throws. The empty
    ''' Catch then swallows the error, and none of the settings after that point are applied.
    ''' </summary>
    Private Sub DarFormato()

        Try
            For I = 0 To Grd_movimientos.ColumnCount - 1
                Grd_movimientos.Columns(I).Visible = False
            Next

            Grd_movimientos.Columns("id").Visible = True
            Grd_movimientos.Columns("dateTransaction").Visible = True
            Grd_movimientos.Columns("invoiceNumber").Visible = True
            Grd_movimientos.Columns("nameTransaction").Visible = True
            Grd_movimientos.Columns("paymentReference").Visible = True
            Grd_movimientos.Columns("lote").Visible = True
            Grd_movimientos.Columns("amount").Visible = True
            Grd_movimientos.Columns("destinationId").Visible = True
            Grd_movimientos.Columns("destinationMobile").Visible = True
            Grd_movimientos.Columns("destinationBank").Visible = True
            Grd_movimientos.Columns("adquiriente").Visible = True
            Grd_movimientos.Columns("telefonoDebito").Visible = True
            Grd_movimientos.Columns("transCode").Visible = True
            Grd_movimientos.Columns("transMsg").Visible = True

            Grd_movimientos.Columns("id").HeaderText = "Id."
            Grd_movimientos.Columns("dateTransaction").HeaderText = "Fecha"
            Grd_movimientos.Columns("invoiceNumber").HeaderText = "N. Ticket Fiscal"
            Grd_movimientos.Columns("nameTransaction").HeaderText = "Tipo Trans."
            Grd_movimientos.Columns("paymentReference").HeaderText = "N. Transacción"
            Grd_movimientos.Columns("lote").HeaderText = "Lote"
            Grd_movimientos.Columns("amount").HeaderText = "Monto"
            Grd_movimientos.Columns("destinationId").HeaderText = "Cedula Destinatario"
            Grd_movimientos.Columns("destinationMobile").HeaderText = "Telefono Destinatario"
            Grd_movimientos.Columns("destinationBank").HeaderText = "Banco Destinatario"
            Grd_movimientos.Columns("adquiriente").HeaderText = "Adquiriente"
            Grd_movimientos.Columns("telefonoDebito").HeaderText = "Telefono Debito"
            Grd_movimientos.Columns("transCode").HeaderText = "Codigo Respuesta"
            Grd_movimientos.Columns("transMsg").HeaderText = "Respuesta"

            ' The indices are assigned in ascending order 0 to 13, so each column lands at its
            ' final position once the sequence completes.
            Grd_movimientos.Columns("id").DisplayIndex = 0
            Grd_movimientos.Columns("dateTransaction").DisplayIndex = 1
            Grd_movimientos.Columns("invoiceNumber").DisplayIndex = 2
            Grd_movimientos.Columns("nameTransaction").DisplayIndex = 3
            Grd_movimientos.Columns("paymentReference").DisplayIndex = 4
            Grd_movimientos.Columns("lote").DisplayIndex = 5
            Grd_movimientos.Columns("amount").DisplayIndex = 6
            Grd_movimientos.Columns("destinationId").DisplayIndex = 7
            Grd_movimientos.Columns("destinationMobile").DisplayIndex = 8
            Grd_movimientos.Columns("destinationBank").DisplayIndex = 9
            Grd_movimientos.Columns("adquiriente").DisplayIndex = 10
            Grd_movimientos.Columns("telefonoDebito").DisplayIndex = 11
            Grd_movimientos.Columns("transCode").DisplayIndex = 12
            Grd_movimientos.Columns("transMsg").DisplayIndex = 13

            Grd_movimientos.Columns("id").Width = 80
            Grd_movimientos.Columns("dateTransaction").Width = 140
            Grd_movimientos.Columns("invoiceNumber").Width = 100
            Grd_movimientos.Columns("nameTransaction").Width = 140
            Grd_movimientos.Columns("paymentReference").Width = 100
            Grd_movimientos.Columns("lote").Width = 80
            Grd_movimientos.Columns("amount").Width = 100
            Grd_movimientos.Columns("destinationId").Width = 100
            Grd_movimientos.Columns("destinationMobile").Width = 100
            Grd_movimientos.Columns("destinationBank").Width = 100
            Grd_movimientos.Columns("adquiriente").Width = 100
            Grd_movimientos.Columns("telefonoDebito").Width = 100
            Grd_movimientos.Columns("transCode").Width = 100
            Grd_movimientos.Columns("transMsg").Width = 100

            ' "G" (general date and time) only takes effect when the column holds DateTime values;
            ' string dates are shown as received.
            Grd_movimientos.Columns("dateTransaction").DefaultCellStyle.Format = "G"

            ' "C2" formats as currency with two decimals, using the symbol and separators of
            ' Globales.VenezuelaFormat rather than the machine's culture.
            Grd_movimientos.Columns("amount").DefaultCellStyle.FormatProvider = Globales.VenezuelaFormat
            Grd_movimientos.Columns("amount").DefaultCellStyle.Format = "C2"
            Grd_movimientos.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            Grd_movimientos.Columns("lote").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Catch ex As Exception

        End Try

    End Sub

    Private Sub Btn_Pdf_Click(sender As Object, e As EventArgs) Handles Btn_Pdf.Click

        ' RowCount is used as the sign that a query has already filled DatosCierres, which
        ' Exportar reads directly.
        If Grd_movimientos.RowCount > 0 Then
            Exportar("PDF")
        Else
            FrmMensaje_SoloAceptar.Show("No existen información para importar. Consulte e intente nuevamente", "Información del Sistema")
        End If

    End Sub

    Private Sub Btn_Excel_Click(sender As Object, e As EventArgs) Handles Btn_Excel.Click

        ' Same guard as the PDF button; only the export type passed differs.
        If Grd_movimientos.RowCount > 0 Then
            Exportar("EXCEL")
        Else
            FrmMensaje_SoloAceptar.Show("No existen información para importar. Consulte e intente nuevamente", "Información del Sistema")
        End If


    End Sub

    ''' <summary>
    ''' Runs only when the confirmation returns 1 (Aceptar). Tipo is stored on stf for the report
    ''' launcher to read.
    ''' </summary>
    Private Sub Exportar(ByVal Tipo As String)

        If FrmMensaje_AceptarCancelar.Show($"¿Seguro que desea exportar el reporte en formato {Tipo}?", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then

            ' Data_Reporte and Reporte are set before ImprimirSinMostrar is called with Reporte.
            Data_Reporte = Nothing
            Reporte = "MOVIMIENTOS_SITEF"

            Dim TotalMovimientos As Integer = DatosCierres.Tables(0).Rows.Count
            Dim ConsultasAprobadas As Integer = 0
            Dim VueltosAprobados As Integer = 0
            Dim MontoConsultas As Decimal = 0.0
            Dim MontoVueltos As Decimal = 0.0

            For i = 0 To DatosCierres.Tables(0).Rows.Count - 1
                ' A consulta counts as approved only when nameTransaction is exactly "consulta"
                ' after trimming (case-sensitive) and paymentReference is not blank. For example,
                ' consulta rows of 10, 20 and 5, where the 5 has a blank reference, give
                ' ConsultasAprobadas 2 and MontoConsultas 30. The count happens before the
                ' placeholder step below in the same pass, so a blank reference is still seen as
                ' blank here.
                If DatosCierres.Tables(0).Rows(i)("nameTransaction").ToString.Trim = "consulta" And DatosCierres.Tables(0).Rows(i)("paymentReference").ToString.Trim <> "" Then
                    ConsultasAprobadas += 1
                    MontoConsultas += DatosCierres.Tables(0).Rows(i)("amount")
                End If

                ' Same rule for "vuelto" rows; a row can match only one of the two checks.
                If DatosCierres.Tables(0).Rows(i)("nameTransaction").ToString.Trim = "vuelto" And DatosCierres.Tables(0).Rows(i)("paymentReference").ToString.Trim <> "" Then
                    VueltosAprobados += 1
                    MontoVueltos += DatosCierres.Tables(0).Rows(i)("amount")
                End If

                ' Blank cells are overwritten with "-" in DatosCierres itself. Because this table
                ' is bound to the grid, the dashes also appear on screen after export.
                If DatosCierres.Tables(0).Rows(i)("destinationId").ToString.Trim = "" Then
                    DatosCierres.Tables(0).Rows(i)("destinationId") = "-"
                End If

                If DatosCierres.Tables(0).Rows(i)("paymentReference").ToString.Trim = "" Then
                    DatosCierres.Tables(0).Rows(i)("paymentReference") = "-"
                End If

                If DatosCierres.Tables(0).Rows(i)("telefonoDebito").ToString.Trim = "" Then
                    DatosCierres.Tables(0).Rows(i)("telefonoDebito") = "-"
                End If

            Next

            ' The report receives the whole dataset, including rows that are not approved; the
            ' counts and sums travel separately through the stf properties.
            Data_Reporte = DatosCierres
            stf.TotalMovimientos = TotalMovimientos
            stf.ConsultasAprobadas = ConsultasAprobadas
            stf.VueltosAprobados = VueltosAprobados
            stf.MontoConsultas = MontoConsultas
            stf.MontoVueltos = MontoVueltos
            stf.TipoExportacion = Tipo

            ' Launches the report by the name set in Reporte; no preview window is involved in
            ' this call.
            ReportsLaunch.ImprimirSinMostrar(Reporte)

        End If

    End Sub

    ''' <summary>
    ''' Uses the same hand-off as Exportar, but for the "CIERRE_SITEF" report. All five stf totals
    ''' are set to zero here, while the per-bank counts and amounts travel as columns of Datos.
    ''' </summary>
    Private Sub ExportarCierre(ByVal Tipo As String, ByVal Datos As DataSet)

        Data_Reporte = Nothing
        Reporte = "CIERRE_SITEF"

        Dim TotalMovimientos As Integer = 0
        Dim ConsultasAprobadas As Integer = 0
        Dim VueltosAprobados As Integer = 0
        Dim MontoConsultas As Decimal = 0.0
        Dim MontoVueltos As Decimal = 0.0

        Data_Reporte = Datos
        stf.TotalMovimientos = TotalMovimientos
        stf.ConsultasAprobadas = ConsultasAprobadas
        stf.VueltosAprobados = VueltosAprobados
        stf.MontoConsultas = MontoConsultas
        stf.MontoVueltos = MontoVueltos
        stf.TipoExportacion = Tipo

        ReportsLaunch.ImprimirSinMostrar(Reporte)

    End Sub

    ''' <summary>
    ''' PerformClick runs the same handlers as a mouse click, so the row checks and bank checks
    ''' still apply to the shortcuts.
    ''' </summary>
    Private Sub Frm_ReporteSitef_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown

        Select Case e.KeyCode
            Case Keys.F2
                Btn_consultar.PerformClick()
            Case Keys.F3
                Btn_Pdf.PerformClick()
            Case Keys.F4
                Btn_Excel.PerformClick()
            Case Keys.F5
                Btn_Cerrar.PerformClick()
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
        End Select

    End Sub

    Private Sub Btn_Cerrar_Click(sender As Object, e As EventArgs) Handles Btn_Cerrar.Click
        Try
            Dim ValorBanco As String = ""

            If Cbo_Banco.SelectedIndex <= -1 Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar un Banco para ejecutar el cierre", "Información del Sistema")
                Exit Sub
            End If

            ' SelectedValue is tested only after the index check, so ToString is never called when
            ' nothing is selected.
            If Cbo_Banco.SelectedValue.ToString() = "TODOS" Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar un Banco para ejecutar el cierre", "Información del Sistema")
                Exit Sub
            End If

            ValorBanco = Cbo_Banco.SelectedValue

            ' Armar el Diccionario que se va a enviar                    
            Dim datosParaEnviar As New Dictionary(Of String, Object)
            datosParaEnviar.Add("username", stf.UsuarioSitef)
            datosParaEnviar.Add("token", stf.TokenEncriptadoSitef)
            datosParaEnviar.Add("idBranch", stf.CodigoSucursalSitef)
            datosParaEnviar.Add("codeStall", stf.CodigoCajaSitef)

            ' After the guards above, the null branch is reached only when the selected bank code
            ' is an empty string; any other code goes through CInt.
            If ValorBanco = "" Or ValorBanco = "TODOS" Then
                datosParaEnviar.Add("acquirer", DBNull.Value)
            Else
                datosParaEnviar.Add("acquirer", CInt(ValorBanco))
            End If

            ' The close request carries only credentials, branch, register and acquirer; no dates
            ' or report type are sent.
            Dim jsonResponse As Newtonsoft.Json.Linq.JObject = stf.MetodoPagoElectronico("Auth/getCloseByStallSitef", JsonConvert.SerializeObject(datosParaEnviar))

            If jsonResponse.ContainsKey("code") AndAlso jsonResponse("code").ToString() = "200" AndAlso jsonResponse.ContainsKey("data") Then
                ' The success message appears as soon as code is 200. It is shown even if the
                ' checks below then find no usable data.
                FrmMensaje_SoloAceptar.Show("Cierre ejecutado satisfactoriamente", "Información del Sistema")

                ' "data" must be a JSON object keyed by bank; an array, a string or null goes to
                ' the error branch, which shows its text.
                If TypeOf jsonResponse("data") Is JObject Then
                    Dim dataSection As JObject = jsonResponse("data")

                    If dataSection.HasValues Then
                        ' Any exception thrown while building rows is rethrown from the conversion
                        ' and caught by this handler's Catch.
                        Dim tablaCierre As DataTable = ConvertirObjetoCierreAdatatable(dataSection)

                        If tablaCierre.Rows.Count > 0 Then
                            Dim dsCierre As New DataSet
                            dsCierre.Tables.Add(tablaCierre)

                            ' A result of 1 from the export chooser selects PDF; any other result
                            ' exports to Excel.
                            If Frm_ExportarSitef.Show() = 1 Then
                                ExportarCierre("PDF", dsCierre)
                            Else
                                ExportarCierre("EXCEL", dsCierre)
                            End If
                        Else
                            FrmMensaje_SoloAceptar.Show("No se encontraron transacciones en el cierre para el banco seleccionado.", "Información del Sistema")
                        End If
                    Else
                        FrmMensaje_SoloAceptar.Show("No hay datos de operaciones para el cierre solicitado.", "Información del Sistema")
                    End If
                Else
                    Dim detalleError = If(jsonResponse("data") IsNot Nothing, jsonResponse("data").ToString(), "Sin detalles")
                    FrmMensaje_SoloAceptar.Show($"No se devolvió una estructura válida para el reporte de cierre.{vbCrLf}Detalle: {detalleError}", "Información del Sistema")
                End If

            Else
                FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de Sitef.{vbCrLf}Respuesta: {jsonResponse.ToString}", "Información del Sistema")
                Exit Sub
            End If
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de Sitef.{vbCrLf}Respuesta: {ex.ToString()}", "Información del Sistema")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Builds a fixed-schema "Cierre" table with one row per property of the data object. For
    ''' example, {"BancoX": {"lote": 7, "Cantidad": {"Total": 3, "Vueltos": 1}, "Totales": {"Vueltos
    ''' Bs": 50}}} yields one row: Banco "BancoX", Lote 7, NumOperaciones 3, NumOp_Vueltos 1,
    ''' Total_Vueltos 50, and 0 in every other column. The parameter is typed Object, so Properties
    ''' is resolved at run time on the JObject the caller passes.
    ''' </summary>
    Private Function ConvertirObjetoCierreAdatatable(ByVal dataSection As Object) As DataTable
        Dim tabla As New DataTable()
        tabla.TableName = "Cierre"
        tabla.Columns.Add("Banco", GetType(String))
        tabla.Columns.Add("Lote", GetType(Integer))
        tabla.Columns.Add("NumOperaciones", GetType(Integer))
        tabla.Columns.Add("NumOp_Vueltos", GetType(Integer))
        tabla.Columns.Add("NumOp_Consultas", GetType(Integer))
        tabla.Columns.Add("NumOp_Transferencia", GetType(Integer))
        tabla.Columns.Add("NumOp_Clavepago", GetType(Integer))
        tabla.Columns.Add("NumOp_DebitoInmediato", GetType(Integer))
        tabla.Columns.Add("Total_Vueltos", GetType(Decimal))
        tabla.Columns.Add("Total_Consultas", GetType(Decimal))
        tabla.Columns.Add("Total_Transferencia", GetType(Decimal))
        tabla.Columns.Add("Total_ClavePago", GetType(Decimal))
        tabla.Columns.Add("Total_DebitoInmediato", GetType(Decimal))
        Try

            ' Each property of data is one bank, and its name becomes Banco. A missing Cantidad or
            ' Totales section, or a missing key, falls back to 0. Key lookups are case-sensitive
            ' and must match exactly, including the spaces and "Bs" suffixes. An exception ends
            ' the loop and is passed on to the caller.
            For Each banco As JProperty In dataSection.Properties
                Dim nombreBanco = banco.Name
                Dim detallesBanco = banco.Value
                Dim fila = tabla.NewRow()
                fila("Banco") = nombreBanco
                ' Lote has no fallback, unlike the columns below.
                fila("Lote") = detallesBanco("lote")
                fila("NumOperaciones") = If(detallesBanco("Cantidad")?("Total"), 0)
                fila("NumOp_Vueltos") = If(detallesBanco("Cantidad")?("Vueltos"), 0)
                fila("NumOp_Consultas") = If(detallesBanco("Cantidad")?("Consultas"), 0)
                fila("NumOp_Transferencia") = If(detallesBanco("Cantidad")?("Transferencia"), 0)
                fila("NumOp_Clavepago") = If(detallesBanco("Cantidad")?("Clavepago"), 0)
                fila("NumOp_DebitoInmediato") = If(detallesBanco("Cantidad")?("Debito_Inmediato"), 0)
                'montos 
                fila("Total_Vueltos") = If(detallesBanco("Totales")?("Vueltos Bs"), 0D)
                fila("Total_Consultas") = If(detallesBanco("Totales")?("Consultas Bs"), 0D)
                fila("Total_Transferencia") = If(detallesBanco("Totales")?("Transferencia Bs"), 0D)
                fila("Total_ClavePago") = If(detallesBanco("Totales")?("ClavePago Bs"), 0D)
                fila("Total_DebitoInmediato") = If(detallesBanco("Totales")?("Debito Inmediato Bs"), 0D)
                tabla.Rows.Add(fila)
            Next

        Catch ex As Exception
            'error en el api
            Throw
        End Try
        ' The table may have no rows if data had no properties; the caller checks Rows.Count
        ' before exporting.
        Return tabla
    End Function

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        ' The form is closed and then disposed, so this instance cannot be shown again.
        Me.Close()
        Me.Dispose()
    End Sub

End Class
