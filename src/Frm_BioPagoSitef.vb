''' <summary>
''' Collects the payer's ID and an amount for a Biopago payment, sends them as JSON through
''' stf.MetodoTarjeta, and on approval copies the operation number, batch and bank into the calling
''' form that Caso selects, then clicks that form's add button. Callers must set Caso, NumDocumento
''' and DatosCliente before showing the form, because Load reads them to prefill the amount and ID
''' and to record MontoRestante as the cap. The form stays open after any rejection or error so the
''' cashier can retry, and closes only after an approved payment has been handed back.
''' </summary>
Public Class Frm_BioPagoSitef

    ''' <summary>
    ''' "1" targets Frm_Pago, "2" Frm_PagoCred and "3" Frm_CargarAnticipo. Any other value leaves
    ''' the fields empty and MontoRestante at 0, so every positive amount is then refused.
    ''' </summary>
    Public Caso As String = ""
    Public NumDocumento As String = ""
    ''' <summary>
    ''' Load reads the RifCliente column of the first row of the first table, so an empty table
    ''' throws while the form loads.
    ''' </summary>
    Public DatosCliente As New DataSet
    ''' <summary>
    ''' Upper bound for the charge, taken from the caller's amount at load, so the cashier may
    ''' charge less but not more.
    ''' </summary>
    Dim MontoRestante As Decimal = 0
    Dim NumReferencia As String = ""
    Public BancoAdquiriente As String = ""
    Private Sub Frm_BioPagoSitef_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)

        Select Case Caso
            Case "1"
                ' The text converts implicitly to Decimal under the current culture, so
                ' non-numeric caller text throws here.
                MontoRestante = Frm_Pago.Txt_Monto.Text
                Txt_monto.Text = Frm_Pago.Txt_Monto.Text

                ' Every non-digit is stripped and the first character becomes the prefix, e.g.
                ' "V-12345678" gives "12345678" and "V". An empty RifCliente makes Substring
                ' throw.
                Txt_cedula.Text = System.Text.RegularExpressions.Regex.Replace(DatosCliente.Tables(0).Rows(0).Item("RifCliente").ToString(), "[^0-9]", "")
                Cbo_Prefijo.SelectedItem = DatosCliente.Tables(0).Rows(0).Item("RifCliente").ToString.Substring(0, 1)

            Case "2"
                MontoRestante = Frm_PagoCred.Txt_Monto.Text
                Txt_monto.Text = Frm_PagoCred.Txt_Monto.Text

                Txt_cedula.Text = System.Text.RegularExpressions.Regex.Replace(DatosCliente.Tables(0).Rows(0).Item("RifCliente").ToString(), "[^0-9]", "")
                Cbo_Prefijo.SelectedItem = DatosCliente.Tables(0).Rows(0).Item("RifCliente").ToString.Substring(0, 1)
            Case "3"
                MontoRestante = Frm_CargarAnticipo.Txt_MontoBs.Text
                Txt_monto.Text = Frm_CargarAnticipo.Txt_MontoBs.Text

                Txt_cedula.Text = System.Text.RegularExpressions.Regex.Replace(DatosCliente.Tables(0).Rows(0).Item("RifCliente").ToString(), "[^0-9]", "")
                Cbo_Prefijo.SelectedItem = DatosCliente.Tables(0).Rows(0).Item("RifCliente").ToString.Substring(0, 1)
        End Select
    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
    End Sub

    Private Sub Btn_procesar_Click(sender As Object, e As EventArgs) Handles Btn_procesar.Click

        Try
            ' Checks run in order and stop at the first failure, so only one message shows per
            ' click.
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

            ' CDec throws on text that is not a number, and the outer Catch reports that
            ' exception's message.
            If CDec(Txt_monto.Text) <= 0 Then
                FrmMensaje_SoloAceptar.Show("Debe indicar un monto valido", "Información del Sistema")
                Exit Sub
            End If

            If CDec(Txt_monto.Text) > MontoRestante Then
                FrmMensaje_SoloAceptar.Show("El monto no puede ser mayor al restante", "Información del Sistema")
                Exit Sub
            End If

            ' The value field expects "." grouping and "," decimals from FormatNumber, e.g. 1234.5
            ' becomes "1.234,50" and then "1234.50". invoiceTime uses TimeSpan hours 0–23, so
            ' 14:05:09 gives "140509". The cedula field joins prefix and digits, e.g. "V12345678".
            Dim Body_stf As New Dictionary(Of String, Object) From {
                    {"continuityFlag", 0},
                    {"transferBuffer", ""},
                    {"sitefFunction", 0},
                    {"invoiceDate", DateTime.Now.Date.ToString("yyyyMMdd")},
                    {"invoiceTime", DateTime.Now.TimeOfDay.ToString("hhmmss")},
                    {"tarjeta", ""},
                    {"tipo", "2"},
                    {"saleInvoice", NumDocumento},
                    {"value", FormatNumber(CDec(Txt_monto.Text), 2, , ,).Replace(".", "").Replace(",", ".")},
                    {"cedula", String.Format("{0}{1}", Cbo_Prefijo.Text, Txt_cedula.Text)}
            }
            Dim resp = stf.MetodoTarjeta("Biopago", Newtonsoft.Json.JsonConvert.SerializeObject(Body_stf))
            ' The raw response is written to the Windows Application event log. Any failure here,
            ' such as lacking rights to create the source, is swallowed so that logging never
            ' blocks the payment flow.
            If ConfigPOS.GuardarMenesajePasarelaPago Then
                Try
                    Dim jsonBruto = resp.ToString()
                    Dim logSource = "EVSAZA"
                    If Not EventLog.SourceExists(logSource) Then
                        EventLog.CreateEventSource(logSource, "Application")
                    End If
                    EventLog.WriteEntry(logSource, $"Respuesta bruta Sitef BioPago: {vbCrLf}{jsonBruto}", EventLogEntryType.Information)
                Catch ex As Exception
                End Try
            End If

            ' A "codigo" key marks an error reply whose text is in "descripcion". Without it, both
            ' "resultado" and "NrOperac" must be present for the reply to be read.
            If Not resp.ContainsKey("codigo") Then
                With resp
                    If .ContainsKey("resultado") AndAlso .ContainsKey("NrOperac") Then
                        ' Only this exact text, trimmed and compared case-insensitively, counts as
                        ' approval. Any other result is reported as unsatisfactory.
                        If .Item("resultado").ToString.Trim.ToUpper = "Transaccion aprobada".ToUpper Then

                            ' The ticket arrives with LF line ends and is converted to CRLF before
                            ' printing.
                            Dim cadenaTicket = Convert.ToString(resp("Ticket")).Replace(ControlChars.Lf, ControlChars.CrLf)
                            ' "S" prints one voucher automatically and offers a copy, while "P"
                            ' asks before the original and again before the copy. Any other
                            ' setting prints nothing.
                            Select Case UCase(stf.ImpresionVoucherSitef)
                                Case "S"
                                    ImprimirVoucherSitef(cadenaTicket)
                                    Dim imp_voucher = FrmMensaje_AceptarCancelar.Show("¿Desea imprimir una copia del comprobante?", "Información del Sistema", "Aceptar", "Cancelar")
                                    If imp_voucher = DialogResult.OK Then
                                        ImprimirVoucherSitef(cadenaTicket)
                                    End If
                                Case "P"
                                    Dim imp_voucher = FrmMensaje_AceptarCancelar.Show("¿Desea imprimir el comprobante?", "Información del Sistema", "Aceptar", "Cancelar")
                                    If imp_voucher = DialogResult.OK Then
                                        ImprimirVoucherSitef(cadenaTicket)
                                    End If
                                    imp_voucher = FrmMensaje_AceptarCancelar.Show("¿Desea imprimir una copia del comprobante?", "Información del Sistema", "Aceptar", "Cancelar")
                                    If imp_voucher = DialogResult.OK Then
                                        ImprimirVoucherSitef(cadenaTicket)
                                    End If
                            End Select

                            BancoAdquiriente = "0102"
                            ' Writing into the caller's controls and then pressing its Btn_Agregar
                            ' lets the caller's own add logic record the payment. The amount
                            ' written back is the one charged, which may be lower than the
                            ' caller's original.
                            Select Case Caso
                                Case "1"
                                    Frm_Pago.Txt_Monto.Text = Txt_monto.Text
                                    Frm_Pago.Txt_NroTransaccion.Text = .Item("NrOperac").ToString
                                    Frm_Pago.Txt_Lote.Text = Convert.ToString(.Item("Lote"))
                                    Frm_Pago.Lbl_Banco.Text = .Item("BancoAdquiriente").ToString

                                    Frm_Pago.Btn_Agregar.PerformClick()
                                Case "2"
                                    Frm_PagoCred.Txt_Monto.Text = Txt_monto.Text
                                    Frm_PagoCred.Txt_NroTransaccion.Text = .Item("NrOperac").ToString
                                    Frm_PagoCred.Txt_Lote.Text = Convert.ToString(.Item("Lote"))
                                    Frm_PagoCred.Lbl_Banco.Text = .Item("BancoAdquiriente").ToString
                                    Frm_PagoCred.Btn_Agregar.PerformClick()
                                Case "3"
                                    Frm_CargarAnticipo.Txt_MontoBs.Text = Txt_monto.Text
                                    ' The USD field is the Bs amount divided by the exchange rate,
                                    ' e.g. 365 / 36.5 = 10. Passing -1 to FormatNumber uses the
                                    ' regional default number of decimals.
                                    Frm_CargarAnticipo.Txt_MontoUsd.Text = FormatNumber(CDec(Txt_monto.Text) / ConfigPOS.TasaCambio.TasaUsd, -1, ,)
                                    Frm_CargarAnticipo.Txt_NroTransaccion.Text = .Item("NrOperac").ToString
                                    Frm_CargarAnticipo.txt_lote.Text = Convert.ToString(.Item("Lote"))
                                    Frm_CargarAnticipo.Lbl_Banco.Text = .Item("BancoAdquiriente").ToString

                                    Frm_CargarAnticipo.Btn_Agregar.PerformClick()
                            End Select

                            ' Closing happens only on approval. Every other branch exits and
                            ' leaves the form open.
                            Me.Close()

                        Else
                            FrmMensaje_SoloAceptar.Show("No se ha obtenido una respuesta satisfactoria de la API de Sitef", "Información del Sistema")
                            Exit Sub
                        End If
                    Else
                        FrmMensaje_SoloAceptar.Show("No se ha obtenido una respuesta satisfactoria de la API de Sitef.", "Información del Sistema")
                        Exit Sub
                    End If

                End With
            Else
                ' The description comes from the error reply and is shown to the cashier beside
                ' the generic message.
                Dim respTexto As String = resp("descripcion")
                FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de Sitef.{vbCrLf}Respuesta: {respTexto}", "Información del Sistema")
                Exit Sub
            End If

        Catch ex As Exception
            ' Any exception in validation, the gateway call or the caller hand-off ends up here,
            ' and the form stays open.
            FrmMensaje_SoloAceptar.Show($"Error obtenido una respuesta: {ex.Message}", "Información del Sistema")
            Exit Sub
        End Try
    End Sub

    Private Sub Frm_BioPagoSitef_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' F2 and Escape reuse the button handlers, so the keyboard path gets the same validation
        ' and closing.
        Select Case e.KeyCode
            Case Keys.F2
                Btn_procesar.PerformClick()
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
        End Select
    End Sub

    Private Sub Txt_monto_KeyDown(sender As Object, e As KeyEventArgs)
        SoloNum(sender, e)
        ' Enter is marked handled so it does not reach the textbox, and focus moves on to the ID
        ' field.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_cedula.Focus()
        End If
    End Sub

    Private Sub Frm_BioPagoSitef_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        MyBase.Dispose()
    End Sub

    Private Sub Txt_monto_KeyPress(sender As Object, e As KeyPressEventArgs)
        DecimalPointComa(sender, e)
    End Sub

    Private Sub Txt_telefono_KeyDown(sender As Object, e As KeyEventArgs)
        SoloNumEntero(sender, e)
    End Sub

    ''' <summary>
    ''' Only whole digits are allowed, matching the digit-only value Load derives from RifCliente.
    ''' </summary>
    Private Sub Txt_cedula_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_cedula.KeyDown
        SoloNumEntero(sender, e)
    End Sub

    Private Sub Txt_referencia_KeyDown(sender As Object, e As KeyEventArgs)
        SoloNumEntero(sender, e)
    End Sub

End Class
