' Lets the cashier send change to a customer as a bank transfer through an external payment API,
' on behalf of one of three calling forms chosen by Caso. On load it fills the issuing and
' receiving bank lists and prefills the amount, ID and account from the calling form and
' DatosCliente. Btn_procesar_Click validates the input, posts a JSON request through
' stf.MetodoPagoElectronico and, on an approved reply, prints receipts according to
' stf.ImpresionVoucherSitef. It then writes the amount and reference back into the calling form
' and clicks that form's Btn_Agregar. The caller must set Caso, NumDocumento and DatosCliente
' before the form loads.
Imports System.Text.RegularExpressions
Imports KLK_ComponentesVisuales.UI
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Public Class Frm_VueltoTransferenciaSitef
    ''' <summary>
    ''' Set by the caller: "3" means Frm_Vueltos, "5" means Frm_Reintegro and "6" means
    ''' Frm_CashBackFidelizacion. Any other value leaves the fields empty and skips the write-back
    ''' on success.
    ''' </summary>
    Public Caso As String = ""
    ''' <summary>
    ''' Sent unchanged as invoiceNumber in the transfer request.
    ''' </summary>
    Public NumDocumento As String = ""
    ''' <summary>
    ''' Load reads RifCliente and Telefono from row 0 of table 0, so that row must exist for cases
    ''' 3, 5 and 6.
    ''' </summary>
    Public DatosCliente As New DataSet
    ''' <summary>
    ''' Upper limit for the amount, in bolivares, checked in Btn_procesar_Click.
    ''' </summary>
    Dim MontoRestante As Decimal = 0
    Dim NumReferencia As String = ""
    ''' <summary>
    ''' Public so the caller can read it after the form closes. It is set to the issuing bank code
    ''' only when a transfer is approved.
    ''' </summary>
    Public BancoAdquiriente As String = ""

    Private Sub Frm_VueltoTransferenciaSitef_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)
        Dim Mds, Mds1 As New DataSet
        Dim dtAdq As DataTable = New DataTable
        Mds = Ws.GetBancosMerchantSelectAll
        ' Keeps only banks whose Moneda is "BS" in any letter case and whose AquirienteSitef flag
        ' is true. CopyToDataTable throws when no row matches, so at least one such bank must
        ' exist.
        Dim Consulta = From fila In Mds.Tables(0)
                       Where fila.Field(Of String)("Moneda").ToUpper() = "BS" And fila.Field(Of Boolean)("AquirienteSitef")
        dtAdq = Consulta.CopyToDataTable()
        Cbo_BancoEmisor.DataSource = dtAdq
        Cbo_BancoEmisor.DisplayMember = Trim(dtAdq.Columns("Nombre").ColumnName.ToString)
        Cbo_BancoEmisor.ValueMember = Trim(dtAdq.Columns("Codigo").ColumnName.ToString)
        ' Preselects the first acquiring bank, while the receiving bank below starts with no
        ' selection so the cashier must choose one.
        Cbo_BancoEmisor.SelectedIndex = 0

        Mds1 = Ws.GetBancoAll
        Cbo_BancoDestinatario.DataSource = Mds1.Tables(0)
        Cbo_BancoDestinatario.DisplayMember = Trim(Mds1.Tables(0).Columns("NombreBanco").ColumnName.ToString)
        Cbo_BancoDestinatario.ValueMember = Trim(Mds1.Tables(0).Columns("CodigoBanco").ColumnName.ToString)
        Cbo_BancoDestinatario.SelectedIndex = -1

        Select Case Caso
            Case "3"
                MontoRestante = Frm_Vueltos.txt_Restan.Text
                Txt_monto.Text = Frm_Vueltos.txt_Restan.Text
                ' Strips every non-digit, so "V-12.345.678" becomes "12345678". The next line
                ' takes the first character, "V", as the prefix.
                Txt_cedula.Text = Regex.Replace(DatosCliente.Tables(0).Rows(0)("RifCliente").ToString(), "[^0-9]", "")
                Cbo_Prefijo.SelectedItem = DatosCliente.Tables(0).Rows(0)("RifCliente").ToString().Substring(0, 1)
                If IsDBNull(DatosCliente.Tables(0).Rows(0)("Telefono")) Then
                    Txt_NumCuenta.Text = ""
                Else
                    Txt_NumCuenta.Text = Regex.Replace(DatosCliente.Tables(0).Rows(0)("Telefono"), "[^0-9]", "")
                End If
                Exit Sub
            Case "5"
                MontoRestante = Frm_Reintegro.txt_Restan.Text
                Txt_monto.Text = Frm_Reintegro.Txt_Monto.Text
                Txt_cedula.Text = Regex.Replace(DatosCliente.Tables(0).Rows(0)("RifCliente").ToString(), "[^0-9]", "")
                Cbo_Prefijo.SelectedItem = DatosCliente.Tables(0).Rows(0)("RifCliente").ToString().Substring(0, 1)
                If IsDBNull(DatosCliente.Tables(0).Rows(0)("Telefono")) Then
                    Txt_NumCuenta.Text = ""
                Else
                    Txt_NumCuenta.Text = Regex.Replace(DatosCliente.Tables(0).Rows(0)("Telefono"), "[^0-9]", "")
                End If
                Exit Sub
            Case "6"
                ' Remaining balance converted from dollars to bolivares, for example (10 - 4) *
                ' 36.5 = 219.00.
                MontoRestante = Math.Round((CDec(Frm_CashBackFidelizacion.Txt_SaldoUSD.Text) - CDec(Frm_CashBackFidelizacion.Txt_TotalUsd.Text)) * ConfigPOS.TasaCambio.TasaUsd, 2) 'Va en bolivares no en dolares
                Txt_monto.Text = Frm_CashBackFidelizacion.Txt_MontoBs.Text
                Txt_cedula.Text = Regex.Replace(DatosCliente.Tables(0).Rows(0)("RifCliente").ToString(), "[^0-9]", "")
                Cbo_Prefijo.SelectedItem = DatosCliente.Tables(0).Rows(0)("RifCliente").ToString().Substring(0, 1)
                If IsDBNull(DatosCliente.Tables(0).Rows(0)("Telefono")) Then
                    Txt_NumCuenta.Text = ""
                Else
                    Txt_NumCuenta.Text = Regex.Replace(DatosCliente.Tables(0).Rows(0)("Telefono"), "[^0-9]", "")
                End If
        End Select
    End Sub

    Private Sub Btn_Cancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
    End Sub

    Private Sub Btn_procesar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_procesar.Click
        Try
            ' Checks run in order and stop at the first failure, so only one message is shown per
            ' click.
            If Cbo_BancoEmisor.SelectedIndex < 0 Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar un banco emisor", "Información del Sistema")
                Exit Sub
            ElseIf Cbo_Prefijo.SelectedIndex < 0 Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar un prefijo", "Información del Sistema")
                Exit Sub
            ElseIf String.IsNullOrWhiteSpace(Txt_cedula.Text.Trim) Then
                FrmMensaje_SoloAceptar.Show("Debe ingresar el número de cedula/rif", "Información del Sistema")
                Exit Sub
            ElseIf String.IsNullOrWhiteSpace(Txt_NumCuenta.Text.Trim) Then
                FrmMensaje_SoloAceptar.Show("Debe indicar el número de cuenta", "Información del Sistema")
                Exit Sub
            ElseIf Trim(Txt_NumCuenta.Text).Length < 20 Then
                FrmMensaje_SoloAceptar.Show("Debe compleatar el número de cuenta", "Información del sistema")
                Txt_NumCuenta.Focus()
                Exit Sub
            ElseIf Cbo_BancoDestinatario.SelectedIndex < 0 Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar un banco destinatario", "Información del Sistema")
                Exit Sub
            ElseIf String.IsNullOrWhiteSpace(Txt_monto.Text.Trim) Then
                FrmMensaje_SoloAceptar.Show("Debe indicar el monto", "Información del Sistema")
                Exit Sub
            ElseIf CDec(Txt_monto.Text) <= 0 Then
                FrmMensaje_SoloAceptar.Show("Debe indicar un monto valido", "Información del Sistema")
                Exit Sub
            ElseIf CDec(Txt_monto.Text) > MontoRestante Then
                FrmMensaje_SoloAceptar.Show("El monto no puede ser mayor al restante", "Información del Sistema")
                Exit Sub
            End If
            Dim ValNumeroCelular As String = Trim(Txt_NumCuenta.Text)
            Dim ValCodigoBanco As String = Cbo_BancoDestinatario.SelectedValue
            ' If the bank code converts to an integer, the string keeps the integer form, so
            ' "0102" is sent as "102". If conversion fails, the original value is kept.
            Try
                ValCodigoBanco = CInt(Cbo_BancoDestinatario.SelectedValue)
            Catch ex As Exception
            End Try
            Dim ValCodigoBancoEmisor As String = Cbo_BancoEmisor.SelectedValue
            Try
                ValCodigoBancoEmisor = CInt(Cbo_BancoEmisor.SelectedValue)
            Catch ex As Exception
            End Try
            Dim oDic As New Dictionary(Of String, Object)
            oDic.Add("username", stf.UsuarioSitef)
            oDic.Add("token", stf.TokenEncriptadoSitef)
            oDic.Add("idbranch", stf.CodigoSucursalSitef)
            oDic.Add("codestall", stf.CodigoCajaSitef)
            ' Relies on a culture that groups thousands with "." and separates decimals with ",":
            ' 1234.5 formats as "1.234,50", then becomes "1234,50", and finally "1234.50".
            oDic.Add("amount", FormatNumber(CDec(Txt_monto.Text), 2).Replace(".", "").Replace(",", "."))
            oDic.Add("destinationmobilenumber", ValNumeroCelular)
            ' The ID sent is the prefix followed by the digits, for example "V12345678".
            oDic.Add("destinationid", Cbo_Prefijo.SelectedItem & Txt_cedula.Text)
            oDic.Add("destinationbank", ValCodigoBanco)
            oDic.Add("invoiceNumber", NumDocumento)
            oDic.Add("issuingbank", ValCodigoBancoEmisor)
            Dim oEntrada As JObject = stf.MetodoPagoElectronico("Auth/setTrfSitef", JsonConvert.SerializeObject(oDic))
            If oEntrada.ContainsKey("data") Then
                Dim odata As JObject = oEntrada("data")
                ' A transfer counts as successful only when
                ' data.transaction_c2p_response.trx_status equals "approved". Every other reply
                ' goes to the error branch.
                If odata.ContainsKey("transaction_c2p_response") AndAlso odata("transaction_c2p_response").Item("trx_status") = "approved" Then
                    'La transacción ha sido exitosa
                    Dim ValMensaje As String = "Transacción realizada satisfactoriamente"
                    FrmMensaje_SoloAceptar.Show(ValMensaje, "Información del Sistema")
                    'Aquí podríamos obtener el número de referencia de la transacción para imprimir el recibo.
                    NumReferencia = odata("transaction_c2p_response").Item("payment_reference")
                    'Imprimir ticket.
                    Dim dt As String = CrearTicket(False, odata)
                    ' Set before any printing prompt, so the value is already in place when the
                    ' caller reads it after close.
                    BancoAdquiriente = ValCodigoBancoEmisor
                    ' "S" prints the original receipt automatically and then offers a copy, and
                    ' "P" asks before printing the original. Any other setting prints nothing.
                    Select Case UCase(stf.ImpresionVoucherSitef)
                        Case "S"
                            ImprimirVoucherSitef(dt)
                            If FrmMensaje_AceptarCancelar.Show("¿Desea imprimir una copia del comprobante?", "Información del Sistema", "Aceptar", "Cancelar") = Windows.Forms.DialogResult.OK Then
                                dt = CrearTicket(True, odata)
                                ImprimirVoucherSitef(dt)
                            End If
                        Case "P"
                            If FrmMensaje_AceptarCancelar.Show("¿Desea imprimir el comprobante?", "Información del Sistema", "Aceptar", "Cancelar") = Windows.Forms.DialogResult.OK Then
                                ImprimirVoucherSitef(dt)
                                If FrmMensaje_AceptarCancelar.Show("¿Desea imprimir una copia del comprobante?", "Información del Sistema", "Aceptar", "Cancelar") = Windows.Forms.DialogResult.OK Then
                                    dt = CrearTicket(True, odata)
                                    ImprimirVoucherSitef(dt)
                                End If
                            End If
                    End Select
                    'Vuelve el Form de Trance a Vuelto y le asigna los mismos valores que en el formulario de traslado
                    Select Case Caso
                        Case "3"
                            Frm_Vueltos.Txt_Monto.Text = Txt_monto.Text
                            Frm_Vueltos.Txt_NroTransaccion.Text = NumReferencia
                            Frm_Vueltos.Btn_PagoMovil.Checked = True
                            Frm_Vueltos.Btn_Agregar.PerformClick()
                        Case "5"
                            Frm_Reintegro.Txt_Monto.Text = Txt_monto.Text
                            Frm_Reintegro.Txt_NroTransaccion.Text = NumReferencia
                            Frm_Reintegro.Btn_PagoMovil.Checked = True
                            Frm_Reintegro.Btn_Agregar.PerformClick()
                        Case "6"
                            Frm_CashBackFidelizacion.Txt_MontoBs.Text = Txt_monto.Text
                            ' Converts the bolivar amount back to dollars at the same rate used on
                            ' load, for example 219 / 36.5 = 6.00.
                            Frm_CashBackFidelizacion.Txt_MontoUsd.Text = Picardecimales((Txt_monto.Text / ConfigPOS.TasaCambio.TasaUsd), 2)
                            Frm_CashBackFidelizacion.Txt_NroTransaccion.Text = NumReferencia
                            Frm_CashBackFidelizacion.Btn_PagoMovil.Checked = True
                            Frm_CashBackFidelizacion.Btn_Agregar.PerformClick()
                    End Select
                    ' Closes only after success. Failures leave the form open so the cashier can
                    ' correct the data and retry.
                    Me.Close()
                Else
                    Dim sMensaje As String = ""
                    If odata.ContainsKey("error_list") Then
                        ' Shows only the first entry of error_list, as its code and description.
                        ' If the list is absent, the message carries an empty detail.
                        sMensaje = String.Format("ErrorCode:{0}{1}{2}", odata("error_list").First.Item("error_code"), vbNewLine, odata("error_list").First.Item("description"))
                    End If
                    FrmMensaje_SoloAceptar.Show(String.Format("No se ha obtenido una respuesta satisfactoria de la API de Sitef.{0}Respuesta: {1}", vbNewLine, sMensaje), "Información del Sistema")
                End If
            Else
                ' With no data key in the reply, the whole raw response is shown instead.
                FrmMensaje_SoloAceptar.Show(String.Format("No se ha obtenido una respuesta satisfactoria de la API de Sitef.{0}Respuesta: {1}", vbNewLine, oEntrada.ToString), "Información del Sistema")
            End If
        Catch er As Exception
            ' Any exception, including a failed CDec on the amount or a missing JSON key, ends
            ' here with its message shown.
            FrmMensaje_SoloAceptar.Show(String.Format("Error obtenido una respuesta: {0}", er.Message), "Información del Sistema")
        End Try
    End Sub

    ''' <summary>
    ''' Builds the plain-text receipt from transaction_c2p_response, using setVueltoSitef as the
    ''' date, payment_reference and amount. The Copia flag only adds a "COPIA" line under the
    ''' header, which shifts the placeholder indexes by one.
    ''' </summary>
    Private Function CrearTicket(Copia As Boolean, data As JObject) As String
        Dim Mensaje As String = ""
        If Copia Then
            Mensaje = String.Format("{0}        SITEF DE VENEZUELA, C.A{1}                COPIA{2}        Fecha: {3}{4}           Vuelto transferencia   {5}        Nro.Referencia: {6} {7}        Monto Bs: {8}{9}                    Aprobado{10}{11}                        (SITEF){12}        ",
                                    vbNewLine, vbNewLine, vbNewLine, data("transaction_c2p_response").Item("setVueltoSitef"), vbNewLine, vbNewLine, data("transaction_c2p_response").Item("payment_reference"), vbNewLine, data("transaction_c2p_response").Item("amount"), vbNewLine, vbNewLine, vbNewLine, vbNewLine)
        Else
            Mensaje = String.Format("{0}        SITEF DE VENEZUELA, C.A{1}        Fecha: {2}{3}           Vuelto transferencia   {4}        Nro.Referencia: {5} {6}        Monto Bs: {7}{8}                    Aprobado{9}{10}                        (SITEF){11}        ",
                                    vbNewLine, vbNewLine, data("transaction_c2p_response").Item("setVueltoSitef"), vbNewLine, vbNewLine, data("transaction_c2p_response").Item("payment_reference"), vbNewLine, data("transaction_c2p_response").Item("amount"), vbNewLine, vbNewLine, vbNewLine, vbNewLine)
        End If
        Return Mensaje
    End Function

    Private Sub Frm_VueltoTransferenciaSitef_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F2 processes the transfer and Escape cancels, both by clicking the matching button so
        ' the same validation runs.
        Select Case e.KeyCode
            Case Keys.F2
                Btn_procesar.PerformClick()
                Exit Select
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
                Exit Select
        End Select
    End Sub
    Private Sub txt_monto_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Txt_monto.KeyDown
        SoloNum(sender, e)
        ' Enter is marked handled so it does nothing else in the amount box.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
        End If
    End Sub
    Private Sub Frm_VueltoTransferenciaSitef_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Disposes the form as it closes, releasing its controls and the values the caller set.
        MyBase.Dispose()
    End Sub

    Private Sub txt_monto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_monto.KeyPress
        DecimalPointComa(sender, e)
    End Sub
    Private Sub Txt_telefono_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_NumCuenta.KeyDown
        SoloNumEntero(sender, e)
    End Sub

    Private Sub Txt_cedula_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_cedula.KeyDown
        SoloNumEntero(sender, e)
    End Sub
End Class
