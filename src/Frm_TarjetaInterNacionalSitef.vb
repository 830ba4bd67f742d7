' Charges a card amount through the Sitef gateway's "MercantilPanama" method and hands an approved
' result back to whichever payment form opened it. Caso picks that caller: "1" is Frm_Pago, "2" is
' Frm_PagoCred and "3" is Frm_CargarAnticipo. On load the form copies the remaining Bs and USD
' amounts and the client's RIF from that caller. When Procesar succeeds, it writes the amount, USD
' equivalent, operation number and batch back, then clicks the caller's Btn_Agregar. Before
' showing the form, the caller must set Caso, DatosCliente and NumDocumento.
Imports System.Text.RegularExpressions
Imports KLK_ComponentesVisuales.UI
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Public Class Frm_TarjetaInterNacionalSitef

    ''' <summary>
    ''' Selects the calling form ("1", "2" or "3"). With any other value nothing is loaded,
    ''' MontoRestante stays 0, and every positive amount fails the "mayor al restante" check.
    ''' </summary>
    Public Caso As String = ""
    Public NumDocumento As String = ""
    Public DatosCliente As DataSet = New DataSet()
    ''' <summary>
    ''' Upper bound for the amount typed in Txt_monto, in the same currency as that box.
    ''' </summary>
    Private MontoRestante As Decimal = 0
    ''' <summary>
    ''' Remaining USD, used only to cap the USD figure written back in cases 1 and 2.
    ''' </summary>
    Private MontoRestanteUsd As Decimal = 0
    Private NumReferencia As String = ""
    ''' <summary>
    ''' Set to "105" only after an approved transaction, so the caller can read it after the form
    ''' closes.
    ''' </summary>
    Public BancoAdquiriente As String = ""
    Public TipoTarjetaMerchant As String = "D"

    Private Sub Frm_TarjetaInterNacionalSitef_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)
        '1 Identifica si es debito - (credito no requiere tipo cuenta)
        Dim DtTipoTarjeta As DataTable = New DataTable()
        DtTipoTarjeta.TableName = "TipoTajeta"
        DtTipoTarjeta.Columns.Add("Value", GetType(String))
        DtTipoTarjeta.Columns.Add("Display", GetType(String))
        DtTipoTarjeta.Rows.Add("1", "Débito")
        DtTipoTarjeta.Rows.Add("2", "Crédito")
        ' Cbo_TipoCuenta is bound to the debit/credit list, and its SelectedValue becomes
        ' codTipoCuenta in Procesar.
        Cbo_TipoCuenta.DataSource = DtTipoTarjeta
        Cbo_TipoCuenta.DisplayMember = Trim(DtTipoTarjeta.Columns("Display").ColumnName.ToString())
        Cbo_TipoCuenta.ValueMember = Trim(DtTipoTarjeta.Columns("Value").ColumnName.ToString())
        Cbo_TipoCuenta.SelectedIndex = 0

        'OK Tipo cuenta api
        Dim DtTipoCuenta As DataTable = New DataTable()
        DtTipoCuenta.TableName = "TipoCuenta"
        DtTipoCuenta.Columns.Add("Value", GetType(String))
        DtTipoCuenta.Columns.Add("Display", GetType(String))
        DtTipoCuenta.Rows.Add("1", "Corriente")
        DtTipoCuenta.Rows.Add("2", "Ahorro")
        ' Cbo_TipoTarjeta is bound to the account-type list (Corriente/Ahorro).
        Cbo_TipoTarjeta.DataSource = DtTipoCuenta
        Cbo_TipoTarjeta.DisplayMember = Trim(DtTipoCuenta.Columns("Display").ColumnName.ToString())
        Cbo_TipoTarjeta.ValueMember = Trim(DtTipoCuenta.Columns("Value").ColumnName.ToString())
        Cbo_TipoTarjeta.SelectedIndex = 0

        Select Case Caso
            Case "1"
                ' The text is converted implicitly to Decimal under the current culture, so empty
                ' or non-numeric text in the caller's box throws here, during Load.
                MontoRestanteUsd = Frm_Pago.Txt_Usd.Text
                MontoRestante = Frm_Pago.Txt_Monto.Text
                Me.Txt_monto.Text = Frm_Pago.Txt_Monto.Text
                ' Keeps only digits, so a RIF such as "V-12345678" becomes "12345678".
                ' DatosCliente must hold a first table with at least one row and a RifCliente
                ' column.
                Me.Txt_cedula.Text = Regex.Replace(DatosCliente.Tables(0).Rows(0).Item("RifCliente").ToString, "[^0-9]", "")
            Case "2"
                MontoRestanteUsd = Frm_PagoCred.Txt_Usd.Text
                MontoRestante = Frm_PagoCred.Txt_Monto.Text
                Me.Txt_monto.Text = Frm_PagoCred.Txt_Monto.Text
                Me.Txt_cedula.Text = Regex.Replace(DatosCliente.Tables(0).Rows(0).Item("RifCliente").ToString, "[^0-9]", "")
            Case "3"
                MontoRestanteUsd = Frm_CargarAnticipo.Txt_MontoUsd.Text
                MontoRestante = Frm_CargarAnticipo.Txt_MontoBs.Text
                Me.Txt_monto.Text = Frm_CargarAnticipo.Txt_MontoBs.Text
                Me.Txt_cedula.Text = Regex.Replace(DatosCliente.Tables(0).Rows(0).Item("RifCliente").ToString, "[^0-9]", "")
        End Select

    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
    End Sub

    Private Sub Btn_procesar_Click(sender As Object, e As EventArgs) Handles Btn_procesar.Click
        Try

            If Me.Cbo_TipoCuenta.SelectedIndex < 0 Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar un tipo de cuenta", "Información del Sistema")
                Exit Sub
            End If

            If Me.Cbo_TipoTarjeta.SelectedIndex < 0 Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar un tipo de tarjeta", "Información del Sistema")
                Exit Sub
            End If

            '2 Aplica validacion para numero cedula/rif
            If String.IsNullOrWhiteSpace(Me.Txt_cedula.Text.Trim) Then
                FrmMensaje_SoloAceptar.Show("Debe ingresar el número de cedula/rif", "Información del Sistema")
                Exit Sub
            End If

            '4 Aplica validacion de monto valido
            If String.IsNullOrWhiteSpace(Me.Txt_monto.Text.Trim) Then
                FrmMensaje_SoloAceptar.Show("Debe indicar el monto", "Información del Sistema")
                Exit Sub
            End If

            ' A non-numeric amount throws on this conversion, and the outer Catch reports it.
            If CType(Me.Txt_monto.Text, Decimal) <= 0 Then
                FrmMensaje_SoloAceptar.Show("Debe indicar un monto valido", "Información del Sistema")
                Exit Sub
            End If

            ' The user may lower the amount for a partial payment but never raise it above what
            ' the caller still owes.
            If CType(Me.Txt_monto.Text, Decimal) > MontoRestante Then
                FrmMensaje_SoloAceptar.Show("El monto no puede ser mayor al restante", "Información del Sistema")
                Exit Sub
            End If

            Dim codTipoCuenta As String = Cbo_TipoCuenta.SelectedValue
            Dim codTipoTarjeta As String = ""

            Dim ListaParams As New Dictionary(Of String, Object)
            ListaParams.Add("continuityFlag", 0)
            ListaParams.Add("transferBuffer", "")
            ListaParams.Add("sitefFunction", 0)
            ' Date as yyyyMMdd, and on the next line the time of day as a TimeSpan formatted
            ' hours-minutes-seconds without separators, e.g. 14:05:09 gives "140509".
            ListaParams.Add("invoiceDate", Date.Now.Date.ToString("yyyyMMdd"))
            ListaParams.Add("invoiceTime", Date.Now.TimeOfDay.ToString("hhmmss"))
            ListaParams.Add("tarjeta", "")
            ListaParams.Add("tipo", "2")
            ListaParams.Add("saleInvoice", Me.NumDocumento)
            ' Converts the amount to a dot-decimal string without grouping. With "." as the group
            ' separator and "," as the decimal separator, 1234.5 becomes "1.234,50", then
            ' "1234,50", then "1234.50".
            ListaParams.Add("value", FormatNumber(CType(Me.Txt_monto.Text, Decimal), 2).Replace(".", "").Replace(",", "."))
            ListaParams.Add("cedula", $"{Txt_cedula.Text}")

            ' The response is read as JSON. A "codigo" key marks a gateway error described by
            ' "descripcion"; otherwise "resultado", "NrOperac", "Ticket" and "Lote" carry the
            ' outcome.
            Dim ResultadoConsulta As Newtonsoft.Json.Linq.JObject = Globales.stf.MetodoTarjeta("MercantilPanama", Newtonsoft.Json.JsonConvert.SerializeObject(ListaParams))
            If Globales.ConfigPOS.GuardarMenesajePasarelaPago Then
                Try
                    Dim jsonCompleto = ResultadoConsulta.ToString()
                    Dim source As String = "EVSAZA"
                    ' Creating an event source usually needs administrative rights, so this step
                    ' can throw on a first run under a limited account.
                    If Not EventLog.SourceExists(source) Then
                        EventLog.CreateEventSource(source, "Application")
                    End If
                    EventLog.WriteEntry(source, $"Respuesta bruta Sitef Tarjeta Internacional: {vbCrLf}{jsonCompleto}", EventLogEntryType.Information)
                Catch ex As Exception
                    ' Evitamos que un fallo de logging impida el flujo principal
                End Try
            End If

            ' Only responses without "codigo" go on to the approval check; the Else branch shows
            ' the gateway's own description.
            If (Not ResultadoConsulta.ContainsKey("codigo")) Then
                With ResultadoConsulta
                    If .ContainsKey("resultado") _
                            AndAlso .ContainsKey("NrOperac") Then
                        ' Trimmed and compared case-insensitively, so only the text "Transaccion
                        ' aprobada" counts as approval. Any other result keeps the form open with
                        ' a generic message.
                        If .Item("resultado").ToString.Trim.ToUpper = "Transaccion aprobada".ToUpper Then
                            ' A missing "Ticket" gives an empty voucher. Bare LF line breaks are
                            ' turned into CRLF for printing.
                            Dim ImpresionVoucher As String = Convert.ToString(.Item("Ticket")).Replace(vbLf, vbCrLf)

                            ' "S" prints the voucher at once and then offers a copy; "P" asks
                            ' before the original and before the copy. Any other setting prints
                            ' nothing.
                            Select Case UCase(Globales.stf.ImpresionVoucherSitef)
                                Case "S"
                                    Globales.ImprimirVoucherSitef(ImpresionVoucher)
                                    ' A return of 1 is taken as the user choosing Aceptar.
                                    If FrmMensaje_AceptarCancelar.Show("¿Desea imprimir una copia del comprobante?", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then
                                        Globales.ImprimirVoucherSitef(ImpresionVoucher)
                                    End If
                                Case "P"
                                    If FrmMensaje_AceptarCancelar.Show("¿Desea imprimir el comprobante?", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then
                                        Globales.ImprimirVoucherSitef(ImpresionVoucher)
                                    End If
                                    If FrmMensaje_AceptarCancelar.Show("¿Desea imprimir una copia del comprobante?", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then
                                        Globales.ImprimirVoucherSitef(ImpresionVoucher)
                                    End If
                            End Select

                            Me.BancoAdquiriente = "105"

                            Select Case Caso
                                Case "1"
                                    ' Writes the charged amount back with two decimals, replacing
                                    ' what the caller had as remaining.
                                    Frm_Pago.Txt_Monto.Text = FormatNumber(CType(Me.Txt_monto.Text, Decimal), 2)
                                    ' FormatNumber with -1 uses the regional default decimals, and
                                    ' the result is capped at MontoRestanteUsd so rounding cannot
                                    ' exceed the USD still owed. For example, 365 at a rate of
                                    ' 36.5 gives 10.00; if only 9.99 USD remains, 9.99 is written.
                                    Frm_Pago.Txt_Usd.Text = If(
                                       FormatNumber(CType(Me.Txt_monto.Text, Decimal) / ConfigPOS.TasaCambio.TasaUsd, -1) > MontoRestanteUsd,
                                       MontoRestanteUsd,
                                       FormatNumber(CType(Me.Txt_monto.Text, Decimal) / ConfigPOS.TasaCambio.TasaUsd, -1)
                                    )
                                    Frm_Pago.Txt_NroTransaccion.Text = .Item("NrOperac").ToString
                                    Frm_Pago.Txt_Lote.Text = Convert.ToString(.Item("Lote"))
                                    Frm_Pago.Lbl_Banco.Text = "MERCANTIL"
                                    ' Fields are filled first because clicking Agregar makes the
                                    ' caller register the payment from those boxes.
                                    Frm_Pago.Btn_Agregar.PerformClick()
                                Case "2"
                                    Frm_PagoCred.Txt_Monto.Text = FormatNumber(CType(Me.Txt_monto.Text, Decimal), 2)
                                    Frm_PagoCred.Txt_Usd.Text = If(
                                       FormatNumber(CType(Me.Txt_monto.Text, Decimal) / ConfigPOS.TasaCambio.TasaUsd, -1) > MontoRestanteUsd,
                                       MontoRestanteUsd,
                                       FormatNumber(CType(Me.Txt_monto.Text, Decimal) / ConfigPOS.TasaCambio.TasaUsd, -1)
                                    )
                                    Frm_PagoCred.Txt_NroTransaccion.Text = .Item("NrOperac").ToString
                                    Frm_PagoCred.Txt_Lote.Text = Convert.ToString(.Item("Lote"))
                                    Frm_PagoCred.Lbl_Banco.Text = "MERCANTIL"
                                    Frm_PagoCred.Btn_Agregar.PerformClick()
                                Case "3"
                                    Frm_CargarAnticipo.Txt_MontoBs.Text = FormatNumber(CType(Me.Txt_monto.Text, Decimal), 2)
                                    ' Unlike cases 1 and 2, the USD value here is written without
                                    ' the MontoRestanteUsd cap.
                                    Frm_CargarAnticipo.Txt_MontoUsd.Text = FormatNumber(CType(Me.Txt_monto.Text, Decimal) / ConfigPOS.TasaCambio.TasaUsd, -1)
                                    Frm_CargarAnticipo.Txt_NroTransaccion.Text = .Item("NrOperac").ToString
                                    Frm_CargarAnticipo.txt_lote.Text = Convert.ToString(.Item("Lote"))
                                    Frm_CargarAnticipo.Lbl_Banco.Text = "MERCANTIL"
                                    Frm_CargarAnticipo.Btn_Agregar.PerformClick()
                            End Select

                            ' Closes only after the caller has registered the payment. Every
                            ' failure path uses Exit Sub instead, leaving the form open for a
                            ' retry.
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
                ' Error branch: shows the gateway's "descripcion" text beside the generic message.
                Dim StrMsg As String = CType(ResultadoConsulta("descripcion"), String)
                FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de Sitef.{vbCrLf}Respuesta: {StrMsg}", "Información del Sistema")
                Exit Sub
            End If

        Catch ex As Exception
            ' Catches conversion errors, gateway call failures and failures in the caller's
            ' Agregar click; the form stays open.
            FrmMensaje_SoloAceptar.Show($"Error obtenido una respuesta: {ex.Message}", "Información del Sistema")
            Exit Sub
        End Try
    End Sub

    Private Sub Frm_TarjetaInterNacionalSitef_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' F2 runs Procesar and Escape runs Cancelar, through PerformClick, so the same validation
        ' applies.
        Select Case e.KeyCode
            Case Keys.F2
                Btn_procesar.PerformClick()
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
        End Select
    End Sub

    Private Sub Txt_monto_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_monto.KeyDown
        SoloNum(sender, e)
    End Sub

    Private Sub Frm_TarjetaInterNacionalSitef_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        MyBase.Dispose()
    End Sub

    Private Sub Txt_monto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_monto.KeyPress
        DecimalPointComa(sender, e)
    End Sub

    Private Sub Txt_telefono_KeyDown(sender As Object, e As KeyEventArgs)
        SoloNumEntero(sender, e)
    End Sub

    Private Sub Txt_cedula_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_cedula.KeyDown
        SoloNumEntero(sender, e)
        ' Enter (key code 13) is marked handled and moves focus to the amount box, giving a
        ' cédula-then-amount typing order.
        If e.KeyCode = 13 Then
            e.Handled = True
            Me.Txt_monto.Focus()
        End If
    End Sub

    Private Sub Txt_referencia_KeyDown(sender As Object, e As KeyEventArgs)
        SoloNumEntero(sender, e)
    End Sub

End Class
