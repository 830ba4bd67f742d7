' Lets a cashier confirm a bank transfer in bolivars against the electronic payment gateway, then
' pass it to whichever payment form opened this one. Load fills the issuer and receiving-bank
' combos and copies the amount and customer ID from the caller chosen by Caso. Btn_procesar_Click
' checks the input, posts a JSON request through Globales.stf and reads the returned JObject. On
' success it prints vouchers built by CrearTicket, writes the data back into the caller's controls
' and clicks that form's Btn_Agregar. Caso and DatosCliente must be set before the form is shown,
' because Load reads both.
Imports System.Collections.Generic
Imports System.Linq
Imports System.Text.RegularExpressions
Imports KLK_ComponentesVisuales.UI
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Public Class Frm_TranferenciaSitef

    ''' <summary>
    ''' Selects the calling form: "1" is Frm_Pago, "2" is Frm_PagoCred and "3" is
    ''' Frm_CargarAnticipo. Load and the success path both branch on it, so any other value skips
    ''' copying data in and out.
    ''' </summary>
    Public Caso As String = ""
    Public NumDocumento As String = ""
    ''' <summary>
    ''' Load reads RifCliente from row 0 of table 0 for cases 1 to 3, so that row must exist by
    ''' then.
    ''' </summary>
    Public DatosCliente As New DataSet
    Dim MontoRestante As Decimal = 0
    Dim NumReferencia As String = ""
    ''' <summary>
    ''' Filled from destination_bank_id of the first confirmed transaction, so the caller can read
    ''' it after this form closes.
    ''' </summary>
    Public BancoAdquiriente As String = ""
    '************************************************************************************************
    'Configuranao los shortcuts del formulario y carga combo
    '************************************************************************************************
    Private Sub Frm_TranferenciaSitef_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Applies the shared keyboard shortcuts, with their visibility taken from the POS
        ' interface settings.
        UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)

        Dim DsBank As New DataSet
        DsBank = Globales.Ws.GetBancoAll() 'Bancos Emisores
        Cbo_BancoEmisor.DataSource = DsBank.Tables(0)
        Cbo_BancoEmisor.DisplayMember = Trim(DsBank.Tables(0).Columns("NombreBanco").ColumnName.ToString())
        Cbo_BancoEmisor.ValueMember = Trim(DsBank.Tables(0).Columns("CodigoBanco").ColumnName.ToString())
        ' SelectedIndex -1 leaves no issuer selected, so the user must choose one before
        ' processing.
        Cbo_BancoEmisor.SelectedIndex = -1

        Dim DsBankMerchant As New DataSet
        Dim DtBankMerchant As New DataTable
        DsBankMerchant = Globales.Ws.GetBancosMerchantSelectAll()
        ' Keeps only merchant banks whose currency is "BS" and whose acquirer flag is true.
        ' CopyToDataTable throws on an empty sequence, so at least one row must match.
        DtBankMerchant = DsBankMerchant.Tables(0).AsEnumerable().Where(Function(b) b.Field(Of String)("Moneda").ToUpper = "BS" And b.Field(Of Boolean)("AquirienteSitef")).CopyToDataTable
        Cbo_BancoDestinatario.DataSource = DtBankMerchant
        Cbo_BancoDestinatario.DisplayMember = Trim(DtBankMerchant.Columns("Nombre").ColumnName.ToString())
        Cbo_BancoDestinatario.ValueMember = Trim(DtBankMerchant.Columns("Codigo").ColumnName.ToString())
        ' Preselects the first receiving bank, so the check on the destinatario combo passes
        ' unless the user clears it.
        Cbo_BancoDestinatario.SelectedIndex = 0

        Dt_fecha.Value = System.DateTime.Today

        ' Copies the pending amount and the customer's ID from the caller. For a RifCliente such
        ' as "V-12345678", the regex keeps "12345678" and the first character "V" becomes the
        ' prefix.
        Select Case Caso
            Case "1" 'Transferencia
                MontoRestante = CDec(Frm_Pago.Txt_Monto.Text)
                Txt_monto.Text = Frm_Pago.Txt_Monto.Text
                Txt_cedula.Text = Regex.Replace(DatosCliente.Tables(0).Rows(0).Item("RifCliente").ToString(), "[^0-9]", "")
                Cbo_Prefijo.SelectedItem = DatosCliente.Tables(0).Rows(0).Item("RifCliente").ToString().Substring(0, 1)
            Case "2" 'Credito
                MontoRestante = CDec(Frm_PagoCred.Txt_Monto.Text)
                Txt_monto.Text = Frm_PagoCred.Txt_Monto.Text
                Txt_cedula.Text = Regex.Replace(DatosCliente.Tables(0).Rows(0).Item("RifCliente").ToString(), "[^0-9]", "")
                Cbo_Prefijo.SelectedItem = DatosCliente.Tables(0).Rows(0).Item("RifCliente").ToString().Substring(0, 1)
            Case "3" 'Carga de Anticipo Bolivares
                MontoRestante = CDec(Frm_CargarAnticipo.Txt_MontoBs.Text)
                Txt_monto.Text = Frm_CargarAnticipo.Txt_MontoBs.Text
                Txt_cedula.Text = Regex.Replace(DatosCliente.Tables(0).Rows(0).Item("RifCliente").ToString(), "[^0-9]", "")
                Cbo_Prefijo.SelectedItem = DatosCliente.Tables(0).Rows(0).Item("RifCliente").ToString().Substring(0, 1)
        End Select
    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
    End Sub

    Private Sub Btn_procesar_Click(sender As Object, e As EventArgs) Handles Btn_procesar.Click
        Try
            ' The checks run in order and stop at the first failure with a message. A non-numeric
            ' amount makes CDec throw, and the outer Catch reports that error.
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

            If String.IsNullOrWhiteSpace(Txt_monto.Text.Trim) Then
                FrmMensaje_SoloAceptar.Show("Debe indicar el monto", "Información del Sistema")
                Exit Sub
            End If

            If Not (CDec(Txt_monto.Text) > 0) Then
                FrmMensaje_SoloAceptar.Show("Debe indicar un monto valido", "Información del Sistema")
                Exit Sub
            End If

            If String.IsNullOrWhiteSpace(Txt_referencia.Text.Trim) Then
                FrmMensaje_SoloAceptar.Show("Debe indicar la referencia", "Información del Sistema")
                Exit Sub
            End If

            ' The reference must be at least 8 characters after trimming. Its KeyDown handler
            ' limits typing to whole numbers.
            If Txt_referencia.Text.Trim.Length < 8 Then
                FrmMensaje_SoloAceptar.Show("El número de transacción del pago móvil debe contener minimo 8 digitos.", "Información del sistema")
                Txt_referencia.Focus()
                Exit Sub
            End If

            If Cbo_BancoDestinatario.SelectedIndex < 0 Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar un banco destinatario", "Información del Sistema")
                Exit Sub
            End If

            ' BankOrigin is inferred as String. If the value converts to Integer, that number is
            ' stored back as text, so "0105" becomes "105". If the conversion fails, the original
            ' string is kept.
            Dim BankOrigin = CType(Cbo_BancoEmisor.SelectedValue, String)

            Try
                BankOrigin = CType(Cbo_BancoEmisor.SelectedValue, Integer)
            Catch ex As Exception
            End Try

            ' Same conversion as the issuer bank, applied to the receiving bank's value.
            Dim BankReceiving = CType(Cbo_BancoDestinatario.SelectedValue, String)
            Try
                BankReceiving = CType(Cbo_BancoDestinatario.SelectedValue, Integer)
            Catch ex As Exception

            End Try

            ' Request body for the gateway: credentials and branch/till codes from Globales.stf,
            ' plus the transfer details entered on the form.
            Dim dataCreate As New Dictionary(Of String, Object)
            dataCreate.Add("username", Globales.stf.UsuarioSitef)
            dataCreate.Add("token", Globales.stf.TokenEncriptadoSitef)
            dataCreate.Add("idbranch", Globales.stf.CodigoSucursalSitef)
            dataCreate.Add("codestall", Globales.stf.CodigoCajaSitef)
            ' Formats the amount with two decimals, removes the "." characters and turns "," into
            ' a decimal point. Under a culture that groups with "." and uses "," for decimals,
            ' 1234.5 becomes "1.234,50", then "1234,50", then "1234.50".
            dataCreate.Add("amount", FormatNumber(CDec(Txt_monto.Text), 2).Replace(".", "").Replace(",", "."))
            dataCreate.Add("paymentreference", Txt_referencia.Text)
            ' Joins the prefix and digits with no separator, as in "V12345678". The callers
            ' instead receive a hyphenated form.
            dataCreate.Add("origendni", String.Format("{0}{1}", Cbo_Prefijo.Text, Txt_cedula.Text))
            dataCreate.Add("origenbank", BankOrigin)
            dataCreate.Add("receivingbank", BankReceiving)
            ' Only the date from the picker is sent, in ISO yyyy-MM-dd form. It defaults to today.
            dataCreate.Add("trxdate", Dt_fecha.Value.ToString("yyyy-MM-dd"))

            Dim resultPost As JObject = Globales.stf.MetodoPagoElectronico("Auth/getTrfSitef", JsonConvert.SerializeObject(dataCreate))

            ' When enabled, writes the raw response to the Windows Application event log. Creating
            ' an event source usually needs administrator rights, so any error here is swallowed
            ' and the payment flow continues.
            If Globales.ConfigPOS.GuardarMenesajePasarelaPago Then
                Try
                    Dim mensajes As String = resultPost.ToString()
                    Dim source As String = "EVSAZA"
                    If Not EventLog.SourceExists(source) Then
                        EventLog.CreateEventSource(source, "Application")
                    End If
                    EventLog.WriteEntry(source, $"Respuesta bruta Sitef Transferencia: {vbCrLf}{mensajes}", EventLogEntryType.Information)
                Catch ex As Exception

                End Try
            End If


            ' A usable reply carries a "data" object holding either "transaction_list" (the
            ' transfer was found) or "error_list". Any other shape shows the whole response text.
            If resultPost.ContainsKey("data") Then

                Dim data As JObject = resultPost("data")
                If data.ContainsKey("transaction_list") Then
                    ' Proceeds only when "marcada" is not "verified". A transfer that is already
                    ' marked verified is rejected with a message, so the same transfer is not
                    ' added twice.
                    If data("marcada") <> "verified" Then
                        FrmMensaje_SoloAceptar.Show("Transacción validada satisfactoriamente", "Información del Sistema")
                        ' Builds the original voucher first. The copy is rebuilt with Copia = True
                        ' only if the user asks for it.
                        Dim VoucherSitef =
                        CrearTicket(False, data)


                        BancoAdquiriente = data("transaction_list").First("destination_bank_id").ToString


                        ' "S" prints the original automatically and offers a copy. "P" asks before
                        ' printing the original and again before the copy. Any other setting
                        ' prints nothing.
                        Select Case UCase(Globales.stf.ImpresionVoucherSitef)
                            Case "S"
                                Globales.ImprimirVoucherSitef(VoucherSitef)
                                If FrmMensaje_AceptarCancelar.Show("¿Desea imprimir una copia del comprobante?", "Información del Sistema", "Aceptar", "Cancelar") = DialogResult.OK Then
                                    VoucherSitef = CrearTicket(True, data)
                                    Globales.ImprimirVoucherSitef(VoucherSitef)
                                End If
                            Case "P"
                                If FrmMensaje_AceptarCancelar.Show("¿Desea imprimir el comprobante?", "Información del Sistema", "Aceptar", "Cancelar") = DialogResult.OK Then
                                    Globales.ImprimirVoucherSitef(VoucherSitef)
                                End If
                                If FrmMensaje_AceptarCancelar.Show("¿Desea imprimir una copia del comprobante?", "Información del Sistema", "Aceptar", "Cancelar") = DialogResult.OK Then
                                    VoucherSitef = CrearTicket(True, data)
                                    Globales.ImprimirVoucherSitef(VoucherSitef)
                                End If
                        End Select
                        ' Writes the amount, reference, bank name and hyphenated ID into the
                        ' caller. Clicking its Btn_Agregar makes the caller record the payment
                        ' with its own logic before this form closes.
                        Select Case Caso
                            Case "1" 'Transferencia
                                Frm_Pago.Txt_Monto.Text = Txt_monto.Text
                                Frm_Pago.Txt_NroTransaccion.Text = Txt_referencia.Text
                                Frm_Pago.Lbl_Banco.Text = Cbo_BancoDestinatario.Text()
                                Frm_Pago.RifTrasnferencia = String.Format("{0}-{1}", Cbo_Prefijo.Text, Txt_cedula.Text)
                                Frm_Pago.Btn_Agregar.PerformClick()
                            Case "2" 'Credito
                                Frm_PagoCred.Txt_Monto.Text = Txt_monto.Text
                                Frm_PagoCred.Txt_NroTransaccion.Text = Txt_referencia.Text
                                Frm_PagoCred.Lbl_Banco.Text = Cbo_BancoDestinatario.Text()
                                Frm_PagoCred.RifTrasnferencia = String.Format("{0}-{1}", Cbo_Prefijo.Text, Txt_cedula.Text)
                                Frm_PagoCred.Btn_Agregar.PerformClick()
                            Case "3" 'Carga de Anticipo Bolivares
                                Frm_CargarAnticipo.Txt_MontoBs.Text = Txt_monto.Text
                                ' The USD amount is the bolivar amount divided by the configured
                                ' USD rate, so 3650 at a rate of 36.5 gives 100. FormatNumber with
                                ' -1 uses the regional default number of decimals.
                                Frm_CargarAnticipo.Txt_MontoUsd.Text = FormatNumber(CDec(CDec(Txt_monto.Text) / Globales.ConfigPOS.TasaCambio.TasaUsd), -1)
                                Frm_CargarAnticipo.Txt_NroTransaccion.Text = Txt_referencia.Text
                                Frm_CargarAnticipo.Lbl_Banco.Text = Cbo_BancoDestinatario.Text()
                                Frm_CargarAnticipo.RifTrasnferencia = String.Format("{0}-{1}", Cbo_Prefijo.Text, Txt_cedula.Text)
                                Frm_CargarAnticipo.Btn_Agregar.PerformClick()
                        End Select
                        Me.Close()
                    Else

                        Dim mensaje As String = "El pago ha sido verificado previamente"

                        FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de Sitef.{vbCrLf}Respuesta: {mensaje}", "Información del Sistema")
                        Exit Sub
                    End If
                Else
                    ' Shows only the code and description of the first entry in error_list.
                    If data.ContainsKey("error_list") Then
                        Dim mensaje As String = $"ErrorCode:{data("error_list").First("error_code")}{vbCrLf}{data("error_list").First("description")}"

                        FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de Sitef.{vbCrLf}Respuesta: {mensaje}", "Información del Sistema")
                        Exit Sub
                    End If
                    FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de Sitef.", "Información del Sistema")
                    Exit Sub
                End If

            Else
                FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de Sitef.{vbCrLf}Respuesta: {resultPost.ToString}", "Información del Sistema")
                Exit Sub
            End If
        Catch ex As Exception

            ' Catches conversion errors and failures from the gateway call or the response
            ' parsing, and shows the exception message instead of closing the form.
            FrmMensaje_SoloAceptar.Show($"Error obtenido una respuesta: {ex.Message}", "Información del Sistema")
        End Try

    End Sub


    ''' <summary>
    ''' Builds the plain-text voucher from the first transaction_list entry (date, reference,
    ''' amount) and the receiving bank's combo text. Copia = True adds a "COPIA" line under the
    ''' header, and the layout is otherwise the same.
    ''' </summary>
    Private Function CrearTicket(ByVal Copia As Boolean, data As JObject) As String
        Dim Ticket = ""
        If Copia Then
            Ticket = $"{vbCrLf}        SITEF DE VENEZUELA, C.A{vbCrLf}" &
                                                $"                COPIA{vbCrLf}" &
                                                $"        Fecha: {data("transaction_list").First("trx_date")}{vbCrLf}" &
                                                $"                    Transferencia   {vbCrLf}" &
                                                $"        Banco: {Cbo_BancoDestinatario.Text}{vbCrLf}" &
                                                $"        Nro.Referencia: {data("transaction_list").First("payment_reference")} {vbCrLf}" &
                                                $"        Monto Bs: {data("transaction_list").First("amount")}{vbCrLf}" &
                                                $"                    Aprobado{vbCrLf}{vbCrLf}" &
                                                $"                        (SITEF){vbCrLf}        "
        Else
            Ticket = $"{vbCrLf}        SITEF DE VENEZUELA, C.A{vbCrLf}" &
                                                $"        Fecha: {data("transaction_list").First("trx_date")}{vbCrLf}" &
                                                $"                    Transferencia   {vbCrLf}" &
                                                $"        Banco: {Cbo_BancoDestinatario.Text}{vbCrLf}" &
                                                $"        Nro.Referencia: {data("transaction_list").First("payment_reference")} {vbCrLf}" &
                                                $"        Monto Bs: {data("transaction_list").First("amount")}{vbCrLf}" &
                                                $"                    Aprobado{vbCrLf}{vbCrLf}" &
                                                $"                        (SITEF){vbCrLf}        "

        End If
        Return Ticket
    End Function

    Private Sub Frm_TranferenciaSitef_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' F2 processes the transfer and Escape cancels, both by clicking the matching button.
        Select Case e.KeyCode
            Case Keys.F2
                Btn_procesar.PerformClick()
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
        End Select
    End Sub

    Private Sub Txt_monto_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_monto.KeyDown
        ' Restricts the amount to numeric keys. Enter is marked handled and moves focus to the ID
        ' field.
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_cedula.Focus()
        End If
    End Sub

    Private Sub Frm_TranferenciaSitef_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Disposes the form as it closes, so each use needs a new instance. Load only runs when
        ' the form is shown again.
        Me.Dispose()
    End Sub

    Private Sub Txt_monto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_monto.KeyPress
        ' Handles how the decimal separator is typed in the amount field.
        DecimalPointComa(sender, e)
    End Sub

    Private Sub Txt_telefono_KeyDown(sender As Object, e As KeyEventArgs)
        SoloNumEntero(sender, e)
    End Sub

    ''' <summary>
    ''' The ID field only accepts whole-number keys, which matches the digits-only value set in
    ''' Load.
    ''' </summary>
    Private Sub Txt_cedula_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_cedula.KeyDown
        SoloNumEntero(sender, e)
    End Sub

    Private Sub Txt_referencia_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_referencia.KeyDown
        ' The reference field only accepts whole-number keys, which supports the minimum-length
        ' check in Btn_procesar_Click.
        SoloNumEntero(sender, e)
    End Sub


End Class
