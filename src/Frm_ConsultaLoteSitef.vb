' Looks up a card-payment batch by its number and turns the result into a printable batch report.
' Accepting the form sends the batch number to `stf.MetodoTarjeta` and can optionally write the
' raw reply to the Windows event log. When the reply reports success with an array of
' transactions, the user picks PDF or Excel through `Frm_ExportarSitef`. `ExportarReporte` then
' reshapes the rows into a fixed "Lote" table and hands it, with the export type, to the shared
' report globals before printing "LOTE_SITEF".
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports DevComponents.DotNetBar
Imports System.Data.OleDb
Imports System.Data.Odbc
Public Class Frm_ConsultaLoteSitef
    Private Sub Frm_ConsultaLoteSitef_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)
    End Sub
    Private Sub Frm_Opciones_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the form and F2 acts as the accept button; every other key is ignored
        ' here.
        Select Case e.KeyCode
            Case Keys.Escape
                Me.Close()
                Exit Sub
            Case Keys.F2
                Btn_Aceptar.PerformClick()
                Exit Sub
            Case Else
                Exit Sub
        End Select
    End Sub
    Private Sub Btn_Aceptar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click

        Try
            ' A blank or whitespace-only batch number stops the query before any gateway call is
            ' made.
            If (Trim(Txt_Lote.Text).Length) = 0 Then
                FrmMensaje_SoloAceptar.Show("Debe ingresar un número de lote para realizar la consulta.", "Información del Sistema")
            Else
                Dim campos As New Dictionary(Of String, Object)
                Dim res As JObject
                campos.Add("lote", Trim(Txt_Lote.Text))
                ' The body sent with the "generar_reporte" operation is a one-field JSON object,
                ' for example {"lote":"15"}.
                res = stf.MetodoTarjeta("generar_reporte", JsonConvert.SerializeObject(campos))

                ' Inicio Tag #5
                If ConfigPOS.GuardarMenesajePasarelaPago Then
                    ' Any error while creating the source or writing the entry is discarded, so
                    ' logging can never block the query.
                    Try
                        Dim respJson As String = res.ToString()
                        Dim fuente As String = "EVSAZA"

                        ' Crear la fuente si no existe (si no tienes permisos de administrador, hazlo una vez manualmente)
                        If Not EventLog.SourceExists(fuente) Then
                            EventLog.CreateEventSource(fuente, "Application")
                        End If

                        EventLog.WriteEntry(fuente, $"Respuesta bruta Sitef Consulta: {vbCrLf}{respJson}", EventLogEntryType.Information)
                    Catch ex As Exception

                    End Try
                End If
                ' Fin Tag #5

                If res.ContainsKey("status") Then

                    With res
                        ' Status is compared case-insensitively, and "resultado" must serialize to
                        ' text starting with "[", meaning a JSON array of transactions; anything
                        ' else falls to the error message.
                        If .Item("status").ToString().Trim().ToUpper() = "success".ToUpper() AndAlso .Item("resultado").ToString().StartsWith("[") Then

                            ' Wrapping the array under "datos" makes the DataSet deserializer
                            ' build one table from it, which `ExportarReporte` reads as
                            ' `Tables(0)`.
                            Dim JsonString As String = "{ datos: " + JsonConvert.SerializeObject(.Item("resultado")) + " }"
                            ' An OK result from the export dialog selects PDF; any other result
                            ' selects Excel.
                            If (Frm_ExportarSitef.Show() = DialogResult.OK) Then
                                ExportarReporte("PDF", Newtonsoft.Json.JsonConvert.DeserializeObject(Of DataSet)(JsonString))
                            Else
                                ExportarReporte("EXCEL", Newtonsoft.Json.JsonConvert.DeserializeObject(Of DataSet)(JsonString))
                            End If
                            Me.Close()
                            Me.Dispose()
                        Else

                            Dim mensaje As String = res("resultado")
                            FrmMensaje_SoloAceptar.Show("No se ha obtenido una respuesta satisfactoria de la API de Sitef." & vbCrLf & "Respuesta: " & mensaje, "Información del Sistema")

                        End If

                    End With
                Else
                    FrmMensaje_SoloAceptar.Show("No se ha obtenido una respuesta satisfactoria de la API de Sitef.", "Información del Sistema")
                End If
            End If
        Catch ex As Exception
            ' Any exception in the query path is shown to the user with its full text.
            FrmMensaje_SoloAceptar.Show("No se ha obtenido una respuesta satisfactoria de la API de Sitef." & vbCrLf & "Respuesta: " & ex.ToString(), "Información del Sistema")
        End Try
    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub Txt_Lote_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Txt_Lote.KeyDown
        SoloNumEntero(sender, e)
        If e.KeyCode = Keys.Enter Then
            ' Enter only triggers the query when the trimmed text is numeric and greater than
            ' zero.
            If IsNumeric(Trim(Txt_Lote.Text)) AndAlso CDbl(Trim(Txt_Lote.Text)) > 0 Then
                Me.Btn_Aceptar.PerformClick()
            End If
        End If
    End Sub
    Private Sub ExportarReporte(ByVal Tipo As String, ByVal datos As DataSet)

        'Tipo: 
        'PDF
        'EXCEL

        Dim Rep As DataSet = New DataSet
        Rep.Tables.Add("Lote")
        Rep.Tables(0).Columns.Add("Empresa", GetType(String))
        Rep.Tables(0).Columns.Add("Terminal", GetType(String))
        Rep.Tables(0).Columns.Add("NumLote", GetType(String))
        Rep.Tables(0).Columns.Add("EstatusTransacion", GetType(String))
        Rep.Tables(0).Columns.Add("Plataforma", GetType(String))

        Rep.Tables(0).Columns.Add("Fecha", GetType(Date))
        Rep.Tables(0).Columns.Add("Tarjeta", GetType(String))
        Rep.Tables(0).Columns.Add("Monto", GetType(Decimal))
        Rep.Tables(0).Columns.Add("NumAutorizacion", GetType(String))
        Dim fila As DataRow
        For Each x As DataRow In datos.Tables(0).Rows

            ' Rows with an empty authorization code are left out of the report.
            If x("cod_autoriz") <> "" Then
                fila = Rep.Tables(0).NewRow()

                ' Fields are split by position: `data_trn` as four-digit year, month and day, and
                ' `hora_trn` as hour, minute and second, two digits each.
                Dim fecha As Date = New Date(CInt(Mid(x("data_trn"), 1, 4)), CInt(Mid(x("data_trn"), 5, 2)) _
                , CInt(Mid(x("data_trn"), 7, 2)), CInt(Mid(x("hora_trn"), 1, 2)), CInt(Mid(x("hora_trn"), 3, 2)), CInt(Mid(x("hora_trn"), 5, 2)))

                fila("Empresa") = x("codlojasitef")
                fila("Terminal") = x("idt_terminal")
                fila("NumLote") = x("nlote")
                fila("EstatusTransacion") = x("desc_estadotrn")
                fila("Plataforma") = x("descr_sit")
                fila("Fecha") = fecha
                fila("Tarjeta") = x("documento")
                ' The amount arrives in hundredths, so 12345 becomes 123.45.
                fila("Monto") = CDec(CInt(x("valor_trn")) / 100)
                fila("NumAutorizacion") = x("cod_autoriz")

                Rep.Tables(0).Rows.Add(fila)

            End If
        Next

        'lanzar reporte
        Data_Reporte = Nothing

        Reporte = "LOTE_SITEF"
        ' These totals stay at zero and are still passed to `stf` together with the export type.
        Dim movimi As Integer
        movimi = 0
        Dim aprob As Integer
        aprob = 0
        Dim ventas As Integer
        ventas = 0
        Dim monto3 As Decimal
        Dim monto4 As Decimal
        monto3 = 0
        monto4 = 0
        Data_Reporte = Rep
        stf.TotalMovimientos = movimi
        stf.ConsultasAprobadas = aprob
        stf.VueltosAprobados = ventas
        stf.MontoConsultas = monto3
        stf.MontoVueltos = monto4
        stf.TipoExportacion = Tipo
        ' The batch number is passed through `TelefonoCliente` before the report is printed
        ' without preview.
        ReportsLaunch.TelefonoCliente = Txt_Lote.Text
        ReportsLaunch.ImprimirSinMostrar(Reporte)

    End Sub
End Class
