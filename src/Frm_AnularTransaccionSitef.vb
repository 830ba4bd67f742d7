' Collects a card type, a reference number and an amount, and sends them to the Sitef card gateway
' as a "menuTransaccion" call with menu option 3. The call goes through
' Globales.stf.MetodoTarjeta, and the process button's handler reads the JObject it returns. When
' ConfigPOS.GuardarMenesajePasarelaPago is set, the raw response is first written to the Windows
' Application event log. A response with "codigo" is shown as an error. An approved result prints
' the returned ticket and closes the form. Keyboard handlers route F2, Escape and Enter to the
' same buttons and fields.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports KLK_ComponentesVisuales.UI.UiUtils


Public Class Frm_AnularTransaccionSitef
    Private Sub Frm_AnularTransaccionSitef_Load(sender As Object, e As EventArgs) Handles Me.Load
        ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)
        ' ========= Inicializar Combo de Tipo de Tarjeta  =========
        Dim dtTipoTarjeta As New DataTable()
        ' The Value column ("1" debit, "2" credit) is what goes to the gateway as "tarjeta", and
        ' index 0 makes debit the default.
        dtTipoTarjeta.TableName = "TipoTajeta"
        dtTipoTarjeta.Columns.Add("Value", GetType(String))
        dtTipoTarjeta.Columns.Add("Display", GetType(String))
        dtTipoTarjeta.Rows.Add("1", "Débito")
        dtTipoTarjeta.Rows.Add("2", "Crédito")
        Cbo_TipoTarjeta.DataSource = dtTipoTarjeta
        Cbo_TipoTarjeta.DisplayMember = Trim(dtTipoTarjeta.Columns("Display").ColumnName.ToString)
        Cbo_TipoTarjeta.ValueMember = Trim(dtTipoTarjeta.Columns("Value").ColumnName.ToString)
        Cbo_TipoTarjeta.SelectedIndex = 0
    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
    End Sub

    Private Sub Btn_procesar_Click(sender As Object, e As EventArgs) Handles Btn_procesar.Click
        Try
            If Cbo_TipoTarjeta.SelectedIndex < 0 Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar un tipo de tarjeta", "Información del Sistema")
                Exit Sub
            End If
            If String.IsNullOrWhiteSpace(Txt_Referencia.Text.Trim) Then
                FrmMensaje_SoloAceptar.Show("Debe ingresar el número de referencia", "Información del Sistema")
                Exit Sub
            End If

            If String.IsNullOrWhiteSpace(Txt_monto.Text.Trim) Then
                FrmMensaje_SoloAceptar.Show("Debe indicar el monto", "Información del Sistema")
                Exit Sub
            End If
            ' CDec throws on text it cannot parse, and the outer Catch reports that as an error
            ' message.
            If CDec(Txt_monto.Text) <= 0 Then
                FrmMensaje_SoloAceptar.Show("Debe indicar un monto valido", "Información del Sistema")
                Exit Sub
            End If

            Dim tipoTarjeta As String = Cbo_TipoTarjeta.SelectedValue
            Dim parametros As New Dictionary(Of String, Object)
            parametros.Add("opmenu", "3")
            parametros.Add("tarjeta", tipoTarjeta)
            parametros.Add("doc", Txt_Referencia.Text.Trim)
            ' The amount is sent with a dot as the decimal separator and no grouping. With dot
            ' grouping and comma decimals, 1234.5 formats as "1.234,50", dropping dots gives
            ' "1234,50", and swapping the comma gives "1234.50".
            parametros.Add("monto", FormatNumber(CDec(Txt_monto.Text), 2).Replace(".", "").Replace(",", "."))
            Dim Respuesta As JObject = Globales.stf.MetodoTarjeta("menuTransaccion", JsonConvert.SerializeObject(parametros))

            ' Any failure while logging is swallowed, so a logging problem never stops the
            ' response from being handled.
            If ConfigPOS.GuardarMenesajePasarelaPago Then
                Try
                    Dim RespuestaBruta As String = Respuesta.ToString
                    Dim Origen As String = "EVSAZA"
                    ' The event source is registered under the Application log the first time, and
                    ' later runs reuse it.
                    If Not EventLog.SourceExists(Origen) Then EventLog.CreateEventSource(Origen, "Application")
                    EventLog.WriteEntry(Origen, $"Respuesta bruta Sitef Anular Transaccion: {vbCrLf}{RespuestaBruta}", EventLogEntryType.Information)
                Catch exLog As Exception
                End Try
            End If

            ' The presence of "codigo" alone marks a failure, whatever its value, and its
            ' "descripcion" is shown to the user.
            If Respuesta.ContainsKey("codigo") Then
                Dim Mensaje As String = Respuesta("descripcion")
                FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de Sitef.{vbCrLf}Respuesta: {Mensaje}", "Información del Sistema")
                Exit Sub
            Else
                If Respuesta.ContainsKey("resultado") And Respuesta.ContainsKey("NrOperac") Then
                    ' Both sides are upper-cased and the result is trimmed, so only case and
                    ' surrounding spaces may differ from "Transaccion aprobada".
                    If Respuesta("resultado").ToString.Trim.ToUpper = "Transaccion aprobada".ToUpper Then
                        ' Line feeds become CRLF pairs before printing. If "Ticket" is absent, the
                        ' ToString call throws and the Catch below shows the message.
                        Dim TicketImprimir As String = Respuesta("Ticket").ToString.Replace(vbLf, vbCrLf)
                        ImprimirVoucherSitef(TicketImprimir)
                        Me.Close()
                    Else
                        FrmMensaje_SoloAceptar.Show("No se ha obtenido una respuesta satisfactoria de la API de Sitef.", "Información del Sistema")
                        Exit Sub
                    End If
                Else
                    FrmMensaje_SoloAceptar.Show("No se ha obtenido una respuesta satisfactoria de la API de Sitef.", "Información del Sistema")
                    Exit Sub
                End If
            End If

        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show($"Error obtenido una respuesta: {ex.Message}", "Información del Sistema")
        End Try

    End Sub

    Private Sub Frm_AnularTransaccionSitef_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                ' PerformClick sends F2 and Escape through the button handlers, so the shortcut
                ' runs the same validation as a mouse click.
                Btn_procesar.PerformClick()
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
        End Select
    End Sub

    Private Sub Txt_monto_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_monto.KeyDown
        SoloNum(sender, e)
    End Sub

    Private Sub Frm_AnularTransaccionSitef_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    Private Sub Txt_monto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_monto.KeyPress
        DecimalPointComa(sender, e)
    End Sub

    Private Sub Txt_telefono_KeyDown(sender As Object, e As KeyEventArgs)
        SoloNumEntero(sender, e)
    End Sub

    Private Sub Txt_Referencia_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Referencia.KeyDown

        SoloNumEntero(sender, e)

        ' Enter is marked handled and moves focus straight to the amount field, so the reference
        ' can be typed and confirmed without the mouse.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_monto.Focus()
        End If
    End Sub
End Class
