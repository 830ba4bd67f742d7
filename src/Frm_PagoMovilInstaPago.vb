' Validates a mobile (P2P) payment against the InstaPago API through Globales.InstPgo.PgoElect,
' prints a voucher, and hands the confirmed payment back to whichever form opened this dialog. The
' caller must set Caso and DatosCliente before showing the form, because Load reads the amount
' from the caller's textbox and the customer's RIF and phone from the first row of DatosCliente's
' first table. Load fills the issuer combo from Globales.Ws and the receiving-bank combo from
' InstaPago. Btn_procesar then checks the fields, calls ValidarPagoP2P, prints through
' CrearTicket, and writes the result into the caller's controls before pressing the caller's
' Btn_Agregar.
Imports System.Net.Http
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports KLK_ComponentesVisuales.UI
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Public Class Frm_PagoMovilInstaPago
    ''' <summary>
    ''' Selects the calling form: "1" is Frm_Pago, "2" is Frm_PagoCred and "3" is
    ''' Frm_CargarAnticipo. Any other value skips both the prefill and the handoff.
    ''' </summary>
    Public Caso As String = ""
    Public NumDocumento As String = ""
    ''' <summary>
    ''' For Caso 1 to 3, table 0 must have at least one row with RifCliente and Telefono columns, or
    ''' Load throws.
    ''' </summary>
    Public DatosCliente As DataSet = New DataSet()
    Dim MontoRestante As Decimal = 0
    Dim NumReferencia As String = ""
    ''' <summary>
    ''' Holds the 4-digit padded receiving-bank code, set only after a successful validation. It is
    ''' public so the caller can read it once the dialog closes.
    ''' </summary>
    Public BancoAdquiriente As String = ""
    Private Sub Frm_PagoMovilInstaPago_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        '//Configuramos los atajos disponibles
        UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)


        '//Obtenemos los bancos
        Dim tablaBanco As DataSet = New DataSet()
        ' The returned DataSet must have NombreBanco and CodigoBanco in table 0. If a column is
        ' missing, the lookups below fail with an exception while the form loads.
        tablaBanco = Globales.Ws.GetBancoAll()

        Cbo_BancoEmisor.DataSource = tablaBanco.Tables(0)
        Cbo_BancoEmisor.DisplayMember = Trim(tablaBanco.Tables(0).Columns.Item("NombreBanco").ColumnName.ToString)
        Cbo_BancoEmisor.ValueMember = Trim(tablaBanco.Tables(0).Columns.Item("CodigoBanco").ColumnName.ToString)
        ' Starts with no issuer selected so the user must choose one, and Btn_procesar rejects an
        ' index below 0.
        Cbo_BancoEmisor.SelectedIndex = -1

        '//Cargamos el combo de adquirientes
        Dim dtAdquirientes As DataTable = New DataTable()
        ' When InstaPago fails, this returns an empty table that still has its columns. The
        ' selection below then stays at -1 and processing stays blocked.
        dtAdquirientes = ObtenerBancosAdquirientes()

        Cbo_BancoDestinatario.DataSource = dtAdquirientes
        Cbo_BancoDestinatario.DisplayMember = Trim(dtAdquirientes.Columns.Item("Nombre").ColumnName.ToString)
        Cbo_BancoDestinatario.ValueMember = Trim(dtAdquirientes.Columns.Item("Codigo").ColumnName.ToString)
        Cbo_BancoDestinatario.SelectedIndex = If(dtAdquirientes.Rows.Count > 0, 0, -1)


        ' Defaults to today and is sent to the API as yyyy-MM-dd.
        Dt_fecha.Value = DateTime.Today

        ' The three branches differ only in which caller form supplies the amount.
        Select Case Caso
            Case "1" '//pago contado
                MontoRestante = Frm_Pago.Txt_Monto.Text
                Txt_monto.Text = Frm_Pago.Txt_Monto.Text
                ' Keeps only the digits, so "V-12345678" becomes "12345678". The next line takes
                ' the first character, "V", as the prefix, and an empty RifCliente makes Substring
                ' throw.
                Txt_cedula.Text = Regex.Replace(DatosCliente.Tables(0).Rows(0).Item("RifCliente").ToString, "[^0-9]", "")
                Cbo_Prefijo.SelectedItem = DatosCliente.Tables(0).Rows(0).Item("RifCliente").ToString.Substring(0, 1)
                ' DBNull is checked first because it cannot be converted to the string that
                ' Regex.Replace needs.
                If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("Telefono")) Then
                    Txt_telefono.Text = ""
                Else
                    Txt_telefono.Text = Regex.Replace(DatosCliente.Tables(0).Rows(0).Item("Telefono"), "[^0-9]", "")
                End If

            Case "2" '//pago de credito
                MontoRestante = Frm_PagoCred.Txt_Monto.Text
                Txt_monto.Text = Frm_PagoCred.Txt_Monto.Text
                Txt_cedula.Text = Regex.Replace(DatosCliente.Tables(0).Rows(0).Item("RifCliente").ToString, "[^0-9]", "")
                Cbo_Prefijo.SelectedItem = DatosCliente.Tables(0).Rows(0).Item("RifCliente").ToString.Substring(0, 1)
                If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("Telefono")) Then
                    Txt_telefono.Text = ""
                Else
                    Txt_telefono.Text = Regex.Replace(DatosCliente.Tables(0).Rows(0).Item("Telefono"), "[^0-9]", "")
                End If

            Case "3" '//carga de saldo a favor
                MontoRestante = Frm_CargarAnticipo.Txt_MontoBs.Text
                Txt_monto.Text = Frm_CargarAnticipo.Txt_MontoBs.Text
                Txt_cedula.Text = Regex.Replace(DatosCliente.Tables(0).Rows(0).Item("RifCliente").ToString, "[^0-9]", "")
                Cbo_Prefijo.SelectedItem = DatosCliente.Tables(0).Rows(0).Item("RifCliente").ToString.Substring(0, 1)
                If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("Telefono")) Then
                    Txt_telefono.Text = ""
                Else
                    Txt_telefono.Text = Regex.Replace(DatosCliente.Tables(0).Rows(0).Item("Telefono"), "[^0-9]", "")
                End If

        End Select


    End Sub

    ''' <summary>
    ''' Builds a Codigo/Nombre table from the "message" array of the InstaPago response, mapping
    ''' idSudeBan to Codigo and smallName to Nombre. On any failure it shows a message and returns
    ''' the empty table with its columns intact.
    ''' </summary>
    Private Function ObtenerBancosAdquirientes() As DataTable
        Dim tablaTemporal As DataTable = New DataTable()
        tablaTemporal.Columns.Add("Codigo", GetType(String))
        tablaTemporal.Columns.Add("Nombre", GetType(String))
        Try

            '//Obtenemos los bancos adquirientes
            Dim ResultadoSolicitud = Globales.InstPgo.PgoElect.ObtenerBancosDisponibles("1")

            If ResultadoSolicitud.EjecucionCorrecta Then
                Dim jsonObj As JObject = JObject.Parse(ResultadoSolicitud.JsonRespuesta)
                ' If "message" is not an array, the cast throws and the Catch below reports it.
                Dim jArray As JArray = jsonObj("message")

                For Each bank As JObject In jArray

                    tablaTemporal.Rows.Add(bank.Value(Of String)("idSudeBan"), bank.Value(Of String)("smallName"))

                Next
            Else
                FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de InstaPago.{vbCrLf}Respuesta: {ResultadoSolicitud.Mensaje.ToString}", "Información del Sistema")
            End If


        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de InstaPago.{vbCrLf}Respuesta: {ex.Message}", "Información del Sistema")
        End Try

        ' CopyToDataTable throws on an empty sequence, so an empty table is returned as is.
        If tablaTemporal.Rows.Count = 0 Then
            Return tablaTemporal
        End If

        ' Sorts the banks alphabetically by name for the combo.
        Return tablaTemporal.AsEnumerable().OrderBy(Function(row) row.Field(Of String)("Nombre")).CopyToDataTable()
    End Function


    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
    End Sub

    Private Sub Btn_procesar_Click(sender As Object, e As EventArgs) Handles Btn_procesar.Click

        ' Checks run in display order, and the first failing check shows its message and leaves
        ' the handler. Any exception, such as CDec failing on non-numeric text, falls to the Catch
        ' at the end.
        Try

            '//Validaciones del formulario
            If Cbo_BancoEmisor.SelectedIndex < 0 Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar un banco emisor", "Información del Sistema")
                Exit Sub
            End If

            If Cbo_Prefijo.SelectedIndex < 0 Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar un prefijo", "Información del Sistema")
                Exit Sub
            End If

            If String.IsNullOrWhiteSpace(Txt_cedula.Text.Trim()) Then
                FrmMensaje_SoloAceptar.Show("Debe ingresar el número de cedula/rif", "Información del Sistema")
                Exit Sub
            End If


            If String.IsNullOrWhiteSpace(Txt_telefono.Text.Trim()) Then
                FrmMensaje_SoloAceptar.Show("Debe indicar el telefono", "Información del Sistema")
                Exit Sub
            Else
                ' The phone is accepted if IsValidPhoneNumber passes with either "3" or "7".
                If Not (IsValidPhoneNumber(Trim(Txt_telefono.Text), "3") Or IsValidPhoneNumber(Trim(Txt_telefono.Text), "7")) Then
                    FrmMensaje_SoloAceptar.Show("Formato de Telefono no valido", "Información del sistema")
                    Txt_telefono.Focus()
                    Exit Sub
                End If
            End If

            If String.IsNullOrWhiteSpace(Txt_monto.Text.Trim()) Then
                FrmMensaje_SoloAceptar.Show("Debe indicar el monto", "Información del Sistema")
                Exit Sub
            Else
                If Not CDec(Txt_monto.Text) > 0 Then
                    FrmMensaje_SoloAceptar.Show("Debe indicar un monto valido", "Información del Sistema")
                    Exit Sub
                End If
            End If


            If String.IsNullOrWhiteSpace(Txt_referencia.Text.Trim()) Then
                FrmMensaje_SoloAceptar.Show("Debe indicar la referencia", "Información del Sistema")
                Exit Sub
            Else
                ' The reference needs at least 6 characters after trimming.
                If Txt_referencia.Text.Trim.Length < 6 Then
                    FrmMensaje_SoloAceptar.Show("El número de transacción del pago móvil debe contener minimo 6 digitos.", "Información del sistema")
                    Txt_referencia.Focus()
                    Exit Sub
                End If
            End If

            If Cbo_BancoDestinatario.SelectedIndex < 0 Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar un banco destinatario", "Información del Sistema")
                Exit Sub
            End If

            ' The prefix and digits are joined without a separator, so "V" and "12345678" give
            ' "V12345678". The caller later receives the hyphenated "V-12345678".
            Dim CedRif = $"{Cbo_Prefijo.Text.Trim}{Txt_cedula.Text.Trim}"
            Dim instancia = New Whatsapp()
            Dim telefono = instancia.NormalizarTelefono(Txt_telefono.Text)

            ' Bank codes are left-padded to 4 characters, so "102" becomes "0102".
            Dim codigoBancoEmisor = $"{Cbo_BancoEmisor.SelectedValue}".PadLeft(4, "0")
            Dim codigoBancoAdquiriente = $"{Cbo_BancoDestinatario.SelectedValue}".PadLeft(4, "0")

            ' The phone is left-padded with zeros to 14 characters. The amount is formatted with 2
            ' decimals, then "." is removed and "," becomes ".". With "." grouping and ","
            ' decimals, 1234.5 gives "1.234,50", then "1234,50", then "1234.50".
            Dim ResultadoSolicitud = Globales.InstPgo.PgoElect.ValidarPagoP2P(CedRif, telefono.PadLeft(14, "0"), codigoBancoEmisor, Dt_fecha.Value.ToString("yyyy-MM-dd"), Txt_referencia.Text, codigoBancoAdquiriente, FormatNumber(CDec(Txt_monto.Text), 2).Replace(".", "").Replace(",", "."))

            If ResultadoSolicitud.EjecucionCorrecta Then

                Dim jsonObj As JObject = JObject.Parse(ResultadoSolicitud.JsonRespuesta)

                FrmMensaje_SoloAceptar.Show($"Transacción validada satisfactoriamente", "Información del Sistema")

                ' The original voucher is always printed after validation, and the copy is
                ' optional.
                Dim ticket As String = CrearTicket(False, jsonObj)
                BancoAdquiriente = codigoBancoAdquiriente

                Globales.ImprimirVoucherInstaPago(ticket)

                If FrmMensaje_AceptarCancelar.Show($"¿Desea imprimir una copia del comprobante?", "Información del Sistema", "Aceptar", "Cancelar") = vbOK Then
                    ticket = CrearTicket(True, jsonObj)
                    Globales.ImprimirVoucherInstaPago(ticket)
                End If

                ' The confirmed values are written into the caller's controls, and its Btn_Agregar
                ' is clicked so the caller's own add logic records the payment. The amount used is
                ' whatever Txt_monto holds now, which the user may have edited since Load.
                Select Case Caso
                    Case "1" '//pago de contado
                        Frm_Pago.Txt_Monto.Text = Txt_monto.Text
                        Frm_Pago.Txt_NroTransaccion.Text = Txt_referencia.Text
                        Frm_Pago.Lbl_Banco.Text = Cbo_BancoDestinatario.Text
                        Frm_Pago.TelefonoTrasnferencia = Txt_telefono.Text
                        Frm_Pago.RifTrasnferencia = $"{Cbo_Prefijo.Text}-{Txt_cedula.Text}"
                        Frm_Pago.Btn_Agregar.PerformClick()

                    Case "2" '//pago de credito
                        Frm_PagoCred.Txt_Monto.Text = Txt_monto.Text
                        Frm_PagoCred.Txt_NroTransaccion.Text = Txt_referencia.Text
                        Frm_PagoCred.Lbl_Banco.Text = Cbo_BancoDestinatario.Text
                        Frm_PagoCred.TelefonoTrasnferencia = Txt_telefono.Text
                        Frm_PagoCred.RifTrasnferencia = $"{Cbo_Prefijo.Text}-{Txt_cedula.Text}"
                        Frm_PagoCred.Btn_Agregar.PerformClick()

                    Case "3" '//carga de saldo a favor
                        Frm_CargarAnticipo.Txt_MontoBs.Text = Txt_monto.Text
                        ' The USD amount is derived as Bs divided by TasaUsd, so 360 with a rate
                        ' of 36 gives 10. FormatNumber with -1 uses the regional default number of
                        ' decimals.
                        Frm_CargarAnticipo.Txt_MontoUsd.Text = FormatNumber((CDec(Txt_monto.Text) / ConfigPOS.TasaCambio.TasaUsd), -1)
                        Frm_CargarAnticipo.Txt_NroTransaccion.Text = Txt_referencia.Text
                        Frm_CargarAnticipo.Lbl_Banco.Text = Cbo_BancoDestinatario.Text
                        Frm_CargarAnticipo.TelefonoTrasnferencia = Txt_telefono.Text
                        Frm_CargarAnticipo.RifTrasnferencia = $"{Cbo_Prefijo.Text}-{Txt_cedula.Text}"
                        Frm_CargarAnticipo.Btn_Agregar.PerformClick()

                End Select


                ' The form closes only on a successful validation. On an API failure it stays open
                ' so the user can correct the data and retry.
                Me.Close()
            Else
                FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de InstaPago.{vbCrLf}Respuesta: {ResultadoSolicitud.Mensaje}", "Información del Sistema")
            End If

        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show($"Error obtenido una respuesta: {ex.Message}", "Información del Sistema")
        End Try



    End Sub

    ''' <summary>
    ''' Builds the fixed-width text voucher, where leading spaces center the lines on the printer.
    ''' The copy differs only by an extra COPIA header line. The reference printed comes from the
    ''' API response's "reference" field, not from the typed text.
    ''' </summary>
    Private Function CrearTicket(Copia As Boolean, data As JObject) As String

        Dim Ticket As String = ""

        If Copia Then
            Ticket = $"{vbCrLf}                COPIA{vbCrLf}        Fecha: {Dt_fecha.Text}{vbCrLf}                    Pago Móvil({Cbo_BancoDestinatario.Text})   {vbCrLf}        Telef: {Txt_telefono.Text}{vbCrLf}        Nro.Referencia: {data("reference")} {vbCrLf}        Monto Bs: {FormatNumber(CDec(Txt_monto.Text), 2)}{vbCrLf}                    Aprobado{vbCrLf}{vbCrLf}                        (INSTAPAGO){vbCrLf}        "
        Else
            Ticket = $"{vbCrLf}        Fecha: {Dt_fecha.Text}{vbCrLf}                    Pago Móvil({Cbo_BancoDestinatario.Text})   {vbCrLf}        Telef: {Txt_telefono.Text}{vbCrLf}        Nro.Referencia: {data("reference")} {vbCrLf}        Monto Bs: {FormatNumber(CDec(Txt_monto.Text), 2)}{vbCrLf}                    Aprobado{vbCrLf}{vbCrLf}                        (INSTAPAGO){vbCrLf}        "
        End If

        Return Ticket

    End Function

    ''' <summary>
    ''' F2 processes and Escape cancels by pressing the buttons, so both keys follow the same paths
    ''' as the mouse. This form-level KeyDown handler sees keys typed in child controls only when
    ''' the form's KeyPreview is enabled.
    ''' </summary>
    Private Sub Frm_PagoMovilInstaPago_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown

        Select Case e.KeyCode
            Case Keys.F2
                Btn_procesar.PerformClick()

            Case Keys.Escape
                Btn_Cancelar.PerformClick()


        End Select

    End Sub

    ''' <summary>
    ''' Key filtering goes through SoloNum, and Enter is consumed and moves focus on to the phone
    ''' field.
    ''' </summary>
    Private Sub Txt_monto_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_monto.KeyDown
        SoloNum(sender, e)

        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_telefono.Focus()
        End If

    End Sub

    Private Sub Frm_PagoMovilInstaPago_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        MyBase.Dispose()
    End Sub

    Private Sub Txt_monto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_monto.KeyPress
        DecimalPointComa(sender, e)
    End Sub

    ''' <summary>
    ''' The phone, cedula and reference boxes all pass their keys to SoloNumEntero.
    ''' </summary>
    Private Sub Txt_telefono_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_telefono.KeyDown
        SoloNumEntero(sender, e)
    End Sub

    Private Sub Txt_cedula_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_cedula.KeyDown
        SoloNumEntero(sender, e)
    End Sub

    Private Sub Txt_referencia_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_referencia.KeyDown
        SoloNumEntero(sender, e)
    End Sub
End Class
