' Sends a mobile-payment change transfer through a payment API and hands the result back to the
' form that opened it. The caller sets Caso, NumDocumento and DatosCliente before showing the
' form. Load then fills both bank lists and, by Caso, prefills the client's ID, phone and amount,
' storing the cap in MontoRestante. Btn_procesar_Click validates the input, sends the transfer and
' prints a ticket from CrearTicket. It then writes the amount and reference into the calling form
' and triggers that form's Agregar button.
Imports System.Text.RegularExpressions
Imports Newtonsoft.Json.Linq
Imports EVSAZA.InstaPago
Public Class Frm_VueltoPagoMovilInstaPago

    ''' <summary>
    ''' Selects which calling form is read and written: "3" for Frm_Vueltos, "5" for Frm_Reintegro,
    ''' "6" for Frm_CashBackFidelizacion. Any other value skips prefilling and leaves MontoRestante
    ''' at zero, so every positive amount is rejected as larger than the remainder.
    ''' </summary>
    Public Caso As String = ""
    ''' <summary>
    ''' Sent as the fourth argument of the transfer request; nothing on the form shows or edits it.
    ''' </summary>
    Public NumDocumento As String = ""
    ''' <summary>
    ''' Whenever Caso is "3", "5" or "6", the first table must have at least one row with RifCliente
    ''' and Telefono columns, because Load reads row 0 directly.
    ''' </summary>
    Public DatosCliente As New DataSet
    ''' <summary>
    ''' Upper bound for the amount, set in Load and checked in Btn_procesar_Click.
    ''' </summary>
    Dim MontoRestante As Decimal = 0
    ''' <summary>
    ''' Reference returned on success, copied into the calling form's transaction field.
    ''' </summary>
    Dim NumReferencia As String = ""
    ''' <summary>
    ''' Set to the zero-padded issuer bank code only after a successful transfer.
    ''' </summary>
    Public BancoAdquiriente As String = ""

    Private Sub Frm_VueltoPagoMovilInstaPago_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'Configuramos los atajos de teclado
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)

        Dim DtBancos As New DataTable
        DtBancos = ObtenerBancosEmisores()
        Me.Cbo_BancoEmisor.DataSource = DtBancos
        Me.Cbo_BancoEmisor.DisplayMember = Trim(DtBancos.Columns("Nombre").ColumnName.ToString())
        Me.Cbo_BancoEmisor.ValueMember = Trim(DtBancos.Columns("Codigo").ColumnName.ToString())
        Me.Cbo_BancoEmisor.SelectedIndex = If(DtBancos.Rows.Count > 0, 0, -1)

        Dim Ds As New DataSet
        Ds = Ws.GetBancoAll()

        'Bancos Destinatario
        Me.Cbo_BancoDestinatario.DataSource = Ds.Tables(0)
        Me.Cbo_BancoDestinatario.DisplayMember = Trim(Ds.Tables(0).Columns("NombreBanco").ColumnName.ToString())
        Me.Cbo_BancoDestinatario.ValueMember = Trim(Ds.Tables(0).Columns("CodigoBanco").ColumnName.ToString())
        ' The destination bank starts unselected so the user must pick one, and Btn_procesar_Click
        ' enforces that choice.
        Me.Cbo_BancoDestinatario.SelectedIndex = -1

        Select Case Caso

            Case "3" 'Vuelto

                Me.MontoRestante = Frm_Vueltos.txt_Restan.Text
                Me.Txt_monto.Text = Frm_Vueltos.txt_Restan.Text
                ' The ID keeps only digits, and the prefix is the first character, so a RifCliente
                ' of V-12345678 gives prefix V and 12345678.
                Me.Txt_cedula.Text = Regex.Replace(Me.DatosCliente.Tables(0).Rows(0).Item("RifCliente").ToString(), "[^0-9]", "")
                Me.Cbo_Prefijo.SelectedItem = Me.DatosCliente.Tables(0).Rows(0).Item("RifCliente").ToString().Substring(0, 1)

                ' A null phone leaves the field empty, and the user must type one before
                ' processing.
                If IsDBNull(Me.DatosCliente.Tables(0).Rows(0).Item("Telefono")) Then
                    Me.Txt_telefono.Text = ""
                Else
                    Me.Txt_telefono.Text = Regex.Replace(CStr(Me.DatosCliente.Tables(0).Rows(0).Item("Telefono")), "[^0-9]", "")
                End If

            Case "5" 'Reintegro

                ' For a refund, the cap is the remainder, but the default amount is
                ' Frm_Reintegro's own amount field.
                Me.MontoRestante = Frm_Reintegro.txt_Restan.Text
                Me.Txt_monto.Text = Frm_Reintegro.Txt_Monto.Text
                Me.Txt_cedula.Text = Regex.Replace(Me.DatosCliente.Tables(0).Rows(0).Item("RifCliente").ToString(), "[^0-9]", "")
                Me.Cbo_Prefijo.SelectedItem = Me.DatosCliente.Tables(0).Rows(0).Item("RifCliente").ToString().Substring(0, 1)

                If IsDBNull(Me.DatosCliente.Tables(0).Rows(0).Item("Telefono")) Then
                    Me.Txt_telefono.Text = ""
                Else
                    Me.Txt_telefono.Text = Regex.Replace(CStr(Me.DatosCliente.Tables(0).Rows(0).Item("Telefono")), "[^0-9]", "")
                End If

            Case "6" 'Cash Back Fidelizacion

                ' The cap is the unused USD balance converted at the configured rate and rounded
                ' to 2 decimals, e.g. (10 - 4) * 36.5 = 219.00.
                Me.MontoRestante = Math.Round((CDec(Frm_CashBackFidelizacion.Txt_SaldoUSD.Text) - CDec(Frm_CashBackFidelizacion.Txt_TotalUsd.Text)) * Globales.ConfigPOS.TasaCambio.TasaUsd, 2)
                Me.Txt_monto.Text = Frm_CashBackFidelizacion.Txt_MontoBs.Text
                Me.Txt_cedula.Text = Regex.Replace(Me.DatosCliente.Tables(0).Rows(0).Item("RifCliente").ToString(), "[^0-9]", "")
                Me.Cbo_Prefijo.SelectedItem = Me.DatosCliente.Tables(0).Rows(0).Item("RifCliente").ToString().Substring(0, 1)

                If IsDBNull(Me.DatosCliente.Tables(0).Rows(0).Item("Telefono")) Then
                    Me.Txt_telefono.Text = ""
                Else
                    Me.Txt_telefono.Text = Regex.Replace(CStr(Me.DatosCliente.Tables(0).Rows(0).Item("Telefono")), "[^0-9]", "")
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Builds a Codigo/Nombre table from the "message" array of the bank list response, mapping
    ''' idSudeBan to Codigo and smallName to Nombre. On an unsuccessful response or an exception, it
    ''' shows the error and returns the empty table, so the form still loads with no issuer
    ''' selected.
    ''' </summary>
    Private Function ObtenerBancosEmisores() As DataTable

        Dim Tabla As New DataTable()

        Tabla.Columns.Add("Codigo", GetType(String))
        Tabla.Columns.Add("Nombre", GetType(String))

        Try

            Dim Respuesta As InstaPagos.ResultadoOperacion = Globales.InstPgo.PgoElect.ObtenerBancosDisponibles("2")

            If Respuesta.EjecucionCorrecta Then

                Dim data As JObject = JObject.Parse(Respuesta.JsonRespuesta)
                Dim resultArray As JArray = DirectCast(data("message"), JArray)

                For Each resultItem As JObject In resultArray
                    Tabla.Rows.Add(resultItem("idSudeBan").Value(Of String)(), resultItem("smallName").Value(Of String)())
                Next

            Else
                FrmMensaje_SoloAceptar.Show(String.Format("No se ha obtenido una respuesta satisfactoria de la API de InstaPago.{0}Respuesta: {1}", vbCrLf, Respuesta.Mensaje.ToString), "Información del Sistema")
            End If

        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(String.Format("No se ha obtenido una respuesta satisfactoria de la API de InstaPago.{0}Respuesta: {1}", vbCrLf, ex.Message), "Información del Sistema")
        End Try

        'Devolvemos la tabla ordenada alfabeticamente
        If Tabla.Rows.Count = 0 Then Return Tabla
        Return (From row In Tabla.AsEnumerable
                Order By row.Field(Of String)("Nombre") Ascending).CopyToDataTable

    End Function

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
    End Sub

    Private Sub Btn_procesar_Click(sender As Object, e As EventArgs) Handles Btn_procesar.Click

        Try

            ' The checks run in order and stop at the first failure, so each click shows one
            ' message.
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

            ' The phone passes if either IsValidPhoneNumber check, with "3" or with "7", accepts
            ' it.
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

            ' CDec parses with the current culture, and text it cannot parse throws into the Catch
            ' below.
            If CDec(Me.Txt_monto.Text) <= 0 Then
                FrmMensaje_SoloAceptar.Show("Debe indicar un monto valido", "Información del Sistema")
                Exit Sub
            End If

            If CDec(Me.Txt_monto.Text) > Me.MontoRestante Then
                FrmMensaje_SoloAceptar.Show("El monto no puede ser mayor al restante", "Información del Sistema")
                Exit Sub
            End If

            ' The document is the prefix followed by the digits, e.g. V and 12345678 give
            ' V12345678.
            Dim NroDocumento As String = $"{Me.Cbo_Prefijo.Text.Trim()}{Me.Txt_cedula.Text.Trim()}"

            Dim Whatsapp As New Whatsapp()
            Dim Telefono As String = Whatsapp.NormalizarTelefono(Me.Txt_telefono.Text)

            ' Bank codes are left-padded to four characters, e.g. 102 becomes 0102.
            Dim CodBancoDestinatario As String = $"{Me.Cbo_BancoDestinatario.SelectedValue}".PadLeft(4, "0"c)
            Dim CodBancoEmisor As String = $"{Me.Cbo_BancoEmisor.SelectedValue}".PadLeft(4, "0"c)

            ' The amount is formatted to two decimals and its separators are rewritten. Under a
            ' culture that groups with "." and uses "," for decimals, 1234,5 becomes 1.234,50,
            ' then 1234,50, then 1234.50. The normalized phone is left-padded with zeros to 14
            ' characters.
            Dim Respuesta As InstaPagos.ResultadoOperacion = Globales.InstPgo.PgoElect.EnviarVuetloC2P(NroDocumento, Telefono.PadLeft(14, "0"c), CodBancoEmisor, NumDocumento, CodBancoDestinatario, FormatNumber(CDec(Txt_monto.Text), 2).Replace(".", "").Replace(",", "."))

            If Respuesta.EjecucionCorrecta Then

                Dim data As JObject = JObject.Parse(Respuesta.JsonRespuesta)
                FrmMensaje_SoloAceptar.Show($"Transacción realizada satisfactoriamente", "Información del Sistema")
                Me.NumReferencia = CStr(data("reference"))
                ' The ticket is built before Me.Close because CrearTicket reads the issuer name
                ' and the amount from the form's controls.
                Dim ticked = CrearTicket(False, data)
                Me.BancoAdquiriente = CodBancoEmisor
                ImprimirVoucherInstaPago(ticked)

                ' A result of 1 means Aceptar, which prints a second ticket marked as a copy.
                If FrmMensaje_AceptarCancelar.Show("¿Desea imprimir una copia del comprobante?", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then
                    ticked = CrearTicket(True, data)
                    ImprimirVoucherInstaPago(ticked)
                End If


                Select Case Caso

                    Case "3"   'Vuelto
                        ' Each branch writes the amount and reference into the calling form,
                        ' checks its mobile-payment option and clicks its Agregar button so that
                        ' form records the payment.
                        Frm_Vueltos.Txt_Monto.Text = Me.Txt_monto.Text
                        Frm_Vueltos.Txt_NroTransaccion.Text = Me.NumReferencia
                        Frm_Vueltos.Btn_PagoMovil.Checked = True
                        Frm_Vueltos.Btn_Agregar.PerformClick()

                    Case "5"    'Reintegro
                        Frm_Reintegro.Txt_Monto.Text = Me.Txt_monto.Text
                        Frm_Reintegro.Txt_NroTransaccion.Text = Me.NumReferencia
                        Frm_Reintegro.Btn_PagoMovil.Checked = True
                        Frm_Reintegro.Btn_Agregar.PerformClick()

                    Case "6"   'Cash back Fidelizacion
                        Frm_CashBackFidelizacion.Txt_MontoBs.Text = Me.Txt_monto.Text
                        ' The USD amount is the Bs amount divided by the same rate used for the
                        ' cap, e.g. 219 / 36.5 = 6, passed to Picardecimales with 2.
                        Frm_CashBackFidelizacion.Txt_MontoUsd.Text = Picardecimales((CDbl(Me.Txt_monto.Text) / Globales.ConfigPOS.TasaCambio.TasaUsd), 2)

                        Frm_CashBackFidelizacion.Txt_NroTransaccion.Text = Me.NumReferencia
                        Frm_CashBackFidelizacion.Btn_PagoMovil.Checked = True
                        Frm_CashBackFidelizacion.Btn_Agregar.PerformClick()

                End Select

                Me.Close()
            Else
                FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de InstaPago.{vbCrLf}Respuesta: {Respuesta.Mensaje}", "Información del Sistema")
                Exit Sub
            End If

        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show($"Error obtenido una respuesta: {ex.Message}", "Información del Sistema")
        End Try

    End Sub
    ''' <summary>
    ''' Both variants carry the response's date and reference, the issuer bank name and the amount
    ''' with two decimals; the copy only adds a COPIA header.
    ''' </summary>
    Private Function CrearTicket(Copia As Boolean, data As JObject) As String

        Dim Texto As String = ""

        If Copia = True Then
            Texto = $"{vbCrLf}                COPIA{vbCrLf}" & _
                    $"        Fecha: {data("date")}{vbCrLf}" & _
                    $"           Vuelto Pago Móvil({Me.Cbo_BancoEmisor.Text})   {vbCrLf}" & _
                    $"        Nro.Referencia: {data("reference")} {vbCrLf}" & _
                    $"        Monto Bs: {FormatNumber(CDec(Me.Txt_monto.Text), 2)}{vbCrLf}" & _
                    $"                    Aprobado{vbCrLf}{vbCrLf}" & _
                    $"                        (INSTAPAGO){vbCrLf}" & _
                    "        "
        Else
            Texto = $"{vbCrLf}        Fecha: {data("date")}{vbCrLf}" & _
                    $"           Vuelto Pago Móvil({Me.Cbo_BancoEmisor.Text})   {vbCrLf}" & _
                    $"        Nro.Referencia: {data("reference")} {vbCrLf}" & _
                    $"        Monto Bs: {FormatNumber(CDec(Me.Txt_monto.Text), 2)}{vbCrLf}" & _
                    $"                    Aprobado{vbCrLf}{vbCrLf}" & _
                    $"                        (INSTAPAGO){vbCrLf}" & _
                    "        "
        End If


        Return Texto

    End Function

    Private Sub Frm_VueltoPagoMovilInstaPago_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown

        Select Case e.KeyCode
            ' Escape and F2 go through PerformClick, so the keys follow the same path as a click.
            Case Keys.Escape : Me.Btn_Cancelar.PerformClick()
            Case Keys.F2 : Me.Btn_procesar.PerformClick()
        End Select

    End Sub

    Private Sub Txt_monto_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_monto.KeyDown

        SoloNum(sender, e)

        ' Enter is marked handled after SoloNum, so the text box does not process it further.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
        End If

    End Sub

    Private Sub Frm_VueltoPagoMovilInstaPago_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Me.Dispose()
    End Sub

    Private Sub Txt_monto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_monto.KeyPress
        DecimalPointComa(sender, e)
    End Sub

    Private Sub Txt_telefono_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_telefono.KeyDown
        SoloNumEntero(sender, e)
    End Sub

    Private Sub Txt_cedula_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_cedula.KeyDown
        SoloNumEntero(sender, e)
    End Sub

End Class
