' A keyboard-driven menu form that starts card-terminal operations and opens related report
' windows. Most buttons build a small dictionary with an "opmenu" value, and sometimes a "doc"
' value, serialize it with Newtonsoft.Json and pass it to a method on stf. The returned JObject is
' then read: a "codigo" key means an error whose "descripcion" is shown, while an approved
' "resultado" with "NrOperac" leads to printing the "Ticket" text and closing the form. The close
' and report buttons first ask Frm_TipoSitef for a choice of 1 or 2, which selects the "opmenu"
' value, and any other answer cancels without calling stf. The void button checks access and the
' shared Autorizado flag before opening its own form, and the remaining buttons only open other
' forms modally.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Public Class Frm_OpcionesSitef

    ''' <summary>
    ''' Maps F1 to F10 onto the buttons and Escape onto closing. PerformClick does nothing for a
    ''' button that cannot be selected, so F1 has no effect once Btn_Anular is disabled in Load.
    ''' </summary>
    Private Sub Frm_Opciones_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F1 : Btn_Anular.PerformClick()
            Case Keys.F2 : Btn_UltimoVoucherProcesado.PerformClick()
            Case Keys.F3 : Btn_UltimosTresVoucher.PerformClick()
            Case Keys.F4 : Btn_PagosElectronicos.PerformClick()
            Case Keys.F5 : Btn_ReporteTotal.PerformClick()
            Case Keys.F6 : Btn_ReporteDetallado.PerformClick()
            Case Keys.F7 : Btn_CierreForzado.PerformClick()
            Case Keys.F8 : Btn_CierrePunto.PerformClick()
            Case Keys.F9 : Btn_ConsultarLote.PerformClick()
            Case Keys.F10 : Btn_HistorialZelle.PerformClick()
            Case Keys.Escape : Me.Close()
        End Select
    End Sub
    ''' <summary>
    ''' Se agrega la estandarización de atajos, marquesinas e imágenes predefinidas para los botones
    ''' </summary>
    Private Sub Frm_OpcionesSitef_Load(sender As Object, e As EventArgs) Handles Me.Load
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)
        ' When the shared G_SysClose flag is set, voiding stays off for this form's lifetime,
        ' since nothing here enables the button again.
        If G_SysClose Then Btn_Anular.Enabled = False
    End Sub

    ''' <summary>
    ''' Voiding needs either the current user's own permission or a True in Autorizado after the
    ''' authorization form; only then is Frm_AnularTransaccionSitef shown.
    ''' </summary>
    Private Sub Btn_Anular_Click(sender As Object, e As EventArgs) Handles Btn_Anular.Click

        ' When the permission is granted, the current Usuario is stored in the shared
        ' NombreAutorizado as the authorizing name.
        Dim EsAutorizado As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_AnularTransaccionMerchant")

        If EsAutorizado Then
            NombreAutorizado = Usuario
        Else
            ' Autorizado is cleared before the authorization form runs, so a True left over from
            ' an earlier authorization cannot let this void through.
            Autorizado = False
            '--------------------------------------------------------------------------------
            If Not Frm_Autorizacion.Created Then
                Frm_Autorizacion.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "ANULAR MERCHANT"
                Frm_Autorizacion.lbl_Permiso.Text = "ANULAR TRANSACCION"
                Frm_Autorizacion.ShowDialog()
                Frm_Autorizacion.TopMost = True
            Else
                Frm_Autorizacion.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.Caso = "ANULAR MERCHANT"
                Frm_Autorizacion.lbl_Permiso.Text = "ANULAR TRANSACCION"
                Frm_Autorizacion.TopMost = True
            End If

            ' Only a True in Autorizado at this point lets the void continue. The flag is then
            ' reset, so the next check starts from False again.
            If Not Autorizado Then Exit Sub
            Autorizado = False
        End If

        ' Opens the default instance modally or, if it already exists, brings it forward. The
        ' report, lot and history buttons below use the same pattern.
        If Not Frm_AnularTransaccionSitef.Created Then
            Frm_AnularTransaccionSitef.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            Frm_AnularTransaccionSitef.ShowDialog()
        Else
            Frm_AnularTransaccionSitef.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Asks for the last processed voucher with opmenu "2" through MetodoTarjeta and prints it on
    ''' approval. Every stf-calling handler below repeats this response check.
    ''' </summary>
    Private Sub Btn_UltimoVoucherProcesado_Click(sender As Object, e As EventArgs) Handles Btn_UltimoVoucherProcesado.Click
        Try
            '-----------------------------------------------------------------------------------------------------
            Dim DatosEnviar As New Dictionary(Of String, Object)
            ' The payload serializes as {"opmenu":"2"}, with no "doc" key for this request.
            DatosEnviar.Add("opmenu", "2")
            '-----------------------------------------------------------------------------------------------------
            'Ejecución de consulta
            Dim jsC As JObject = stf.MetodoTarjeta("menuTransaccion", JsonConvert.SerializeObject(DatosEnviar))
            '-----------------------------------------------------------------------------------------------------
            If Not jsC.ContainsKey("codigo") Then
                ' A reply without a "codigo" key is treated as a non-error reply, but printing
                ' still requires both "resultado" and "NrOperac".
                With jsC
                    ' Both sides are trimmed and upper-cased, so "  transaccion aprobada "
                    ' matches. Any other text, or a reply missing either key, falls to the generic
                    ' message.
                    If .ContainsKey("resultado") AndAlso .ContainsKey("NrOperac") AndAlso .Item("resultado").ToString.Trim.ToUpper = "Transaccion aprobada".ToUpper Then
                        ' Each line feed becomes a CR LF pair before printing, so "A\nB" prints as
                        ' "A\r\nB". If "Ticket" is absent, Item returns Nothing and ToString
                        ' throws, which the Catch below reports.
                        Dim TextoImprimir As String = .Item("Ticket").ToString.Replace(vbLf, vbCrLf)
                        ImprimirVoucherSitef(TextoImprimir)
                        ' The form closes only after a printed success; every failure path leaves
                        ' it open so the operator can retry or pick another option.
                        Me.Close()
                    Else
                        FrmMensaje_SoloAceptar.Show("No se ha obtenido una respuesta satisfactoria de la API de Sitef.", "Información del Sistema")
                    End If
                End With
            Else
                ' An error reply carries its text under "descripcion", which is appended to the
                ' message after a line break.
                Dim DescripcionError As String = jsC.Item("descripcion")
                FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de Sitef.{vbCrLf}Respuesta: {DescripcionError}", "Información del Sistema")
            End If
        Catch ex As Exception
            ' Any exception, including a Nothing reply from stf, is shown with ex.ToString, so the
            ' message holds the full exception text and stack trace.
            FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de Sitef.{vbCrLf}Respuesta: {ex.ToString}", "Información del Sistema")
        End Try
    End Sub
    ''' <summary>
    ''' Same flow as the handler above, but it sends opmenu "16" through
    ''' MetodoUltimosTresComprobantes instead of MetodoTarjeta and still prints a single "Ticket"
    ''' value.
    ''' </summary>
    Private Sub Btn_UltimosTresVoucher_Click(sender As Object, e As EventArgs) Handles Btn_UltimosTresVoucher.Click
        Try
            '-----------------------------------------------------------------------------------------------------
            Dim DatosEnviar As New Dictionary(Of String, Object)
            DatosEnviar.Add("opmenu", "16")
            '-----------------------------------------------------------------------------------------------------
            'Ejecución de consulta
            Dim jsC As JObject = stf.MetodoUltimosTresComprobantes("menuTransaccion", JsonConvert.SerializeObject(DatosEnviar))
            '-----------------------------------------------------------------------------------------------------
            If Not jsC.ContainsKey("codigo") Then
                With jsC
                    If .ContainsKey("resultado") AndAlso .ContainsKey("NrOperac") AndAlso .Item("resultado").ToString.Trim.ToUpper = "Transaccion aprobada".ToUpper Then
                        Dim TextoImprimir As String = .Item("Ticket").ToString.Replace(vbLf, vbCrLf)
                        ImprimirVoucherSitef(TextoImprimir)
                        Me.Close()
                    Else
                        FrmMensaje_SoloAceptar.Show("No se ha obtenido una respuesta satisfactoria de la API de Sitef.", "Información del Sistema")
                    End If
                End With
            Else
                Dim DescripcionError As String = jsC.Item("descripcion")
                FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de Sitef.{vbCrLf}Respuesta: {DescripcionError}", "Información del Sistema")
            End If
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de Sitef.{vbCrLf}Respuesta: {ex.ToString}", "Información del Sistema")
        End Try
    End Sub
    ''' <summary>
    ''' Only opens the report form; no stf call or response handling happens here.
    ''' </summary>
    Private Sub Btn_PagosElectronicos_Click(sender As Object, e As EventArgs) Handles Btn_PagosElectronicos.Click
        If Not Frm_ReporteSitef.Created Then
            Frm_ReporteSitef.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            Frm_ReporteSitef.ShowDialog()
        Else
            Frm_ReporteSitef.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Forced close: the Frm_TipoSitef choice picks opmenu "5" or "6", "doc" is fixed to "FORZADO",
    ''' and the raw reply may be logged before it is checked.
    ''' </summary>
    Private Sub Btn_CierreForzado_Click(sender As Object, e As EventArgs) Handles Btn_CierreForzado.Click
        Try
            '-----------------------------------------------------------------------------------------------------
            Dim DatosEnviar As New Dictionary(Of String, Object)
            ' The value returned by Frm_TipoSitef.Show is the only input here. 1 sends "5", 2
            ' sends "6", and anything else returns before any request is sent.
            Select Case Frm_TipoSitef.Show
                Case 1
                    DatosEnviar.Add("opmenu", "5")
                Case 2
                    DatosEnviar.Add("opmenu", "6")
                Case Else
                    Exit Sub
            End Select
            ' With a choice of 2, the payload holds opmenu "6" and doc "FORZADO".
            DatosEnviar.Add("doc", "FORZADO")
            '-----------------------------------------------------------------------------------------------------
            'Ejecución de consulta
            Dim jsC As JObject = stf.MetodoTarjeta("menuTransaccion", JsonConvert.SerializeObject(DatosEnviar))
            ' Logging depends on a config flag and runs before the "codigo" check, so both error
            ' and approved replies are written when the flag is on.
            If Globales.ConfigPOS.GuardarMenesajePasarelaPago Then
                Try
                    ' Formatear y registrar la traza completa del JObject de respuesta en el Event Viewer
                    Dim RespuestaFormateada As String = jsC.ToString()
                    Dim MensajeLog As String = $"Respuesta bruta Sitef Cierre: {vbCrLf}{RespuestaFormateada}"

                    ' Registrar la traza en el Event Viewer
                    Dim SourceName As String = "EVSAZA"
                    ' Creating an event source usually needs administrative rights. Any failure
                    ' here, like any other logging failure, is swallowed by the empty Catch, so
                    ' the reply check and printing still run.
                    If Not EventLog.SourceExists(SourceName) Then
                        EventLog.CreateEventSource(SourceName, "Application")
                    End If
                    ' Entries go under the "EVSAZA" source in the Application log with the
                    ' Information type.
                    EventLog.WriteEntry(SourceName, MensajeLog, EventLogEntryType.Information)
                Catch ex As Exception
                    ' Manejar silenciosamente cualquier error en el registro de la traza
                End Try
            End If
            '-----------------------------------------------------------------------------------------------------
            If Not jsC.ContainsKey("codigo") Then
                With jsC
                    If .ContainsKey("resultado") AndAlso .ContainsKey("NrOperac") AndAlso .Item("resultado").ToString.Trim.ToUpper = "Transaccion aprobada".ToUpper Then
                        Dim TextoImprimir As String = .Item("Ticket").ToString.Replace(vbLf, vbCrLf)
                        ImprimirVoucherSitef(TextoImprimir)
                        Me.Close()
                    Else
                        FrmMensaje_SoloAceptar.Show("No se ha obtenido una respuesta satisfactoria de la API de Sitef.", "Información del Sistema")
                    End If
                End With
            Else
                Dim DescripcionError As String = jsC.Item("descripcion")
                FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de Sitef.{vbCrLf}Respuesta: {DescripcionError}", "Información del Sistema")
            End If
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de Sitef.{vbCrLf}Respuesta: {ex.ToString}", "Información del Sistema")
        End Try
    End Sub
    ''' <summary>
    ''' Regular close: it uses the same opmenu choice as the forced close, but "doc" is an empty
    ''' string and the reply is not logged. The "doc" value is the only field that tells the two
    ''' requests apart.
    ''' </summary>
    Private Sub Btn_CierrePunto_Click(sender As Object, e As EventArgs) Handles Btn_CierrePunto.Click
        Try
            '-----------------------------------------------------------------------------------------------------
            Dim DatosEnviar As New Dictionary(Of String, Object)
            Select Case Frm_TipoSitef.Show
                Case 1
                    DatosEnviar.Add("opmenu", "5")
                Case 2
                    DatosEnviar.Add("opmenu", "6")
                Case Else
                    Exit Sub
            End Select
            DatosEnviar.Add("doc", "")
            '-----------------------------------------------------------------------------------------------------
            'Ejecución de consulta
            Dim jsC As JObject = stf.MetodoTarjeta("menuTransaccion", JsonConvert.SerializeObject(DatosEnviar))
            '-----------------------------------------------------------------------------------------------------
            If Not jsC.ContainsKey("codigo") Then
                With jsC
                    If .ContainsKey("resultado") AndAlso .ContainsKey("NrOperac") AndAlso .Item("resultado").ToString.Trim.ToUpper = "Transaccion aprobada".ToUpper Then
                        Dim TextoImprimir As String = .Item("Ticket").ToString.Replace(vbLf, vbCrLf)
                        ImprimirVoucherSitef(TextoImprimir)
                        Me.Close()
                    Else
                        FrmMensaje_SoloAceptar.Show("No se ha obtenido una respuesta satisfactoria de la API de Sitef.", "Información del Sistema")
                    End If
                End With
            Else
                Dim DescripcionError As String = jsC.Item("descripcion")
                FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de Sitef.{vbCrLf}Respuesta: {DescripcionError}", "Información del Sistema")
            End If
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de Sitef.{vbCrLf}Respuesta: {ex.ToString}", "Información del Sistema")
        End Try
    End Sub
    ''' <summary>
    ''' Totals report: choice 1 sends opmenu "11" and choice 2 sends "12", with "doc" set to
    ''' "totales". An approved reply is printed and the form closes, as for a voucher.
    ''' </summary>
    Private Sub Btn_ReporteTotal_Click(sender As Object, e As EventArgs) Handles Btn_ReporteTotal.Click
        Try
            '-----------------------------------------------------------------------------------------------------
            Dim DatosEnviar As New Dictionary(Of String, Object)
            Select Case Frm_TipoSitef.Show
                Case 1
                    DatosEnviar.Add("opmenu", "11")
                Case 2
                    DatosEnviar.Add("opmenu", "12")
                Case Else
                    Exit Sub
            End Select
            DatosEnviar.Add("doc", "totales")
            '-----------------------------------------------------------------------------------------------------
            'Ejecución de consulta
            Dim jsC As JObject = stf.MetodoTarjeta("menuTransaccion", JsonConvert.SerializeObject(DatosEnviar))
            '-----------------------------------------------------------------------------------------------------
            If Not jsC.ContainsKey("codigo") Then
                With jsC
                    If .ContainsKey("resultado") AndAlso .ContainsKey("NrOperac") AndAlso .Item("resultado").ToString.Trim.ToUpper = "Transaccion aprobada".ToUpper Then
                        Dim TextoImprimir As String = .Item("Ticket").ToString.Replace(vbLf, vbCrLf)
                        ImprimirVoucherSitef(TextoImprimir)
                        Me.Close()
                    Else
                        FrmMensaje_SoloAceptar.Show("No se ha obtenido una respuesta satisfactoria de la API de Sitef.", "Información del Sistema")
                    End If
                End With
            Else
                Dim DescripcionError As String = jsC.Item("descripcion")
                FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de Sitef.{vbCrLf}Respuesta: {DescripcionError}", "Información del Sistema")
            End If
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de Sitef.{vbCrLf}Respuesta: {ex.ToString}", "Información del Sistema")
        End Try
    End Sub
    ''' <summary>
    ''' Detailed report: it sends the same opmenu pair as the totals handler, and "detallado" in
    ''' "doc" is the only difference between the two requests.
    ''' </summary>
    Private Sub Btn_ReporteDetallado_Click(sender As Object, e As EventArgs) Handles Btn_ReporteDetallado.Click
        Try
            '-----------------------------------------------------------------------------------------------------
            Dim DatosEnviar As New Dictionary(Of String, Object)
            Select Case Frm_TipoSitef.Show
                Case 1
                    DatosEnviar.Add("opmenu", "11")
                Case 2
                    DatosEnviar.Add("opmenu", "12")
                Case Else
                    Exit Sub
            End Select
            DatosEnviar.Add("doc", "detallado")
            '-----------------------------------------------------------------------------------------------------
            'Ejecución de consulta
            Dim jsC As JObject = stf.MetodoTarjeta("menuTransaccion", JsonConvert.SerializeObject(DatosEnviar))
            '-----------------------------------------------------------------------------------------------------
            If Not jsC.ContainsKey("codigo") Then
                With jsC
                    If .ContainsKey("resultado") AndAlso .ContainsKey("NrOperac") AndAlso .Item("resultado").ToString.Trim.ToUpper = "Transaccion aprobada".ToUpper Then
                        Dim TextoImprimir As String = .Item("Ticket").ToString.Replace(vbLf, vbCrLf)
                        ImprimirVoucherSitef(TextoImprimir)
                        Me.Close()
                    Else
                        FrmMensaje_SoloAceptar.Show("No se ha obtenido una respuesta satisfactoria de la API de Sitef.", "Información del Sistema")
                    End If
                End With
            Else
                Dim DescripcionError As String = jsC.Item("descripcion")
                FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de Sitef.{vbCrLf}Respuesta: {DescripcionError}", "Información del Sistema")
            End If
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de Sitef.{vbCrLf}Respuesta: {ex.ToString}", "Información del Sistema")
        End Try
    End Sub
    ''' <summary>
    ''' Only opens the lot query form modally, or brings an existing instance forward.
    ''' </summary>
    Private Sub Btn_ConsultarLote_Click(sender As Object, e As EventArgs) Handles Btn_ConsultarLote.Click
        If Not Frm_ConsultaLoteSitef.Created Then
            Frm_ConsultaLoteSitef.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            Frm_ConsultaLoteSitef.ShowDialog()
        Else
            Frm_ConsultaLoteSitef.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' Opens the history report form the same way; F10 reaches it through the KeyDown mapping.
    ''' </summary>
    Private Sub Btn_HistorialZelle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_HistorialZelle.Click
        If Not Frm_ReporteZelleSitef.Created Then
            Frm_ReporteZelleSitef.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            Frm_ReporteZelleSitef.ShowDialog()
        Else
            Frm_ReporteZelleSitef.BringToFront()
        End If
    End Sub
End Class
