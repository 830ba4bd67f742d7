' Checks a customer's bank transfer against the InstaPago service, prints a voucher for it and
' passes the result back to the payment form that opened this one. On load, the issuing-bank list
' is filled from Ws.GetBancoAll and the receiving-bank list from InstaPago's available banks. The
' amount and ID are then prefilled from the caller chosen by Caso. The caller must set Caso and
' DatosCliente before the form loads. Btn_procesar validates the inputs, calls
' ValidarTransferenciaP2C and prints the voucher through CrearTicket. It then writes amount,
' reference, bank and RIF into the caller and clicks the caller's Btn_Agregar.
Imports EVSAZA.InstaPago
Imports Newtonsoft.Json.Linq

Public Class Frm_TranferenciaInstaPago
    ''' <summary>
    ''' Picks the caller in both Load and Btn_procesar: "1" is Frm_Pago, "2" is Frm_PagoCred and "3"
    ''' is Frm_CargarAnticipo. Any other value leaves the fields blank and skips the hand-back after
    ''' validation.
    ''' </summary>
    Public Caso As String = ""
    Public NumDocumento As String = ""
    ''' <summary>
    ''' For cases 1 to 3, Load reads the RifCliente column of the first row of the first table, so
    ''' that row must exist and the value must not be empty.
    ''' </summary>
    Public DatosCliente As New DataSet
    Dim MontoRestante As Decimal = 0D
    Dim NumReferencia As String = ""
    ''' <summary>
    ''' Set to the zero-padded four-digit receiving bank code only after a successful validation.
    ''' </summary>
    Public BancoAdquiriente As String = ""

    Private Sub Frm_TranferenciaInstaPago_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)
        Dim Ds As New DataSet
        Ds = Ws.GetBancoAll()
        Cbo_BancoEmisor.DataSource = Ds.Tables(0)
        Cbo_BancoEmisor.DisplayMember = Trim(Ds.Tables(0).Columns("NombreBanco").ColumnName.ToString)
        Cbo_BancoEmisor.ValueMember = Trim(Ds.Tables(0).Columns("CodigoBanco").ColumnName.ToString)
        ' No issuing bank is preselected, so the user must pick one; Btn_procesar rejects a
        ' negative index.
        Cbo_BancoEmisor.SelectedIndex = -1

        Dim DsDestinatario As New DataTable
        ' The returned table always has the Codigo and Nombre columns, even when the service
        ' fails, so the member bindings below still work; the first bank is preselected only when
        ' there are rows.
        DsDestinatario = ObtenerBancosAdquirientes()

        Cbo_BancoDestinatario.DataSource = DsDestinatario
        Cbo_BancoDestinatario.DisplayMember = Trim(DsDestinatario.Columns("Nombre").ColumnName.ToString)
        Cbo_BancoDestinatario.ValueMember = Trim(DsDestinatario.Columns("Codigo").ColumnName.ToString)
        Cbo_BancoDestinatario.SelectedIndex = If(DsDestinatario.Rows.Count > 0, 0, -1)

        Dt_fecha.Value = Date.Today
        Select Case Caso
            Case "1"
                MontoRestante = Frm_Pago.Txt_Monto.Text
                Txt_monto.Text = Frm_Pago.Txt_Monto.Text
                ' Only digits are kept for the ID, and the first character of the raw RIF becomes
                ' the prefix, e.g. "V-12345678" gives "12345678" and "V".
                Txt_cedula.Text = System.Text.RegularExpressions.Regex.Replace(DatosCliente.Tables(0).Rows(0)("RifCliente").ToString(), "[^0-9]", "")
                Cbo_Prefijo.SelectedItem = DatosCliente.Tables(0).Rows(0)("RifCliente").ToString().Substring(0, 1)

            Case "2"
                MontoRestante = Frm_PagoCred.Txt_Monto.Text
                Txt_monto.Text = Frm_PagoCred.Txt_Monto.Text
                Txt_cedula.Text = System.Text.RegularExpressions.Regex.Replace(DatosCliente.Tables(0).Rows(0)("RifCliente").ToString(), "[^0-9]", "")
                Cbo_Prefijo.SelectedItem = DatosCliente.Tables(0).Rows(0)("RifCliente").ToString().Substring(0, 1)

            Case "3"
                MontoRestante = Frm_CargarAnticipo.Txt_MontoBs.Text
                Txt_monto.Text = Frm_CargarAnticipo.Txt_MontoBs.Text
                Txt_cedula.Text = System.Text.RegularExpressions.Regex.Replace(DatosCliente.Tables(0).Rows(0)("RifCliente").ToString(), "[^0-9]", "")
                Cbo_Prefijo.SelectedItem = DatosCliente.Tables(0).Rows(0)("RifCliente").ToString().Substring(0, 1)
        End Select
    End Sub

    ''' <summary>
    ''' Builds a Codigo/Nombre table from InstaPago's bank list, sorted by name. Errors are shown to
    ''' the user rather than thrown, and an empty table is returned in that case.
    ''' </summary>
    Private Function ObtenerBancosAdquirientes() As DataTable
        Dim Resultado As New DataTable()
        Resultado.Columns.Add("Codigo", GetType(String))
        Resultado.Columns.Add("Nombre", GetType(String))

        Try
            Dim ResultadoObtenerBancosDisponibles As InstaPago.InstaPagos.ResultadoOperacion = InstPgo.PgoElect.ObtenerBancosDisponibles("7")
            If ResultadoObtenerBancosDisponibles.EjecucionCorrecta Then
                ' The response is expected to hold a "message" array of objects; each object's
                ' idSudeBan becomes Codigo and its smallName becomes Nombre.
                Dim JsonRespuesta As Newtonsoft.Json.Linq.JObject = Newtonsoft.Json.Linq.JObject.Parse(ResultadoObtenerBancosDisponibles.JsonRespuesta)
                Dim JArrayRespuesta As Newtonsoft.Json.Linq.JArray = JsonRespuesta("message")

                For Each vTasaObj As Newtonsoft.Json.Linq.JObject In JArrayRespuesta
                    Resultado.Rows.Add(vTasaObj("idSudeBan").Value(Of String),
                                       vTasaObj("smallName").Value(Of String))
                Next
            Else
                FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de InstaPago.{vbCrLf}Respuesta: {ResultadoObtenerBancosDisponibles.Mensaje.ToString}", "Información del Sistema")
            End If
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de InstaPago.{vbCrLf}Respuesta: {ex.Message}", "Información del Sistema")
        End Try

        ' CopyToDataTable throws on an empty sequence, so the empty table is returned as it is.
        If Resultado.Rows.Count = 0 Then
            Return Resultado
        End If

        Dim OrderedResultado = (From row In Resultado
                                Order By row.Field(Of String)("Nombre")
                                Select row).CopyToDataTable()
        Return OrderedResultado
    End Function

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
    End Sub

    Private Sub Btn_procesar_Click(sender As Object, e As EventArgs) Handles Btn_procesar.Click
        Try
            Dim PrefijoCedula As String
            Dim Response As Newtonsoft.Json.Linq.JObject
            Dim CodigoBancoEmisor As String
            Dim CodigoBancoDestinatario As String

            ' The checks run in order and stop at the first failure; only the reference check
            ' moves focus back to its box.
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

            ' CDec converts using the current culture, so non-numeric text throws and is reported
            ' by the outer Catch.
            If CDec(Txt_monto.Text) <= 0D Then
                FrmMensaje_SoloAceptar.Show("Debe indicar un monto valido", "Información del Sistema")
                Exit Sub
            End If

            If String.IsNullOrWhiteSpace(Txt_referencia.Text.Trim) Then
                FrmMensaje_SoloAceptar.Show("Debe indicar la referencia", "Información del Sistema")
                Exit Sub
            End If

            ' The trimmed reference must have at least 8 characters.
            If Txt_referencia.Text.Trim.Length < 8 Then
                FrmMensaje_SoloAceptar.Show("El número de transacción del pago móvil debe contener minimo 8 digitos.", "Información del sistema")
                Txt_referencia.Focus()
                Exit Sub
            End If

            If Cbo_BancoDestinatario.SelectedIndex < 0 Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar un banco destinatario", "Información del Sistema")
                Exit Sub
            End If

            ' The prefix and ID are joined without a separator, e.g. "V" and "12345678" give
            ' "V12345678". Bank codes are left-padded to four digits, e.g. "102" becomes "0102".
            PrefijoCedula = $"{Cbo_Prefijo.Text.Trim}{Txt_cedula.Text.Trim}"
            CodigoBancoEmisor = $"{Cbo_BancoEmisor.SelectedValue}".PadLeft(4, "0")
            CodigoBancoDestinatario = $"{Cbo_BancoDestinatario.SelectedValue}".PadLeft(4, "0")


            ' The date is sent as yyyy-MM-dd and the reference untrimmed. FormatNumber follows the
            ' regional settings. With "." for thousands and "," for decimals, 1234.5 becomes
            ' "1.234,50", then "1234,50", then "1234.50".
            Dim ResultadoValidarTransferenciaP2C As InstaPago.InstaPagos.ResultadoOperacion = InstPgo.PgoElect.ValidarTransferenciaP2C(PrefijoCedula, CodigoBancoEmisor, Txt_referencia.Text, Dt_fecha.Value.ToString("yyyy-MM-dd"), CodigoBancoDestinatario, FormatNumber(CDec(Txt_monto.Text), 2).Replace(".", "").Replace(",", "."))
            If ResultadoValidarTransferenciaP2C.EjecucionCorrecta Then
                ' The parsed response is needed by CrearTicket, which prints its referencedest
                ' value.
                Response = Newtonsoft.Json.Linq.JObject.Parse(ResultadoValidarTransferenciaP2C.JsonRespuesta)
                FrmMensaje_SoloAceptar.Show("Transacción validada satisfactoriamente", "Información del Sistema")

                Dim ticket As String = CrearTicket(False, Response)

                BancoAdquiriente = CodigoBancoDestinatario

                ' The original voucher is always printed; the copy is printed only if the user
                ' accepts the prompt.
                Call Globales.ImprimirVoucherInstaPago(ticket)

                If FrmMensaje_AceptarCancelar.Show("¿Desea imprimir una copia del comprobante?", "Información del Sistema", "Aceptar", "Cancelar") = Windows.Forms.DialogResult.OK Then
                    ticket = CrearTicket(True, Response)

                    Call Globales.ImprimirVoucherInstaPago(ticket)
                End If

                ' Writing into the caller's fields and then clicking its Btn_Agregar makes the
                ' caller register the payment with this form's values. The RIF is handed back with
                ' a hyphen, e.g. "V-12345678".
                Select Case Caso
                    Case "1"
                        Frm_Pago.Txt_Monto.Text = Txt_monto.Text
                        Frm_Pago.Txt_NroTransaccion.Text = Txt_referencia.Text
                        Frm_Pago.Lbl_Banco.Text = Cbo_BancoDestinatario.Text
                        Frm_Pago.RifTrasnferencia = $"{Cbo_Prefijo.Text}-{Txt_cedula.Text}"
                        Frm_Pago.Btn_Agregar.PerformClick()
                    Case "2"
                        Frm_PagoCred.Txt_Monto.Text = Txt_monto.Text
                        Frm_PagoCred.Txt_NroTransaccion.Text = Txt_referencia.Text
                        Frm_PagoCred.Lbl_Banco.Text = Cbo_BancoDestinatario.Text
                        Frm_PagoCred.RifTrasnferencia = $"{Cbo_Prefijo.Text}-{Txt_cedula.Text}"
                        Frm_PagoCred.Btn_Agregar.PerformClick()
                    Case "3"
                        Frm_CargarAnticipo.Txt_MontoBs.Text = Txt_monto.Text
                        ' Advance payments also get a USD amount: the bolivar amount divided by
                        ' ConfigPOS.TasaCambio.TasaUsd, e.g. 3650 at a rate of 36.5 gives 100.00.
                        Frm_CargarAnticipo.Txt_MontoUsd.Text = FormatNumber(CDec(Txt_monto.Text) / ConfigPOS.TasaCambio.TasaUsd)
                        Frm_CargarAnticipo.Txt_NroTransaccion.Text = Txt_referencia.Text
                        Frm_CargarAnticipo.Lbl_Banco.Text = Cbo_BancoDestinatario.Text
                        Frm_CargarAnticipo.RifTrasnferencia = $"{Cbo_Prefijo.Text}-{Txt_cedula.Text}"
                        Frm_CargarAnticipo.Btn_Agregar.PerformClick()
                End Select

                ' The form closes only after a successful validation and hand-back; on failure it
                ' stays open so the user can correct the data.
                Me.Close()
            Else
                FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de InstaPago.{vbCrLf}Respuesta: {ResultadoValidarTransferenciaP2C.Mensaje}", "Información del Sistema")
                Exit Sub
            End If
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show($"Error obtenido una respuesta: {ex.Message}", "Información del Sistema")
        End Try
    End Sub

    ''' <summary>
    ''' The original and the copy differ only by a leading "COPIA" line. The reference printed is
    ''' the service's referencedest, not the text the user typed, and the amount is formatted with
    ''' two decimals in regional format.
    ''' </summary>
    Private Function CrearTicket(Copia As Boolean, data As Newtonsoft.Json.Linq.JObject) As String
        Dim ticket As String = ""

        If Copia = True Then
            ticket = vbCrLf & "                COPIA" & vbCrLf &
             $"        Fecha: {Dt_fecha.Text}{vbCrLf}" &
             $"                    Transferencia   {vbCrLf}        Banco: {Cbo_BancoDestinatario.Text}{vbCrLf}" &
             $"        Nro.Referencia: {data("referencedest")} {vbCrLf}" &
             $"        Monto Bs: {FormatNumber(CDec(Txt_monto.Text), 2)}{vbCrLf}" &
             $"                    Aprobado{vbCrLf}{vbCrLf}                        (INSTAPAGO){vbCrLf}        "
        Else
            ticket = vbCrLf &
             $"        Fecha: {Dt_fecha.Text}{vbCrLf}" &
             $"                    Transferencia   {vbCrLf}        Banco: {Cbo_BancoDestinatario.Text}{vbCrLf}" &
             $"        Nro.Referencia: {data("referencedest")} {vbCrLf}" &
             $"        Monto Bs: {FormatNumber(CDec(Txt_monto.Text), 2)}{vbCrLf}" &
             $"                    Aprobado{vbCrLf}{vbCrLf}                        (INSTAPAGO){vbCrLf}        "
        End If

        Return ticket
    End Function

    ''' <summary>
    ''' F2 and Escape go through PerformClick, so the same validation and closing logic runs as with
    ''' the mouse.
    ''' </summary>
    Private Sub Frm_TranferenciaInstaPago_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Btn_procesar.PerformClick()
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
        End Select
    End Sub

    Private Sub Txt_monto_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Txt_monto.KeyDown
        SoloNum(sender, e)
        ' Enter is marked handled and moves focus to the ID box, so the amount can be typed and
        ' confirmed without the mouse.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_cedula.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Disposes the form on every close, both after a successful transfer and after Cancel.
    ''' </summary>
    Private Sub Frm_TranferenciaInstaPago_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Me.Dispose()
    End Sub

    Private Sub Txt_monto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_monto.KeyPress
        DecimalPointComa(sender, e)
    End Sub

    Private Sub Txt_telefono_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        SoloNumEntero(sender, e)
    End Sub

    Private Sub Txt_cedula_KeyDown(ByVal sender As Object, e As KeyEventArgs) Handles Txt_cedula.KeyDown
        SoloNumEntero(sender, e)
    End Sub

    Private Sub Txt_referencia_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_referencia.KeyDown
        SoloNumEntero(sender, e)
    End Sub

End Class
