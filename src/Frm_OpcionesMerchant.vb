''' <summary>
''' Screen for merchant card-terminal operations: voiding a transaction, reprinting the last
''' approved or processed voucher, pre-close, close, last-close report, and opening the cards
''' dialog. Every terminal button builds a one-entry parameter dictionary whose "accion" value names
''' the operation and passes it to ms.metodo. It then reads the returned JObject the same way: if
''' the response has a "mensajeRespuesta" key, it shows that message and prints any voucher named in
''' it; otherwise it reports that the merchant could not be reached. Function keys F1 to F7 call
''' PerformClick on the buttons, so keyboard and mouse run the same handlers. Only the void is gated
''' by a permission check, which can hand off to an authorization dialog through the shared
''' Autorizado flag.
''' </summary>
Public Class Frm_OpcionesMerchant
    ''' <summary>
    ''' Keys follow the button order F1 to F7. PerformClick raises Click only when the button can be
    ''' selected, so a disabled button (for example the void button after Load) ignores its key as
    ''' well.
    ''' </summary>
    Private Sub Frm_Opciones_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F1
                btn_anular.PerformClick()
            Case Keys.F2
                btn_voucherAprobado.PerformClick()
            Case Keys.F3
                btn_voucherProcesado.PerformClick()
            Case Keys.F4
                btn_precierre.PerformClick()
            Case Keys.F5
                btn_cierre.PerformClick()
            Case Keys.F6
                btn_ultimoCierre.PerformClick()
            Case Keys.F7
                Btn_OpcionesCards.PerformClick()
        End Select
    End Sub
    Private Sub Frm_OpcionesMerchant_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Shortcut setup is delegated to the shared UI helper, with ConfigPOS deciding whether
        ' shortcuts are shown.
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)

        ' When G_SysClose is set, only the void is blocked; reprints, pre-close and close stay
        ' available.
        If G_SysClose Then
            btn_anular.Enabled = False
        End If
    End Sub
    Private Sub Btn_OpcionesCards_Click(sender As Object, e As EventArgs) Handles Btn_OpcionesCards.Click
        ' If the cards form has not been created, it opens modally and centred, and this handler
        ' blocks until it closes. Otherwise the existing instance is only raised.
        If Not Frm_Cards.Created Then
            Frm_Cards.StartPosition = FormStartPosition.CenterScreen
            Frm_Cards.ShowDialog()
        Else
            Frm_Cards.BringToFront()
        End If
    End Sub
    Private Sub btn_anular_Click(sender As Object, e As EventArgs) Handles btn_anular.Click
        ' Asks the web service whether the current user holds the FRONT void permission; a True
        ' result skips authorization entirely.
        Dim perm = Ws.HasAccessFRONT(Usuario, "FRONT_AnularTransaccionMerchant")

        If perm = False Then
            ' Autorizado is cleared before any dialog so that an approval left over from an
            ' earlier operation cannot let this void through.
            Autorizado = False
            If Not Frm_Autorizacion.Created Then
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "ANULAR MERCHANT"
                Frm_Autorizacion.lbl_Permiso.Text = "ANULAR TRANSACCION"
                ' ShowDialog blocks here, so the TopMost assignment below runs only after the
                ' authorization dialog has closed.
                Frm_Autorizacion.ShowDialog()
                Frm_Autorizacion.TopMost = True
            Else
                ' In this branch the existing dialog is raised but not shown modally, so execution
                ' goes straight on to the Autorizado check below.
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.Caso = "ANULAR MERCHANT"
                Frm_Autorizacion.lbl_Permiso.Text = "ANULAR TRANSACCION"
                Frm_Autorizacion.TopMost = True
            End If

            ' Autorizado is read as the authorization result. If it is still False, the void stops
            ' before the terminal is contacted.
            If Not Autorizado Then
                Exit Sub
            End If
            ' Cleared again after a successful approval, so the next operation has to be
            ' authorized afresh.
            Autorizado = False
        Else
            ' With direct permission, the logged-in user is recorded as the person who authorized
            ' the void.
            NombreAutorizado = Usuario
        End If

        Try
            Dim respuesta As Newtonsoft.Json.Linq.JObject
            Dim parametros As New Dictionary(Of String, Object)
            parametros.Add("accion", "anulacion")
            ' ms.metodo receives only the action name and returns the terminal's reply as a
            ' JObject. If it returns Nothing, ContainsKey throws and the Catch below reports the
            ' error.
            respuesta = ms.metodo(parametros)

            ' Presence of "mensajeRespuesta" is the only test for a usable reply; its wording is
            ' shown as is, whatever the code says.
            If respuesta.ContainsKey("mensajeRespuesta") Then
                Dim CodRespuesta As String = respuesta.Item("codRespuesta")
                Dim mensajeRespuesta As String = respuesta.Item("mensajeRespuesta")
                ' In VB, a Nothing string compares equal to "", so an empty or null voucher name
                ' skips printing below.
                Dim nombreVoucher As String = respuesta.Item("nombreVoucher")

                'tratamiento de respuesta
                FrmMensaje_SoloAceptar.Show(String.Format("Respuesta del merchant: ""{0}""", mensajeRespuesta), "Información del Sistema")
                If nombreVoucher <> "" Then ImprimirVoucher(nombreVoucher, True)
            Else
                ' No message key means nothing is printed, and a generic connection failure is
                ' shown instead.
                FrmMensaje_SoloAceptar.Show("No se ha logrado conectar con el merchant", "Información del Sistema")
            End If

        Catch
            ' Any exception in the request or in reading the reply ends up here, and its
            ' description is shown to the user.
            FrmMensaje_SoloAceptar.Show(Err.Description, "Información del Sistema")
        End Try
    End Sub

    Private Sub btn_voucherAprobado_Click(sender As Object, e As EventArgs) Handles btn_voucherAprobado.Click
        Try
            Dim respuesta As Newtonsoft.Json.Linq.JObject
            Dim parametros As New Dictionary(Of String, Object)
            ' Same request and reply handling as the void, without the permission check; only the
            ' action string differs.
            parametros.Add("accion", "imprimeUltimoVoucher")
            respuesta = ms.metodo(parametros)

            If respuesta.ContainsKey("mensajeRespuesta") Then
                Dim CodRespuesta As String = respuesta.Item("codRespuesta")
                Dim mensajeRespuesta As String = respuesta.Item("mensajeRespuesta")
                Dim nombreVoucher As String = respuesta.Item("nombreVoucher")

                'tratamiento de respuesta
                FrmMensaje_SoloAceptar.Show(String.Format("Respuesta del merchant: ""{0}""", mensajeRespuesta), "Información del Sistema")
                If nombreVoucher <> "" Then ImprimirVoucher(nombreVoucher, True)
            Else
                FrmMensaje_SoloAceptar.Show("No se ha logrado conectar con el merchant", "Información del Sistema")
            End If

        Catch
            FrmMensaje_SoloAceptar.Show(Err.Description, "Información del Sistema")
        End Try
    End Sub

    Private Sub btn_voucherProcesado_Click(sender As Object, e As EventArgs) Handles btn_voucherProcesado.Click
        Try
            Dim respuesta As Newtonsoft.Json.Linq.JObject
            Dim parametros As New Dictionary(Of String, Object)
            ' "imprimeUltimoVoucherP" is the processed-voucher counterpart of the approved-voucher
            ' reprint above. The reply is handled identically.
            parametros.Add("accion", "imprimeUltimoVoucherP")
            respuesta = ms.metodo(parametros)

            If respuesta.ContainsKey("mensajeRespuesta") Then
                Dim CodRespuesta As String = respuesta.Item("codRespuesta")
                Dim mensajeRespuesta As String = respuesta.Item("mensajeRespuesta")
                Dim nombreVoucher As String = respuesta.Item("nombreVoucher")

                'tratamiento de respuesta
                FrmMensaje_SoloAceptar.Show(String.Format("Respuesta del merchant: ""{0}""", mensajeRespuesta), "Información del Sistema")
                If nombreVoucher <> "" Then ImprimirVoucher(nombreVoucher, True)
            Else
                FrmMensaje_SoloAceptar.Show("No se ha logrado conectar con el merchant", "Información del Sistema")
            End If

        Catch
            FrmMensaje_SoloAceptar.Show(Err.Description, "Información del Sistema")
        End Try
    End Sub
    Private Sub btn_precierre_Click(sender As Object, e As EventArgs) Handles btn_precierre.Click
        Try
            Dim respuesta As Newtonsoft.Json.Linq.JObject
            Dim parametros As New Dictionary(Of String, Object)
            ' Pre-close sends "precierre"; any voucher the terminal names in its reply is printed
            ' with the same flag as the other operations.
            parametros.Add("accion", "precierre")
            respuesta = ms.metodo(parametros)

            If respuesta.ContainsKey("mensajeRespuesta") Then
                Dim CodRespuesta As String = respuesta.Item("codRespuesta")
                Dim mensajeRespuesta As String = respuesta.Item("mensajeRespuesta")
                Dim nombreVoucher As String = respuesta.Item("nombreVoucher")
                'tratamiento de respuesta
                FrmMensaje_SoloAceptar.Show(String.Format("Respuesta del merchant: ""{0}""", mensajeRespuesta), "Información del Sistema")
                If nombreVoucher <> "" Then ImprimirVoucher(nombreVoucher, True)
            Else
                FrmMensaje_SoloAceptar.Show("No se ha logrado conectar con el merchant", "Información del Sistema")
            End If

        Catch
            FrmMensaje_SoloAceptar.Show(Err.Description, "Información del Sistema")
        End Try
    End Sub

    Private Sub btn_cierre_Click(sender As Object, e As EventArgs) Handles btn_cierre.Click
        Try
            Dim respuesta As Newtonsoft.Json.Linq.JObject
            Dim parametros As New Dictionary(Of String, Object)
            ' Close sends "cierre" with no confirmation or permission check, so one click or F5
            ' reaches the terminal directly.
            parametros.Add("accion", "cierre")
            respuesta = ms.metodo(parametros)

            If respuesta.ContainsKey("mensajeRespuesta") Then
                Dim CodRespuesta As String = respuesta.Item("codRespuesta")
                Dim mensajeRespuesta As String = respuesta.Item("mensajeRespuesta")
                Dim nombreVoucher As String = respuesta.Item("nombreVoucher")

                'tratamiento de respuesta
                FrmMensaje_SoloAceptar.Show(String.Format("Respuesta del merchant: ""{0}""", mensajeRespuesta), "Información del Sistema")
                If nombreVoucher <> "" Then ImprimirVoucher(nombreVoucher, True)
            Else
                FrmMensaje_SoloAceptar.Show("No se ha logrado conectar con el merchant", "Información del Sistema")
            End If

        Catch
            FrmMensaje_SoloAceptar.Show(Err.Description, "Información del Sistema")
        End Try
    End Sub

    Private Sub btn_ultimoCierre_Click(sender As Object, e As EventArgs) Handles btn_ultimoCierre.Click
        Try
            Dim respuesta As Newtonsoft.Json.Linq.JObject
            Dim parametros As New Dictionary(Of String, Object)
            ' "ultimoCierre" asks the terminal for its last close. As with every other action, an
            ' empty voucher name means only the message is shown.
            parametros.Add("accion", "ultimoCierre")
            respuesta = ms.metodo(parametros)

            If respuesta.ContainsKey("mensajeRespuesta") Then
                Dim CodRespuesta As String = respuesta.Item("codRespuesta")
                Dim mensajeRespuesta As String = respuesta.Item("mensajeRespuesta")
                Dim nombreVoucher As String = respuesta.Item("nombreVoucher")

                'tratamiento de respuesta
                FrmMensaje_SoloAceptar.Show(String.Format("Respuesta del merchant: ""{0}""", mensajeRespuesta), "Información del Sistema")
                If nombreVoucher <> "" Then ImprimirVoucher(nombreVoucher, True)
            Else
                FrmMensaje_SoloAceptar.Show("No se ha logrado conectar con el merchant", "Información del Sistema")
            End If

        Catch
            ' Errors are shown in the same message box as terminal replies, under the same title.
            FrmMensaje_SoloAceptar.Show(Err.Description, "Información del Sistema")
        End Try
    End Sub
End Class
