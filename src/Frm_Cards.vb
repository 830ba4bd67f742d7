' Lets a cashier run two prepaid-card operations against the merchant service, a balance query and
' a PIN maintenance, from buttons or the F1 and F2 keys. Both handlers build a parameter
' dictionary that differs only in the "accion" value and one extra field, and pass it to
' Globales.ms.metodo_cards. The returned JObject decides the outcome. A "mensajeRespuesta" key
' means the merchant answered, so its message is shown and any named voucher is printed; otherwise
' a connection failure is reported.
Imports Newtonsoft.Json.Linq

Public Class Frm_Cards

    ''' <summary>
    ''' F1 and F2 go through PerformClick, so the keyboard and the mouse share the same click
    ''' handlers; other keys are ignored.
    ''' </summary>
    Private Sub Frm_Cards_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F1
                btn_consultarSaldoCards.PerformClick()
            Case Keys.F2
                btn_MantPINCards.PerformClick()
        End Select
    End Sub

    Private Sub Frm_Cards_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)
    End Sub

    Private Sub btn_consultarSaldoCards_Click(sender As Object, e As EventArgs) Handles btn_consultarSaldoCards.Click
        Try
            Dim jsonParamms As New Dictionary(Of String, Object)
            jsonParamms.Add("accion", "consultaDeCardsPrepago")
            jsonParamms.Add("cedula", "V12345678")
            jsonParamms.Add("numeroTarjeta", "989901000012345678")

            Dim jsonResult As JObject = Globales.ms.metodo_cards(jsonParamms)

            ' The presence of the key, not its value, separates a merchant reply from a failed
            ' connection.
            If jsonResult.ContainsKey("mensajeRespuesta") Then
                Dim codRespuesta As String = jsonResult("codRespuesta")
                Dim mensajeRespuesta As String = jsonResult("mensajeRespuesta")
                Dim VoucherMontlet As String = jsonResult("nombreVoucher")
                FrmMensaje_SoloAceptar.Show($"Respuesta del merchant: ""{mensajeRespuesta}""", "Información del Sistema")
                ' A missing "nombreVoucher" key yields Nothing, which VB compares as equal to "",
                ' so no voucher is printed in that case either.
                If VoucherMontlet <> "" Then
                    Call Globales.ImprimirVoucher(VoucherMontlet, False)
                End If
            Else
                FrmMensaje_SoloAceptar.Show("No se ha logrado conectar con el merchant", "Información del Sistema")
                Exit Sub
            End If
        Catch
            FrmMensaje_SoloAceptar.Show(Err.Description, "Información del Sistema")
        End Try
    End Sub

    Private Sub btn_MantPINCards_Click(sender As Object, e As EventArgs) Handles btn_MantPINCards.Click
        Try

            Dim jsonParamms As New Dictionary(Of String, Object)
            jsonParamms.Add("accion", "mantenimientoPINTVirtual")
            jsonParamms.Add("cedula", "V12345678")
            jsonParamms.Add("numeroTarjeta", "989901000012345678")
            ' The expiry date is the only field this action adds beyond those sent by the balance
            ' query.
            jsonParamms.Add("fechaVcmto", "25082030")

            Dim jsonResult As JObject = Globales.ms.metodo_cards(jsonParamms)

            If jsonResult.ContainsKey("mensajeRespuesta") Then
                Dim codRespuesta As String = jsonResult("codRespuesta")
                Dim mensajeRespuesta As String = jsonResult("mensajeRespuesta")
                Dim VoucherMontlet As String = jsonResult("nombreVoucher")
                FrmMensaje_SoloAceptar.Show($"Respuesta del merchant:  ""{mensajeRespuesta}""", "Información del Sistema")
                If VoucherMontlet <> "" Then
                    Call Globales.ImprimirVoucher(VoucherMontlet, False)
                End If
            Else
                FrmMensaje_SoloAceptar.Show("No se ha logrado conectar con el merchant", "Información del Sistema")
                Exit Sub
            End If
        Catch
            FrmMensaje_SoloAceptar.Show(Err.Description, "Información del Sistema")
        End Try
    End Sub
End Class
