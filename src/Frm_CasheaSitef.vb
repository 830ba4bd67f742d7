' Windows form that charges part or all of a sale as a financing order through the stf object's
' MetodoPagoElectronico gateway, then passes the confirmed amount back to a payment form. On load,
' Caso decides where the amount due comes from, and the customer id is read from DatosCliente. The
' process button checks the inputs, posts a "crear-orden" request, can trigger a test QR scan, and
' then posts "validar-pago" with the uuid it got back. On success it fills Frm_Pago or
' Frm_PagoCred, again chosen by Caso, and clicks that form's Agregar button. The caller must
' therefore set Caso, NumDocumento and DatosCliente before the form loads.
Imports KLK_ComponentesVisuales.UI
Imports Newtonsoft.Json
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports EVSAZA.Globales
Imports System.Text.RegularExpressions
Imports System.Environment
Imports Newtonsoft.Json.Linq


Public Class Frm_CasheaSitef
    ''' <summary>
    ''' "1" reads the total from Frm_Main and finishes on Frm_Pago, while "2" reads Frm_CobroFactura
    ''' and finishes on Frm_PagoCred. Any other value leaves the inputs empty and MontoRestante at
    ''' 0, so the amount checks reject every positive amount.
    ''' </summary>
    Public Caso As String = ""
    ''' <summary>
    ''' Sent unchanged as invoiceId when the order is created.
    ''' </summary>
    Public NumDocumento As String = ""
    ''' <summary>
    ''' Load reads RifCliente from the first row of the first table, so that row must exist for
    ''' cases "1" and "2".
    ''' </summary>
    Public DatosCliente As DataSet = New DataSet
    ''' <summary>
    ''' Upper limit for the amount typed in. It is set once on load from the caller's USD total,
    ''' after the currency symbol is removed.
    ''' </summary>
    Private MontoRestante As Decimal = 0
    Private NumReferencia As String = ""

    Private Sub Frm_CasheaSitef_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)

        Select Case Caso
            Case "1"
                MontoRestante = RemCurSymbol(Frm_Main.Txt_TotalUSD.Text)
                Txt_Monto.Text = CDec(RemCurSymbol(Frm_Main.Txt_TotalUSD.Text))
                ' Only digits are kept for the id, and its first character becomes the prefix. For
                ' example, "V-12345678" gives Txt_cedula "12345678" and Cbo_Prefijo "V". The
                ' prefix is set only if the combo box lists that letter.
                Txt_cedula.Text = Regex.Replace(DatosCliente.Tables(0).Rows(0)("RifCliente").ToString, "[^0-9]", "")
                Cbo_Prefijo.SelectedItem = DatosCliente.Tables(0).Rows(0)("RifCliente").ToString.Substring(0, 1)
            Case "2"
                MontoRestante = RemCurSymbol(Frm_CobroFactura.Txt_aCobrarUsd.Text)
                Txt_Monto.Text = CDec(RemCurSymbol(Frm_CobroFactura.Txt_aCobrarUsd.Text))
                Txt_cedula.Text = Regex.Replace(DatosCliente.Tables(0).Rows(0)("RifCliente").ToString, "[^0-9]", "")
                Cbo_Prefijo.SelectedItem = DatosCliente.Tables(0).Rows(0)("RifCliente").ToString.Substring(0, 1)
        End Select

    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
    End Sub

    Private Sub Btn_procesar_Click(sender As Object, e As EventArgs) Handles Btn_procesar.Click
        Try

            ' The checks run in order and stop at the first failure, so the amount is parsed only
            ' after it is known to be non-blank. The amount must be above 0 and no more than
            ' MontoRestante.
            If Cbo_Prefijo.SelectedIndex < 0 = True Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar un prefijo", "Información del Sistema")
                Exit Sub
            ElseIf String.IsNullOrWhiteSpace(Txt_cedula.Text.Trim) = True Then
                FrmMensaje_SoloAceptar.Show("Debe ingresar el número de cedula/rif", "Información del Sistema")
                Exit Sub
            ElseIf String.IsNullOrWhiteSpace(Txt_Monto.Text.Trim) = True Then
                FrmMensaje_SoloAceptar.Show("Debe indicar el monto", "Información del Sistema")
                Exit Sub
            ElseIf CDec(Txt_Monto.Text) <= 0 Then
                FrmMensaje_SoloAceptar.Show("Debe indicar un monto valido", "Información del Sistema")
                Exit Sub
            ElseIf CDec(Txt_Monto.Text) > MontoRestante Then
                FrmMensaje_SoloAceptar.Show("El monto no puede ser mayor al restante", "Información del Sistema")
                Exit Sub
            End If

            ' Prefix and id are joined, for example "V12345678". This full form is later stored as
            ' RifTrasnferencia, but the request body strips it back to digits only.
            Dim IdentificationNumberStd As String = $"{Cbo_Prefijo.Text}{Txt_cedula.Text}"
            ' Creation request. The amount goes through FormatNumber and back to Decimal, so it is
            ' rounded to two decimals, and identificationNumber holds digits only.
            Dim DatosOrdenCreada = New Dictionary(Of String, Object) From {
                {"username", stf.UsuarioSitef},
                {"token", stf.TokenEncriptadoSitef},
                {"idBranch", stf.CodigoSucursalSitef},
                {"codeStall", stf.CodigoCajaSitef},
                {"action", "crear-orden"},
                {"posUUID", stf.posUUID},
                {"amount", CDec(FormatNumber(CDec(Txt_Monto.Text), 2))},
                {"invoiceId", NumDocumento},
                {"identificationNumber", Regex.Replace(IdentificationNumberStd.ToString, "[^0-9]", "")}
            }
            Dim RespSitef = stf.MetodoPagoElectronico("Auth/cashea-v2/procesar-completo", JsonConvert.SerializeObject(DatosOrdenCreada))

            ' When enabled, the raw reply is written to the Windows Application event log under
            ' the EVSAZA source, creating the source the first time. Any failure while logging is
            ' caught and ignored, so it does not stop the payment.
            If ConfigPOS.GuardarMenesajePasarelaPago = True Then
                Try
                    Dim MensajeStr As String = RespSitef.ToString()
                    Const EsteEvento As String = "EVSAZA"
                    If Not EventLog.SourceExists(EsteEvento) Then
                        EventLog.CreateEventSource(EsteEvento, "Application")
                    End If
                    EventLog.WriteEntry(EsteEvento, $"Respuesta bruta Sitef Cashea Orden: {vbCrLf}" & MensajeStr, EventLogEntryType.Information)
                Catch exr As Exception

                End Try
            End If

            ' Creation succeeds only when the top-level code is 200, status is "OK" and a data
            ' object is present. The uuid and idNumber from data identify the order in every later
            ' step.
            If RespSitef.ContainsKey("code") AndAlso CInt(RespSitef("code")) = 200 AndAlso CStr(RespSitef("status")) = "OK" AndAlso RespSitef.ContainsKey("data") Then
                Dim DatosJson = CType(RespSitef("data"), JObject)
                Dim uuid = CStr(DatosJson("uuid"))
                Dim idNumber = CStr(DatosJson("idNumber"))
                FrmMensaje_SoloAceptar.Show($"Orden Nro:{idNumber} Creada.{vbCrLf} Por favor escanee el codigo QR", "Información del Sistema")

                'para pruebas

                If stf.ModoPrueba = True Then
                    Dim DatosOrden = New Dictionary(Of String, Object) From {
                        {"username", stf.UsuarioSitef},
                        {"token", stf.TokenEncriptadoSitef},
                        {"idBranch", stf.CodigoSucursalSitef},
                        {"codeStall", stf.CodigoCajaSitef},
                        {"uuid", uuid}
                    }
                    stf.MetodoPagoElectronico("Auth/cashea-v2/scan-qr", JsonConvert.SerializeObject(DatosOrden))
                End If


                ' The validation request carries the order's uuid and the store and terminal
                ' credentials, but no amount.
                Dim DatosOrdenValidada = New Dictionary(Of String, Object) From {
                    {"username", stf.UsuarioSitef},
                    {"token", stf.TokenEncriptadoSitef},
                    {"idBranch", stf.CodigoSucursalSitef},
                    {"codeStall", stf.CodigoCajaSitef},
                    {"action", "validar-pago"},
                    {"uuid", uuid}
                }

                Dim ConfirmSitef = stf.MetodoPagoElectronico("Auth/cashea-v2/procesar-completo", JsonConvert.SerializeObject(DatosOrdenValidada))

                If ConfigPOS.GuardarMenesajePasarelaPago = True Then
                    Try
                        Dim MensajeStr As String = ConfirmSitef.ToString()
                        Const EsteEvento As String = "EVSAZA"
                        If Not EventLog.SourceExists(EsteEvento) Then
                            EventLog.CreateEventSource(EsteEvento, "Application")
                        End If
                        EventLog.WriteEntry(EsteEvento, $"Respuesta bruta Sitef Cashea Confirmacion: {vbCrLf}" & MensajeStr, EventLogEntryType.Information)
                    Catch exr As Exception

                    End Try
                End If

                ' For validation, the success code is read inside data, whereas for creation it
                ' was read at the top level of the reply.
                If ConfirmSitef.ContainsKey("data") Then

                    Dim RtaSitef = CType(ConfirmSitef("data"), JObject)

                    If RtaSitef.ContainsKey("code") AndAlso CInt(RtaSitef("code")) = 200 Then

                        FrmMensaje_SoloAceptar.Show("Orden validada satisfactoriamente", "Información del Sistema")

                        Dim MontoKlk = "0"
                        Dim MontoCashea = "0"

                        ' Both amounts are read as text from transaction_c2p_response, with every
                        ' "." removed before CDec converts them.
                        MontoKlk = RtaSitef("transaction_c2p_response")("financed_amount").ToString.Replace(".", "")
                        MontoCashea = RtaSitef("transaction_c2p_response")("amount").ToString.Replace(".", "")
                        Dim MontoPago = CDec(MontoKlk)
                        Dim MontoInicial = CDec(MontoCashea)

                        ' The down payment is added only when its status is "PAID",
                        ' case-insensitive. For example, financed 80 plus a paid initial of 20
                        ' gives MontoPago 100.
                        If RtaSitef("transaction_c2p_response")("down_payment_status").ToString.ToUpper = "PAID" Then
                            MontoPago += MontoInicial
                        End If

                        Select Case Caso
                            Case "1"
                                ' Bolivar amount at the configured USD rate, rounded to two
                                ' decimals. For example, 100 at a rate of 36.5 gives 3650.00.
                                Dim montoBs = CDec(FormatNumber(MontoPago * ConfigPOS.TasaCambio.TasaUsd, 2))

                                ' MontoPago is capped at the USD still due on Frm_Pago. When it
                                ' covers that whole balance, the Bolivar amount is taken from
                                ' Txt_Restan instead, so the balance closes exactly rather than
                                ' through the rate conversion.
                                If MontoPago > CDec(Frm_Pago.Txt_Usd.Text) Then
                                    MontoPago = CDec(Frm_Pago.Txt_Usd.Text)
                                End If
                                If MontoPago = CDec(Frm_Pago.Txt_Usd.Text) Then
                                    montoBs = Frm_Pago.Txt_Restan.Text
                                End If
                                ' The down-payment flag and amount are stored on the payment form
                                ' before Agregar is clicked. The reference fields get idNumber as
                                ' the transaction number and uuid as the lot.
                                Frm_Pago.CuotaInicialCasheaConfirmada = If(RtaSitef("transaction_c2p_response")("down_payment_status").ToString.ToUpper = "PAID", True, False)
                                Frm_Pago.CuotaInicialMerchant = MontoInicial
                                Frm_Pago.Txt_Monto.Text = montoBs
                                Frm_Pago.Txt_Usd.Text = MontoPago
                                Frm_Pago.Txt_NroTransaccion.Text = idNumber
                                Frm_Pago.Txt_Lote.Text = uuid
                                Frm_Pago.RifTrasnferencia = $"{IdentificationNumberStd}"
                                ' Clicking Agregar makes the payment form add the line from the
                                ' fields set just above, so every field must be filled before this
                                ' call.
                                Frm_Pago.Btn_Agregar.PerformClick()
                            Case "2"
                                ' Same flow as case "1" on the credit payment form, except the
                                ' Bolivar amount is parsed from Txt_Restan and written to
                                ' Txt_Monto formatted to two decimals.
                                Dim montoBs = CDec(FormatNumber(MontoPago * ConfigPOS.TasaCambio.TasaUsd, 2))

                                If MontoPago > CDec(Frm_PagoCred.Txt_Usd.Text) Then
                                    MontoPago = CDec(Frm_PagoCred.Txt_Usd.Text)
                                End If
                                If MontoPago = CDec(Frm_PagoCred.Txt_Usd.Text) Then
                                    montoBs = CDec(Frm_PagoCred.Txt_Restan.Text)
                                End If
                                Frm_PagoCred.CuotaInicialCasheaConfirmada = If(RtaSitef("transaction_c2p_response")("down_payment_status").ToString.ToUpper = "PAID", True, False)
                                Frm_PagoCred.CuotaInicialMerchant = MontoInicial
                                Frm_PagoCred.Txt_Monto.Text = FormatNumber(montoBs, 2)
                                Frm_PagoCred.Txt_Usd.Text = MontoPago
                                Frm_PagoCred.Txt_NroTransaccion.Text = idNumber
                                Frm_PagoCred.Txt_Lote.Text = uuid
                                Frm_PagoCred.RifTrasnferencia = $"{IdentificationNumberStd}"
                                Frm_PagoCred.Btn_Agregar.PerformClick()
                        End Select

                        ' The form closes only after a confirmed and recorded payment. Every error
                        ' path leaves it open so the user can retry.
                        Me.Close()

                    Else
                        ' Validation data lacked code 200. A top-level "ERROR" status shows the
                        ' gateway's message directly, and any other status shows it under a
                        ' confirmation-error heading.
                        If ConfirmSitef.ContainsKey("status") AndAlso CStr(ConfirmSitef("status")) = "ERROR" Then
                            FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de Sitef.{vbCrLf}Respuesta: {RtaSitef("message")}", "Información del Sistema")
                            Exit Sub
                        End If
                        Dim MsgeError As String = $"Error confirmando Orden en Cashea{vbCrLf}{CStr(RtaSitef("message"))}"
                        FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de Sitef.{vbCrLf}Respuesta: {MsgeError}", "Información del Sistema")
                        Exit Sub
                    End If
                Else
                    ' The validation reply had no data object, so the whole reply is shown.
                    FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de Sitef.{vbCrLf}Respuesta: {ConfirmSitef.ToString}", "Información del Sistema")
                    Exit Sub
                End If
            Else
                ' Creation failed. When the reply has data and an "ERROR" status, only data's
                ' message is shown, otherwise the whole reply is shown.
                If RespSitef.ContainsKey("data") AndAlso CStr(RespSitef("status")) = "ERROR" Then
                    FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de Sitef.{vbCrLf}Respuesta: {RespSitef("data")("message")}", "Información del Sistema")
                    Exit Sub
                End If
                FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de Sitef.{vbCrLf}Respuesta: {RespSitef.ToString}", "Información del Sistema")
                Exit Sub
            End If
        Catch ex As Exception
            ' This catches every exception from the handler, including failed amount conversions
            ' and missing keys in a reply, and shows its message.
            FrmMensaje_SoloAceptar.Show($"Error obtenido una respuesta: {ex.Message}", "Información del Sistema")
        End Try
    End Sub

    ''' <summary>
    ''' F2 runs the process button and Escape runs the cancel button, so the keyboard follows the
    ''' same checks as the mouse.
    ''' </summary>
    Private Sub Frm_CasheaSitef_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Btn_procesar.PerformClick()
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
        End Select

    End Sub

    ''' <summary>
    ''' Enter is marked as handled and moves focus to the id box after the numeric key check.
    ''' </summary>
    Private Sub Txt_monto_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Monto.KeyDown
        Globales.SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.Txt_cedula.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The instance is disposed as it closes, so a new one is needed for each charge.
    ''' </summary>
    Private Sub Frm_CasheaSitef_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    Private Sub Txt_monto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_Monto.KeyPress
        DecimalPointComa(sender, e)
    End Sub

    Private Sub Txt_telefono_KeyDown(sender As Object, e As KeyEventArgs)
        Globales.SoloNumEntero(sender, e)
    End Sub

    Private Sub Txt_cedula_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_cedula.KeyDown
        Globales.SoloNumEntero(sender, e)
    End Sub

    Private Sub Txt_referencia_KeyDown(sender As Object, e As KeyEventArgs)
        Globales.SoloNumEntero(sender, e)
    End Sub
End Class
