' Fetches one day's Zelle transaction history from the Sitef payment gateway, shows it in a grid,
' and hands it to the report launcher for PDF or Excel export. Loading the form sets the date to
' today and queries at once, and the query button or F2 runs it again. Consultar posts
' credentials, branch, register and date as JSON, can log the raw reply to the Windows event log,
' and loads data.transaction_list into DatosHistorial, which DarFormato then shapes. Exportar
' reads that same DatosHistorial, so an export always reflects the last successful query.
Imports Newtonsoft
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Public Class Frm_ReporteZelleSitef
    ''' <summary>
    ''' Shared by Consultar, which refills it, and Exportar, which totals it and passes the same
    ''' object to Data_Reporte.
    ''' </summary>
    Public DatosHistorial As DataSet = New DataSet

#Region "Propiedades y Funciones"
    Private Sub Frm_ReporteZelleSitef_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)
        ' The first automatic query covers the current day.
        Dt_FechaDesde.Value = Date.Today()
        Call FormatearGrid(Me.Grd_movimientos)
        Consultar()
    End Sub

    Private Sub Btn_Consultar_Click(sender As Object, e As EventArgs) Handles Btn_consultar.Click
        Consultar()
    End Sub

    Private Sub Consultar()
        Try
            'Creando Json del Post 
            Dim JsonD As New Dictionary(Of String, Object) 'JSON que se va a Enviar
            JsonD.Add("username", Globales.stf.UsuarioSitef)
            JsonD.Add("token", Globales.stf.TokenEncriptadoSitef)
            JsonD.Add("idBranch", Globales.stf.CodigoSucursalSitef)
            JsonD.Add("codestall", Globales.stf.CodigoCajaSitef)
            ' Only the date part of the picker is sent, as four-digit year, month and day joined
            ' by hyphens. The time of day is ignored.
            JsonD.Add("trxdate", Dt_FechaDesde.Value.ToString("yyyy-MM-dd"))
            'Realizando el Request del JSON
            Dim f As Newtonsoft.Json.Linq.JObject = Globales.stf.MetodoPagoElectronico("Auth/getHistZelleSitef", JsonConvert.SerializeObject(JsonD))
            ' Guardando registros
            If (ConfigPOS.GuardarMenesajePasarelaPago = True) Then
                ' Logging sits in its own Try so a failure here never stops the results from being
                ' shown.
                Try
                    Dim contenido As String = f.ToString
                    Dim origen As String = "EVSAZA"
                    ' Creating an event source usually needs administrative rights. If that fails,
                    ' the inner Catch discards the error and nothing is logged.
                    If Not EventLog.SourceExists(origen) Then
                        EventLog.CreateEventSource(origen, "Application")
                    End If

                    ' Escribiendo en el log
                    EventLog.WriteEntry(origen, "Respuesta bruta Sitef Reporte Zelle: " + vbCrLf + contenido, EventLogEntryType.Information)
                Catch ex As Exception

                End Try
            End If

            ''Leyendo el JSon de respuesta
            If f.ContainsKey("code") = True AndAlso f("code").ToString = "200" AndAlso f.ContainsKey("data") = True Then
                'Obteniendo el sub JSON con la lista de los datos
                Dim FData As JObject = DirectCast(f("data"), JObject)
                ' Clears the earlier result first. Adding a second table named "Historico" to the
                ' same DataSet would raise a duplicate-name error.
                DatosHistorial.Reset()
                ' If transaction_list is missing, ToString is called on Nothing and the outer
                ' Catch message is shown.
                Dim jsondata As String = FData("transaction_list").ToString
                ' Newtonsoft builds the columns and their types from the JSON objects in the list.
                Dim Tabla As DataTable = JsonConvert.DeserializeObject(Of DataTable)(jsondata)
                Tabla.TableName = "Historico"
                DatosHistorial.Tables.Add(Tabla)
                Grd_movimientos.DataSource = DatosHistorial.Tables(0)
                Call FormatearGrid(Me.Grd_movimientos)
                ' With an empty list the expected columns may not exist, so column formatting is
                ' skipped.
                If Grd_movimientos.RowCount > 0 Then
                    Call DarFormato()
                End If
            Else
                ' On a non-200 code or missing data, DatosHistorial is left untouched, so the grid
                ' keeps the previous rows.
                FrmMensaje_SoloAceptar.Show("No se ha obtenido una respuesta satisfactoria de la API de Sitef." & vbCrLf & "Respuesta: " & f.ToString, "Información del Sistema")
                Exit Sub
            End If
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show("No se ha obtenido una respuesta satisfactoria de la API de Sitef." & vbCrLf & ex.ToString, "Información del Sistema")
        End Try
    End Sub

    ''' <summary>
    ''' Hides every column and then shows six named ones in a fixed order. If any of them is
    ''' missing, the Catch silently leaves the remaining steps unapplied.
    ''' </summary>
    Private Sub DarFormato()
        Try
            For i = 0 To Grd_movimientos.ColumnCount - 1
                Grd_movimientos.Columns(i).Visible = False
            Next

            Grd_movimientos.Columns("trx_date").Visible = True
            Grd_movimientos.Columns("payment_reference").Visible = True
            Grd_movimientos.Columns("sequential_number").Visible = True
            Grd_movimientos.Columns("sender_name").Visible = True
            Grd_movimientos.Columns("destination_bank").Visible = True
            Grd_movimientos.Columns("amount").Visible = True

            Grd_movimientos.Columns("trx_date").HeaderText = "Fecha"
            Grd_movimientos.Columns("payment_reference").HeaderText = "Nro. Referencia"
            Grd_movimientos.Columns("sequential_number").HeaderText = "Nro. Sequencia"
            Grd_movimientos.Columns("sender_name").HeaderText = "Nombre Emisor"
            Grd_movimientos.Columns("destination_bank").HeaderText = "Banco Destinatario"
            Grd_movimientos.Columns("amount").HeaderText = "Monto"

            Grd_movimientos.Columns("trx_date").DisplayIndex = 0
            Grd_movimientos.Columns("payment_reference").DisplayIndex = 1
            Grd_movimientos.Columns("sequential_number").DisplayIndex = 2
            Grd_movimientos.Columns("sender_name").DisplayIndex = 3
            Grd_movimientos.Columns("destination_bank").DisplayIndex = 4
            Grd_movimientos.Columns("amount").DisplayIndex = 5

            Grd_movimientos.Columns("trx_date").Width = 140
            Grd_movimientos.Columns("payment_reference").Width = 100
            Grd_movimientos.Columns("sequential_number").Width = 100
            ' The sender column takes whatever width the fixed-width columns leave.
            Grd_movimientos.Columns("sender_name").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            Grd_movimientos.Columns("destination_bank").Width = 160
            Grd_movimientos.Columns("amount").Width = 100

            Grd_movimientos.Columns("amount").DefaultCellStyle.FormatProvider = USAFormat
            ' Currency with two decimals, using the USAFormat provider. Under a US English
            ' provider, 1234.5 is shown as $1,234.50.
            Grd_movimientos.Columns("amount").DefaultCellStyle.Format = "C2"
            Grd_movimientos.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_Pdf_Click(sender As Object, e As EventArgs) Handles Btn_Pdf.Click
        ' The row check ensures Exportar finds a loaded Tables(0).
        If Grd_movimientos.RowCount > 0 Then
            Call Exportar("PDF")
        Else
            FrmMensaje_SoloAceptar.Show("No existen información para importar. Consulte e intente nuevamente", "Información del Sistema")
            Exit Sub
        End If
    End Sub

    Private Sub Btn_Excel_Click(sender As Object, e As EventArgs) Handles Btn_Excel.Click
        If Grd_movimientos.RowCount > 0 Then
            Call Exportar("EXCEL")
        Else
            FrmMensaje_SoloAceptar.Show("No existen información para importar. Consulte e intente nuevamente", "Información del Sistema")
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Every row counts as an approved query, and the change-return counters stay at zero. For
    ''' amounts 10.00 and 25.50, the movements and approved count are both 2 and the query total is
    ''' 35.50.
    ''' </summary>
    Private Sub Exportar(Tipo As String)
        If FrmMensaje_AceptarCancelar.Show("¿Seguro que desea exportar el reporte en formato " + Tipo + "?", "Información del Sistema", "Aceptar", "Cancelar") = DialogResult.OK Then
            Data_Reporte = Nothing
            Globales.Reporte = "MOVIMIENTOS_ZELLE_SITEF"

            Dim _Movimientos As Integer = 0
            Dim _ConsultasAprobadas As Integer = 0
            Dim _VueltosAprobados As Integer = 0
            Dim _MontoConsultas As Decimal = 0.00
            Dim _MontoVueltos As Decimal = 0.00
            _Movimientos = DatosHistorial.Tables(0).Rows.Count

            For i = 0 To DatosHistorial.Tables(0).Rows.Count - 1
                _ConsultasAprobadas += 1
                ' The amount cell is an Object converted implicitly to Decimal, so a null or
                ' non-numeric value ends the export with an exception.
                _MontoConsultas += DatosHistorial.Tables(0).Rows(i)("amount")
            Next

            ' All report inputs, including the dataset, totals and export type, are placed in
            ' globals before the launcher is called.
            Data_Reporte = DatosHistorial
            stf.TotalMovimientos = _Movimientos
            stf.ConsultasAprobadas = _ConsultasAprobadas
            stf.VueltosAprobados = _VueltosAprobados
            stf.MontoConsultas = _MontoConsultas
            stf.MontoVueltos = _MontoVueltos
            stf.TipoExportacion = Tipo

            ReportsLaunch.ImprimirSinMostrar(Reporte)
        End If
    End Sub

    Private Sub Frm_ReporteZelleSitef_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                ' Shortcuts go through PerformClick, so they get the same row checks and
                ' confirmation as the buttons.
                Btn_consultar.PerformClick()
            Case Keys.F3
                Btn_Pdf.PerformClick()
            Case Keys.F4
                Btn_Excel.PerformClick()
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
        End Select
    End Sub

#End Region

#Region "Botones"
    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        ' The form is disposed right after closing, so it cannot be shown again.
        Me.Close()
        Me.Dispose()
    End Sub
#End Region
End Class
