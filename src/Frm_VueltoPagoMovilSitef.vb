' Sends a mobile-payment change refund through a remote endpoint and reports the approved
' reference back to the form that opened it. The caller sets Caso ("3", "5" or "6"), NumDocumento
' and DatosCliente before the form loads. Load uses Caso to read the remaining limit and a default
' amount from Frm_Vueltos, Frm_Reintegro or Frm_CashBackFidelizacion, and fills the id and phone
' from the first row of DatosCliente. Btn_procesar_Click validates the inputs and posts a JSON
' payload to "Auth/setVueltoSitef". On approval it prints vouchers built by CrearTicket according
' to the print setting, then writes amount and reference into the caller chosen by the same Caso
' and clicks that caller's Btn_Agregar.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports KLK_ComponentesVisuales.UI
Imports System.Timers
Imports System.Net.Mail
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.Web
Public Class Frm_VueltoPagoMovilSitef
    ''' <summary>
    ''' Chooses both the caller that Load reads from and the caller that Btn_procesar_Click writes
    ''' back to; any value other than "3", "5" or "6" skips both.
    ''' </summary>
    Public Caso As String = ""
    Public NumDocumento As String = ""
    Public DatosCliente As New DataSet
    ''' <summary>
    ''' Nothing converts to 0 for a Decimal, so if Load does not set it (an unknown Caso), the
    ''' upper-limit check rejects every amount above zero, and the check before it rejects zero or
    ''' less.
    ''' </summary>
    Dim MontoRestante As Decimal = Nothing
    ''' <summary>
    ''' Filled from payment_reference only after an approved response, then copied into the caller's
    ''' Txt_NroTransaccion.
    ''' </summary>
    Dim NumReferencia As String = ""
    ''' <summary>
    ''' Set to the issuing bank code only on approval, just before the voucher is printed and the
    ''' form closes.
    ''' </summary>
    Public BancoAdquiriente As String = ""

    Private Sub Frm_VueltoPagoMovilSitef_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)
        Dim ds As New DataSet
        Dim dt As New DataTable
        ds = Ws.GetBancosMerchantSelectAll
        ' Keeps only rows whose Moneda is "BS", in any letter case, and whose AquirienteSitef is
        ' true; CopyToDataTable throws when no row matches, and Load has no Catch.
        dt = ds.Tables(0).AsEnumerable.Where(Function(x) x.Field(Of String)("Moneda").ToUpper = "BS" And x.Field(Of Boolean)("AquirienteSitef") = True).CopyToDataTable
        With Cbo_BancoEmisor
            .DataSource = dt
            .DisplayMember = Trim(dt.Columns("Nombre").ColumnName.ToString)
            .ValueMember = Trim(dt.Columns("Codigo").ColumnName.ToString)
            .SelectedIndex = 0
        End With

        Dim ds2 As New DataSet
        ds2 = Ws.GetBancoAll
        With Cbo_BancoDestinatario
            .DataSource = ds2.Tables(0)
            .DisplayMember = Trim(ds2.Tables(0).Columns("NombreBanco").ColumnName.ToString)
            .ValueMember = Trim(ds2.Tables(0).Columns("CodigoBanco").ColumnName.ToString)
            ' -1 leaves the destination bank unselected, so the user must pick one before the
            ' SelectedIndex check in Btn_procesar_Click passes.
            .SelectedIndex = -1
        End With

        Select Case Caso
            Case "3"
                ' The Text is converted implicitly to Decimal under the current culture, and the
                ' same remaining amount becomes the default payout.
                Me.MontoRestante = Frm_Vueltos.txt_Restan.Text
                Me.Txt_monto.Text = Frm_Vueltos.txt_Restan.Text
                ' Strips every non-digit, e.g. "V-12345678" gives "12345678", and the next line
                ' takes the first character "V" as the prefix; an empty RifCliente makes Substring
                ' throw.
                Me.Txt_cedula.Text = Regex.Replace(Me.DatosCliente.Tables(0).Rows(0).Item("RifCliente").ToString(), "[^0-9]", "")
                Me.Cbo_Prefijo.SelectedItem = Me.DatosCliente.Tables(0).Rows(0).Item("RifCliente").ToString().Substring(0, 1)
                ' A DBNull phone leaves the box empty so the user must type one; otherwise only
                ' its digits are kept.
                If (IsDBNull(Me.DatosCliente.Tables(0).Rows(0).Item("Telefono"))) Then
                    Me.Txt_telefono.Text = ""
                Else
                    Me.Txt_telefono.Text = Regex.Replace(Me.DatosCliente.Tables(0).Rows(0).Item("Telefono"), "[^0-9]", "")
                End If


            Case "5"
                ' Unlike case "3", the limit comes from txt_Restan but the default amount comes
                ' from Txt_Monto.
                Me.MontoRestante = Frm_Reintegro.txt_Restan.Text
                Me.Txt_monto.Text = Frm_Reintegro.Txt_Monto.Text
                Me.Txt_cedula.Text = Regex.Replace(Me.DatosCliente.Tables(0).Rows(0).Item("RifCliente").ToString(), "[^0-9]", "")
                Me.Cbo_Prefijo.SelectedItem = Me.DatosCliente.Tables(0).Rows(0).Item("RifCliente").ToString().Substring(0, 1)
                If (IsDBNull(Me.DatosCliente.Tables(0).Rows(0).Item("Telefono"))) Then
                    Me.Txt_telefono.Text = ""
                Else
                    Me.Txt_telefono.Text = Regex.Replace(Me.DatosCliente.Tables(0).Rows(0).Item("Telefono"), "[^0-9]", "")
                End If

            ' Cashback case: the limit is computed in Bs from the USD balance, while the default
            ' amount is taken as already in Bs.
            Case "6"
                ' The limit is (SaldoUSD - TotalUsd) * TasaUsd rounded to 2 places, e.g. (10 - 4)
                ' * 2 = 12.00.
                Me.MontoRestante = Math.Round(((CDec(Frm_CashBackFidelizacion.Txt_SaldoUSD.Text) - CDec(Frm_CashBackFidelizacion.Txt_TotalUsd.Text)) * ConfigPOS.TasaCambio.TasaUsd), 2)
                Me.Txt_monto.Text = Frm_CashBackFidelizacion.Txt_MontoBs.Text
                Me.Txt_cedula.Text = Regex.Replace(Me.DatosCliente.Tables(0).Rows(0).Item("RifCliente").ToString(), "[^0-9]", "")
                Me.Cbo_Prefijo.SelectedItem = Me.DatosCliente.Tables(0).Rows(0).Item("RifCliente").ToString().Substring(0, 1)
                If (IsDBNull(Me.DatosCliente.Tables(0).Rows(0).Item("Telefono"))) Then
                    Me.Txt_telefono.Text = ""
                Else
                    Me.Txt_telefono.Text = Regex.Replace(Me.DatosCliente.Tables(0).Rows(0).Item("Telefono"), "[^0-9]", "")
                End If

        End Select
    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
    End Sub

    Private Sub Btn_procesar_Click(sender As Object, e As EventArgs) Handles Btn_procesar.Click
        Try
            ' Checks run in screen order and stop at the first failure, so only one message shows
            ' per click.
            If Me.Cbo_BancoEmisor.SelectedIndex < 0 Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar un banco emisor", "Información del Sistema")
                Exit Sub
            End If

            If Me.Cbo_Prefijo.SelectedIndex < 0 Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar un prefijo", "Información del Sistema")
                Exit Sub
            End If

            If String.IsNullOrWhiteSpace(Me.Txt_cedula.Text.Trim) Then
                FrmMensaje_SoloAceptar.Show("Debe ingresar el número de cedula/rif", "Información del Sistema")
                Exit Sub
            End If

            If String.IsNullOrWhiteSpace(Me.Txt_telefono.Text.Trim) Then
                FrmMensaje_SoloAceptar.Show("Debe indicar el telefono", "Información del Sistema")
                Exit Sub
            End If
            ' Both checks run because Or does not short-circuit, and the number passes if either
            ' the "3" or the "7" rule accepts it.
            If Not (IsValidPhoneNumber(Trim(Me.Txt_telefono.Text), "3") Or IsValidPhoneNumber(Trim(Me.Txt_telefono.Text), "7")) Then
                FrmMensaje_SoloAceptar.Show("Formato de Telefono no valido", "Información del sistema")
                Me.Txt_telefono.Focus()
                Exit Sub
            End If
            If Me.Cbo_BancoDestinatario.SelectedIndex < 0 Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar un banco destinatario", "Información del Sistema")
                Exit Sub
            End If

            If String.IsNullOrWhiteSpace(Me.Txt_monto.Text.Trim) Then
                FrmMensaje_SoloAceptar.Show("Debe indicar el monto", "Información del Sistema")
                Exit Sub
            End If

            ' CDec throws on text that is not a number, and the outer Catch reports it as an error
            ' message.
            If CDec(Me.Txt_monto.Text) <= 0 Then
                FrmMensaje_SoloAceptar.Show("Debe indicar un monto valido", "Información del Sistema")
                Exit Sub
            End If


            ' e.g. with MontoRestante 12.00, an amount of 12,50 is refused while 12,00 is
            ' accepted.
            If CDec(Me.Txt_monto.Text) > Me.MontoRestante Then
                FrmMensaje_SoloAceptar.Show("El monto no puede ser mayor al restante", "Información del Sistema")
                Exit Sub
            End If

            Dim wp As New Whatsapp
            Dim phone_formatted As String
            ' Validation above uses the raw digits, but the payload carries this normalized form.
            phone_formatted = wp.NormalizarTelefono(Me.Txt_telefono.Text)
            ' Starts from the string value; if CInt succeeds the integer is stored back as text,
            ' so "0102" becomes "102", otherwise the empty Catch keeps the original string.
            Dim destinationbank As String = CStr(Me.Cbo_BancoDestinatario.SelectedValue)

            Try
                destinationbank = CInt(Me.Cbo_BancoDestinatario.SelectedValue)
            Catch ex As Exception

            End Try

            ' Same conversion as the destination bank, e.g. "0105" is sent as "105".
            Dim issuingbank As String = CStr(Me.Cbo_BancoEmisor.SelectedValue)
            Try
                issuingbank = CInt(Me.Cbo_BancoEmisor.SelectedValue)
            Catch ex As Exception

            End Try

            ' The first four entries come from the stf object's settings; the rest come from the
            ' form and from NumDocumento.
            Dim dic As New Dictionary(Of String, Object)
            dic.Add("username", stf.UsuarioSitef)
            dic.Add("token", stf.TokenEncriptadoSitef)
            dic.Add("idbranch", stf.CodigoSucursalSitef)
            dic.Add("codestall", stf.CodigoCajaSitef)
            ' FormatNumber uses the current culture; with "." grouping and "," decimals, 1234.5
            ' becomes "1.234,50", then "1234,50", then "1234.50".
            dic.Add("amount", FormatNumber(CDec(Me.Txt_monto.Text), 2).Replace(".", "").Replace(",", "."))
            dic.Add("destinationmobilenumber", phone_formatted)
            ' Joins the prefix and the digits, e.g. "V" and "12345678" give "V12345678".
            dic.Add("destinationid", Cbo_Prefijo.SelectedItem & Txt_cedula.Text)
            dic.Add("destinationbank", destinationbank)
            dic.Add("invoiceNumber", Me.NumDocumento)
            dic.Add("issuingbank", issuingbank)

            Dim jResponse As JObject = stf.MetodoPagoElectronico("Auth/setVueltoSitef", JsonConvert.SerializeObject(dic))
            If jResponse.ContainsKey("data") Then
                Dim dataResponse As JObject = jResponse("data")
                ' Success requires the transaction_c2p_response object and a trx_status exactly
                ' equal to "approved"; string comparison is case-sensitive.
                If dataResponse.ContainsKey("transaction_c2p_response") AndAlso CStr(dataResponse("transaction_c2p_response")("trx_status")) = "approved" Then
                    FrmMensaje_SoloAceptar.Show("Transacción realizada satisfactoriamente", "Información del Sistema")

                    Me.NumReferencia = CStr(dataResponse("transaction_c2p_response")("payment_reference"))
                    ' The original voucher is built once here, and a copy is rebuilt with Copia
                    ' set to True only when the user asks for it.
                    Dim voucher As String = CrearTicket(False, dataResponse)
                    Me.BancoAdquiriente = CStr(issuingbank)
                    ' UCase lets "s" and "p" match too; any other setting prints nothing but still
                    ' completes the write-back.
                    Select Case UCase(stf.ImpresionVoucherSitef)
                        Case "S" 'Impresion Automatica
                            ImprimirVoucherSitef(voucher)
                            If FrmMensaje_AceptarCancelar.Show("¿Desea imprimir una copia del comprobante?", "Información del Sistema", "Aceptar", "Cancelar") = DialogResult.OK Then
                                voucher = CrearTicket(True, dataResponse)
                                ImprimirVoucherSitef(voucher)
                            End If
                        Case "P" 'Impresion Manual
                            If FrmMensaje_AceptarCancelar.Show("¿Desea imprimir el comprobante?", "Información del Sistema", "Aceptar", "Cancelar") = DialogResult.OK Then
                                ImprimirVoucherSitef(voucher)
                                If FrmMensaje_AceptarCancelar.Show("¿Desea imprimir una copia del comprobante?", "Información del Sistema", "Aceptar", "Cancelar") = DialogResult.OK Then
                                    voucher = CrearTicket(True, dataResponse)
                                    ImprimirVoucherSitef(voucher)
                                End If
                            End If
                    End Select

                    ' Fields are filled before PerformClick so the caller's add logic reads the
                    ' new amount, reference and payment type.
                    Select Case Caso
                        Case "3"
                            Frm_Vueltos.Txt_Monto.Text = Me.Txt_monto.Text
                            Frm_Vueltos.Txt_NroTransaccion.Text = Me.NumReferencia
                            Frm_Vueltos.Btn_PagoMovil.Checked = True
                            Frm_Vueltos.Btn_Agregar.PerformClick()

                        Case "5"
                            Frm_Reintegro.Txt_Monto.Text = Me.Txt_monto.Text
                            Frm_Reintegro.Txt_NroTransaccion.Text = Me.NumReferencia
                            Frm_Reintegro.Btn_PagoMovil.Checked = True
                            Frm_Reintegro.Btn_Agregar.PerformClick()

                        Case "6"
                            Frm_CashBackFidelizacion.Txt_MontoBs.Text = Me.Txt_monto.Text
                            ' The USD figure is the Bs amount divided by TasaUsd, e.g. 12 / 2 = 6,
                            ' passed to Picardecimales with 2 places.
                            Frm_CashBackFidelizacion.Txt_MontoUsd.Text = Picardecimales(CDec(CDbl(Me.Txt_monto.Text) / CDbl(ConfigPOS.TasaCambio.TasaUsd)), 2)
                            Frm_CashBackFidelizacion.Txt_NroTransaccion.Text = Me.NumReferencia
                            Frm_CashBackFidelizacion.Btn_PagoMovil.Checked = True
                            Frm_CashBackFidelizacion.Btn_Agregar.PerformClick()
                    End Select

                    ' The form closes only on the approved path; every failure exits the Sub and
                    ' leaves it open for another try.
                    Me.Close()
                Else
                    Dim errorMSG As String = ""
                    If dataResponse.ContainsKey("error_list") Then
                        ' Only the first entry of error_list is shown; with no error_list the
                        ' message has an empty response part.
                        errorMSG = String.Format("ErrorCode:{0}{1}{2}", dataResponse("error_list").First()("error_code"), vbNewLine, dataResponse("error_list").First()("description"))
                    End If
                    FrmMensaje_SoloAceptar.Show(String.Format("No se ha obtenido una respuesta satisfactoria de la API de Sitef.{0}Respuesta: {1}", vbNewLine, errorMSG), "Información del Sistema")
                    Exit Sub
                End If
            Else
                ' With no data key, the whole raw response is shown.
                FrmMensaje_SoloAceptar.Show(String.Format("No se ha obtenido una respuesta satisfactoria de la API de Sitef.{0}Respuesta: {1}", vbNewLine, jResponse.ToString), "Información del Sistema")
                Exit Sub
            End If
        Catch ex As Exception
            ' Catches conversion, network and response-shape errors alike, shows the message and
            ' leaves the form open.
            FrmMensaje_SoloAceptar.Show(String.Format("Error obtenido una respuesta: {0}", ex.Message), "Información del Sistema")

        End Try
    End Sub

    ''' <summary>
    ''' Builds a fixed-width text voucher from transaction_c2p_response; with Copia the layout adds
    ''' a "COPIA" line, which shifts every later placeholder by one index. Fecha is read from the
    ''' setVueltoSitef key. The caller has already confirmed that the object exists.
    ''' </summary>
    Private Function CrearTicket(Copia As Boolean, data As JObject) As String
        Dim texto As String = ""
        If Copia Then
            texto = String.Format(
                            "{0}        SITEF DE VENEZUELA, C.A{1}                COPIA{2}        Fecha: {3}{4}           Vuelto Pago Móvil({5})   {6}        Nro.Referencia: {7} {8}        Monto Bs: {9}{10}                    Aprobado{11}{12}                        (SITEF){13}        ",
                            vbNewLine,
                            vbNewLine,
                            vbNewLine,
                            data("transaction_c2p_response")("setVueltoSitef"),
                            vbNewLine,
                            data("transaction_c2p_response")("payment_method"),
                            vbNewLine,
                            data("transaction_c2p_response")("payment_reference"),
                            vbNewLine,
                            data("transaction_c2p_response")("amount"),
                            vbNewLine,
                            vbNewLine,
                            vbNewLine,
                            vbNewLine
                            )
        Else
            texto = String.Format(
                            "{0}        SITEF DE VENEZUELA, C.A{1}        Fecha: {2}{3}           Vuelto Pago Móvil({4})   {5}        Nro.Referencia: {6} {7}        Monto Bs: {8}{9}                    Aprobado{10}{11}                        (SITEF){12}        ",
                            vbNewLine,
                            vbNewLine,
                            data("transaction_c2p_response")("setVueltoSitef"),
                            vbNewLine,
                            data("transaction_c2p_response")("payment_method"),
                            vbNewLine,
                            data("transaction_c2p_response")("payment_reference"),
                            vbNewLine,
                            data("transaction_c2p_response")("amount"),
                            vbNewLine,
                            vbNewLine,
                            vbNewLine,
                            vbNewLine
                            )
        End If
        Return texto
    End Function

    ''' <summary>
    ''' F2 and Escape go through PerformClick, so they run the same validation and close logic as
    ''' the buttons.
    ''' </summary>
    Private Sub Frm_VueltoPagoMovilSitef_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Me.Btn_procesar.PerformClick()
            Case Keys.Escape
                Me.Btn_Cancelar.PerformClick()
        End Select
    End Sub

    Private Sub Txt_monto_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_monto.KeyDown
        ' After the numeric filter, Enter is marked handled so it does not act further in the
        ' amount box.
        SoloNum(sender, e)
        If (e.KeyCode = Keys.Enter) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Frm_VueltoPagoMovilSitef_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        MyBase.Dispose()
    End Sub

    Private Sub Txt_monto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_monto.KeyPress
        DecimalPointComa(sender, e)
    End Sub

    Private Sub Txt_telefono_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_telefono.KeyDown
        ' Integer-only input matches the digits-only values that Load writes into the phone and id
        ' boxes.
        SoloNumEntero(sender, e)
    End Sub

    Private Sub Txt_cedula_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_cedula.KeyDown
        SoloNumEntero(sender, e)
    End Sub

End Class
