' Collects, validates and submits a US-dollar electronic transfer payment, then hands the
' confirmed result back to whichever payment form opened it. The caller sets Caso, DatosCliente
' and, for Caso "3", NumDocumento before showing the form. Load reads the open parent form
' (Frm_Pago, Frm_PagoCred or Frm_CargarAnticipo) to prefill the phone and dollar amount and to fix
' the upper limit. Procesar validates the input, posts a JSON payload through
' stf.MetodoPagoElectronico, prints vouchers, writes the amounts back into the parent and triggers
' its Btn_Agregar. Values are shared through montousc, montousc1 and the parent forms' controls.
Imports System.Net.Http
Imports Microsoft.VisualBasic.FileIO
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Text.RegularExpressions
Imports System.Diagnostics.Eventing.Reader
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Security
Imports KLK_ComponentesVisuales

Public Class Frm_ZelleSitef

    'Caso 1 = Efectivo
    'Caso 2 = Credito
    'Caso 3 = Cobro Anticipo
    Public Caso As String = ""
    Public NumDocumento As String = ""   'Se utiliza solo para cuando es Caso 3
    ''' <summary>
    ''' Load reads the Telefono column of the first row of the first table, so the caller must fill
    ''' at least one row before the form loads.
    ''' </summary>
    Public DatosCliente As New Data.DataSet

    ''' <summary>
    ''' Upper limit for the typed amount, set in Load. It carries a 0.01 margin, so an amount equal
    ''' to the balance still passes the strict greater-than check in Procesar.
    ''' </summary>
    Private MontoRestante As Decimal = 0
    Dim NumReferencia As String = ""
    ''' <summary>
    ''' Snapshot of Txt_monto at the end of Load. Procesar compares it with the final amount to tell
    ''' whether the user edited the prefilled value.
    ''' </summary>
    Private MontoOriginal As Decimal = 0
    ''' <summary>
    ''' Fraction lost when the amount including tax was shown at two decimals. Procesar adds it back
    ''' only if the amount was not edited.
    ''' </summary>
    Private Diferenciadecimal As Decimal = 0

    ''' <summary>
    ''' Set only when the user accepts paying the balance plus the tax in this single transfer. It
    ''' is copied to the parent form after success.
    ''' </summary>
    Private PagoTotalIGTFTransf As Boolean = False
    ''' <summary>
    ''' Filled from the first transaction's destination_bank_id after a successful response, so the
    ''' caller can read it once the form closes.
    ''' </summary>
    Public BancoAdquiriente As String = ""

#Region "Metodos"

    ''' <summary>
    ''' Prepares the form in three steps: bank list, prefilled phone and amount, then MontoRestante
    ''' and MontoOriginal. Later steps depend on montousc computed in the earlier ones.
    ''' </summary>
    Private Sub Frm_ZelleSitef_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UI.UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)

        Dim DtBancosMerchant As New Data.DataSet
        Dim DtBancosMerchantV As New Data.DataTable
        Dim query As IEnumerable(Of DataRow)

        ' Keeps only banks whose currency is not "BS" and that are flagged as acquirers.
        ' CopyToDataTable throws when no row matches, so at least one such bank must exist.
        DtBancosMerchant = Globales.Ws.GetBancosMerchantSelectAll()
        query = From fila In DtBancosMerchant.Tables(0)
                Where fila.Field(Of String)("Moneda").ToUpper <> "BS" And fila.Field(Of Boolean)("AquirienteSitef") = True

        DtBancosMerchantV = query.CopyToDataTable()

        Cbo_BancoDestinatario.DataSource = DtBancosMerchantV
        Cbo_BancoDestinatario.DisplayMember = Trim(DtBancosMerchantV.Columns("Nombre").ColumnName.ToString)
        Cbo_BancoDestinatario.ValueMember = Trim(DtBancosMerchantV.Columns("Codigo").ColumnName.ToString)
        Cbo_BancoDestinatario.SelectedIndex = 0

        Dt_fecha.Value = Date.Today

        Dim Monto As Decimal = 0

        ' For every case the phone is stripped of non-digits, so "0414-555.12.34" becomes
        ' "04145551234". The bolivar amount is converted to dollars by dividing by TasaUsd, e.g.
        ' 3650 / 36.5 = 100.
        Select Case Caso
            Case "1"
                If IsDBNull(DatosCliente.Tables(0).Rows(0)("Telefono")) Then
                    Txt_telefono.Text = ""
                Else
                    Txt_telefono.Text = Regex.Replace(DatosCliente.Tables(0).Rows(0)("Telefono"), "[^0-9]", "")
                End If
                montousc = Frm_Pago.Txt_Monto.Text / Convert.ToDecimal(ConfigPOS.TasaCambio.TasaUsd)
            Case "2"
                If IsDBNull(DatosCliente.Tables(0).Rows(0)("Telefono")) Then
                    Txt_telefono.Text = ""
                Else
                    Txt_telefono.Text = Regex.Replace(DatosCliente.Tables(0).Rows(0)("Telefono"), "[^0-9]", "")
                End If
                montousc = Frm_PagoCred.Txt_Monto.Text / Convert.ToDecimal(ConfigPOS.TasaCambio.TasaUsd)
            Case "3"
                If IsDBNull(DatosCliente.Tables(0).Rows(0)("Telefono")) Then
                    Txt_telefono.Text = ""
                Else
                    Txt_telefono.Text = Regex.Replace(DatosCliente.Tables(0).Rows(0)("Telefono"), "[^0-9]", "")
                End If
                montousc = CDec(Frm_CargarAnticipo.Txt_MontoBs.Text) / ConfigPOS.TasaCambio.TasaUsd
        End Select
        ' Monto keeps the unrounded dollar value, because the tax total below is computed from it
        ' rather than from the two-decimal text.
        Monto = montousc

        montousc = Picardecimales(montousc, 2)

        Txt_monto.Text = montousc

        PagoTotalIGTFTransf = False

        ' Decides the limit and the prefilled amount. When tax does not apply, the limit is the
        ' dollar balance plus 0.01, e.g. a balance of 100 gives 100.01.
        Select Case Caso
            Case "1"
                ' Tax applies only when both the company and the register flags are set; if either
                ' is off, the plain dollar balance is used.
                If (Globales.ConfigEmpresa.IGTF And Globales.ConfigCaja.IGTFCaja) = False Then
                    MontoRestante = CDec(Frm_Pago.Txt_Usd.Text) + 0.01
                Else
                    ' When the amount already paid covers the amount due and tax has been
                    ' generated, the limit and the prefilled amount come from Txt_Usd1 instead of
                    ' Txt_Usd.
                    If CDec(Frm_Pago.Txt_Pagado.Text) >= CDec(Frm_Pago.Txt_aPagar.Text) And CDec(Frm_Pago.Txt_IGTF.Text) > 0 Then
                        MontoRestante = CDec(Frm_Pago.Txt_Usd1.Text) + 0.01
                        Txt_monto.Text = Picardecimales(Frm_Pago.Txt_Usd1.Text, 2)
                    Else
                        If Frm_Pago.GeneraIgft And Globales.ConfigPOS.IGTF.CobrarIGTFEnTransfOM Then
                            Dim ResultAlert As Integer = FrmMensaje_AceptarCancelar.Show("¿DESEA COBRAR EL MONTO TOTAL MAS EL IGTF A GENERAR?", "Información del Sistema", "Aceptar", "Cancelar")
                            ' A result of 1 means Aceptar; any other result falls back to the
                            ' Txt_Usd1 amount without tax.
                            If ResultAlert = 1 Then
                                ' Example with Txt_Usd and Txt_Usd1 at 100 and PorcIGTF 3: the tax
                                ' is 3.00, so the limit becomes 103.01 and the shown amount
                                ' 103.00.
                                MontoRestante = CDec(Frm_Pago.Txt_Usd.Text) + FormatNumber(((CDec(Frm_Pago.Txt_Usd1.Text) * Globales.ConfigPOS.IGTF.PorcIGTF) / 100), 2) + 0.01
                                ' MontoTotal stays unrounded. If it is 103.004 while the text
                                ' shows 103.00, Diferenciadecimal becomes 0.004; otherwise it
                                ' stays 0.
                                Dim MontoTotal As Decimal = Monto + ((CDec(Frm_Pago.Txt_Usd1.Text) * Globales.ConfigPOS.IGTF.PorcIGTF) / 100)
                                Txt_monto.Text = CDec(Txt_monto.Text) + FormatNumber(((CDec(Frm_Pago.Txt_Usd1.Text) * Globales.ConfigPOS.IGTF.PorcIGTF) / 100), 2)
                                Diferenciadecimal = 0
                                If MontoTotal > CDec(Txt_monto.Text) Then
                                    Diferenciadecimal = MontoTotal - CDec(Txt_monto.Text)
                                End If
                                PagoTotalIGTFTransf = True
                            Else
                                MontoRestante = CDec(Frm_Pago.Txt_Usd1.Text) + 0.01
                                Txt_monto.Text = Picardecimales(Frm_Pago.Txt_Usd1.Text, 2)
                            End If
                        Else
                            MontoRestante = CDec(Frm_Pago.Txt_Usd.Text) + 0.01
                        End If
                    End If
                End If
            ' Same rules as case "1", applied to the controls of Frm_PagoCred.
            Case "2"
                If (Globales.ConfigEmpresa.IGTF And Globales.ConfigCaja.IGTFCaja) = False Then
                    MontoRestante = CDec(Frm_PagoCred.Txt_Usd.Text) + 0.01
                Else
                    If CDec(Frm_PagoCred.Txt_Pagado.Text) >= CDec(Frm_PagoCred.Txt_aPagar.Text) And CDec(Frm_PagoCred.Txt_IGTF.Text) > 0 Then
                        MontoRestante = CDec(Frm_PagoCred.Txt_Usd1.Text) + 0.01
                        Txt_monto.Text = Picardecimales(Frm_PagoCred.Txt_Usd1.Text, 2)
                    Else
                        If Frm_PagoCred.GeneraIgft And Globales.ConfigPOS.IGTF.CobrarIGTFEnTransfOM Then
                            Dim ResultAlert As Integer = FrmMensaje_AceptarCancelar.Show("¿DESEA COBRAR EL MONTO TOTAL MAS EL IGTF A GENERAR?", "Información del Sistema", "Aceptar", "Cancelar")
                            If ResultAlert = 1 Then
                                MontoRestante = CDec(Frm_PagoCred.Txt_Usd.Text) + FormatNumber(((CDec(Frm_PagoCred.Txt_Usd1.Text) * Globales.ConfigPOS.IGTF.PorcIGTF) / 100), 2) + 0.01
                                Dim MontoTotal As Decimal = Monto + ((CDec(Frm_PagoCred.Txt_Usd1.Text) * Globales.ConfigPOS.IGTF.PorcIGTF) / 100)
                                Txt_monto.Text = CDec(Txt_monto.Text) + FormatNumber(((CDec(Frm_PagoCred.Txt_Usd1.Text) * Globales.ConfigPOS.IGTF.PorcIGTF) / 100), 2)
                                Diferenciadecimal = 0
                                If MontoTotal > CDec(Txt_monto.Text) Then
                                    Diferenciadecimal = MontoTotal - CDec(Txt_monto.Text)
                                End If
                                PagoTotalIGTFTransf = True
                            Else
                                MontoRestante = CDec(Frm_PagoCred.Txt_Usd1.Text) + 0.01
                                Txt_monto.Text = Picardecimales(Frm_PagoCred.Txt_Usd1.Text, 2)
                            End If
                        Else
                            MontoRestante = CDec(Frm_PagoCred.Txt_Usd.Text) + 0.01
                        End If
                    End If
                End If
            Case "3"
                ' An advance payment has no balance to respect, so the limit is set high enough
                ' that the check in Procesar never rejects it.
                MontoRestante = 9999999999.99999D
        End Select
        ' Taken after every branch has finished, so it holds the prefilled amount including any
        ' tax.
        MontoOriginal = Txt_monto.Text
    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Validates the inputs in order and stops at the first failure with a message. It then
    ''' reserves a sequence number, calls the gateway and interprets the response. Only a response
    ''' with transaction_list and no "verified" mark updates the parent form and closes this one.
    ''' </summary>
    Private Sub Btn_procesar_Click(sender As Object, e As EventArgs) Handles Btn_procesar.Click
        Try

            If String.IsNullOrWhiteSpace(Txt_telefono.Text.Trim) = True Then
                FrmMensaje_SoloAceptar.Show("Debe indicar el telefono", "Información del Sistema")
                Exit Sub
            End If

            ' The phone is accepted if either of the two IsValidPhoneNumber checks passes.
            If Not (IsValidPhoneNumber(Trim(Txt_telefono.Text), "3") Or IsValidPhoneNumber(Trim(Txt_telefono.Text), "7")) Then
                FrmMensaje_SoloAceptar.Show("Formato de Telefono no valido", "Información del sistema")
                Txt_telefono.Focus()
                Exit Sub
            End If

            If String.IsNullOrWhiteSpace(Txt_monto.Text.Trim) = True Then
                FrmMensaje_SoloAceptar.Show("Debe indicar el monto", "Información del Sistema")
                Exit Sub
            End If

            If CDec(Txt_monto.Text) <= 0 Then
                FrmMensaje_SoloAceptar.Show("Debe indicar un monto valido", "Información del Sistema")
                Exit Sub
            End If

            ' The amount is compared with the limit set in Load, which already includes the 0.01
            ' margin.
            If CDec(Txt_monto.Text) > MontoRestante Then
                FrmMensaje_SoloAceptar.Show("El monto no puede ser mayor al restante", "Información del Sistema")
                Exit Sub
            End If

            If String.IsNullOrWhiteSpace(Txt_Referencia.Text.Trim) = True Then
                FrmMensaje_SoloAceptar.Show("Debe indicar la referencia", "Información del Sistema")
                Exit Sub
            End If

            If Cbo_BancoDestinatario.SelectedIndex < 0 Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar un banco destinatario", "Información del Sistema")
                Exit Sub
            End If

            Dim wsp As New Whatsapp
            ' Only the normalized phone is sent in the payload; the parent form later receives the
            ' raw textbox text.
            Dim TelefonoDestinatario As String = wsp.NormalizarTelefono(Txt_telefono.Text)

            Dim codigoBancoDestinatario As String = Cbo_BancoDestinatario.SelectedValue

            ' Numeric codes are reformatted through CInt, so "0102" is sent as "102". A
            ' non-numeric code keeps its original text because the exception is ignored.
            Try
                codigoBancoDestinatario = CInt(Cbo_BancoDestinatario.SelectedValue)
            Catch ex As Exception
            End Try

            Dim NumSeq As Integer = 1
            Dim NumSeqVista As String = ""
            Try
                ' The sequence is requested per register. The displayed form joins branch, stall
                ' and sequence, e.g. "12-3-45". A failure is rethrown and shown by the outer
                ' Catch.
                NumSeq = Globales.Ws.GetNextNunSeqTraferenciaInternacionalSitefByCaja(ConfigCaja.CodCaja)
                NumSeqVista = $"{stf.CodigoSucursalSitef}-{stf.CodigoCajaSitef}-{NumSeq}"
            Catch ex As Exception
                Throw New Exception($"Error Generando Numero de Sequencia:{ex.ToString}")
            End Try

            Dim payload As New Dictionary(Of String, Object)
            payload.Add("username", stf.UsuarioSitef)
            payload.Add("token", stf.TokenEncriptadoSitef)
            payload.Add("idbranch", stf.CodigoSucursalSitef)
            payload.Add("codestall", stf.CodigoCajaSitef)
            ' The amount goes through FormatNumber, which uses the current culture. With "."
            ' grouping and "," decimals, 1234.5 becomes "1.234,50" and then "1234.50".
            payload.Add("amount", FormatNumber(CDec(Txt_monto.Text), 2).Replace(".", "").Replace(",", "."))
            payload.Add("destinationbank", codigoBancoDestinatario)
            payload.Add("authorizationcode", Txt_Referencia.Text.Trim)
            payload.Add("sequentialnumber", NumSeqVista)
            payload.Add("phonenumber", TelefonoDestinatario)
            payload.Add("trxdate", Dt_fecha.Value.ToString("yyyy-MM-dd"))

            Dim resp As JObject = stf.MetodoPagoElectronico("Auth/getZelleSitef", JsonConvert.SerializeObject(payload))
            ' Logging the raw response is optional. Any error while writing it is ignored, so it
            ' never stops the payment flow.
            If Globales.ConfigPOS.GuardarMenesajePasarelaPago Then
                Try
                    Dim TramaDecript As String = resp.ToString
                    Dim SourceLog As String = "EVSAZA"
                    If Not EventLog.SourceExists(SourceLog) Then
                        EventLog.CreateEventSource(SourceLog, "Application")
                    End If
                    EventLog.WriteEntry(SourceLog, $"Respuesta bruta Sitef Zelle: {vbCrLf}{TramaDecript}", EventLogEntryType.Information)
                Catch ex As Exception
                End Try
            End If

            ' The response is read in this order: data.transaction_list means a match,
            ' data.error_list gives the first error code and description, and anything else shows
            ' a generic message. In every failure case the form stays open for a retry.
            If resp.ContainsKey("data") Then
                Dim data As JObject = CType(resp("data"), JObject)
                If data.ContainsKey("transaction_list") Then
                    ' A transaction already marked "verified" is refused, so the same transfer
                    ' cannot be applied twice.
                    If CStr(data("marcada")) <> "verified" Then
                        Try
                            ' The register's sequence is advanced only after a confirmed match. A
                            ' failure here is ignored so the payment still completes.
                            Globales.Ws.UpdateNunSeqTraferenciaIntSitefByCaja(ConfigCaja.CodCaja, NumSeq)
                        Catch ex As Exception
                        End Try

                        FrmMensaje_SoloAceptar.Show("Transacción validada satisfactoriamente", "Información del Sistema")
                        Dim Ticket As String = CrearTicket(False, data)

                        BancoAdquiriente = data("transaction_list").First("destination_bank_id").ToString

                        ' "S" prints at once and then offers a copy; "P" asks before printing the
                        ' original. Any other setting prints nothing.
                        Select Case UCase(stf.ImpresionVoucherSitef)
                            Case "S"
                                ImprimirVoucherSitef(Ticket)
                                Dim ResultAlert As Integer = FrmMensaje_AceptarCancelar.Show("¿Desea imprimir una copia del comprobante?", "Información del Sistema", "Aceptar", "Cancelar")
                                If ResultAlert = 1 Then
                                    Ticket = CrearTicket(True, data)
                                    ImprimirVoucherSitef(Ticket)
                                End If
                            Case "P"
                                Dim ResultAlert As Integer = FrmMensaje_AceptarCancelar.Show("¿Desea imprimir el comprobante?", "Información del Sistema", "Aceptar", "Cancelar")
                                If ResultAlert = 1 Then
                                    ImprimirVoucherSitef(Ticket)
                                    Dim ResultAlert1 As Integer = FrmMensaje_AceptarCancelar.Show("¿Desea imprimir una copia del comprobante?", "Información del Sistema", "Aceptar", "Cancelar")
                                    If ResultAlert1 = 1 Then
                                        Ticket = CrearTicket(True, data)
                                        ImprimirVoucherSitef(Ticket)
                                    End If
                                End If
                        End Select

                        Dim montoTem As Decimal
                        Try
                            ' For cases "1" and "2", a typed amount that differs from the parent's
                            ' dollar balance replaces montousc. If rounding fails, the unrounded
                            ' value is used.
                            Select Case Caso
                                Case "1"
                                    If CDec(Frm_Pago.Txt_Usd.Text) <> CDec(Txt_monto.Text) Then
                                        montousc = Txt_monto.Text
                                    End If
                                Case "2"
                                    If CDec(Frm_PagoCred.Txt_Usd.Text) <> CDec(Txt_monto.Text) Then
                                        montousc = CType(Txt_monto.Text, Decimal)
                                    End If
                                Case "3"
                            End Select
                            montoTem = Picardecimales(montousc, 2)
                        Catch
                            montoTem = montousc
                        End Try


                        Dim MontoMostrar As Decimal
                        Dim MontoMostrarRestante As Decimal
                        ' Writes the result back to the parent. A partial amount is stored in
                        ' dollars and in bolivars (USD × TasaUsd), with the dropped fraction
                        ' restored when unedited, e.g. 103.00 + 0.004. A full amount stores
                        ' montoTem and leaves montousc minus the amount in montousc1.
                        Select Case Caso
                            Case "1"
                                If CDec(Frm_Pago.Txt_Usd.Text) <> CDec(Txt_monto.Text) Then
                                    'Redondear monto a mostrar y validar si se le eliminaron decimales para agregar la parte entera
                                    MontoMostrar = CDec(Txt_monto.Text)
                                    If MontoOriginal = CDec(Txt_monto.Text) Then
                                        MontoMostrar = MontoMostrar + Diferenciadecimal
                                        montousc = montousc + Diferenciadecimal
                                    End If

                                    montousc1 = MontoMostrar
                                    Frm_Pago.Txt_Monto.Text = montousc1 * ConfigPOS.TasaCambio.TasaUsd
                                    Frm_Pago.Txt_Usd.Text = montousc1
                                Else
                                    MontoMostrar = montoTem
                                    Frm_Pago.Txt_Monto.Text = MontoMostrar * ConfigPOS.TasaCambio.TasaUsd
                                    MontoMostrarRestante = (montousc - CDec(Txt_monto.Text))
                                    montousc1 = MontoMostrarRestante
                                    Frm_Pago.Txt_Usd.Text = MontoMostrar
                                End If
                                Frm_Pago.PagoTotalIGTFTransf = PagoTotalIGTFTransf

                                Frm_Pago.Lbl_FormaPago.Text = "ZELLE"
                                Frm_Pago.Txt_NroTransaccion.Text = Txt_Referencia.Text
                                Frm_Pago.Lbl_Banco.Text = Cbo_BancoDestinatario.Text
                                Frm_Pago.TelefonoTrasnferencia = Txt_telefono.Text

                                ' All parent fields must be set before this click, since the
                                ' parent's add logic reads them.
                                Frm_Pago.Btn_Agregar.PerformClick()
                            Case "2"
                                If CDec(Frm_PagoCred.Txt_Usd.Text) <> CDec(Txt_monto.Text) Then
                                    'Redondear monto a mostrar y validar si se le eliminaron decimales para agregar la parte entera
                                    MontoMostrar = CDec(Txt_monto.Text)
                                    If MontoOriginal = CDec(Txt_monto.Text) Then
                                        MontoMostrar = MontoMostrar + Diferenciadecimal
                                        montousc = montousc + Diferenciadecimal
                                    End If
                                    montousc1 = MontoMostrar
                                    Frm_PagoCred.Txt_Monto.Text = montousc1 * ConfigPOS.TasaCambio.TasaUsd
                                    Frm_PagoCred.Txt_Usd.Text = montousc1
                                Else
                                    MontoMostrar = montoTem
                                    Frm_PagoCred.Txt_Monto.Text = MontoMostrar * ConfigPOS.TasaCambio.TasaUsd
                                    MontoMostrarRestante = (montousc - CDec(Txt_monto.Text))
                                    montousc1 = MontoMostrarRestante
                                    Frm_PagoCred.Txt_Usd.Text = MontoMostrar
                                End If
                                Frm_PagoCred.PagoTotalIGTFTransf = PagoTotalIGTFTransf
                                Frm_PagoCred.Lbl_FormaPago.Text = "ZELLE"
                                Frm_PagoCred.Txt_NroTransaccion.Text = Txt_Referencia.Text
                                Frm_PagoCred.Lbl_Banco.Text = Cbo_BancoDestinatario.Text
                                Frm_PagoCred.TelefonoTrasnferencia = Txt_telefono.Text

                                Frm_PagoCred.Btn_Agregar.PerformClick()
                            Case "3"
                                ' A digits argument of -1 lets FormatNumber use the regional
                                ' default number of decimals.
                                Frm_CargarAnticipo.Txt_MontoBs.Text = FormatNumber(CDec(Txt_monto.Text) * ConfigPOS.TasaCambio.TasaUsd, -1)
                                Frm_CargarAnticipo.Txt_MontoUsd.Text = Txt_monto.Text
                                Frm_CargarAnticipo.Lbl_FormaPago.Text = "ZELLE"
                                Frm_CargarAnticipo.Txt_NroTransaccion.Text = Txt_Referencia.Text
                                Frm_CargarAnticipo.Lbl_Banco.Text = Cbo_BancoDestinatario.Text
                                Frm_CargarAnticipo.TelefonoTrasnferencia = Txt_telefono.Text

                                Frm_CargarAnticipo.Btn_Agregar.PerformClick()
                        End Select

                        ' Reached only on the success path, after the parent has already added the
                        ' payment.
                        Me.Close()

                    Else
                        Dim detmsj = "El pago ha sido verificado previamente"
                        FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de Sitef.{vbCrLf}Respuesta: {detmsj}", "Información del Sistema")
                        Exit Sub
                    End If
                ElseIf data.ContainsKey("error_list") Then
                    Dim detmsj = $"ErrorCode:{data("error_list").First("error_code")}{vbCrLf}{data("error_list").First("description")}"
                    FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de Sitef.{vbCrLf}Respuesta: {detmsj}", "Información del Sistema")
                    Exit Sub

                Else
                    'Mensaje Error
                    FrmMensaje_SoloAceptar.Show("No se ha obtenido una respuesta satisfactoria de la API de Sitef.", "Información del Sistema")
                    Exit Sub
                End If
            Else
                'Mensaje Error
                FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de Sitef.{vbCrLf}Respuesta: {resp.ToString}", "Información del Sistema")
                Exit Sub
            End If

        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show($"Error obtenido una respuesta: {ex.Message}", "Información del Sistema")
        End Try
    End Sub

    ''' <summary>
    ''' Builds the voucher text from the first entry of transaction_list, which must therefore
    ''' exist. The copy differs from the original only by the added "COPIA" line.
    ''' </summary>
    Private Function CrearTicket(Copia As Boolean, data As JObject) As String
        Dim Result As String = ""

        If Copia Then
            Result = $"{vbCrLf}        SITEF DE VENEZUELA, C.A{vbCrLf}                COPIA{vbCrLf}        Fecha: {data("transaction_list").First("trx_date")}{vbCrLf}                    ZELLE   {vbCrLf}" +
                            $"        Banco: {data("transaction_list").First("destination_bank")}{vbCrLf}        Telef: {data("transaction_list").First("phone_number")}{vbCrLf}" +
                            $"        Nro.Sequencia: {data("transaction_list").First("sequential_number")} {vbCrLf}        Nro.Referencia: {data("transaction_list").First("payment_reference")} {vbCrLf}        Monto USD: {data("transaction_list").First("amount")}{vbCrLf}" +
                            $"                    Aprobado{vbCrLf}{vbCrLf}                        (SITEF){vbCrLf}        "
        Else
            Result = $"{vbCrLf}        SITEF DE VENEZUELA, C.A{vbCrLf}        Fecha: {data("transaction_list").First("trx_date")}{vbCrLf}                    ZELLE   {vbCrLf}" +
                            $"        Banco: {data("transaction_list").First("destination_bank")}{vbCrLf}        Telef: {data("transaction_list").First("phone_number")}{vbCrLf}" +
                            $"        Nro.Sequencia: {data("transaction_list").First("sequential_number")} {vbCrLf}        Nro.Referencia: {data("transaction_list").First("payment_reference")} {vbCrLf}        Monto USD: {data("transaction_list").First("amount")}{vbCrLf}" +
                            $"                    Aprobado{vbCrLf}{vbCrLf}                        (SITEF){vbCrLf}        "
        End If
        Return Result
    End Function

    Private Sub Frm_ZelleSitef_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' 113 is Keys.F2, which submits the payment; 27 is Keys.Escape, which cancels.
        If e.KeyCode = 113 Then
            Btn_procesar.PerformClick()
        End If
        If e.KeyCode = 27 Then
            Btn_Cancelar.PerformClick()
        End If
    End Sub

    Private Sub Txt_monto_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_monto.KeyDown
        ' After the numeric key filter runs, Enter (13) is consumed and moves focus to the phone
        ' field.
        Globales.SoloNum(sender, e)
        If e.KeyCode = 13 Then
            e.Handled = True
            Txt_telefono.Focus()
        End If
    End Sub

    Private Sub Frm_ZelleSitef_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub
#End Region
    Private Sub Txt_monto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_monto.KeyPress
        ' Character-level filter on Txt_monto, applied together with the KeyDown filter above.
        Globales.DecimalPointComa(sender, e)
    End Sub

    Private Sub Txt_telefono_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_telefono.KeyDown
        ' Restricts the phone field to integer input, in line with the digits-only phone prefilled
        ' in Load.
        Globales.SoloNumEntero(sender, e)
    End Sub


    Private Sub Txt_cedula_KeyDown(sender As Object, e As KeyEventArgs)
        Globales.SoloNumEntero(sender, e)
    End Sub

    Private Sub Txt_CodAutorizacion_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Referencia.KeyDown
    End Sub
End Class
