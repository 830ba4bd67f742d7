' Runs a change ("vuelto") payout as an InstaPago C2P transfer for one of three calling forms,
' selected by Caso: "3" for Frm_Vueltos, "5" for Frm_Reintegro, "6" for Frm_CashBackFidelizacion.
' The caller must set Caso and DatosCliente (and NumDocumento, which is sent with the transfer)
' before showing the form, because Load reads them at once to fill the bank lists, the customer's
' ID and number, the amount and the ceiling MontoRestante. Btn_procesar validates the fields,
' sends the transfer, and prints the voucher plus an optional copy. It then writes the amount and
' reference back into the calling form and clicks that form's Agregar button before closing.
Imports System.Text.RegularExpressions
Imports KLK_ComponentesVisuales
Imports Newtonsoft.Json.Linq
Public Class Frm_VueltoTransferenciaInstaPago


    ''' <summary>
    ''' Chooses which calling form Load reads from and Btn_procesar writes back to; any value other
    ''' than "3", "5" or "6" leaves the fields empty and skips the write-back.
    ''' </summary>
    Public Caso As String = ""
    Public NumDocumento As String = ""
    ''' <summary>
    ''' Row 0 of table 0 must exist and hold RifCliente and Telefono columns for the three handled
    ''' cases, or Load throws.
    ''' </summary>
    Public DatosCliente As New DataSet
    ''' <summary>
    ''' Upper bound for the payout amount, set in Load from the calling form and enforced in
    ''' Btn_procesar.
    ''' </summary>
    Dim MontoRestante As Decimal = 0
    Dim NumReferencia As String = ""
    ''' <summary>
    ''' Filled with the padded issuing-bank code after a successful transfer so the caller can read
    ''' it after the form closes.
    ''' </summary>
    Public BancoAdquiriente As String = ""

    Private Sub Frm_VueltoTransferenciaInstaPago_Load(sender As Object, e As EventArgs) Handles Me.Load
        UI.UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)

        Dim dt As DataTable = New DataTable

        ' The issuing list comes from the InstaPago API, while the recipient list below comes from
        ' Ws.GetBancoAll; the two can hold different banks.
        dt = ObtenerBancosEmisores()

        Cbo_BancoEmisor.DataSource = dt 'Tabla origen 
        Cbo_BancoEmisor.DisplayMember = Trim(dt.Columns("Nombre").ColumnName.ToString()) 'Campo visible
        Cbo_BancoEmisor.ValueMember = Trim(dt.Columns("Codigo").ColumnName.ToString()) 'Campo que se guardara
        Cbo_BancoEmisor.SelectedIndex = If(dt.Rows.Count > 0, 0, -1)

        Dim reintegro As DataSet = New DataSet

        reintegro = Ws.GetBancoAll()

        Cbo_BancoDestinatario.DataSource = reintegro.Tables(0) 'Tabla origen 
        Cbo_BancoDestinatario.DisplayMember = Trim(reintegro.Tables(0).Columns("NombreBanco").ColumnName.ToString()) 'Campo visible
        Cbo_BancoDestinatario.ValueMember = Trim(reintegro.Tables(0).Columns("CodigoBanco").ColumnName.ToString()) 'Campo que se guardara
        ' Recipient bank starts unselected so the user must choose one; Btn_procesar rejects index
        ' -1.
        Cbo_BancoDestinatario.SelectedIndex = -1


        Select Case Caso

            Case "3"

                MontoRestante = CDec(Frm_Vueltos.txt_Restan.Text)
                Txt_monto.Text = Frm_Vueltos.txt_Restan.Text
                ' Only the digits of the RIF are kept for the ID box, and its first character
                ' becomes the prefix below; an empty RifCliente makes Substring throw.
                Txt_cedula.Text = Regex.Replace(DatosCliente.Tables(0).Rows(0)("RifCliente").ToString, "[^0-9]", "")
                Cbo_Prefijo.SelectedItem = DatosCliente.Tables(0).Rows(0)("RifCliente").ToString.Substring(0, 1)

                If IsDBNull(DatosCliente.Tables(0).Rows(0)("Telefono")) Then
                    Txt_NumCuenta.Text = ""
                Else
                    ' Digits only, so a stored number such as "0414-555.12.34" becomes
                    ' "04145551234".
                    Txt_NumCuenta.Text = Regex.Replace(CStr(DatosCliente.Tables(0).Rows(0)("Telefono")), "[^0-9]", "")
                End If

            Case "5"

                MontoRestante = CDec(Frm_Reintegro.txt_Restan.Text)
                ' Here the ceiling is the remaining amount but the proposed amount is the
                ' reintegro form's own Txt_Monto, so the two can differ.
                Txt_monto.Text = Frm_Reintegro.Txt_Monto.Text
                Txt_cedula.Text = Regex.Replace(DatosCliente.Tables(0).Rows(0)("RifCliente").ToString, "[^0-9]", "")
                Cbo_Prefijo.SelectedItem = DatosCliente.Tables(0).Rows(0)("RifCliente").ToString.Substring(0, 1)

                If IsDBNull(DatosCliente.Tables(0).Rows(0)("Telefono")) Then
                    Txt_NumCuenta.Text = ""
                Else
                    Txt_NumCuenta.Text = Regex.Replace(CStr(DatosCliente.Tables(0).Rows(0)("Telefono")), "[^0-9]", "")
                End If

            Case "6" 'cashback restante

                ' Remaining cashback in USD converted to bolívares and rounded to 2 places, e.g.
                ' saldo 10, total 4, rate 36.5 gives (10 − 4) × 36.5 = 219.00.
                MontoRestante = Math.Round(((CDec(Frm_CashBackFidelizacion.Txt_SaldoUSD.Text) - CDec(Frm_CashBackFidelizacion.Txt_TotalUsd.Text)) * ConfigPOS.TasaCambio.TasaUsd), 2)
                Txt_monto.Text = Frm_CashBackFidelizacion.Txt_MontoBs.Text
                Txt_cedula.Text = Regex.Replace(DatosCliente.Tables(0).Rows(0)("RifCliente").ToString, "[^0-9]", "")
                Cbo_Prefijo.SelectedItem = DatosCliente.Tables(0).Rows(0)("RifCliente").ToString.Substring(0, 1)

                If IsDBNull(DatosCliente.Tables(0).Rows(0)("Telefono")) Then
                    Txt_NumCuenta.Text = ""
                Else
                    Txt_NumCuenta.Text = Regex.Replace(CStr(DatosCliente.Tables(0).Rows(0)("Telefono")), "[^0-9]", "")
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Builds a Codigo/Nombre table from the JSON "message" array (idSudeBan, smallName) and
    ''' returns it sorted by name; API failures or exceptions show a message and yield an empty
    ''' table.
    ''' </summary>
    Private Function ObtenerBancosEmisores() As DataTable
        Dim dtOrdenado As DataTable
        Dim dt = New DataTable
        ' Definir las columnas del DataTable
        dt.Columns.Add("Codigo", GetType(String))
        dt.Columns.Add("Nombre", GetType(String))

        Try
            Dim rOperacion = InstPgo.PgoElect.ObtenerBancosDisponibles("3")

            If rOperacion.EjecucionCorrecta = True Then

                Dim objetoJson = JObject.Parse(rOperacion.JsonRespuesta)
                Dim bancoJsonArray As JArray = objetoJson("message")

                For Each item As JObject In bancoJsonArray

                    dt.Rows.Add(
                    item("idSudeBan").Value(Of String)(),
                    item("smallName").Value(Of String)()
                    )
                Next

            Else
                FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de InstaPago.{vbNewLine}Respuesta: {rOperacion.Mensaje.ToString()}", "Información del Sistema")

            End If
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de InstaPago.{vbNewLine}Respuesta: {ex.Message}", "Información del Sistema")
        End Try

        ' CopyToDataTable throws on an empty sequence, so an empty table is returned unsorted
        ' rather than passed through OrderBy.
        If dt.Rows.Count = 0 Then
            Return dt
        End If

        dtOrdenado = dt.AsEnumerable() _
.OrderBy(Function(row) row.Field(Of String)("Nombre")).
CopyToDataTable()

        Return dtOrdenado
    End Function
    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Checks run in order and the first failure shows a message and stops; a non-numeric amount
    ''' makes CDec throw, which the outer Catch reports.
    ''' </summary>
    Private Sub Btn_procesar_Click(sender As Object, e As EventArgs) Handles Btn_procesar.Click

        Try

            If Cbo_BancoEmisor.SelectedIndex < 0 Then
                FrmMensaje_SoloAceptar.Show($"Debe seleccionar un banco emisor", "Información del Sistema")
                Exit Sub
            End If

            If Cbo_Prefijo.SelectedIndex < 0 Then
                FrmMensaje_SoloAceptar.Show($"Debe seleccionar un prefijo", "Información del Sistema")
                Exit Sub
            End If

            If String.IsNullOrWhiteSpace(Txt_cedula.Text.Trim) Then
                FrmMensaje_SoloAceptar.Show($"Debe ingresar el número de cedula/rif", "Información del Sistema")
                Exit Sub
            End If

            If String.IsNullOrWhiteSpace(Txt_NumCuenta.Text.Trim) Then
                FrmMensaje_SoloAceptar.Show($"Debe indicar el número de cuenta", "Información del Sistema")
                Exit Sub
            End If

            ' An account number shorter than 20 characters after trimming is rejected.
            If Trim(Txt_NumCuenta.Text).Length < 20 Then
                FrmMensaje_SoloAceptar.Show($"Debe compleatar el número de cuenta", "Información del sistema")
                Txt_NumCuenta.Focus()
                Exit Sub
            End If

            If Cbo_BancoDestinatario.SelectedIndex < 0 Then
                FrmMensaje_SoloAceptar.Show($"Debe seleccionar un banco destinatario", "Información del Sistema")
                Exit Sub
            End If

            If String.IsNullOrWhiteSpace(Txt_monto.Text.Trim) Then
                FrmMensaje_SoloAceptar.Show($"Debe indicar el monto", "Información del Sistema")
                Exit Sub
            End If

            If CDec(Txt_monto.Text) <= 0 Then
                FrmMensaje_SoloAceptar.Show($"Debe indicar un monto valido", "Información del Sistema")
                Exit Sub
            End If

            ' Amounts equal to MontoRestante pass; only larger ones are refused.
            If CDec(Txt_monto.Text) > MontoRestante Then
                FrmMensaje_SoloAceptar.Show($"El monto no puede ser mayor al restante", "Información del Sistema")
                Exit Sub
            End If

            Dim CedulaRif As String = $"{Cbo_Prefijo.Text.Trim}{Txt_cedula.Text.Trim}"

            Dim NumCuenta As String = Trim(Txt_NumCuenta.Text)

            ' Bank codes are left-padded to four digits, e.g. "102" becomes "0102".
            Dim CodBancoDestinatario As String = $"{Cbo_BancoDestinatario.SelectedValue}".PadLeft(4, "0"c)

            Dim CodBancoEmisor As String = $"{Cbo_BancoEmisor.SelectedValue}".PadLeft(4, "0"c)

            ' Rewrites the grouped amount into a dot-decimal string without thousands separators,
            ' assuming the culture groups with "." and marks decimals with ","; e.g. 1234.5
            ' formats as "1.234,50", loses the dot to give "1234,50", then becomes "1234.50".
            Dim MontoFinal As String = FormatNumber(CDec(Txt_monto.Text), 2).Replace(".", "").Replace(",", ".")

            Dim rOperacion = InstPgo.PgoElect.EnviarTransferenciaC2P(CedulaRif, CodBancoEmisor, NumCuenta, CodBancoDestinatario, MontoFinal, NumDocumento)

            If rOperacion.EjecucionCorrecta Then

                Dim objetoJson = JObject.Parse(rOperacion.JsonRespuesta)

                FrmMensaje_SoloAceptar.Show($"Transacción realizada satisfactoriamente", "Información del Sistema")

                ' The response's "reference" is kept in the field because the write-back below
                ' needs it after the tickets are printed.
                NumReferencia = CStr(objetoJson("reference"))

                Dim TicketCliente = CrearTicket(False, objetoJson)

                BancoAdquiriente = CodBancoEmisor

                ' The customer voucher always prints; the copy prints only if the user accepts the
                ' prompt.
                ImprimirVoucherInstaPago(TicketCliente)

                If FrmMensaje_AceptarCancelar.Show("¿Desea imprimir una copia del comprobante?", "Información del Sistema", "Aceptar", "Cancelar") = MsgBoxResult.Ok Then
                    TicketCliente = CrearTicket(True, objetoJson)
                    ImprimirVoucherInstaPago(TicketCliente)
                End If

                Select Case Caso

                    Case "3"

                        Frm_Vueltos.Txt_Monto.Text = Txt_monto.Text
                        Frm_Vueltos.Txt_NroTransaccion.Text = NumReferencia
                        Frm_Vueltos.Btn_PagoMovil.Checked = True
                        ' Fills the calling form's fields first and then clicks its Agregar, so
                        ' that handler sees the amount, reference and the PagoMovil option already
                        ' set.
                        Frm_Vueltos.Btn_Agregar.PerformClick()

                    Case "5"

                        Frm_Reintegro.Txt_Monto.Text = Txt_monto.Text
                        Frm_Reintegro.Txt_NroTransaccion.Text = NumReferencia
                        Frm_Reintegro.Btn_PagoMovil.Checked = True
                        Frm_Reintegro.Btn_Agregar.PerformClick()

                    Case "6"

                        Frm_CashBackFidelizacion.Txt_MontoBs.Text = Txt_monto.Text
                        ' Converts the bolívar amount back to USD at the current rate, e.g. 219 /
                        ' 36.5 = 6, passed to Picardecimales with 2.
                        Frm_CashBackFidelizacion.Txt_MontoUsd.Text = CStr(Picardecimales(CDec(CDbl(Txt_monto.Text) / CDbl(ConfigPOS.TasaCambio.TasaUsd)), 2))
                        Frm_CashBackFidelizacion.Txt_NroTransaccion.Text = NumReferencia
                        Frm_CashBackFidelizacion.Btn_PagoMovil.Checked = True
                        Frm_CashBackFidelizacion.Btn_Agregar.PerformClick()

                End Select

                Me.Close()

            Else
                FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de InstaPago.{vbNewLine}Respuesta: {rOperacion.Mensaje}", "Información del Sistema")
            End If


        Catch ex As Exception

            FrmMensaje_SoloAceptar.Show($"Error obtenido una respuesta: {ex.Message}", "Información del Sistema")

        End Try

    End Sub

    ''' <summary>
    ''' Builds the voucher text from the response's "date" and "reference", the issuing bank's
    ''' display name and the formatted amount; the copy differs only by its leading "COPIA" line.
    ''' </summary>
    Private Function CrearTicket(Copia As Boolean, data As JObject) As String

        Dim Linea As String = ""

        If Copia = True Then

            Linea = $"{vbNewLine}" &
            $"                COPIA" & vbNewLine &
            $"        Fecha: {data("date")}{vbNewLine}" &
            $"           Vuelto transferencia({Cbo_BancoEmisor.Text})   {vbNewLine}" &
            $"        Nro.Referencia: {data("reference")} {vbNewLine}" &
            $"        Monto Bs: {FormatNumber(CDec(Txt_monto.Text), 2)}{vbNewLine}{vbNewLine}" &
            $"                    Aprobado" & vbNewLine & vbNewLine &
            $"                        (INSTAPAGO)" & vbNewLine &
            $"        "

        Else

            Linea = $"{vbNewLine}" &
                    $"        Fecha: {data("date")}{vbNewLine}" &
                    $"           Vuelto transferencia({Cbo_BancoEmisor.Text})   {vbNewLine}" &
                    $"        Nro.Referencia: {data("reference")} {vbNewLine}" &
                    $"        Monto Bs: {FormatNumber(CDec(Txt_monto.Text), 2)}{vbNewLine}{vbNewLine}" &
                        $"                    Aprobado" & vbNewLine & vbNewLine &
                        $"                        (INSTAPAGO)" & vbNewLine &
                        $"        "


        End If

        Return Linea

    End Function

    ''' <summary>
    ''' F2 triggers Procesar and Escape triggers Cancelar through PerformClick, so the shortcuts run
    ''' the same validation as the buttons.
    ''' </summary>
    Private Sub Frm_VueltoTransferenciaInstaPago_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode

            Case Keys.F2
                Btn_procesar.PerformClick()


            Case Keys.Escape
                Btn_Cancelar.PerformClick()

        End Select

    End Sub

    Private Sub Txt_monto_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_monto.KeyDown

        SoloNum(sender, e)

        ' Enter is marked handled so it is not processed further by the amount box.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
        End If

    End Sub

    Private Sub Frm_VueltoTransferenciaInstaPago_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        MyBase.Dispose()
    End Sub

    Private Sub Txt_monto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_monto.KeyPress

        ' Key presses in the amount box go through DecimalPointComa, matching the comma-decimal
        ' text that CDec and FormatNumber handle above.
        DecimalPointComa(sender, e)

    End Sub

    Private Sub Txt_telefono_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_NumCuenta.KeyDown
        SoloNumEntero(sender, e)
    End Sub

    Private Sub Txt_cedula_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_cedula.KeyDown
        SoloNumEntero(sender, e)
    End Sub
End Class
