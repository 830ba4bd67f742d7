' Runs a Zelle payment check through InstaPago for one of three parent screens and feeds the
' approved amount back into that screen. Caso picks the parent: "1" Frm_Pago, "2" Frm_PagoCred,
' "3" Frm_CargarAnticipo. Load reads the parent's boxes to set the default USD amount, the ceiling
' MontoRestante and the IGTF choice. Btn_procesar_Click checks the input, validates the reference
' and amount with InstaPago, and prints one or two tickets. It then writes the amounts, reference
' and bank into the parent and clicks the parent's Btn_Agregar before closing.
Imports Newtonsoft.Json.Linq
Imports EVSAZA.InstaPago
Imports KLK_ComponentesVisuales

Public Class Frm_ZelleInstaPago
    ''' <summary>
    ''' Must be set before the form is shown, because Load branches on it. Any value other than "1",
    ''' "2" or "3" leaves MontoRestante at 0, so every positive amount is then rejected.
    ''' </summary>
    Public Caso As String = ""
    Public NumDocumento As String = ""
    Public DatosCliente As New DataSet
    ''' <summary>
    ''' Upper limit for the entered USD amount, checked in Btn_procesar_Click. It is the parent's
    ''' amount plus 0.01, so a 10.00 balance accepts 10.01 but rejects 10.02.
    ''' </summary>
    Dim MontoRestante As Decimal = 0.0
    Dim NumReferencia As String = ""
    Dim MontoOriginal As Decimal = 0.0
    ''' <summary>
    ''' Part of the unrounded USD total that the two-decimal Txt_monto leaves out when IGTF is
    ''' added. It is added back only if the user kept the default amount.
    ''' </summary>
    Dim Diferenciadecimal As Decimal = 0.0
    ''' <summary>
    ''' True only when the user agreed to charge the total plus IGTF. It is copied to the parent's
    ''' flag of the same name.
    ''' </summary>
    Dim PagoTotalIGTFTransf As Boolean = False
    Public BancoAdquiriente As String = ""
    Private Sub Frm_ZelleInstaPago_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UI.UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)

        Dim ds As New DataSet
        Dim dt As New DataTable

        ds = Ws.GetBancosMerchantSelectAll()
        ' Keeps only merchant banks whose currency is not BS and whose AquirienteSitef flag is
        ' set. CopyToDataTable throws when no row matches, so Load needs at least one such bank.
        dt = ds.Tables(0).AsEnumerable.Where(Function(row) row.Field(Of String)("Moneda").ToUpper() <> "BS" And row.Field(Of Boolean)("AquirienteSitef") = True).CopyToDataTable

        Cbo_BancoDestinatario.DataSource = dt
        Cbo_BancoDestinatario.DisplayMember = Trim(dt.Columns("Nombre").ColumnName.ToString())
        Cbo_BancoDestinatario.ValueMember = Trim(dt.Columns("Codigo").ColumnName.ToString())
        Cbo_BancoDestinatario.SelectedIndex = 0

        Dim Decmonto As Decimal = 0
        Select Case Caso
            Case "1"
                ' Converts the parent's bolivar amount to USD at TasaUsd, so 3650 Bs at a rate of
                ' 36.5 gives 100.
                Montousc = CDbl(Frm_Pago.Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
            Case "2"
                Montousc = CDbl(Frm_PagoCred.Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
            Case "3"
                Montousc = CDec(Frm_CargarAnticipo.Txt_MontoBs.Text) / ConfigPOS.TasaCambio.TasaUsd
        End Select

        ' Keeps the unrounded USD value before Picardecimales trims it. It is used later to find
        ' Diferenciadecimal.
        Decmonto = Montousc
        Montousc = Picardecimales(Montousc, 2)

        Txt_monto.Text = Montousc

        PagoTotalIGTFTransf = False

        Select Case Caso
            Case "1"
                ' With IGTF off for the company or for this till, the ceiling is simply the
                ' parent's Txt_Usd.
                If Globales.ConfigEmpresa.IGTF = False Or ConfigCaja.IGTFCaja = False Then
                    MontoRestante = CDbl(CDec(Frm_Pago.Txt_Usd.Text)) + 0.01
                ElseIf (CDec(Frm_Pago.Txt_Pagado.Text) >= CDec(Frm_Pago.Txt_aPagar.Text)) And (CDec(Frm_Pago.Txt_IGTF.Text) > 0) Then
                    MontoRestante = CDbl(CDec(Frm_Pago.Txt_Usd1.Text)) + 0.01


                    Txt_monto.Text = Picardecimales(CDec(Frm_Pago.Txt_Usd1.Text), 2)
                Else
                    ' The customer is asked about paying the IGTF in the same transfer only when
                    ' the parent generates IGTF and the POS setting allows it.
                    If Frm_Pago.GeneraIgft And Globales.ConfigPOS.IGTF.CobrarIGTFEnTransfOM = True Then
                        Dim TextMsg As String
                        TextMsg = "¿DESEA COBRAR EL MONTO TOTAL MAS EL IGTF A GENERAR?"
                        If FrmMensaje_AceptarCancelar.Show(TextMsg, "Información del Sistema", "Aceptar", "Cancelar") = 1 Then

                            ' Ceiling adds the IGTF on Txt_Usd1, rounded to two places. With
                            ' Txt_Usd 100, Txt_Usd1 100 and PorcIGTF 3, it becomes 100 + 3.00 +
                            ' 0.01 = 103.01.
                            MontoRestante = CDbl(CDec(Frm_Pago.Txt_Usd.Text)) + FormatNumber(CDec(Frm_Pago.Txt_Usd1.Text) * ConfigPOS.IGTF.PorcIGTF / 100, 2) + 0.01

                            ' Same total without rounding, starting from Decmonto, so it can be
                            ' compared against the two-decimal figure shown.
                            Dim MontoAPagarDollares As Decimal = Decmonto + CDec(Frm_Pago.Txt_Usd1.Text) * ConfigPOS.IGTF.PorcIGTF / 100


                            Txt_monto.Text = CDec(Txt_monto.Text) + FormatNumber(CDec(Frm_Pago.Txt_Usd1.Text) * ConfigPOS.IGTF.PorcIGTF / 100, 2)
                            Diferenciadecimal = 0

                            ' Example: if Decmonto is 10.004 and the box shows 10.00 + 3.00 =
                            ' 13.00, then Diferenciadecimal becomes 0.004.
                            If MontoAPagarDollares > CDec(Txt_monto.Text) Then
                                Diferenciadecimal = (MontoAPagarDollares - CDec(Txt_monto.Text))
                            End If

                            PagoTotalIGTFTransf = True
                        Else
                            ' User declined the IGTF, so the ceiling and the default amount use
                            ' Txt_Usd1 without it.
                            MontoRestante = CDbl(CDec(Frm_Pago.Txt_Usd1.Text)) + 0.01

                            Txt_monto.Text = Picardecimales(CDec(Frm_Pago.Txt_Usd1.Text), 2)
                        End If

                    Else

                        MontoRestante = CDbl(CDec(Frm_Pago.Txt_Usd.Text)) + 0.01
                    End If
                End If
            Case "2"
                If Globales.ConfigEmpresa.IGTF = False Or ConfigCaja.IGTFCaja = False Then
                    MontoRestante = CDbl(CDec(Frm_PagoCred.Txt_Usd.Text)) + 0.01

                ElseIf (CDec(Frm_PagoCred.Txt_Pagado.Text) >= CDec(Frm_PagoCred.Txt_aPagar.Text)) And (CDec(Frm_PagoCred.Txt_IGTF.Text) > 0) Then
                    MontoRestante = CDbl(CDec(Frm_PagoCred.Txt_Usd1.Text)) + 0.01


                    Txt_monto.Text = Picardecimales(CDec(Frm_PagoCred.Txt_Usd1.Text), 2)
                Else
                    ' Same IGTF decision as case "1", but it reads Frm_PagoCred's boxes.
                    If Frm_PagoCred.GeneraIgft And Globales.ConfigPOS.IGTF.CobrarIGTFEnTransfOM = True Then
                        Dim TextMsg As String
                        TextMsg = "¿DESEA COBRAR EL MONTO TOTAL MAS EL IGTF A GENERAR?"
                        If FrmMensaje_AceptarCancelar.Show(TextMsg, "Información del Sistema", "Aceptar", "Cancelar") = 1 Then

                            MontoRestante = CDbl(CDec(Frm_PagoCred.Txt_Usd.Text)) + FormatNumber(CDec(Frm_PagoCred.Txt_Usd1.Text) * ConfigPOS.IGTF.PorcIGTF / 100, 2) + 0.01

                            Dim MontoAPagarDollares As Decimal = Decmonto + CDec(Frm_PagoCred.Txt_Usd1.Text) * ConfigPOS.IGTF.PorcIGTF / 100


                            Txt_monto.Text = CDec(Txt_monto.Text) + FormatNumber(CDec(Frm_PagoCred.Txt_Usd1.Text) * ConfigPOS.IGTF.PorcIGTF / 100, 2)
                            Diferenciadecimal = 0

                            If MontoAPagarDollares > CDec(Txt_monto.Text) Then
                                Diferenciadecimal = (MontoAPagarDollares - CDec(Txt_monto.Text))
                            End If

                            PagoTotalIGTFTransf = True
                        Else
                            MontoRestante = CDbl(CDec(Frm_PagoCred.Txt_Usd1.Text)) + 0.01

                            Txt_monto.Text = Picardecimales(CDec(Frm_PagoCred.Txt_Usd1.Text), 2)
                        End If

                    Else

                        MontoRestante = CDbl(CDec(Frm_PagoCred.Txt_Usd.Text)) + 0.01
                    End If
                End If
            Case "3"
                ' Advance payments have no remaining balance, so this value lets any positive
                ' amount pass the ceiling check.
                MontoRestante = 9999999999.99999D
        End Select


        ' Remembers the amount Load proposed. Btn_procesar_Click compares against it to see
        ' whether the user edited the amount.
        MontoOriginal = CDec(Txt_monto.Text)
    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Close()
    End Sub

    Private Sub Btn_procesar_Click(sender As Object, e As EventArgs) Handles Btn_procesar.Click
        Dim JsonConsultaOperacion As JObject = Nothing
        Try
            Dim BancoMerchant As String
            ' Checks run in order and stop at the first failure: empty amount, amount not above
            ' zero, amount over MontoRestante, empty reference, and no bank selected.
            If String.IsNullOrWhiteSpace(Txt_monto.Text.Trim) Then
                FrmMensaje_SoloAceptar.Show("Debe indicar el monto", "Información del Sistema")
                Exit Sub
            End If

            If Not CDec(Txt_monto.Text) > 0 Then
                FrmMensaje_SoloAceptar.Show("Debe indicar un monto valido", "Información del Sistema")
                Exit Sub
            End If

            If CDec(Txt_monto.Text) > MontoRestante Then
                FrmMensaje_SoloAceptar.Show("El monto no puede ser mayor al restante", "Información del Sistema")
                Exit Sub
            End If

            If String.IsNullOrWhiteSpace(Txt_Referencia.Text.Trim) Then
                FrmMensaje_SoloAceptar.Show("Debe indicar la referencia", "Información del Sistema")
                Exit Sub
            End If

            If Cbo_BancoDestinatario.SelectedIndex < 0 Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar un banco destinatario", "Información del Sistema")
                Exit Sub
            End If

            BancoMerchant = Cbo_BancoDestinatario.SelectedValue
            Dim ResultadoPago As InstaPagos.ResultadoOperacion
            Try
                BancoMerchant = CInt(Cbo_BancoDestinatario.SelectedValue)
            Catch ex As Exception
            End Try

            ' The trimmed reference and the entered USD amount go to InstaPago. Only a result with
            ' EjecucionCorrecta reaches the printing and write-back steps.
            ResultadoPago = InstPgo.PgoZelle.ValidarPagoZelle(Txt_Referencia.Text.Trim(), CDec(Txt_monto.Text))
            If ResultadoPago.EjecucionCorrecta Then
                Try
                    ' A response that fails to parse is ignored and leaves JsonConsultaOperacion
                    ' as Nothing. The ticket text is built from the form's controls.
                    JsonConsultaOperacion = JObject.Parse(ResultadoPago.JsonRespuesta)
                Catch
                End Try

                FrmMensaje_SoloAceptar.Show("Transacción validada satisfactoriamente", "Información del Sistema")
                Dim Informaciontiket As String
                Informaciontiket = CrearTicket(False, JsonConsultaOperacion)
                ' Stores the selected bank's value as text in a public field.
                BancoAdquiriente = BancoMerchant.ToString
                ImprimirVoucherInstaPago(Informaciontiket)
                ' Original ticket is always printed. A copy, marked COPIA by CrearTicket, is
                ' printed only if the user accepts.
                If FrmMensaje_AceptarCancelar.Show("¿Desea imprimir una copia del comprobante?", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then
                    Informaciontiket = CrearTicket(True, JsonConsultaOperacion)
                    ImprimirVoucherInstaPago(Informaciontiket)
                End If

                Dim MontoBs As Decimal
                Dim MontoUsd As Decimal
                Try
                    Select Case Caso
                        Case "1"
                            ' If the user changed the amount away from the parent's Txt_Usd,
                            ' Montousc takes the entered amount before it is converted to MontoBs.
                            If CDec(Frm_Pago.Txt_Usd.Text) <> CDec(Txt_monto.Text) Then
                                Montousc = Txt_monto.Text
                            End If
                        Case "2"
                            If CDec(Frm_PagoCred.Txt_Usd.Text) <> CDec(Txt_monto.Text) Then
                                Montousc = Txt_monto.Text
                            End If
                        Case "3"
                    End Select

                    MontoBs = Picardecimales(Montousc, 2)
                Catch
                    ' Falls back to the unconverted Montousc if Picardecimales throws.
                    MontoBs = Montousc
                End Try


                Select Case Caso
                    Case "1"
                        ' When the entered amount differs from the parent's, the entered amount
                        ' becomes the parent's USD value. Its bolivar amount is rebuilt as USD ×
                        ' TasaUsd, so 50 USD at 36.5 gives 1825 Bs.
                        If CDec(Frm_Pago.Txt_Usd.Text) <> CDec(Txt_monto.Text) Then
                            MontoUsd = Txt_monto.Text
                            ' Only an unedited default amount gets Diferenciadecimal back. That
                            ' way the parent receives the full unrounded IGTF total rather than
                            ' the two-decimal figure.
                            If MontoOriginal = CDec(Txt_monto.Text) Then
                                MontoUsd = MontoUsd + (Diferenciadecimal)
                                Montousc += Diferenciadecimal
                            End If


                            Dim MontoPagadoDollares As Decimal = 0.0

                            If PagoTotalIGTFTransf Then
                                MontoPagadoDollares = CDec(Frm_Pago.Txt_Usd.Text) + FormatNumber(CDec(Frm_Pago.Txt_Usd1.Text) * ConfigPOS.IGTF.PorcIGTF / 100, 2)
                            Else
                                MontoPagadoDollares = CDec(Frm_Pago.Txt_Usd.Text)
                            End If

                            Montousc1 = MontoUsd

                            Frm_Pago.Txt_Monto.Text = Montousc1 * ConfigPOS.TasaCambio.TasaUsd
                            Frm_Pago.Txt_Usd.Text = Montousc1
                        Else
                            ' Amount equals the parent's, so the value from Picardecimales is
                            ' written back unchanged and the bolivar amount is recomputed from it.
                            MontoUsd = MontoBs
                            Frm_Pago.Txt_Monto.Text = MontoUsd * ConfigPOS.TasaCambio.TasaUsd
                            Montousc1 = Montousc - CDec(Txt_monto.Text)
                            Frm_Pago.Txt_Usd.Text = MontoUsd
                        End If

                        Frm_Pago.PagoTotalIGTFTransf = PagoTotalIGTFTransf
                        Frm_Pago.Lbl_FormaPago.Text = "ZELLE"
                        Frm_Pago.Txt_NroTransaccion.Text = Txt_Referencia.Text
                        Frm_Pago.Lbl_Banco.Text = Cbo_BancoDestinatario.Text
                        ' PerformClick raises the parent's Click at once, so every parent field
                        ' must already hold this payment's values.
                        Frm_Pago.Btn_Agregar.PerformClick()
                    Case "2"
                        ' Same write-back as case "1", but without any Diferenciadecimal
                        ' adjustment.
                        If CDec(Frm_PagoCred.Txt_Usd.Text) <> CDec(Txt_monto.Text) Then
                            MontoUsd = Txt_monto.Text
                            Montousc1 = MontoUsd
                            Frm_PagoCred.Txt_Monto.Text = Montousc1 * ConfigPOS.TasaCambio.TasaUsd
                            Frm_PagoCred.Txt_Usd.Text = Montousc1
                        Else
                            MontoUsd = MontoBs
                            Frm_PagoCred.Txt_Monto.Text = MontoUsd * ConfigPOS.TasaCambio.TasaUsd
                            Montousc1 = Montousc - CDec(Txt_monto.Text)
                            Frm_PagoCred.Txt_Usd.Text = MontoUsd
                        End If

                        Frm_PagoCred.PagoTotalIGTFTransf = PagoTotalIGTFTransf
                        Frm_PagoCred.Lbl_FormaPago.Text = "ZELLE"
                        Frm_PagoCred.Txt_NroTransaccion.Text = Txt_Referencia.Text
                        Frm_PagoCred.Lbl_Banco.Text = Cbo_BancoDestinatario.Text
                        Frm_PagoCred.Btn_Agregar.PerformClick()
                    Case "3"
                        ' Advance screen gets both currencies. The bolivar amount is formatted by
                        ' FormatNumber with -1 digits, which uses the regional default.
                        Frm_CargarAnticipo.Txt_MontoBs.Text = FormatNumber(CDec(Txt_monto.Text) * ConfigPOS.TasaCambio.TasaUsd, -1)
                        Frm_CargarAnticipo.Txt_MontoUsd.Text = Txt_monto.Text
                        Frm_CargarAnticipo.Lbl_FormaPago.Text = "ZELLE"
                        Frm_CargarAnticipo.Txt_NroTransaccion.Text = Txt_Referencia.Text
                        Frm_CargarAnticipo.Lbl_Banco.Text = Cbo_BancoDestinatario.Text
                        Frm_CargarAnticipo.Btn_Agregar.PerformClick()
                End Select

                Close()

            Else
                FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de InstaPago.{vbCrLf}Respuesta: {ResultadoPago.Mensaje}", "Información del Sistema")
                Exit Sub
            End If
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show($"Error obtenido una respuesta: {ex.Message}", "Información del Sistema")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Builds fixed-width plain text from today's date, the bank name, the trimmed reference and
    ''' the amount to two decimals. The only difference with Copia is the extra COPIA header line.
    ''' </summary>
    Private Function CrearTicket(Copia As Boolean, data As JObject) As String
        Dim Informaciontiket As String = ""
        If Copia = True Then
            Informaciontiket = $"{vbCrLf}                COPIA{vbCrLf}        Fecha: {Date.Today.ToString("dd/MM/yyyy")}{vbCrLf}                    ZELLE   {vbCrLf}        Banco: {Cbo_BancoDestinatario.Text}{vbCrLf}        Nro.Referencia: {Txt_Referencia.Text.Trim} {vbCrLf}        Monto USD: {FormatNumber(CDec(Txt_monto.Text), 2)}{vbCrLf}                    Aprobado{vbCrLf}{vbCrLf}                        (INSTAPAGO){vbCrLf}        "
        Else
            Informaciontiket = $"{vbCrLf}        Fecha: {Date.Today.ToString("dd/MM/yyyy")}{vbCrLf}                    ZELLE   {vbCrLf}        Banco: {Cbo_BancoDestinatario.Text}{vbCrLf}        Nro.Referencia: {Txt_Referencia.Text.Trim} {vbCrLf}        Monto USD: {FormatNumber(CDec(Txt_monto.Text), 2)}{vbCrLf}                    Aprobado{vbCrLf}{vbCrLf}                        (INSTAPAGO){vbCrLf}        "
        End If
        Return Informaciontiket
    End Function

    Private Sub Frm_ZelleInstaPago_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' F2 and Escape act through PerformClick, so they go through the same checks as the
        ' buttons.
        Select Case e.KeyCode
            Case Keys.F2
                Btn_procesar.PerformClick()
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
        End Select
    End Sub

    Private Sub Txt_monto_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_monto.KeyDown
        SoloNum(sender, e)
        ' Enter is marked handled after SoloNum has seen the key, so it goes no further.
        If e.KeyCode = Keys.Enter Then e.Handled = True
    End Sub

    Private Sub Frm_ZelleInstaPago_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Disposing as the form closes means no field or control can be read from this instance
        ' afterwards.
        Me.Dispose()
    End Sub

    Private Sub Txt_monto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_monto.KeyPress
        ' Key presses in the amount box are passed to DecimalPointComa for decimal-separator
        ' handling.
        DecimalPointComa(sender, e)
    End Sub

    Private Sub Txt_CodAutorizacion_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Referencia.KeyDown
    End Sub
End Class
