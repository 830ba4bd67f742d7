' Lets a cashier confirm a bolívar mobile payment against the payment gateway and, once it is
' confirmed, hands the amount, reference, bank and payer data back to the payment screen that
' opened this form. Before showing the form, the caller sets Caso ("1" invoicing, "2" credit, "3"
' advance top-up), NumDocumento and DatosCliente. Load takes the amount from the matching caller
' form and fills the payer fields from the first customer row. Processing validates the inputs,
' sends a search request with the branch and till credentials, can log the raw reply, prints
' vouchers, fills the caller's fields and clicks its add button, then closes. A second action asks
' the gateway for a QR code for the selected receiving bank and shows it in a separate form.
Imports System.Text.RegularExpressions
Imports KLK_ComponentesVisuales.UI
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Public Class Frm_PagoMovilSitef
    ''' <summary>
    ''' Chooses which caller form is read at load and written back on success. Any value other than
    ''' "1", "2" or "3" leaves the amount and payer fields empty and writes nothing back.
    ''' </summary>
    Public Caso As String = ""
    ''' <summary>
    ''' Sent to the gateway as invoicenumber in the search request.
    ''' </summary>
    Public NumDocumento As String = ""
    ''' <summary>
    ''' Load reads RifCliente and Telefono from Tables(0).Rows(0) for cases 1 to 3, so in those
    ''' cases this must hold at least one row.
    ''' </summary>
    Public DatosCliente As New DataSet
    ''' <summary>
    ''' Amount captured once at load. The QR request uses it for every case except "3", so later
    ''' edits to Txt_monto do not change the QR amount in those cases.
    ''' </summary>
    Dim MontoRestante As Decimal = 0
    Dim NumReferencia As String = ""
    ''' <summary>
    ''' Set on success to the destination_bank_id of the first returned transaction. It is public so
    ''' the caller can read it after this form closes.
    ''' </summary>
    Public BancoAdquiriente As String = ""
    ''' <summary>
    ''' Holds the filtered bank rows bound to Cbo_BancoDestinatario. The QR action also searches it
    ''' by Codigo to find the bank's TlfPagoMovil.
    ''' </summary>
    Dim DTBancosAdquirientes As New DataTable
    Private Sub Frm_PagoMovilSitef_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)
        Dim ds_BancoEmisor As New DataSet
        ds_BancoEmisor = Ws.GetBancoAll()
        Cbo_BancoEmisor.DataSource = ds_BancoEmisor.Tables(0)
        Cbo_BancoEmisor.DisplayMember = Trim(ds_BancoEmisor.Tables(0).Columns("NombreBanco").ColumnName.ToString())
        Cbo_BancoEmisor.ValueMember = Trim(ds_BancoEmisor.Tables(0).Columns("CodigoBanco").ColumnName.ToString())
        Cbo_BancoEmisor.SelectedIndex = -1
        Dim ds_BancosMerchant As New DataSet
        ds_BancosMerchant = Ws.GetBancosMerchantSelectAll()
        ' Keeps only the rows whose Moneda is "BS" in any letter case and whose AquirienteSitef
        ' flag is true. CopyToDataTable throws InvalidOperationException when no row passes, so
        ' loading needs at least one such bank.
        DTBancosAdquirientes = ds_BancosMerchant.Tables(0).AsEnumerable().Where(Function(b) b.Field(Of String)("Moneda").ToUpper = "BS" And b.Field(Of Boolean)("AquirienteSitef")).CopyToDataTable
        Cbo_BancoDestinatario.DataSource = DTBancosAdquirientes
        Cbo_BancoDestinatario.DisplayMember = Trim(DTBancosAdquirientes.Columns("Nombre").ColumnName.ToString())
        Cbo_BancoDestinatario.ValueMember = Trim(DTBancosAdquirientes.Columns("Codigo").ColumnName.ToString())
        ' Preselects the first receiving bank, unlike the issuing bank, which starts with no
        ' selection so the cashier must pick one.
        Cbo_BancoDestinatario.SelectedIndex = 0
        Dt_fecha.Value = Date.Today
        ' The three cases differ only in the caller form that supplies the amount: Frm_Pago,
        ' Frm_PagoCred or Frm_CargarAnticipo.
        Select Case Caso
            Case "1"
                'Facturacion
                MontoRestante = CDec(Frm_Pago.Txt_Monto.Text)
                Txt_monto.Text = Frm_Pago.Txt_Monto.Text
                ' Keeps digits only. For example, a RifCliente of "V-12345678" gives "12345678"
                ' here, and the next line selects "V" as the prefix.
                Txt_cedula.Text = Regex.Replace(DatosCliente.Tables(0).Rows(0).Item("RifCliente").ToString(), "[^0-9]", "")
                ' Substring(0, 1) throws on an empty RifCliente. If the first character is not one
                ' of the combo's items, the selection stays unchanged.
                Cbo_Prefijo.SelectedItem = DatosCliente.Tables(0).Rows(0).Item("RifCliente").ToString.Substring(0, 1)
                ' A null phone leaves the field empty, so the cashier must type it before the
                ' required-phone check in processing will pass.
                If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("Telefono")) Then
                    Txt_telefono.Text = ""
                Else
                    Txt_telefono.Text = Regex.Replace(DatosCliente.Tables(0).Rows(0).Item("Telefono"), "[^0-9]", "")
                End If
            Case "2"
                'Credito
                MontoRestante = CDec(Frm_PagoCred.Txt_Monto.Text)
                Txt_monto.Text = Frm_PagoCred.Txt_Monto.Text
                Txt_cedula.Text = Regex.Replace(DatosCliente.Tables(0).Rows(0).Item("RifCliente").ToString(), "[^0-9]", "")
                Cbo_Prefijo.SelectedItem = DatosCliente.Tables(0).Rows(0).Item("RifCliente").ToString.Substring(0, 1)
                If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("Telefono")) Then
                    Txt_telefono.Text = ""
                Else
                    Txt_telefono.Text = Regex.Replace(DatosCliente.Tables(0).Rows(0).Item("Telefono"), "[^0-9]", "")
                End If
            Case "3"
                'Recargar Anticipo
                MontoRestante = CDec(Frm_CargarAnticipo.Txt_MontoBs.Text)
                Txt_monto.Text = Frm_CargarAnticipo.Txt_MontoBs.Text
                Txt_cedula.Text = Regex.Replace(DatosCliente.Tables(0).Rows(0).Item("RifCliente").ToString(), "[^0-9]", "")
                Cbo_Prefijo.SelectedItem = DatosCliente.Tables(0).Rows(0).Item("RifCliente").ToString.Substring(0, 1)
                If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("Telefono")) Then
                    Txt_telefono.Text = ""
                Else
                    Txt_telefono.Text = Regex.Replace(DatosCliente.Tables(0).Rows(0).Item("Telefono"), "[^0-9]", "")
                End If
        End Select

        Cbo_BancoEmisor.Focus()
        ' Opens the issuing-bank list straight away, so the first Enter in its KeyDown handler
        ' closes it and moves on to the ID field.
        Cbo_BancoEmisor.DroppedDown = True
    End Sub
    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
    End Sub
    Private Sub Btn_procesar_Click(sender As Object, e As EventArgs) Handles Btn_procesar.Click
        Try
            ' Checks run in a fixed order, and the first failure shows a message and stops. No
            ' request is sent until every check passes.
            If Cbo_BancoEmisor.SelectedIndex < 0 Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar un banco emisor", "Información del Sistema")
                Exit Sub
            End If
            If Cbo_Prefijo.SelectedIndex < 0 Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar un prefijo", "Información del Sistema")
                Exit Sub
            End If
            If String.IsNullOrWhiteSpace(Txt_cedula.Text.Trim) Then
                FrmMensaje_SoloAceptar.Show("Debe ingresar el número de cedula/rif", "Información del Sistema")
                Exit Sub
            End If
            If String.IsNullOrWhiteSpace(Txt_telefono.Text.Trim) Then
                FrmMensaje_SoloAceptar.Show("Debe indicar el telefono", "Información del Sistema")
                Exit Sub
            End If
            ' The phone is accepted if either of the two IsValidPhoneNumber checks passes.
            If Not (IsValidPhoneNumber(Trim(Txt_telefono.Text), "3") Or IsValidPhoneNumber(Trim(Txt_telefono.Text), "7")) Then
                FrmMensaje_SoloAceptar.Show("Formato de Telefono no valido", "Información del sistema")
                Txt_telefono.Focus()
                Exit Sub
            End If
            If String.IsNullOrWhiteSpace(Txt_monto.Text.Trim) Then
                FrmMensaje_SoloAceptar.Show("Debe indicar el monto", "Información del Sistema")
                Exit Sub
            End If
            ' CDec throws on text that is not numeric. The outer Catch then reports the exception
            ' message instead of this validation message.
            If Not CDec(Txt_monto.Text) > 0 Then
                FrmMensaje_SoloAceptar.Show("Debe indicar un monto valido", "Información del Sistema")
                Exit Sub
            End If
            If String.IsNullOrWhiteSpace(Txt_referencia.Text.Trim) Then
                FrmMensaje_SoloAceptar.Show("Debe indicar la referencia", "Información del Sistema")
                Exit Sub
            End If
            ' The reference is required to have at least six characters after trimming. The
            ' KeyDown filter on Txt_referencia restricts what can be typed.
            If Txt_referencia.Text.Trim.Length < 6 Then
                FrmMensaje_SoloAceptar.Show("El número de transacción del pago móvil debe contener minimo 6 digitos.", "Información del sistema")
                Txt_referencia.Focus()
                Exit Sub
            End If
            If Cbo_BancoDestinatario.SelectedIndex < 0 Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar un banco destinatario", "Información del Sistema")
                Exit Sub
            End If
            Dim objWhatsapp As New Whatsapp
            Dim TelefonoDestinatarioFinal As String
            ' The gateway receives the phone in NormalizarTelefono's format, while the caller form
            ' later gets the raw Txt_telefono text.
            TelefonoDestinatarioFinal = objWhatsapp.NormalizarTelefono(Txt_telefono.Text)
            Dim BancoEmisorCodigo As String = CStr(Cbo_BancoEmisor.SelectedValue)
            ' Numeric codes go through CInt and back to String, which drops leading zeros: "0102"
            ' becomes "102". Values that cannot convert keep their original text because the
            ' exception is ignored.
            Try
                BancoEmisorCodigo = CInt(Cbo_BancoEmisor.SelectedValue)
            Catch ex As Exception

            End Try
            Dim Banco As String = CStr(Cbo_BancoDestinatario.SelectedValue)
            Try
                Banco = CInt(Cbo_BancoDestinatario.SelectedValue)
            Catch ex As Exception

            End Try

            Dim parameters As New Dictionary(Of String, Object)
            parameters.Add("username", Globales.stf.UsuarioSitef)
            parameters.Add("token", Globales.stf.TokenEncriptadoSitef)
            parameters.Add("idbranch", Globales.stf.CodigoSucursalSitef)
            parameters.Add("codestall", Globales.stf.CodigoCajaSitef)
            ' Turns the amount into a plain dot-decimal string. Under a culture that groups with
            ' "." and uses "," as the decimal mark, 1234.5 formats as "1.234,50", becomes
            ' "1234,50", and then "1234.50".
            parameters.Add("amount", FormatNumber(CDec(Txt_monto.Text), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(".", "").Replace(",", "."))
            parameters.Add("paymentreference", Txt_referencia.Text)
            parameters.Add("debitphone", TelefonoDestinatarioFinal)
            parameters.Add("origenbank", BancoEmisorCodigo)
            parameters.Add("invoicenumber", NumDocumento)
            parameters.Add("receivingbank", Banco)
            parameters.Add("trxdate", Dt_fecha.Value.ToString("yyyy-MM-dd"))
            ' The search request carries the credentials, till, amount, reference, payer phone,
            ' both bank codes, document number and the chosen date as yyyy-MM-dd.
            Dim jsonObject As JObject = Globales.stf.MetodoPagoElectronico("Auth/getBusquedaSitef", JsonConvert.SerializeObject(parameters))
            ' When the setting is on, the raw reply goes to the Windows Application event log. Any
            ' failure here, such as lacking rights to create the source, is swallowed so logging
            ' never stops the payment flow.
            If Globales.ConfigPOS.GuardarMenesajePasarelaPago Then
                Try
                    Dim ResponseString As String = jsonObject.ToString()
                    Dim sSource As String = "EVSAZA"
                    If Not EventLog.SourceExists(sSource) Then EventLog.CreateEventSource(sSource, "Application")
                    EventLog.WriteEntry(sSource, $"Respuesta bruta Sitef Pago Movil: {vbCrLf}{ResponseString}", EventLogEntryType.Information)
                Catch ex As Exception
                End Try
            End If
            ' Success needs data.transaction_list. Otherwise the error_list, the bare data object
            ' or the full reply is reported, and the form stays open for another try.
            If jsonObject.ContainsKey("data") Then
                Dim dataObj As JObject = CType(jsonObject("data"), JObject)
                If dataObj.ContainsKey("transaction_list") Then
                    ' A "marcada" value of "verified" is treated as already used and rejected. Any
                    ' other value, including a missing key, counts as confirmed.
                    If CStr(dataObj("marcada")) <> "verified" Then
                        FrmMensaje_SoloAceptar.Show("Transacción validada satisfactoriamente", "Información del Sistema")
                        Dim ticket = CrearTicket(False, dataObj)
                        ' Read before the voucher dialogs, so BancoAdquiriente is set even if
                        ' printing is declined.
                        BancoAdquiriente = dataObj("transaction_list").First("destination_bank_id").ToString
                        ' "S" prints the original automatically and then offers a copy. "P" asks
                        ' before printing anything. Any other setting prints nothing.
                        Select Case UCase(Globales.stf.ImpresionVoucherSitef)
                            Case "S"
                                Globales.ImprimirVoucherSitef(ticket)
                                If FrmMensaje_AceptarCancelar.Show("¿Desea imprimir una copia del comprobante?", "Información del Sistema", "Aceptar", "Cancelar") = DialogResult.OK Then
                                    ticket = CrearTicket(True, dataObj)
                                    Globales.ImprimirVoucherSitef(ticket)
                                End If
                            Case "P"
                                If FrmMensaje_AceptarCancelar.Show("¿Desea imprimir el comprobante?", "Información del Sistema", "Aceptar", "Cancelar") = DialogResult.OK Then
                                    Globales.ImprimirVoucherSitef(ticket)
                                    If FrmMensaje_AceptarCancelar.Show("¿Desea imprimir una copia del comprobante?", "Información del Sistema", "Aceptar", "Cancelar") = DialogResult.OK Then
                                        ticket = CrearTicket(True, dataObj)
                                        Globales.ImprimirVoucherSitef(ticket)
                                    End If
                                End If
                        End Select
                        ' Writes the confirmed data into the same caller form that supplied the
                        ' amount at load. Clicking its Btn_Agregar lets that form record the
                        ' payment through its own logic.
                        Select Case Caso
                            Case "1"
                                'Facturacion
                                Frm_Pago.Txt_Monto.Text = Txt_monto.Text
                                Frm_Pago.Txt_NroTransaccion.Text = Txt_referencia.Text
                                Frm_Pago.Lbl_Banco.Text = Cbo_BancoDestinatario.Text
                                Frm_Pago.TelefonoTrasnferencia = Txt_telefono.Text
                                Frm_Pago.RifTrasnferencia = String.Format("{0}-{1}", Cbo_Prefijo.Text, Txt_cedula.Text)
                                Frm_Pago.Btn_Agregar.PerformClick()
                            Case "2"
                                'Credito
                                Frm_PagoCred.Txt_Monto.Text = Txt_monto.Text
                                Frm_PagoCred.Txt_NroTransaccion.Text = Txt_referencia.Text
                                Frm_PagoCred.Lbl_Banco.Text = Cbo_BancoDestinatario.Text
                                Frm_PagoCred.TelefonoTrasnferencia = Txt_telefono.Text
                                Frm_PagoCred.RifTrasnferencia = String.Format("{0}-{1}", Cbo_Prefijo.Text, Txt_cedula.Text)
                                Frm_PagoCred.Btn_Agregar.PerformClick()
                            Case "3"
                                Frm_CargarAnticipo.Txt_MontoBs.Text = Txt_monto.Text
                                ' Derives the dollar amount from the configured rate. For example,
                                ' 3650 bolívars at a rate of 36.5 gives 100; a digit count of -1
                                ' uses the regional default number of decimals.
                                Frm_CargarAnticipo.Txt_MontoUsd.Text = FormatNumber(CDec(Txt_monto.Text) / Globales.ConfigPOS.TasaCambio.TasaUsd, -1, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                                Frm_CargarAnticipo.Txt_NroTransaccion.Text = Txt_referencia.Text
                                Frm_CargarAnticipo.Lbl_Banco.Text = Cbo_BancoDestinatario.Text
                                Frm_CargarAnticipo.TelefonoTrasnferencia = Txt_telefono.Text
                                Frm_CargarAnticipo.RifTrasnferencia = String.Format("{0}-{1}", Cbo_Prefijo.Text, Txt_cedula.Text)
                                Frm_CargarAnticipo.Btn_Agregar.PerformClick()
                        End Select
                        ' The form closes only on this success path. Every rejection exits and
                        ' leaves it open.
                        Me.Close()
                    Else
                        Dim mensaje As String = "El pago ha sido verificado previamente"
                        FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de Sitef.{vbCrLf}Respuesta: {mensaje}", "Información del Sistema")
                        Exit Sub
                    End If
                ElseIf dataObj.ContainsKey("error_list") Then ' Si la clave 'error_list' está presente
                    Dim mensaje As String = $"ErrorCode:{dataObj("error_list").First("error_code")}{vbCrLf}{dataObj("error_list").First("description")}"
                    FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de Sitef.{vbCrLf}Respuesta: {mensaje}", "Información del Sistema")
                    Exit Sub
                Else ' Si ninguna de las claves está presente
                    FrmMensaje_SoloAceptar.Show("No se ha obtenido una respuesta satisfactoria de la API de Sitef.", "Información del Sistema")
                    Exit Sub
                End If
            Else
                ' Without a data key, the whole reply is shown so the cashier sees what the
                ' gateway returned.
                FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de Sitef.{vbCrLf}Respuesta: {jsonObject.ToString()}", "Información del Sistema")
                Exit Sub
            End If

        Catch ex As Exception
            ' Covers conversion, request and parsing failures in one place, showing only the
            ' exception message.
            FrmMensaje_SoloAceptar.Show($"Error obtenido una respuesta: {ex.Message}", "Información del Sistema")
        End Try
    End Sub
    ''' <summary>
    ''' Builds the voucher text from the first transaction_list entry: date, payment method, origin
    ''' phone, reference and amount. The copy adds only a "COPIA" line under the header.
    ''' </summary>
    Private Function CrearTicket(Copia As Boolean, data As JObject) As String
        Dim texto As String = ""
        If Copia Then
            texto = $"{vbCrLf}        SITEF DE VENEZUELA, C.A{vbCrLf}                COPIA{vbCrLf}        Fecha: {data("transaction_list").First("trx_date")}{vbCrLf}                    Pago Móvil({data("transaction_list").First("payment_method")})   {vbCrLf}        Telef: {data("transaction_list").First("origin_mobile_number")}{vbCrLf}        Nro.Referencia: {data("transaction_list").First("payment_reference")} {vbCrLf}        Monto Bs: {data("transaction_list").First("amount")}{vbCrLf}                    Aprobado{vbCrLf}{vbCrLf}                        (SITEF){vbCrLf}        "
        Else
            texto = $"{vbCrLf}        SITEF DE VENEZUELA, C.A{vbCrLf}        Fecha: {data("transaction_list").First("trx_date")}{vbCrLf}                    Pago Móvil({data("transaction_list").First("payment_method")})   {vbCrLf}        Telef: {data("transaction_list").First("origin_mobile_number")}{vbCrLf}        Nro.Referencia: {data("transaction_list").First("payment_reference")} {vbCrLf}        Monto Bs: {data("transaction_list").First("amount")}{vbCrLf}                    Aprobado{vbCrLf}{vbCrLf}                        (SITEF){vbCrLf}        "
        End If
        Return texto
    End Function
    ''' <summary>
    ''' F2 processes the payment, F12 requests the QR code and Escape closes the form, each by
    ''' clicking the matching button.
    ''' </summary>
    Private Sub Frm_PagoMovilSitef_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F2 'Procesar
                Btn_procesar.PerformClick()
            Case Keys.F12 'Generar Qr
                Btn_GenerarQR.PerformClick()
            Case Keys.Escape 'escape Salir de la venta
                Btn_Cancelar.PerformClick()
        End Select
    End Sub

    ''' <summary>
    ''' Enter moves focus along a fixed chain: issuing bank, ID, phone, amount, reference, receiving
    ''' bank. e.Handled stops the key from reaching the text box.
    ''' </summary>
    Private Sub Txt_monto_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_monto.KeyDown
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_referencia.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Disposing here releases the form as it closes, so a later use starts from a new instance
    ''' with reset fields.
    ''' </summary>
    Private Sub Frm_PagoMovilSitef_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        MyBase.Dispose()
    End Sub

    Private Sub Txt_monto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_monto.KeyPress
        ' Keypress filtering for the amount is delegated to DecimalPointComa, and key-down
        ' filtering to SoloNum.
        DecimalPointComa(sender, e)
    End Sub

    Private Sub Txt_telefono_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_telefono.KeyDown
        SoloNumEntero(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_monto.Focus()
        End If
    End Sub
    Private Sub Txt_cedula_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_cedula.KeyDown
        SoloNumEntero(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_telefono.Focus()
        End If
    End Sub
    Private Sub Txt_referencia_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_referencia.KeyDown
        SoloNumEntero(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Cbo_BancoDestinatario.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter toggles the list: it opens a closed list, and on a second press closes it and moves to
    ''' the ID field. SuppressKeyPress stops the key from reaching the combo.
    ''' </summary>
    Private Sub Cbo_BancoEmisor_KeyDown(sender As Object, e As KeyEventArgs) Handles Cbo_BancoEmisor.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            If Not Cbo_BancoEmisor.DroppedDown Then
                Cbo_BancoEmisor.DroppedDown = True
            Else
                Cbo_BancoEmisor.DroppedDown = False
                Txt_cedula.Focus()
            End If
        End If
    End Sub

    Private Sub Btn_GenerarQR_Click(sender As Object, e As EventArgs) Handles Btn_GenerarQR.Click
        ' Any exception in this handler, including a receiving bank with no matching row, ends it
        ' silently with no message.
        Try
            If Cbo_BancoDestinatario.SelectedIndex < 0 Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar un banco destinatario", "Información del Sistema")
                Exit Sub
            End If
            Dim objWhatsapp As New Whatsapp
            Dim Banco As String = CStr(Cbo_BancoDestinatario.SelectedValue)
            Try
                ' The same conversion as in processing, so "0102" is sent as "102".
                Banco = CInt(Cbo_BancoDestinatario.SelectedValue)
            Catch ex As Exception

            End Try


            Dim BancoSeleccionado As String = ""
            ' Looks up the configured mobile-payment phone of the selected receiving bank. An
            ' empty value stops the request with a message.
            BancoSeleccionado = CStr(DTBancosAdquirientes.AsEnumerable().Where(Function(b) b.Field(Of String)("Codigo") = CStr(Cbo_BancoDestinatario.SelectedValue)).FirstOrDefault().Item("TlfPagoMovil"))
            If String.IsNullOrWhiteSpace(BancoSeleccionado) Then
                FrmMensaje_SoloAceptar.Show("No se ha configurado un número de telefono para este banco", "Información del Sistema")
                Exit Sub
            End If
            Dim TelefonoDestinatarioFinal As String
            TelefonoDestinatarioFinal = objWhatsapp.NormalizarTelefono(BancoSeleccionado)
            Dim parameters As New Dictionary(Of String, Object)
            parameters.Add("username", Globales.stf.UsuarioSitef)
            parameters.Add("token", Globales.stf.TokenEncriptadoSitef)
            parameters.Add("idbranch", Globales.stf.CodigoSucursalSitef)
            parameters.Add("codestall", Globales.stf.CodigoCajaSitef)
            parameters.Add("receivingbank", Banco)
            parameters.Add("destinationmobilenumber", TelefonoDestinatarioFinal)
            ' Case "3" uses the amount currently typed. The other cases use the amount captured at
            ' load.
            Select Case Caso
                Case "3"
                    parameters.Add("amount", FormatNumber(CDec(Txt_monto.Text), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(".", "").Replace(",", "."))
                Case Else
                    parameters.Add("amount", FormatNumber(MontoRestante, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(".", "").Replace(",", "."))
            End Select
            ' Asks the gateway for a QR code for the receiving bank and phone. Unlike processing,
            ' this request sends no payer data and no reference.
            Dim jsonObject As JObject = Globales.stf.MetodoPagoElectronico("Auth/getQrSitef", JsonConvert.SerializeObject(parameters))
            If jsonObject.ContainsKey("data") Then
                Dim dataObj As JObject = CType(jsonObject("data"), JObject)
                If dataObj.ContainsKey("transaction_c2p_response") Then
                    ' Shows the QR form the first time. When it already exists, it is brought
                    ' forward and CargarImagen reloads it with the new value from
                    ' trx_internal_status.
                    If Not Frm_QrPagoMovil.Created Then
                        Frm_QrPagoMovil.TopMost = True
                        Frm_QrPagoMovil.UrlImagen = dataObj("transaction_c2p_response")("trx_internal_status").ToString
                        Frm_QrPagoMovil.Show()
                    Else

                        Frm_QrPagoMovil.BringToFront()
                        Frm_QrPagoMovil.TopMost = True
                        Frm_QrPagoMovil.UrlImagen = dataObj("transaction_c2p_response")("trx_internal_status").ToString
                        Frm_QrPagoMovil.CargarImagen(dataObj("transaction_c2p_response")("trx_internal_status").ToString)
                    End If
                ElseIf dataObj.ContainsKey("error_list") Then ' Si la clave 'error_list' está presente
                    Dim mensaje As String = $"ErrorCode:{dataObj("error_list").First("error_code")}{vbCrLf}{dataObj("error_list").First("description")}"
                    FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de Sitef.{vbCrLf}Respuesta: {mensaje}", "Información del Sistema")
                    Exit Sub
                Else ' Si ninguna de las claves está presente
                    FrmMensaje_SoloAceptar.Show("No se ha obtenido una respuesta satisfactoria de la API de Sitef.", "Información del Sistema")
                    Exit Sub
                End If
            Else
                FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de Sitef.{vbCrLf}Respuesta: {jsonObject.ToString()}", "Información del Sistema")
                Exit Sub
            End If

        Catch ex As Exception

        End Try
    End Sub
End Class
