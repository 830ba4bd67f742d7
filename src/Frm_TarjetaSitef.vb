' Runs a card sale for one of three calling forms, chosen by Caso, and hands the approved result
' back to that form. Load fills the card-type and account-type lists and copies the pending amount
' and the digits of the client's RIF from the caller. The Procesar button validates the input
' against the amount read at load, sends the sale as JSON through stf.MetodoTarjeta and may write
' the raw reply to the Windows event log. On approval it can print the voucher, fills the caller's
' fields, clicks the caller's Agregar button and closes. The caller must set Caso, NumDocumento
' and DatosCliente before the form loads.
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json
Imports System.Text.RegularExpressions
Imports EVSAZA.Globales
Imports KLK_ComponentesVisuales.UI

Public Class Frm_TarjetaSitef

    ''' <summary>
    ''' "1" selects Frm_Pago, "2" selects Frm_PagoCred and "3" selects Frm_CargarAnticipo. Any other
    ''' value leaves the amount empty and MontoRestante at 0, so no amount can pass validation.
    ''' </summary>
    Public Caso As String = ""
    Public NumDocumento As String = ""
    ''' <summary>
    ''' For Caso 1 to 3, Load reads table 0, row 0, column RifCliente, so an empty DataSet makes
    ''' Load throw.
    ''' </summary>
    Public DatosCliente As DataSet = New DataSet
    ''' <summary>
    ''' This is the ceiling for the charged amount. It is set only in Load, from the caller's
    ''' amount, so the user can lower the charge but not raise it.
    ''' </summary>
    Dim MontoRestante As Decimal = 0
    Private NumReferencia As String = ""
    ''' <summary>
    ''' Set only after an approved sale, from the reply's BancoAdquiriente, so the caller can read
    ''' it once this form has closed.
    ''' </summary>
    Public BancoAdquiriente As String = ""
    ''' <summary>
    ''' After approval this becomes "D" when TipoTrx is DEBITO (any case) and "C" for any other
    ''' value. Without approval it keeps its default.
    ''' </summary>
    Public TipoTarjetaMerchant As String = "D" 'ESTO SE LLENARA CON EL CAMPO TRX

    Private Sub Frm_TarjetaSitef_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' Atajos
        UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)

        ' The Value column ("1" or "2") is what Btn_procesar_Click sends as "tarjeta"; Display is
        ' only what the user sees.
        Dim TipTar As New DataTable
        TipTar.TableName = "TipoTajeta"
        TipTar.Columns.Add("Value", GetType(String))
        TipTar.Columns.Add("Display", GetType(String))

        TipTar.Rows.Add("1", "Débito")
        TipTar.Rows.Add("2", "Crédito")


        Cbo_TipoTarjeta.DataSource = TipTar
        Cbo_TipoTarjeta.DisplayMember = Trim(TipTar.Columns("Display").ColumnName.ToString())
        Cbo_TipoTarjeta.ValueMember = Trim(TipTar.Columns("Value").ColumnName.ToString())
        Cbo_TipoTarjeta.SelectedIndex = 0

        Dim TipCuta As New DataTable
        TipCuta.TableName = "TipoCuenta"
        TipCuta.Columns.Add("Value", GetType(String))
        TipCuta.Columns.Add("Display", GetType(String))

        TipCuta.Rows.Add("1", "Corriente")
        TipCuta.Rows.Add("2", "Ahorro")

        Cbo_TipoCuenta.DataSource = TipCuta
        Cbo_TipoCuenta.DisplayMember = Trim(TipCuta.Columns("Display").ColumnName.ToString())
        Cbo_TipoCuenta.ValueMember = Trim(TipCuta.Columns("Value").ColumnName.ToString())
        Cbo_TipoCuenta.SelectedIndex = 0

        Select Case Caso
            Case "1"
                ' Converts the caller's text implicitly under the current culture, so non-numeric
                ' text there makes Load throw.
                MontoRestante = Frm_Pago.Txt_Monto.Text
                Txt_monto.Text = Frm_Pago.Txt_Monto.Text

                ' Keeps only the digits of the RIF, so "V-12345678" becomes "12345678", which fits
                ' the digits-only filter on this box.
                Txt_cedula.Text = Regex.Replace(DatosCliente.Tables(0).Rows(0).Item("RifCliente").ToString(), "[^0-9]", "")
            Case "2"
                MontoRestante = Frm_PagoCred.Txt_Monto.Text
                Txt_monto.Text = Frm_PagoCred.Txt_Monto.Text

                Txt_cedula.Text = Regex.Replace(DatosCliente.Tables(0).Rows(0).Item("RifCliente").ToString(), "[^0-9]", "")
            Case "3"
                MontoRestante = Frm_CargarAnticipo.Txt_MontoBs.Text
                Txt_monto.Text = Frm_CargarAnticipo.Txt_MontoBs.Text

                Txt_cedula.Text = Regex.Replace(DatosCliente.Tables(0).Rows(0).Item("RifCliente").ToString(), "[^0-9]", "")
        End Select
    End Sub

    Private Sub Btn_Cancelar_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each check ends the handler with a message. The form closes only after an approved reply;
    ''' every other outcome leaves it open for another try.
    ''' </summary>
    Private Sub Btn_procesar_Click(sender As System.Object, e As System.EventArgs) Handles Btn_procesar.Click
        Try

            'VERIFICAR TIPO DE CUENTA
            If Cbo_TipoCuenta.SelectedIndex < 0 Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar un tipo de cuenta", "Información del Sistema")
                Exit Sub
            End If

            'VERIFICAR TIPO DE TARJETA
            If Cbo_TipoTarjeta.SelectedIndex < 0 Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar un tipo de tarjeta", "Información del Sistema")
                Exit Sub
            End If

            'NUMERO DE CEDULA
            If String.IsNullOrWhiteSpace(Txt_cedula.Text.Trim()) Then
                FrmMensaje_SoloAceptar.Show("Debe ingresar el número de cedula/rif", "Información del Sistema")
                Exit Sub
            End If

            ' Verificar que el monto no este vacio 
            If String.IsNullOrWhiteSpace(Txt_monto.Text.Trim()) Then
                FrmMensaje_SoloAceptar.Show("Debe indicar el monto", "Información del Sistema")
                Exit Sub
            End If

            ' Validar que el monto sea valido  
            If CDec(Txt_monto.Text) > 0 = False Then
                FrmMensaje_SoloAceptar.Show("Debe indicar un monto valido", "Información del Sistema")
                Exit Sub
            End If

            'MONTO NO MAYOR AL RESTANTE PERMITIDO
            If CDec(Txt_monto.Text) > MontoRestante Then
                FrmMensaje_SoloAceptar.Show("El monto no puede ser mayor al restante", "Información del Sistema")
                Exit Sub
            End If

            Dim TipoPagoWS As String = ""
            Dim TipoTarjeta As String = CStr(Cbo_TipoTarjeta.SelectedValue)
            Dim dic As New Dictionary(Of String, Object)
            ' Under a culture with "." for groups and "," for decimals, 1234.5 formats as
            ' "1.234,50", loses the dots to give "1234,50", then becomes "1234.50".
            dic.Add("monto", FormatNumber(CDec(Txt_monto.Text), 2).Replace(".", "").Replace(",", "."))
            dic.Add("orden", NumDocumento)
            dic.Add("tarjeta", TipoTarjeta)
            dic.Add("cedula", Txt_cedula.Text.Trim())
            dic.Add("tipo", "1")

            ' The serialized dictionary goes to the "ventaTransaccion" operation, and the reply
            ' comes back as a JObject.
            Dim respuesta As JObject = stf.MetodoTarjeta("ventaTransaccion", JsonConvert.SerializeObject(dic))

            ' Registrar respuesta en el visor de eventos (solo si tienes permisos) 
            If ConfigPOS.GuardarMenesajePasarelaPago Then
                Try
                    Dim textResp As String = DirectCast(respuesta, JToken).ToString()
                    Dim sourceName As String = "EVSAZA"
                    If Not EventLog.SourceExists(sourceName) Then
                        EventLog.CreateEventSource(sourceName, "Application")
                    End If
                    EventLog.WriteEntry(sourceName, String.Format("Respuesta bruta Sitef Tarjeta: {0}{1}", vbCrLf, textResp), EventLogEntryType.Information)
                Catch ex As Exception
                    ' Ignorar errores de logging
                End Try
            End If
            ' Procesar la respuesta
            If Not respuesta.ContainsKey("codigo") Then

                If respuesta.ContainsKey("resultado") AndAlso respuesta.ContainsKey("NrOperac") Then
                    ' Trims and upper-cases both sides, so the comparison ignores case and
                    ' surrounding spaces.
                    If respuesta("resultado").ToString().Trim().ToUpper() = "Transaccion aprobada".ToUpper() Then

                        ' The ticket's LF line breaks become CRLF before printing. A missing
                        ' Ticket gives an empty string, not an exception.
                        Dim Imprimir As String = Convert.ToString(respuesta("Ticket")).Replace(vbLf, vbCrLf)
                        Dim r As String = DirectCast(respuesta, JToken).ToString()
                        '  Imprimir documento sitef
                        Select Case UCase(stf.ImpresionVoucherSitef)

                            Case "S" 'imprimir asumiendo que la pasarela lo incluye OJO NO ESTA FUNCIONANDO BIEN
                                ImprimirVoucherSitef(Imprimir)


                                If FrmMensaje_AceptarCancelar.Show("¿Desea imprimir una copia del comprobante?", "Información del Sistema", "Aceptar", "Cancelar") = Windows.Forms.DialogResult.OK Then
                                    ImprimirVoucherSitef(Imprimir)
                                End If

                            Case "P" 'preguntar si se desa imprimir.

                                If FrmMensaje_AceptarCancelar.Show("¿Desea imprimir el comprobante?", "Información del Sistema", "Aceptar", "Cancelar") = Windows.Forms.DialogResult.OK Then
                                    ImprimirVoucherSitef(Imprimir)
                                    If FrmMensaje_AceptarCancelar.Show("¿Desea imprimir una copia del comprobante?", "Información del Sistema", "Aceptar", "Cancelar") = Windows.Forms.DialogResult.OK Then
                                        ImprimirVoucherSitef(Imprimir)
                                    End If

                                End If

                        End Select

                        ' BancoAdquiriente and TipoTrx must be in the reply. ToString on a missing
                        ' key throws, which goes to the outer Catch before the caller's fields are
                        ' filled.
                        BancoAdquiriente = respuesta("BancoAdquiriente").ToString()
                        'AQUI VALIDAMOS SI LA TARJETA ES DE CREDITO O DEBITO
                        If respuesta("TipoTrx").ToString().ToUpper() = "DEBITO" Then
                            TipoTarjetaMerchant = "D"
                        Else
                            TipoTarjetaMerchant = "C"
                        End If


                        ' Captura los datos y pasa al formulario de pago
                        Select Case Caso
                            Case "1"

                                Frm_Pago.Txt_Monto.Text = Txt_monto.Text
                                Frm_Pago.Txt_NroTransaccion.Text = respuesta("NrOperac").ToString()
                                Frm_Pago.Txt_Lote.Text = Convert.ToString(respuesta("Lote"))
                                Frm_Pago.Lbl_Banco.Text = respuesta("BancoAdquiriente").ToString()
                                Frm_Pago.Btn_Agregar.PerformClick()

                            Case "2"
                                Frm_PagoCred.Txt_Monto.Text = Txt_monto.Text
                                Frm_PagoCred.Txt_NroTransaccion.Text = respuesta("NrOperac").ToString()
                                Frm_PagoCred.Txt_Lote.Text = Convert.ToString(respuesta("Lote"))
                                Frm_PagoCred.Lbl_Banco.Text = respuesta("BancoAdquiriente").ToString()
                                Frm_PagoCred.Btn_Agregar.PerformClick()
                            Case "3"

                                Frm_CargarAnticipo.Txt_MontoBs.Text = Txt_monto.Text
                                ' The dollar amount is the bolívar amount divided by the
                                ' configured USD rate, so 3650 at a rate of 36.5 gives 100. A -1
                                ' digit count uses the regional default number of decimals, and a
                                ' zero rate throws into the outer Catch.
                                Frm_CargarAnticipo.Txt_MontoUsd.Text = FormatNumber(CDec(Txt_monto.Text) / ConfigPOS.TasaCambio.TasaUsd, -1)
                                Frm_CargarAnticipo.Txt_NroTransaccion.Text = respuesta("NrOperac").ToString()
                                Frm_CargarAnticipo.txt_lote.Text = Convert.ToString(respuesta("Lote"))
                                Frm_CargarAnticipo.Lbl_Banco.Text = respuesta("BancoAdquiriente").ToString()
                                Frm_CargarAnticipo.Btn_Agregar.PerformClick()

                        End Select
                        Me.Close()
                    Else
                        FrmMensaje_SoloAceptar.Show("No se ha obtenido una respuesta satisfactoria de la API de Sitef", "Información del Sistema")
                        Exit Sub
                    End If
                Else
                    FrmMensaje_SoloAceptar.Show("No se ha obtenido una respuesta satisfactoria de la API de Sitef.", "Información del Sistema")
                    Exit Sub
                End If
            Else
                ' The JToken converts implicitly to String for the message.
                Dim razon As String = respuesta("descripcion")
                FrmMensaje_SoloAceptar.Show(String.Format("No se ha obtenido una respuesta satisfactoria de la API de Sitef.{0}Respuesta: {1}", vbCrLf, razon), "Información del Sistema")
                Exit Sub
            End If


        Catch ex As Exception
            ' Catches conversion, gateway-call and reply-reading errors alike, and shows only the
            ' exception message.
            FrmMensaje_SoloAceptar.Show(String.Format("Error obtenido una respuesta: {0}", ex.Message), "Información del Sistema")
        End Try
    End Sub

#Region "VALIDACION DE LA PANTALLA"

    ''' <summary>
    ''' Esc and F2 reuse the button handlers, so the keys get the same validation and flow as the
    ''' clicks.
    ''' </summary>
    Private Sub Frm_TarjetaSitef_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                btn_Cancelar.PerformClick()
            Case Keys.F2
                btn_procesar.PerformClick()

        End Select
    End Sub

    ''' <summary>
    ''' The amount box is filtered twice: by SoloNum on KeyDown and by DecimalPointComa on KeyPress.
    ''' </summary>
    Private Sub Txt_monto_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Txt_monto.KeyDown
        SoloNum(sender, e)
    End Sub

    ''' <summary>
    ''' Disposing as the form closes means each instance serves a single sale, so callers must
    ''' create a new one for each use.
    ''' </summary>
    Private Sub Frm_TarjetaSitef_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dispose()
    End Sub

    Private Sub Txt_monto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_monto.KeyPress
        DecimalPointComa(sender, e)
    End Sub

    Private Sub Txt_telefono_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs)
        SoloNumEntero(sender, e)
    End Sub

    ''' <summary>
    ''' Enter is marked handled and moves focus to the amount, so the user can type the ID and then
    ''' the amount without using the mouse.
    ''' </summary>
    Private Sub Txt_cedula_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Txt_cedula.KeyDown
        SoloNumEntero(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_monto.Focus()
        End If
    End Sub

    Private Sub Txt_referencia_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs)
        SoloNumEntero(sender, e)
    End Sub

#End Region

End Class
