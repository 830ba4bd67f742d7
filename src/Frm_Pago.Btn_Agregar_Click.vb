' Validates one payment entry on the payment form, converts it between the local amount and the
' dollar, euro or peso amount, and records it in the shared Cobros dataset. Control runs in four
' stages: input checks that each restore KeyPreview and leave, lookup of the payment-method row
' index Posicion in DatosFormaPago, a per-method branch that sets MontoVuelto (the local amount
' written to the line's Monto column), MontoUSD, MontoCambio, TasaUs and the account-code locals,
' and finally the insert-or-merge and the totals refresh. Many values pass through form-level
' fields shared with the currency sub-forms and with the next call, such as MontoApagarBS,
' MontoApagarUSD, PagadoDolar, DiferenciaPagoIGTF_OM and ValorVueltoDolar. Gateway helpers fill
' the account-code locals before the row is built, so their calls must stay ahead of the
' row-building block.
Imports KLK_ComponentesVisuales.Buttons

Partial Public Class Frm_Pago
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds the payment chosen on the form as a line in Cobros.Tables("LINE"), or merges it into an
    ''' existing line for accumulable methods, as Frm_PagoCred.Btn_Agregar_Click does for a credit
    ''' collection: the line belongs to the sale in Frm_Main, a gateway payment goes through
    ''' ObtenerPagoMegasof, and an excess over the sale goes to AgregarIGTF. It then recomputes paid,
    ''' remaining, IGTF and change, rechecks a payment-method promotion and resets the inputs.
    ''' </summary>
    Private Sub Btn_Agregar_Click(sender As Object, e As EventArgs) Handles Btn_Agregar.Click

        ' Keyboard handling on the form is turned off while one payment is processed, so a key
        ' press can't start a second add halfway through. Each early Exit Sub below sets it back
        ' to True first. Both Catch blocks fall through to the last statement of the method, which
        ' also restores it, so no path leaves it off.
        KeyPreview = False

        ' Per-payment locals. The account and code strings start empty because, when the row is
        ' built, an empty value means "take the default from the DatosFormaPago row at Posicion".
        ' Decimals assigned Nothing start at zero.
        Dim CuentaSapBanco As String = ""
        Dim NombreFormaPago As String = ""
        Dim PorcITF As Decimal = Nothing
        Dim PorcISLR As Decimal = Nothing
        Dim MontoItf As Decimal = Nothing
        Dim MontoISLR As Decimal = Nothing
        Dim MontoUSD As Decimal = Nothing
        Dim MontoUsdCalculado As Decimal = Nothing
        Dim MontoVuelto As Decimal = Nothing
        Dim MontoCambio As Decimal = Nothing
        Dim lbfp As String = ""
        Dim FormaPago As String = ""
        Dim PagadoDolar As Decimal = Nothing
        Dim MontodeTransferenciaINTpagoIGTF As Decimal = Nothing
        ' Form-level fields are cleared at the start and not only at the end. Several branches
        ' below set them only for their own method, so values left by the previous payment (IGTF
        ' difference, merchant flag, card type, currency rate and amount, dollar bank and comment)
        ' would otherwise be written into this line.
        DiferenciaPagoIGTF_OM = Nothing
        MerchantGeneraIGTF = False

        NuevoMontoIGTFAPagar = Nothing
        Dim CodCtaSapIgtf As String = ""
        Dim CodigoCuentaBancaria As String = ""
        Dim CodigoTarjeta As String = ""
        Dim CodigoBancoFPago As String = ""
        Dim CodigoCajaERP As String = ""
        Dim FormaPagoERP As String = ""
        TipoTarjetaMerchant = ""
        Dim MontoZelleIGTF As Decimal = Nothing
        TasaUs = Nothing
        MontoUs = Nothing
        BancoUs = ""
        ComentarioUSD = ""

        Try
            ' Captures the total due before any branch rewrites the text boxes. The transfer,
            ' Btn_PagoMovil and Btn_BioPago branches compare the entered amount against this
            ' value.
            Dim TotalPagarOriginal As Decimal = CDec(Txt_aPagar.Text)

            ' The method buttons are the RJButton controls inside Panel_FormaPago. If none is
            ' checked, nothing identifies the method, so the add stops here.
            If Panel_FormaPago.Controls.OfType(Of RJButton).All(Function(b) Not b.Checked) Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar una forma de pago", "Información del Sistema")
                KeyPreview = True
                Exit Sub
            End If

            ' "-" is the placeholder that the reset block at the end of this method writes into
            ' the label, so it means no method was chosen since the last add.
            If Lbl_FormaPago.Text = "-" Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar una forma de pago", "Información del Sistema")
                KeyPreview = True
                Exit Sub
            End If

            ' When the sale itself is already covered and IGTF is still owed, this payment is
            ' treated as the IGTF payment. The real method label and type are saved in FormaPago
            ' and lbfp, and both labels are set to "IGTF". ValidarIGTF receives the saved values
            ' and can stop the add. From here on, lblfp.Text = "IGTF" marks IGTF mode throughout
            ' the method.
            If CDec(Txt_Pagado.Text) >= CDec(Txt_aPagar.Text) And CDec(Txt_IGTF.Text) > 0 Then
                FormaPago = Lbl_FormaPago.Text
                lbfp = lblfp.Text
                Lbl_FormaPago.Text = "IGTF"
                lblfp.Text = "IGTF"
                If Not ValidarIGTF(lbfp, FormaPago) Then
                    KeyPreview = True
                    Exit Sub
                End If
            End If

            ' A non-numeric amount is rejected and the box is refilled with what still remains,
            ' formatted to two decimals, so the cashier can retry right away.
            If Not IsNumeric(Txt_Monto.Text) Then
                FrmMensaje_SoloAceptar.Show("Debe colocar un monto válido", "Información del Sistema")
                Txt_Monto.Text = FormatNumber(Txt_Restan.Text, 2)
                Txt_Monto.Focus()
                KeyPreview = True
                Exit Sub
            End If

            ' Amount cap for methods that are not handled elsewhere. The check is skipped for
            ' Btn_Efectivo, the OM methods, Btn_Transferencia, Btn_PagoMovil and Btn_MegaSoft, and
            ' for Btn_TarjetaOM or Btn_BioPago when no gateway is used. Every other method may not
            ' exceed what remains.
            If (Not Btn_Efectivo.Checked AndAlso Not Btn_EfectivoOM.Checked AndAlso Not Btn_PagoRapidoOM.Checked AndAlso Not Btn_TransferenciaOM.Checked AndAlso (Not Btn_TarjetaOM.Checked OrElse ValidarPogoPorPasarelaDePago) AndAlso Not Btn_Transferencia.Checked AndAlso Not Btn_PagoMovil.Checked AndAlso Not Btn_MegaSoft.Checked AndAlso
                    (Not Btn_BioPago.Checked OrElse ValidarPogoPorPasarelaDePago)) = True Then
                ' With IGTF enabled on the register, an amount above the remaining balance and a
                ' positive IGTF base, the ceiling becomes Txt_TMontoIGTF, which includes the
                ' pending IGTF. For example, with Restan 1000 and TMontoIGTF 1030, an entry of
                ' 1020 passes and 1040 is rejected.
                If ConfigCaja.IGTFCaja AndAlso CDec(Txt_Monto.Text) > CDec(Txt_Restan.Text) AndAlso CDec(Txt_baseIGTF.Text) > 0 Then
                    If CDec(Txt_Monto.Text) > CDec(Txt_TMontoIGTF.Text) Then
                        FrmMensaje_SoloAceptar.Show("El monto del pago a aplicar es mayor al monto de la factura", "Información del Sistema")
                        Txt_Monto.Focus()
                        Txt_Monto.SelectAll()
                        KeyPreview = True
                        Exit Sub
                    End If
                Else
                    ' In every other case the ceiling is the plain remaining balance, so an entry
                    ' of 1000.01 against Restan 1000 is refused and the amount box is selected for
                    ' correction.
                    If CDec(Txt_Monto.Text) > CDec(Txt_Restan.Text) Then
                        FrmMensaje_SoloAceptar.Show("El monto del pago a aplicar es mayor al monto de la factura", "Información del Sistema")
                        Txt_Monto.Focus()
                        Txt_Monto.SelectAll()
                        KeyPreview = True
                        Exit Sub
                    End If
                End If
            End If

            ' Card OM without a gateway, Btn_Cashea and Btn_Cupon are entered in dollars, so the
            ' local amount is checked after it is derived from Txt_Usd.
            If (Btn_TarjetaOM.Checked And Not ValidarPogoPorPasarelaDePago) Or Btn_Cashea.Checked Or Btn_Cupon.Checked Then
                Dim VerifMontoAapagrBs As Decimal = Nothing
                ' MontoApagarUSD holds the dollar suggestion stored at the end of the previous
                ' add. If the dollar box still shows it, the local amount box is trusted as is.
                ' Otherwise the local amount is recomputed and written back, for example 10 ×
                ' TasaUsd 36 = 360.
                If MontoApagarUSD = CDec(Txt_Usd.Text) Then
                    VerifMontoAapagrBs = CDec(Txt_Monto.Text)
                Else
                    VerifMontoAapagrBs = CDec(Txt_Usd.Text) * ConfigPOS.TasaCambio.TasaUsd
                    Txt_Monto.Text = VerifMontoAapagrBs
                End If
                ' Same two ceilings as above, applied to the derived local amount, with focus sent
                ' to the dollar box because that is the value the cashier typed.
                If ConfigCaja.IGTFCaja AndAlso (VerifMontoAapagrBs > CDec(Txt_Restan.Text)) And CDec(Txt_baseIGTF.Text) > 0 Then

                    If VerifMontoAapagrBs > CDec(Txt_TMontoIGTF.Text) Then
                        FrmMensaje_SoloAceptar.Show("El monto del pago a aplicar es mayor al monto de la factura", "Información del Sistema")
                        Txt_Usd.Focus()
                        Txt_Usd.SelectAll()
                        KeyPreview = True
                        Exit Sub
                    End If
                Else
                    If VerifMontoAapagrBs > CDec(Txt_Restan.Text) Then
                        FrmMensaje_SoloAceptar.Show("El monto del pago a aplicar es mayor al monto de la factura", "Información del Sistema")
                        Txt_Usd.Focus()
                        Txt_Usd.SelectAll()
                        KeyPreview = True
                        Exit Sub
                    End If
                End If
            End If

            ' MontoZelleIGTF receives the dollar amount captured by the transfer sub-form that
            ' matches the gateway type: Frm_ZelleSitef for "S", Frm_ZelleInstaPago for "I", or
            ' Frm_TransferenciaOM without a gateway. Gateway type "M" leaves it at zero. Later
            ' branches compare it with Txt_Usd1 and MontoApagarUSD.
            If Btn_TransferenciaOM.Checked Then
                If ValidarPogoPorPasarelaDePago Then
                    Select Case ConfigCaja.TipoPasarelaPago.ToUpper()
                        Case "M"

                        Case "S"
                            MontoZelleIGTF = CDec(Frm_ZelleSitef.Txt_monto.Text)

                        Case "I"
                            MontoZelleIGTF = CDec(Frm_ZelleInstaPago.Txt_monto.Text)
                    End Select
                Else
                    MontoZelleIGTF = CDec(Frm_TransferenciaOM.Txt_Montous.Text)
                End If
            End If

            ' Trims the entered amount down to what the sale still needs when part of a
            ' foreign-currency payment must go to IGTF. The excess is kept in PagadoDolar as a
            ' local amount, and AgregarIGTF uses it near the end.
            If ConfigEmpresa.IGTF AndAlso ConfigCaja.IGTFCaja AndAlso GeneraIgft Then
                ' Trimming applies when a sub-form asks to pay the whole IGTF
                ' (Frm_EfectivoOM.PagoTotalIGTF or PagoTotalIGTFTransf), for Btn_PagoRapidoOM, or
                ' when the sale is not yet covered, the amount exceeds the remaining balance and
                ' IGTF is positive.
                If (Frm_EfectivoOM.PagoTotalIGTF Or PagoTotalIGTFTransf) OrElse Btn_PagoRapidoOM.Checked OrElse
                    (CDec(Txt_Pagado.Text) < CDec(Txt_aPagar.Text) AndAlso (CDec(Txt_Monto.Text) > CDec(Txt_Restan.Text) And CDec(Txt_IGTF.Text) > 0)) Then

                    ' Excess over the remaining balance, for example Monto 1200 − Restan 1000 =
                    ' 200. A negative value means the entry is below the balance, and the check on
                    ' the next line then skips the trim for every method except transfer OM.
                    PagadoDolar = CDec(Txt_Monto.Text) - CDec(Txt_Restan.Text)
                    If Not (PagadoDolar < 0 And Not Btn_TransferenciaOM.Checked) Then
                        If Btn_TarjetaOM.Checked Then

                            ' Card OM in IGTF mode: an amount above the balance is capped to the
                            ' balance. Otherwise PagadoDolar is zero or negative, so subtracting
                            ' it leaves the amount equal or larger. The dollar box is then
                            ' refreshed at TasaUsd and formatted to two decimals.
                            If lblfp.Text = "IGTF" Then

                                If CDec(Txt_Monto.Text) > CDec(Txt_Restan.Text) Then
                                    Txt_Monto.Text = CDec(Txt_Restan.Text)
                                Else
                                    Txt_Monto.Text = CDec(Txt_Monto.Text) - PagadoDolar
                                End If
                                Txt_Usd.Text = FormatNumber(CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd, 2)

                            Else
                                ' Card OM outside IGTF mode: the excess is removed so only the
                                ' balance is charged, and the dollar box is recomputed without
                                ' formatting.
                                Txt_Monto.Text = CDec(Txt_Monto.Text) - PagadoDolar
                                Txt_Usd.Text = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                            End If
                        Else

                            ' A transfer OM that pays the whole IGTF with a dollar amount below
                            ' Txt_Usd1 keeps its entry untouched. Any other transfer OM, and every
                            ' other method, has the excess removed. For example, 1200 becomes
                            ' 1000.
                            If Btn_TransferenciaOM.Checked Then
                                If PagoTotalIGTFTransf AndAlso MontoZelleIGTF < CDec(Txt_Usd1.Text) Then
                                    Txt_Monto.Text = CDec(Txt_Monto.Text)
                                Else
                                    Txt_Monto.Text = CDec(Txt_Monto.Text) - PagadoDolar
                                End If
                            Else
                                Txt_Monto.Text = CDec(Txt_Monto.Text) - PagadoDolar
                            End If

                        End If
                    End If
                End If
            End If

            ' Announces how much IGTF this payment generates. The value is kept in
            ' NuevoMontoIGTFAPagar for other code on the form. IGTF-mode payments are excluded
            ' because they pay the tax rather than generate it.
            If ConfigEmpresa.IGTF AndAlso ConfigCaja.IGTFCaja AndAlso GeneraIgft Then
                If (Btn_EfectivoOM.Checked Or Btn_TransferenciaOM.Checked Or Btn_PagoRapidoOM.Checked Or MerchantGeneraIGTF) AndAlso lblfp.Text <> "IGTF" Then

                    Dim MontoIGTFAPagar As Decimal
                    ' When the register charges IGTF on OM transfers, the tax is computed from the
                    ' dollar amount montousc converted at TasaUsd, not from the local amount box.
                    If (Btn_TransferenciaOM.Checked AndAlso ConfigPOS.IGTF.CobrarIGTFEnTransfOM) Then
                        TasaUs = ConfigPOS.TasaCambio.TasaUsd
                        Dim MontoIngresado As Decimal = Nothing

                        ' If the dollars cover more than the balance while IGTF is pending, or the
                        ' whole IGTF is being paid, only the part that settles the sale counts as
                        ' taxable. Otherwise the whole dollar amount, passed through
                        ' Picardecimales with two decimals, is taxable.
                        If (montousc * TasaUs > CDec(Txt_Restan.Text) AndAlso CDec(Txt_IGTF.Text) > 0) Or PagoTotalIGTFTransf Then

                            ' Whole-IGTF transfer with a form amount below Txt_Usd1: the full
                            ' dollar amount is taxable.
                            If (Btn_TransferenciaOM.Checked And PagoTotalIGTFTransf And MontoZelleIGTF < CDec(Txt_Usd1.Text)) Then
                                MontoIngresado = Picardecimales(montousc, 2)

                            Else
                                ' Dollar excess over what the sale needs. For example, montousc
                                ' 105 − Txt_Usd1 100 = 5, so PagadoDolar = 5 × 36 = 180 and the
                                ' taxable amount is 100.
                                DiferenciaPagoIGTF_OM = montousc - CDec(Txt_Usd1.Text)

                                PagadoDolar = DiferenciaPagoIGTF_OM * TasaUs

                                MontoIngresado = montousc - DiferenciaPagoIGTF_OM

                            End If

                        Else
                            MontoIngresado = Picardecimales(montousc, 2)
                        End If

                        ' IGTF in local terms = dollars × TasaUsd × PorcIGTF / 100. For example,
                        ' 100 × 36 × 3 / 100 = 108.
                        MontoIGTFAPagar = ((MontoIngresado * ConfigPOS.TasaCambio.TasaUsd) * ConfigPOS.IGTF.PorcIGTF / 100)

                        If PagoTotalIGTFTransf Then
                            MontodeTransferenciaINTpagoIGTF = MontoIGTFAPagar
                        End If

                    Else
                        ' Every other announcing method uses the local amount already trimmed
                        ' above. For example, 1000 × 3 / 100 = 30.
                        MontoIGTFAPagar = ((CDec(Txt_Monto.Text) * ConfigPOS.IGTF.PorcIGTF) / 100)
                    End If
                    NuevoMontoIGTFAPagar = MontoIGTFAPagar
                    FrmMensaje_SoloAceptar.Show("Esta transacción genera un IGTF de: Bs. " & FormatNumber(MontoIGTFAPagar),
                                                "Información del Sistema")
                End If
            End If

            ' Card-type payments keyed in by hand need a bank, a batch and a transaction number.
            ' BioPago is included unless it goes through gateway type "M", and card OM is included
            ' only without a gateway.
            If Btn_TarjetaDebito.Checked Or Btn_TarjetaCredito.Checked Or Btn_TarjAlimentacion.Checked Or
                (Btn_BioPago.Checked And (Not ValidarPogoPorPasarelaDePago OrElse ConfigCaja.TipoPasarelaPago.ToUpper() <> "M")) Or (Btn_TarjetaOM.Checked And Not ValidarPogoPorPasarelaDePago) Then

                ' The bank may be skipped only for Btn_TarjetaDebito, Btn_TarjetaCredito or
                ' Btn_BioPago when ConfigPOS.NoRequerirBancoTarjeta is set. Btn_TarjAlimentacion
                ' and card OM always require it.
                If Not (Btn_TarjetaDebito.Checked OrElse Btn_TarjetaCredito.Checked OrElse Btn_BioPago.Checked) OrElse Not ConfigPOS.NoRequerirBancoTarjeta Then

                    If Lbl_Banco.Text = "-" Then
                        FrmMensaje_SoloAceptar.Show("Debe seleccionar un banco", "Información del Sistema")
                        KeyPreview = True
                        Exit Sub
                    End If
                End If

                ' The batch number is stored in the line's TarjetaCredito column, and the
                ' transaction number in NTransaccion.
                If Txt_Lote.Text.Trim = "" Then
                    FrmMensaje_SoloAceptar.Show("Debe colocar un número de lote", "Información del Sistema")
                    KeyPreview = True
                    Txt_Lote.Focus()
                    Exit Sub
                End If

                If Txt_NroTransaccion.Text.Trim = "" Then
                    FrmMensaje_SoloAceptar.Show("Debe colocar un número de transacción", "Información del Sistema")
                    KeyPreview = True
                    Txt_NroTransaccion.Focus()
                    Exit Sub
                End If

            End If

            ' Bank transfers, and Btn_PagoMovil or Btn_BioPago without a gateway, need a bank and
            ' a transaction reference.
            If Btn_Transferencia.Checked Or (Btn_PagoMovil.Checked And Not ValidarPogoPorPasarelaDePago) Or (Btn_BioPago.Checked And Not ValidarPogoPorPasarelaDePago) Then

                If Lbl_Banco.Text = "-" Then
                    FrmMensaje_SoloAceptar.Show("Debe seleccionar un banco", "Información del Sistema")
                    KeyPreview = True
                    Exit Sub
                End If

                If Txt_NroTransaccion.Text.Trim = "" Then
                    FrmMensaje_SoloAceptar.Show("Debe colocar un número de transacción", "Información del Sistema")
                    KeyPreview = True
                    Txt_NroTransaccion.Focus()
                    Exit Sub
                End If

                ' Optional minimum length for the reference, counted after trimming spaces. With
                ' LongNroTranf 6, "12345" is rejected.
                If ConfigPOS.ValidarLongNroTranf Then
                    If Txt_NroTransaccion.Text.Trim().Length < ConfigPOS.LongNroTranf Then
                        FrmMensaje_SoloAceptar.Show(String.Format("El número de transacción debe contener minimo {0} digitos", ConfigPOS.LongNroTranf), "Información del Sistema")
                        KeyPreview = True
                        Txt_NroTransaccion.Focus()
                        Exit Sub
                    End If
                End If

            End If

            ' Btn_Cashea outside its gateway still needs a reference, because nothing else
            ' supplies one for the line.
            If Btn_Cashea.Checked And Not ValidarCasheaPorPasarelaDePago Then
                If Txt_NroTransaccion.Text.Trim = "" Then
                    FrmMensaje_SoloAceptar.Show("Debe colocar un número de transacción", "Información del Sistema")
                    Txt_NroTransaccion.Focus()
                    KeyPreview = True
                    Exit Sub
                End If
            End If

            ' Resolves the bank code written to CodigoBanco. It stays empty when no bank was
            ' picked or the bank button is disabled. Quotes in the bank name are doubled so the
            ' DataTable.Select filter stays valid. When the name isn't found, the code stays
            ' empty.
            If Lbl_Banco.Text = "-" Or Not Btn_Banco.Enabled Then
                CuentaSapBanco = ""
            Else
                Dim Rows() As DataRow = DatosBancos.Tables(0).Select(String.Format("NombreBanco = '{0}'", Replace(Lbl_Banco.Text, "'", "''")))

                If Rows.Length > 0 Then
                    CuentaSapBanco = Rows.First()("CodigoBanco")
                End If
            End If

            ' Finds Posicion, the DatosFormaPago row that supplies the method code and the default
            ' account columns, and NombreFormaPago, the value stored in TipoCobro. Without tables
            ' the register has no methods, and the add is refused.
            If DatosFormaPago.Tables.Count > 0 Then

                ' The double negation reads "any of these buttons is checked, or IGTF mode". These
                ' methods are looked up by their fixed type name, while all other methods are
                ' matched on description and type in the Else branch.
                If Not (Not Btn_Efectivo.Checked AndAlso Not Btn_PagoNotaCredito.Checked AndAlso Not Btn_EfectivoOM.Checked AndAlso Not Btn_PagoRapidoOM.Checked AndAlso Not Btn_GiftCard.Checked AndAlso Not Btn_Cashea.Checked AndAlso Not Btn_BioPago.Checked AndAlso
                   Not Btn_OtrasRetenciones.Checked AndAlso Not Btn_Wallet.Checked AndAlso Not Btn_BeneficioCorp.Checked AndAlso Not Btn_PuntosFidelidad.Checked AndAlso Not Btn_Cupon.Checked) OrElse lblfp.Text = "IGTF" Then

                    ' Efectivo and the two special cases use fixed names that must equal TipoFPago
                    ' values in DatosFormaPago. Every other method takes its type from lblfp, and
                    ' that name is also copied into the visible label.
                    If Btn_Efectivo.Checked Then
                        NombreFormaPago = "EFECTIVO"
                    ElseIf Btn_PagoRapidoOM.Checked Then
                        NombreFormaPago = "Efectivo OM"
                        Lbl_FormaPago.Text = "Efectivo OM"
                    ElseIf Btn_PagoNotaCredito.Checked And Not ConfigPOS.Modulos.ManejaSaldoAfavor Then
                        NombreFormaPago = "Pago Nota de crédito"
                        Lbl_FormaPago.Text = "Pago Nota de crédito"
                    Else
                        NombreFormaPago = lblfp.Text
                        Lbl_FormaPago.Text = lblfp.Text
                    End If

                    ' Foreign cash rows exist once per currency, so the lookup also matches the
                    ' Moneda column. The currency comes from whichever currency button is checked
                    ' in the matching sub-form, and USD is the default when none is.
                    If Btn_EfectivoOM.Checked Or Btn_PagoRapidoOM.Checked Then
                        Dim Moneda As String = ""
                        If Btn_EfectivoOM.Checked Then

                            If Frm_EfectivoOM.Btn_DolarM.Checked Then
                                Moneda = "USD"
                            ElseIf Frm_EfectivoOM.Btn_EuroM.Checked Then
                                Moneda = "EUR"
                            ElseIf Frm_EfectivoOM.Btn_PesoM.Checked Then
                                Moneda = "COP"
                            Else
                                Moneda = "USD"
                            End If

                        ElseIf Btn_PagoRapidoOM.Checked Then

                            If Frm_PagoRapidoOM.Btn_DolarM.Checked Then
                                Moneda = "USD"
                            ElseIf Frm_PagoRapidoOM.Btn_EuroM.Checked Then
                                Moneda = "EUR"
                            ElseIf Frm_PagoRapidoOM.Btn_PesoM.Checked Then
                                Moneda = "COP"
                            Else
                                Moneda = "USD"
                            End If

                        End If

                        ' Takes the first row whose type and currency both match, compared in
                        ' upper case. If none matches, Posicion keeps its previous value.
                        For i As Integer = 0 To DatosFormaPago.Tables(0).Rows.Count - 1

                            If DatosFormaPago.Tables(0).Rows(i)("TipoFPago").ToString.ToUpper() = UCase(NombreFormaPago) And DatosFormaPago.Tables(0).Rows(i)("Moneda").ToString.ToUpper() = UCase(Moneda) Then
                                Posicion = i
                                Exit For
                            End If

                        Next i
                    Else
                        ' Other fixed-name methods match on type only. The first match wins.
                        For i As Integer = 0 To DatosFormaPago.Tables(0).Rows.Count - 1

                            If DatosFormaPago.Tables(0).Rows(i)("TipoFPago").ToString.ToUpper() = UCase(NombreFormaPago) Then
                                Posicion = i
                                Exit For
                            End If

                        Next i

                    End If

                Else

                    ' Methods picked from a list are matched on both the description shown in
                    ' Lbl_FormaPago and the type in lblfp. Only this path reads the PorcDebBanc
                    ' and PorcRetISLR percentages, so ITF and ISLR amounts are computed only for
                    ' these methods.
                    For i As Integer = 0 To DatosFormaPago.Tables(0).Rows.Count - 1

                        If Lbl_FormaPago.Text.ToUpper() = DatosFormaPago.Tables(0).Rows(i)("Descripcion").ToString.ToUpper() And DatosFormaPago.Tables(0).Rows(i)("TipoFPago").ToString.ToUpper() = lblfp.Text.ToUpper() Then
                            Posicion = i
                            NombreFormaPago = DatosFormaPago.Tables(0).Rows(i)("TipoFPago")
                            PorcITF = DatosFormaPago.Tables(0).Rows(i)("PorcDebBanc")
                            PorcISLR = DatosFormaPago.Tables(0).Rows(i)("PorcRetISLR")
                            Exit For
                        End If

                    Next i

                End If

                ' An empty NombreFormaPago means no row matched. For a hand-keyed debit or credit
                ' card, that means no terminal was picked. The checked card button is clicked
                ' again and the add stops. Other methods carry on with the name still empty.
                If NombreFormaPago = "" Then
                    If (Btn_TarjetaDebito.Checked Or Btn_TarjetaCredito.Checked) And Not ValidarPogoPorPasarelaDePago Then
                        FrmMensaje_SoloAceptar.Show("Debe seleccionar un punto de venta", "Información de sistema")
                        If Btn_TarjetaDebito.Checked Then
                            Btn_TarjetaDebito.PerformClick()
                        End If
                        If Btn_TarjetaCredito.Checked Then
                            Btn_TarjetaCredito.PerformClick()
                        End If
                        KeyPreview = True
                        Exit Sub
                    End If

                End If

            Else
                ' With no tables loaded there is no row to point Posicion at, so the add cannot
                ' continue.
                FrmMensaje_SoloAceptar.Show("La caja no tiene metodos de pago asignado", "Información de sistema")
                KeyPreview = True
                Exit Sub
            End If

            ' Without the saldo-a-favor module, a credit note may be used once per sale. The note
            ' number typed in Txt_Lote is compared with lines already in Cobros (stored in
            ' TarjetaCredito) and with the ListNotaCredFormaPago list that is filled when a note
            ' line is added.
            If Btn_PagoNotaCredito.Checked Then

                If Not ConfigPOS.Modulos.ManejaSaldoAfavor Then
                    If Cobros.Tables("LINE").AsEnumerable().Where(Function(v) v.Field(Of String)("TipoCobro") = "Pago Nota de crédito" And v.Field(Of String)("TarjetaCredito") = Txt_Lote.Text).Count > 0 Then
                        FrmMensaje_SoloAceptar.Show("La nota de crédito seleccionada ya fue agregada como forma de pago", "Información del Sistema")
                        KeyPreview = True
                        Exit Sub
                    ElseIf ListNotaCredFormaPago.Any(Function(v) v.Item1 = Txt_Lote.Text) Then
                        FrmMensaje_SoloAceptar.Show("La nota de crédito seleccionada ya fue agregada como forma de pago", "Información del Sistema")
                        KeyPreview = True
                        Exit Sub
                    End If
                End If

            End If

            ' Percent charges on the local amount. For example, 1000 × (2 / 100) = 20. Both stay
            ' zero unless the list-matched path above found a percentage.
            If PorcITF > 0 Then
                MontoItf = CDec(Txt_Monto.Text) * (PorcITF / 100)
            End If

            If PorcISLR > 0 Then
                MontoISLR = CDec(Txt_Monto.Text) * (PorcISLR / 100)
            End If

            ' In IGTF mode, Posicion is forced to the row whose type is "IGTF". The loop has no
            ' Exit For, so with several such rows the last one wins. Later gateway lookups skip
            ' IGTF mode, so this index survives until the row is built.
            If lblfp.Text = "IGTF" Then
                For i As Integer = 0 To DatosFormaPago.Tables(0).Rows.Count - 1

                    If DatosFormaPago.Tables(0).Rows(i)("TipoFPago") = lblfp.Text Then
                        Posicion = i
                    End If

                Next i
            End If

            ' Local-currency methods. Any amount above the balance becomes change. For example,
            ' Monto 500 with Restan 450 gives MontoCambio 50 and MontoUSD 450 / 36 = 12.5.
            If Btn_Efectivo.Checked Or Btn_Cheque.Checked Or Btn_TckAlimentacion.Checked Or Btn_OtrasRetenciones.Checked Or
                Btn_BeneficioCorp.Checked Then

                If CDec(Txt_Monto.Text) > CDec(Txt_Restan.Text) Then
                    MontoUSD = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                    MontoUs = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                    MontoCambio = (CDec(Txt_Restan.Text) - CDec(Txt_Monto.Text)) * -1
                Else
                    MontoUSD = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                    MontoUs = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                    MontoCambio = 0
                End If

                ' Only MontoUSD is reduced by Picardecimales. MontoVuelto below is built from the
                ' unreduced MontoUs, so the local amount written to the line matches the balance
                ' or the entry. MontoUs then takes the reduced value.
                MontoUSD = Picardecimales(MontoUSD, 2)

                MontoVuelto = MontoUs * ConfigPOS.TasaCambio.TasaUsd
                MontoUs = MontoUSD
                TasaUs = ConfigPOS.TasaCambio.TasaUsd

            Else

                ' Foreign cash through Frm_EfectivoOM. TasaUs becomes the rate of the chosen
                ' currency, so within this branch MontoUs and MontoUSD hold dollars, euros or
                ' pesos depending on the currency button.
                If Btn_EfectivoOM.Checked Then

                    If Frm_EfectivoOM.Btn_DolarM.Checked Then

                        ' Dollar cash. The IGTF split applies when the sub-form asks to pay the
                        ' whole IGTF, or when the dollars at TasaUsd exceed the balance while IGTF
                        ' is pending.
                        TasaUs = ConfigPOS.TasaCambio.TasaUsd

                        If Frm_EfectivoOM.PagoTotalIGTF OrElse (CDec(Frm_EfectivoOM.txt_Pagado.Text) * TasaUs > CDec(Txt_Restan.Text) And CDec(Txt_IGTF.Text) > 0) Then

                            ' Difference between the dollars handed over and the amount due with
                            ' IGTF shown on the sub-form. A positive value, converted at TasaUs
                            ' into PagadoDolar, is the part that later goes to AgregarIGTF.
                            DiferenciaPagoIGTF_OM = CDec(Frm_EfectivoOM.txt_Pagado.Text) - CDec(Frm_EfectivoOM.txt_aPagarIGTF.Text)
                            PagadoDolar = DiferenciaPagoIGTF_OM * TasaUs

                            ' A negative difference means everything handed over counts toward the
                            ' sale. Otherwise exactly the remaining balance is credited, for
                            ' example 3600 / 36 = 100 dollars.
                            If DiferenciaPagoIGTF_OM < 0 Then
                                MontoUs = CDec(Frm_EfectivoOM.txt_Pagado.Text)
                                MontoUSD = MontoUs
                            Else
                                MontoUs = CDec(Txt_Restan.Text) / TasaUs
                                MontoUSD = CDec(Txt_Restan.Text) / TasaUs
                            End If

                        Else
                            MontoUs = CDec(Frm_EfectivoOM.txt_Pagado.Text)
                            MontoUSD = MontoUs
                        End If

                        ' When the sub-form shows paid equal to due, the leftover fraction
                        ' DecimalesOM is added to the dollar amount and the line's local amount is
                        ' set to the exact balance, so the sale closes without a rounding residue.
                        If CDec(Frm_EfectivoOM.txt_Pagado.Text) = CDec(Frm_EfectivoOM.txt_aPagar.Text) Then
                            MontoUSD = MontoUSD + Frm_EfectivoOM.DecimalesOM
                        End If

                        ' In every other case, the local amount is the dollar amount × TasaUsd.
                        If CDec(Frm_EfectivoOM.txt_Pagado.Text) = CDec(Frm_EfectivoOM.txt_aPagar.Text) Then
                            MontoVuelto = CDec(Txt_Restan.Text)
                        Else
                            MontoVuelto = MontoUSD * ConfigPOS.TasaCambio.TasaUsd
                        End If

                    ElseIf Frm_EfectivoOM.Btn_EuroM.Checked Then

                        ' Euro cash. It follows the same split as dollars, with TasaEuro as the
                        ' conversion rate.
                        TasaUs = ConfigPOS.TasaCambio.TasaEuro

                        If Frm_EfectivoOM.PagoTotalIGTF OrElse (CDec(Frm_EfectivoOM.txt_Pagado.Text) * TasaUs > CDec(Txt_Restan.Text) And CDec(Txt_IGTF.Text) > 0) Then

                            DiferenciaPagoIGTF_OM = CDec(Frm_EfectivoOM.txt_Pagado.Text) - CDec(Frm_EfectivoOM.txt_aPagarIGTF.Text)
                            PagadoDolar = DiferenciaPagoIGTF_OM * TasaUs

                            If DiferenciaPagoIGTF_OM < 0 Then
                                ' When the sub-form shows nothing left to pay, the euro amount
                                ' credited is the form-level MontoEuroT rather than the amount
                                ' handed over.
                                If CDec(Frm_EfectivoOM.txt_Restan.Text) = 0 Then
                                    MontoUs = CDec(Frm_EfectivoOM.txt_Pagado.Text)
                                    MontoUSD = MontoEuroT
                                Else
                                    MontoUs = CDec(Frm_EfectivoOM.txt_Pagado.Text)
                                    MontoUSD = MontoUs
                                End If
                            Else
                                MontoUs = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaEuro
                                MontoUSD = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaEuro
                            End If

                        Else
                            ' Without an IGTF split, the euro amount is MontoEuroT when the
                            ' sub-form is settled, or the amount handed over otherwise.
                            If CDec(Frm_EfectivoOM.txt_Restan.Text) = 0 Then
                                MontoUs = CDec(Frm_EfectivoOM.txt_Pagado.Text)
                                MontoUSD = MontoEuroT
                            Else
                                MontoUs = CDec(Frm_EfectivoOM.txt_Pagado.Text)
                                MontoUSD = MontoUs
                            End If

                        End If

                        If CDec(Frm_EfectivoOM.txt_Restan.Text) = 0 Then
                            ' The local amount is euros × TasaEuro, for example 25 × 40 = 1000.
                            ' Both arms of this If compute the same value.
                            MontoVuelto = MontoUSD * ConfigPOS.TasaCambio.TasaEuro
                        Else
                            MontoVuelto = (MontoUSD * ConfigPOS.TasaCambio.TasaEuro)
                        End If

                    ElseIf Frm_EfectivoOM.Btn_PesoM.Checked Then
                        ' Peso cash. TasaPesos is treated as pesos per dollar, so a peso amount
                        ' becomes local as pesos × TasaUsd / TasaPesos.
                        TasaUs = ConfigPOS.TasaCambio.TasaPesos

                        ' For example, 40000 pesos × 36 / 4000 = 360 local, which is compared with
                        ' the balance to decide whether the IGTF split applies.
                        If Frm_EfectivoOM.PagoTotalIGTF OrElse (CDec(Frm_EfectivoOM.txt_Pagado.Text) * ConfigPOS.TasaCambio.TasaUsd / TasaUs > CDec(Txt_Restan.Text) And CDec(Txt_IGTF.Text) > 0) Then

                            DiferenciaPagoIGTF_OM = CDec(Frm_EfectivoOM.txt_Pagado.Text) - CDec(Frm_EfectivoOM.txt_aPagarIGTF.Text)
                            ' The peso excess is converted to a local amount the same way before
                            ' it becomes PagadoDolar.
                            PagadoDolar = (DiferenciaPagoIGTF_OM * ConfigPOS.TasaCambio.TasaUsd) / TasaUs

                            If DiferenciaPagoIGTF_OM < 0 Then

                                If CDec(Frm_EfectivoOM.txt_Restan.Text) = 0 Then
                                    MontoUs = CDec(Frm_EfectivoOM.txt_Pagado.Text)
                                    MontoUSD = MontoPesosT
                                Else
                                    MontoUs = CDec(Frm_EfectivoOM.txt_Pagado.Text)
                                    MontoUSD = MontoUs
                                End If
                            Else
                                ' When the pesos cover the balance, the credited pesos are the
                                ' balance in dollars × TasaPesos. For example, 360 / 36 × 4000 =
                                ' 40000.
                                MontoUs = (CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd) * ConfigPOS.TasaCambio.TasaPesos
                                MontoUSD = (CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd) * ConfigPOS.TasaCambio.TasaPesos
                            End If

                        Else

                            If CDec(Frm_EfectivoOM.txt_Restan.Text) = 0 Then
                                MontoUs = CDec(Frm_EfectivoOM.txt_Pagado.Text)
                                MontoUSD = MontoPesosT
                            Else
                                MontoUs = CDec(Frm_EfectivoOM.txt_Pagado.Text)
                                MontoUSD = MontoUs
                            End If

                        End If

                        If CDec(Frm_EfectivoOM.txt_Restan.Text) = 0 Then
                            ' The local amount written to the line converts back, so 40000 × 36 /
                            ' 4000 = 360. Both arms compute the same value.
                            MontoVuelto = (MontoUSD * ConfigPOS.TasaCambio.TasaUsd) / ConfigPOS.TasaCambio.TasaPesos
                        Else
                            MontoVuelto = (MontoUSD * ConfigPOS.TasaCambio.TasaUsd) / ConfigPOS.TasaCambio.TasaPesos
                        End If

                    End If

                    ' The final values are a single space for BancoUs and NtransaccionUSD, and the
                    ' sub-form combo text for ComentarioUSD. ComentarioUSD is also the key used
                    ' further down to merge foreign cash lines with the same comment.
                    NtransaccionUSD = ""
                    BancoUs = "Pago Efectivo"
                    ComentarioUSD = Frm_EfectivoOM.ComboBox1.Text

                    BancoUs = " "
                    NtransaccionUSD = " "

                    ' Change for foreign cash is taken from ValorVueltoDolar, whatever value that
                    ' form-level field holds when this line runs. This branch does not compute it.
                    MontoCambio = ValorVueltoDolar
                End If

                If Btn_PagoRapidoOM.Checked Then

                    ' Quick dollar cash. MontoRecibido is the handed-over amount capped at the
                    ' sub-form's IGTF-inclusive total. For example, 110 handed over against 103
                    ' gives 103.
                    If Frm_PagoRapidoOM.Btn_DolarM.Checked Then
                        TasaUs = ConfigPOS.TasaCambio.TasaUsd
                        MontoUs = CDec(Frm_PagoRapidoOM.Txt_Monto.Text)
                        Dim MontoRecibido As Decimal

                        If CDec(Frm_PagoRapidoOM.Txt_Monto.Text) > CDec(Frm_PagoRapidoOM.Txt_MontoIGTF.Text) Then
                            MontoRecibido = CDec(Frm_PagoRapidoOM.Txt_MontoIGTF.Text)
                        Else
                            MontoRecibido = CDec(Frm_PagoRapidoOM.Txt_Monto.Text)
                        End If

                        ' Dollars above Txt_Usd1 produce an IGTF excess, converted at TasaUs into
                        ' PagadoDolar. A negative difference credits all that was received.
                        ' Otherwise exactly the balance is credited in dollars.
                        If (CDec(Frm_PagoRapidoOM.Txt_Monto.Text) > CDec(Txt_Usd1.Text)) Then
                            DiferenciaPagoIGTF_OM = MontoRecibido - CDec(Txt_Usd1.Text)

                            PagadoDolar = DiferenciaPagoIGTF_OM * TasaUs
                            If DiferenciaPagoIGTF_OM < 0 Then
                                MontoUs = MontoRecibido
                                MontoUSD = MontoUs
                            Else
                                MontoUs = CDec(Txt_Restan.Text) / TasaUs
                                MontoUSD = CDec(Txt_Restan.Text) / TasaUs
                            End If
                        Else
                            MontoUs = MontoRecibido
                            MontoUSD = MontoUs
                        End If

                        ' DiferenciaEntroDivisionUsd starts as the exact balance in dollars minus
                        ' its FormatNumber two-decimal rounding. The string result of FormatNumber
                        ' converts back to Decimal for the subtraction.
                        Dim DivisionUsd As Decimal = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                        Dim DiferenciaEntroDivisionUsd As Decimal = DivisionUsd - FormatNumber(DivisionUsd, 2)

                        ' A negative difference means the rounding went up. The string handling
                        ' then rebuilds the digits past the second decimal as a positive fraction.
                        ' It expects a culture with a comma decimal separator and dots for
                        ' thousands.
                        If DiferenciaEntroDivisionUsd < 0 Then
                            Dim EnteroDivisionUsdSeparada As String
                            Dim DecimalDivisionUsdSeparada As String
                            Dim DivisionUsdSeparada As String = DivisionUsd
                            DivisionUsdSeparada = Replace(DivisionUsdSeparada, ".", "")
                            DivisionUsdSeparada = Trim(DivisionUsdSeparada)
                            Dim InfoPartesDivicionUsdSeparada = DivisionUsdSeparada.Split(","c)
                            EnteroDivisionUsdSeparada = InfoPartesDivicionUsdSeparada(0) ' Parte entera
                            DecimalDivisionUsdSeparada = InfoPartesDivicionUsdSeparada(1) ' Parte decimal

                            ' For example, 12.3456 rounds to 12.35 (difference −0.0044). The text
                            ' "12,3456" yields decimals "3456", Substring(2) gives "56", and the
                            ' result is "0,0056". A value such as 12.3412 already gives +0.0012.
                            ' Either way the digits past the cents are kept.
                            DiferenciaEntroDivisionUsd = "0,00" + DecimalDivisionUsdSeparada.Substring(2)
                        End If

                        ' When the whole IGTF-inclusive total was received, that fraction is added
                        ' back to the dollar amount, and the line's local amount is set to the
                        ' exact balance instead of dollars × rate.
                        If MontoRecibido = CDec(Frm_PagoRapidoOM.Txt_MontoIGTF.Text) Then
                            MontoUSD = MontoUSD + DiferenciaEntroDivisionUsd
                        End If

                        If MontoRecibido = CDec(Frm_PagoRapidoOM.Txt_MontoIGTF.Text) Then
                            MontoVuelto = CDec(Txt_Restan.Text)
                        Else
                            MontoVuelto = MontoUSD * ConfigPOS.TasaCambio.TasaUsd
                        End If
                        ' Dollars handed over beyond MontoRecibido are change. For example, (110 −
                        ' 103) × 36 = 252 local, stored in ValorVueltoDolar and later copied into
                        ' MontoCambio.
                        Dim VueltoDolarPagoEnDolar As Decimal = CDec(Frm_PagoRapidoOM.Txt_Monto.Text) - MontoRecibido
                        ValorVueltoDolar = VueltoDolarPagoEnDolar * ConfigPOS.TasaCambio.TasaUsd
                        ComentarioUSD = "DOLARES"
                    ElseIf Frm_PagoRapidoOM.Btn_EuroM.Checked Then
                        ' Quick euro cash. The euros needed are the balance / TasaEuro.
                        TasaUs = ConfigPOS.TasaCambio.TasaEuro
                        MontoUs = CDec(Frm_PagoRapidoOM.Txt_Monto.Text)
                        ' For example, 30 euros handed over against a balance of 1000 at 40 needs
                        ' 25, so 5 euros are surplus. MontoUSD becomes 25 and the change is 5 × 40
                        ' = 200 local.
                        Dim VueltoDelDolarEnEuro As Decimal = MontoUs - CDec(Txt_Restan.Text) / TasaUs
                        If VueltoDelDolarEnEuro > 0 Then
                            MontoUSD = MontoUs - VueltoDelDolarEnEuro
                            ValorVueltoDolar = VueltoDelDolarEnEuro * TasaUs
                            ' Any IGTF excess already counted in PagadoDolar is taken out of the
                            ' change. A result below 0.03 is treated as no change.
                            If PagadoDolar > 0 Then
                                ValorVueltoDolar = ValorVueltoDolar - PagadoDolar
                            End If
                            If (ValorVueltoDolar < 0.03) Then
                                ValorVueltoDolar = 0
                            End If

                        Else
                            MontoUSD = MontoUs
                            ValorVueltoDolar = 0
                        End If
                        MontoVuelto = MontoUSD * ConfigPOS.TasaCambio.TasaEuro
                        ComentarioUSD = "EUROS"

                    ElseIf Frm_PagoRapidoOM.Btn_PesoM.Checked Then
                        ' Quick peso cash. The pesos needed are the balance × TasaPesos / TasaUsd.
                        TasaUs = ConfigPOS.TasaCambio.TasaPesos
                        MontoUs = CDec(Frm_PagoRapidoOM.Txt_Monto.Text)
                        ' For example, 360 × 4000 / 36 = 40000 pesos needed. If 45000 are handed
                        ' over, the surplus of 5000 pesos becomes 5000 × 36 / 4000 = 45 local
                        ' change.
                        Dim VueltoDelDolarEnPeso As Decimal = MontoUs - CDec(Txt_Restan.Text) * TasaUs / ConfigPOS.TasaCambio.TasaUsd
                        If VueltoDelDolarEnPeso > 0 Then
                            MontoUSD = MontoUs - VueltoDelDolarEnPeso
                            ValorVueltoDolar = VueltoDelDolarEnPeso * ConfigPOS.TasaCambio.TasaUsd / TasaUs
                            If PagadoDolar > 0 Then
                                ValorVueltoDolar = ValorVueltoDolar - PagadoDolar
                            End If
                            If (ValorVueltoDolar < 0.03) Then
                                ValorVueltoDolar = 0
                            End If
                        Else
                            MontoUSD = MontoUs
                            ValorVueltoDolar = 0
                        End If
                        ' The local amount for the line uses the same pesos-to-local conversion.
                        MontoVuelto = MontoUSD * ConfigPOS.TasaCambio.TasaUsd / ConfigPOS.TasaCambio.TasaPesos
                        ComentarioUSD = "PESOS"
                    End If

                    NtransaccionUSD = ""
                    BancoUs = "Pago Efectivo"

                    BancoUs = " "
                    NtransaccionUSD = " "

                    ' As with Frm_EfectivoOM, the line's change is the ValorVueltoDolar computed
                    ' above, and ComentarioUSD ("DOLARES", "EUROS" or "PESOS") is the merge key
                    ' for these cash lines.
                    MontoCambio = ValorVueltoDolar

                Else
                    If Btn_PagoNotaCredito.Checked Then

                        ' Credit note with the saldo-a-favor module. The dollar value uses the
                        ' full TasaUsd, and the local amount is rebuilt from it at the same rate.
                        If ConfigPOS.Modulos.ManejaSaldoAfavor Then

                            Dim TotalNotaCredito_US As Decimal = FormatNumber(Txt_Monto.Text, 2) / ConfigPOS.TasaCambio.TasaUsd
                            Dim MontoBs As Decimal = TotalNotaCredito_US * ConfigPOS.TasaCambio.TasaUsd
                            MontoUSD = MontoBs / ConfigPOS.TasaCambio.TasaUsd
                            MontoVuelto = TotalNotaCredito_US * ConfigPOS.TasaCambio.TasaUsd
                            TasaUs = ConfigPOS.TasaCambio.TasaUsd

                        Else
                            ' Without the module, the dollar value is computed at TasaUsd
                            ' formatted to two decimals and converted back at the full rate. For
                            ' example, at 36.456 the divisor is 36.46, so 1000 gives about 27.4273
                            ' dollars and MontoVuelto about 999.89.
                            Dim TotalNotaCredito_US As Decimal = FormatNumber(Txt_Monto.Text, 2) / FormatNumber(ConfigPOS.TasaCambio.TasaUsd, 2)
                            Dim MontoBs As Decimal = TotalNotaCredito_US * FormatNumber(ConfigPOS.TasaCambio.TasaUsd, 2)
                            MontoUSD = MontoBs / ConfigPOS.TasaCambio.TasaUsd
                            MontoVuelto = TotalNotaCredito_US * ConfigPOS.TasaCambio.TasaUsd
                            TasaUs = ConfigPOS.TasaCambio.TasaUsd

                        End If

                    ElseIf Btn_TarjetaDebito.Checked Or Btn_TarjetaCredito.Checked Or Btn_TarjAlimentacion.Checked Then
                        ' Debit, credit and food cards follow the local-currency rule: any amount
                        ' above the balance is change.
                        TasaUs = ConfigPOS.TasaCambio.TasaUsd

                        If CDec(Txt_Monto.Text) > CDec(Txt_Restan.Text) Then
                            MontoUSD = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                            MontoUs = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                            MontoCambio = (CDec(Txt_Restan.Text) - CDec(Txt_Monto.Text)) * -1
                        Else
                            MontoUSD = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                            MontoUs = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                            MontoCambio = 0
                        End If

                        ' MontoVuelto uses the unreduced MontoUs, the same as for cash, so the
                        ' line's local amount is not affected by Picardecimales.
                        MontoUSD = Picardecimales(MontoUSD, 2)
                        MontoVuelto = MontoUs * ConfigPOS.TasaCambio.TasaUsd

                        ' With a gateway, the card type and acquiring bank come from the gateway's
                        ' form. Type "M" does nothing here.
                        If ValidarPogoPorPasarelaDePago Then
                            Select Case ConfigCaja.TipoPasarelaPago.ToUpper()
                                Case "M"

                                Case "S"
                                    ' TipoTarjetaMerchant is written to the IdFPagoSAP column. A
                                    ' value of "D" selects the debit button caption and any other
                                    ' value the credit caption for the row lookup.
                                    TipoTarjetaMerchant = Frm_TarjetaSitef.TipoTarjetaMerchant
                                    Dim ConBancoTNAC As String = ""
                                    Try
                                        ' Numeric bank codes are formatted through CInt, so
                                        ' leading zeros drop, for example "0102" becomes
                                        ' "TNAC-102". A non-numeric code throws and falls back to
                                        ' the raw text.
                                        ConBancoTNAC = String.Format("TNAC-{0}", CInt(Frm_TarjetaSitef.BancoAdquiriente))
                                    Catch ex As Exception
                                        ConBancoTNAC = String.Format("TNAC-{0}", Frm_TarjetaSitef.BancoAdquiriente)
                                    End Try
                                    Dim ConBancoAdquirente As String = Frm_TarjetaSitef.BancoAdquiriente
                                    Dim TipoTarjeta As String = ""
                                    If TipoTarjetaMerchant = "D" Then
                                        TipoTarjeta = Btn_TarjetaDebito.Text
                                    Else
                                        TipoTarjeta = Btn_TarjetaCredito.Text
                                    End If
                                    ' In IGTF mode the lookup is skipped, so Posicion keeps
                                    ' pointing at the IGTF row set earlier.
                                    If lblfp.Text <> "IGTF" Then
                                        For i As Integer = 0 To DatosFormaPago.Tables(0).Rows.Count - 1

                                            If DatosFormaPago.Tables(0).Rows(i)("TipoFPago").ToString.ToUpper() = TipoTarjeta.ToUpper() Then
                                                Posicion = i
                                                NombreFormaPago = DatosFormaPago.Tables(0).Rows(i)("TipoFPago")
                                                Exit For
                                            End If

                                        Next i
                                    End If
                                    ' Receives the locals that later fill CuentaSAP, CodigoBanco,
                                    ' CodigoCuentaBancaria, CodigoTarjeta, CodigoBancoFPago,
                                    ' CodigoCajaERP and FormaPagoERP, together with the amount and
                                    ' percentage values of this payment.
                                    Call ObtenerInfoCuentaContableSitef(ConBancoTNAC, ConBancoAdquirente, MontoVuelto, PorcITF, MontoItf, PorcISLR, MontoISLR, CuentaSapBanco,
                                                                        CodCtaSapIgtf, CodigoCuentaBancaria, CodigoTarjeta, CodigoBancoFPago, CodigoCajaERP, FormaPagoERP)

                                    ' The label becomes "DÉBITO <BANK>" or "CRÉDITO <BANK>" and is
                                    ' stored in FormadePago. In IGTF mode the same text goes to
                                    ' FormaPago instead, which ends up in FormadePagoIGTF while
                                    ' the label stays "IGTF".
                                    If lblfp.Text <> "IGTF" Then
                                        If TipoTarjetaMerchant = "D" Then
                                            Lbl_FormaPago.Text = String.Format("DÉBITO {0}", Lbl_Banco.Text.ToUpper())
                                        Else
                                            Lbl_FormaPago.Text = String.Format("CRÉDITO {0}", Lbl_Banco.Text.ToUpper())
                                        End If
                                    Else
                                        ' Gateway type "I" repeats the same steps with
                                        ' Frm_TarjetaInstaPago as the source of the card type and
                                        ' bank.
                                        If TipoTarjetaMerchant = "D" Then
                                            FormaPago = String.Format("DÉBITO {0}", Lbl_Banco.Text.ToUpper())
                                        Else
                                            FormaPago = String.Format("CRÉDITO {0}", Lbl_Banco.Text.ToUpper())
                                        End If
                                    End If
                                Case "I"
                                    TipoTarjetaMerchant = Frm_TarjetaInstaPago.TipoTarjetaMerchant
                                    Dim ConBancoTNAC As String = ""
                                    Try
                                        ConBancoTNAC = String.Format("TNAC-{0}", CInt(Frm_TarjetaInstaPago.BancoAdquiriente))
                                    Catch ex As Exception
                                        ConBancoTNAC = String.Format("TNAC-{0}", Frm_TarjetaInstaPago.BancoAdquiriente)
                                    End Try
                                    Dim ConBancoAdquirente As String = Frm_TarjetaInstaPago.BancoAdquiriente
                                    Dim TipoTarjeta As String = ""
                                    If TipoTarjetaMerchant = "D" Then
                                        TipoTarjeta = Btn_TarjetaDebito.Text
                                    Else
                                        TipoTarjeta = Btn_TarjetaCredito.Text
                                    End If
                                    If lblfp.Text <> "IGTF" Then
                                        For i As Integer = 0 To DatosFormaPago.Tables(0).Rows.Count - 1

                                            If DatosFormaPago.Tables(0).Rows(i)("TipoFPago").ToString.ToUpper() = TipoTarjeta.ToUpper() Then
                                                Posicion = i
                                                NombreFormaPago = DatosFormaPago.Tables(0).Rows(i)("TipoFPago")
                                                Exit For
                                            End If

                                        Next i
                                    End If
                                    Call ObtenerInfoCuentaContableSitef(ConBancoTNAC, ConBancoAdquirente, MontoVuelto, PorcITF, MontoItf, PorcISLR, MontoISLR, CuentaSapBanco,
                                                                      CodCtaSapIgtf, CodigoCuentaBancaria, CodigoTarjeta, CodigoBancoFPago, CodigoCajaERP, FormaPagoERP)

                                    If lblfp.Text <> "IGTF" Then
                                        If TipoTarjetaMerchant = "D" Then
                                            Lbl_FormaPago.Text = String.Format("DÉBITO {0}", Lbl_Banco.Text.ToUpper())
                                        Else
                                            Lbl_FormaPago.Text = String.Format("CRÉDITO {0}", Lbl_Banco.Text.ToUpper())
                                        End If
                                    Else
                                        If TipoTarjetaMerchant = "D" Then
                                            FormaPago = String.Format("DÉBITO {0}", Lbl_Banco.Text.ToUpper())
                                        Else
                                            FormaPago = String.Format("CRÉDITO {0}", Lbl_Banco.Text.ToUpper())
                                        End If
                                    End If
                            End Select
                        Else
                            ' Without a gateway, the card type is inferred from the button: "C"
                            ' for credit, "D" for everything else, including food cards.
                            If Btn_TarjetaCredito.Checked Then
                                TipoTarjetaMerchant = "C"
                            Else
                                TipoTarjetaMerchant = "D"
                            End If
                        End If
                    Else

                        If Btn_TarjetaOM.Checked Then
                            ' Card OM. With gateway type "M", ObtenerPagoMegasof fills the amounts
                            ' and codes through the arguments passed here.
                            If ValidarPogoPorPasarelaDePago Then
                                Select Case ConfigCaja.TipoPasarelaPago.ToUpper()
                                    Case "M"
                                        If Not ObtenerPagoMegasof(NombreFormaPago,
                                                                  MontoVuelto,
                                                                  MontoUSD,
                                                                  MontoCambio,
                                                                  PagadoDolar,
                                                                  PorcITF,
                                                                  MontoItf,
                                                                  PorcISLR,
                                                                  MontoISLR,
                                                                  CuentaSapBanco,
                                                                  CodCtaSapIgtf,
                                                                  CodigoCuentaBancaria,
                                                                  CodigoTarjeta,
                                                                  CodigoBancoFPago,
                                                                  CodigoCajaERP,
                                                                  FormaPagoERP) Then
                                            ' On a failed gateway call, the suggestions stored at
                                            ' the end of the previous add are put back, so the
                                            ' cashier sees the same amounts as before the attempt.
                                            Txt_Monto.Text = MontoApagarBS
                                            Txt_Usd.Text = MontoApagarUSD
                                            KeyPreview = True
                                            Exit Sub
                                        End If

                                    Case "S"

                                        Dim MontoUsdReal As Decimal
                                        Dim MontoUSDReal_Decimal As Decimal

                                        ' Card OM through gateway type "S". MontoUSD and
                                        ' MontoVuelto set in this If are recomputed from Txt_Monto
                                        ' a few lines down. What carries forward is the rewritten
                                        ' Txt_Monto in the Else arm.
                                        If CDec(Txt_Usd.Text) = MontoApagarUSD Then

                                            ' Dollar box unchanged: the dollar value is computed
                                            ' at TasaUsd formatted to two decimals, and the local
                                            ' amount box is left as it is.
                                            MontoUSDReal_Decimal = FormatNumber(Txt_Monto.Text, 2) / FormatNumber(ConfigPOS.TasaCambio.TasaUsd, 2)

                                            MontoUsdReal = MontoUSDReal_Decimal * FormatNumber(ConfigPOS.TasaCambio.TasaUsd, 2)
                                            MontoUSD = MontoUsdReal / ConfigPOS.TasaCambio.TasaUsd
                                            MontoVuelto = MontoUSDReal_Decimal * ConfigPOS.TasaCambio.TasaUsd
                                        Else
                                            ' Dollar box edited: if its integer part differs from
                                            ' the balance in dollars, or it is more than 0.1 below
                                            ' that balance, the typed dollars × TasaUsd are
                                            ' charged. Otherwise the full balance is charged.
                                            Dim MontoUSDOriginal As Decimal = Txt_Restan.Text / ConfigPOS.TasaCambio.TasaUsd
                                            Dim MontoUSDMegasof As Decimal = CDec(Txt_Usd.Text)
                                            Dim MontoUSDMegasofEnBs As Decimal
                                            Dim EnteroMontoUSDMegasof As Decimal = Math.Truncate(CDec(Txt_Usd.Text)) ' Parte entera
                                            Dim EnteroMontoUSDOriginal As Decimal = Math.Truncate(MontoUSDOriginal) ' Parte entera
                                            Dim DecimalDifenciaEntreMontoUSD As Decimal = MontoUSDOriginal - CDec(Txt_Usd.Text)  'Parte decimal
                                            ' For example, with a balance of 100.456 dollars,
                                            ' typing 100.40 keeps the same integer part with a gap
                                            ' of 0.056, so the full balance is charged. Typing
                                            ' 99.95 changes the integer part, so 99.95 × TasaUsd
                                            ' is charged.
                                            If EnteroMontoUSDMegasof <> EnteroMontoUSDOriginal Or (DecimalDifenciaEntreMontoUSD > 0.1) Then

                                                MontoUSDMegasofEnBs = Txt_Usd.Text * ConfigPOS.TasaCambio.TasaUsd
                                                Txt_Monto.Text = MontoUSDMegasofEnBs
                                            Else

                                                MontoUSDMegasofEnBs = MontoUSDOriginal * ConfigPOS.TasaCambio.TasaUsd
                                                Txt_Monto.Text = MontoUSDMegasofEnBs
                                            End If
                                            MontoUsdReal = CDec(Txt_Usd.Text)
                                            MontoUSD = MontoUSDMegasof
                                            MontoVuelto = MontoUSDOriginal * ConfigPOS.TasaCambio.TasaUsd

                                        End If

                                        ' An amount above the balance becomes change, the same as
                                        ' for cards.
                                        If CDec(Txt_Monto.Text) > CDec(Txt_Restan.Text) Then
                                            MontoUSD = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                                            MontoUs = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                                            MontoCambio = (CDec(Txt_Restan.Text) - CDec(Txt_Monto.Text)) * -1
                                        Else

                                            MontoUSD = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                                            MontoUs = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                                            MontoCambio = 0

                                        End If

                                        MontoUsdCalculado = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                                        MontoUSD = Picardecimales(MontoUSD, 2)
                                        TasaUs = ConfigPOS.TasaCambio.TasaUsd
                                        MontoUSD = MontoUSD
                                        NtransaccionUSD = ""
                                        BancoUs = "Tarjeta OM"
                                        ComentarioUSD = "DOLARES"
                                        ' The line's local amount is the dollar amount reduced by
                                        ' Picardecimales, × TasaUsd. TipoTarjetaMerchant comes
                                        ' from Frm_TarjetaInterNacionalSitef, and BancoUs is set
                                        ' to "Tarjeta OM" with comment "DOLARES".
                                        MontoVuelto = MontoUSD * ConfigPOS.TasaCambio.TasaUsd
                                        TipoTarjetaMerchant = Frm_TarjetaInterNacionalSitef.TipoTarjetaMerchant
                                        ' The international prefix "TINT-" uses the raw bank code,
                                        ' without the CInt step used for national cards.
                                        Dim ConBancoTINT As String = String.Format("TINT-{0}", Frm_TarjetaInterNacionalSitef.BancoAdquiriente)
                                        Dim ConBancoAdquirente As String = Frm_TarjetaInterNacionalSitef.BancoAdquiriente
                                        Dim TipoTarjeta As String = ""
                                        TipoTarjeta = Btn_TarjetaOM.Text
                                        If lblfp.Text <> "IGTF" Then
                                            For i As Integer = 0 To DatosFormaPago.Tables(0).Rows.Count - 1

                                                If DatosFormaPago.Tables(0).Rows(i)("TipoFPago").ToString.ToUpper() = TipoTarjeta.ToUpper() Then
                                                    Posicion = i
                                                    NombreFormaPago = DatosFormaPago.Tables(0).Rows(i)("TipoFPago")
                                                    Exit For
                                                End If

                                            Next i
                                        End If
                                        Call ObtenerInfoCuentaContableSitef(ConBancoTINT, ConBancoAdquirente, MontoVuelto, PorcITF, MontoItf, PorcISLR, MontoISLR, CuentaSapBanco,
                                                                            CodCtaSapIgtf, CodigoCuentaBancaria, CodigoTarjeta, CodigoBancoFPago, CodigoCajaERP, FormaPagoERP)

                                        ' The label is "TARJETA OM <BANK>" whatever the card type,
                                        ' or the same text goes to FormaPago in IGTF mode.
                                        If lblfp.Text <> "IGTF" Then
                                            If TipoTarjetaMerchant = "D" Then
                                                Lbl_FormaPago.Text = String.Format("TARJETA OM {0}", Lbl_Banco.Text.ToUpper())
                                            Else
                                                Lbl_FormaPago.Text = String.Format("TARJETA OM {0}", Lbl_Banco.Text.ToUpper())
                                            End If
                                        Else
                                            FormaPago = String.Format("TARJETA OM {0}", Lbl_Banco.Text.ToUpper())

                                        End If

                                    Case "I"

                                End Select
                            Else
                                ' Card OM without a gateway is always recorded as type "D" and
                                ' goes through the same dollar-box adjustment as the gateway path.
                                ' Its MontoUSD and MontoVuelto are likewise recomputed from
                                ' Txt_Monto afterwards.
                                TipoTarjetaMerchant = "D"
                                Dim MontoUsdReal As Decimal

                                If CDec(Txt_Usd.Text) = MontoApagarUSD Then

                                    Dim MontoUSDReal_Decimal As Decimal = FormatNumber(Txt_Monto.Text, 2) / FormatNumber(ConfigPOS.TasaCambio.TasaUsd, 2)

                                    MontoUsdReal = MontoUSDReal_Decimal * FormatNumber(ConfigPOS.TasaCambio.TasaUsd, 2)
                                    MontoUSD = MontoUsdReal / ConfigPOS.TasaCambio.TasaUsd
                                    MontoVuelto = MontoUSDReal_Decimal * ConfigPOS.TasaCambio.TasaUsd
                                Else
                                    Dim MontoUSDOriginal As Decimal = Txt_Restan.Text / ConfigPOS.TasaCambio.TasaUsd
                                    Dim MontoUSDMegasof As Decimal = CDec(Txt_Usd.Text)
                                    Dim MontoUSDMegasofEnBs As Decimal
                                    Dim EnteroMontoUSDMegasof As Decimal = Math.Truncate(CDec(Txt_Usd.Text)) ' Parte entera
                                    Dim EnteroMontoUSDOriginal As Decimal = Math.Truncate(MontoUSDOriginal) ' Parte entera
                                    Dim DecimalDifenciaEntreMontoUSD As Decimal = MontoUSDOriginal - CDec(Txt_Usd.Text)  'Parte decimal
                                    If EnteroMontoUSDMegasof <> EnteroMontoUSDOriginal Or (DecimalDifenciaEntreMontoUSD > 0.1) Then

                                        MontoUSDMegasofEnBs = Txt_Usd.Text * ConfigPOS.TasaCambio.TasaUsd
                                        Txt_Monto.Text = MontoUSDMegasofEnBs
                                    Else

                                        MontoUSDMegasofEnBs = MontoUSDOriginal * ConfigPOS.TasaCambio.TasaUsd
                                        Txt_Monto.Text = MontoUSDMegasofEnBs
                                    End If
                                    MontoUsdReal = CDec(Txt_Usd.Text)
                                    MontoUSD = MontoUSDMegasof
                                    MontoVuelto = MontoUSDOriginal * ConfigPOS.TasaCambio.TasaUsd

                                End If

                                ' An amount above the balance becomes change. The dollar amount is
                                ' then reduced by Picardecimales and the local amount rebuilt from
                                ' it at TasaUsd.
                                If CDec(Txt_Monto.Text) > CDec(Txt_Restan.Text) Then
                                    MontoUSD = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                                    MontoUs = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                                    MontoCambio = (CDec(Txt_Restan.Text) - CDec(Txt_Monto.Text)) * -1
                                Else

                                    MontoUSD = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                                    MontoUs = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                                    MontoCambio = 0

                                End If

                                MontoUsdCalculado = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                                MontoUSD = Picardecimales(MontoUSD, 2)
                                TasaUs = ConfigPOS.TasaCambio.TasaUsd
                                MontoUSD = MontoUSD
                                NtransaccionUSD = ""
                                BancoUs = "Tarjeta OM"
                                ComentarioUSD = "DOLARES"
                                MontoVuelto = MontoUSD * ConfigPOS.TasaCambio.TasaUsd

                            End If

                        Else
                            ' Bank transfers, e-commerce and other methods use the local-currency
                            ' rule, with an amount above the balance recorded as change.
                            If Btn_Transferencia.Checked Or Btn_PagosEcommerce.Checked Or Btn_OtrasFormasPago.Checked Then

                                TasaUs = ConfigPOS.TasaCambio.TasaUsd

                                If CDec(Txt_Monto.Text) > CDec(Txt_Restan.Text) Then
                                    MontoUSD = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                                    MontoUs = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                                    MontoCambio = (CDec(Txt_Restan.Text) - CDec(Txt_Monto.Text)) * -1
                                Else
                                    If Decimal.Compare(CDec(Txt_Monto.Text), TotalPagarOriginal) = 0 Then
                                        MontoUSD = TotalPagarOriginal / ConfigPOS.TasaCambio.TasaUsd
                                        MontoUs = TotalPagarOriginal / ConfigPOS.TasaCambio.TasaUsd
                                    Else
                                        MontoUSD = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                                        MontoUs = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                                    End If
                                    MontoCambio = 0
                                End If

                                ' As for cards, only MontoUSD is reduced. MontoVuelto keeps the
                                ' exact local value.
                                MontoUSD = Picardecimales(MontoUSD, 2)
                                MontoVuelto = MontoUs * ConfigPOS.TasaCambio.TasaUsd

                                ' Transfers through gateway types "S" or "I" take the bank from
                                ' the gateway form, use the "TRFNAC-" prefix for the account
                                ' lookup, and show the bank name alone as the label.
                                If Btn_Transferencia.Checked AndAlso ValidarPogoPorPasarelaDePago Then
                                    Select Case ConfigCaja.TipoPasarelaPago.ToUpper()
                                        Case "M"

                                        Case "S"
                                            ' Unlike the card branch, the transfer prefix uses the
                                            ' bank code exactly as the gateway form returns it.
                                            Dim ConBancoTRFNAC As String = String.Format("TRFNAC-{0}", Frm_TranferenciaSitef.BancoAdquiriente)
                                            Dim ConBancoAdquirente As String = Frm_TranferenciaSitef.BancoAdquiriente
                                            Dim TipoTarjeta As String = ""
                                            TipoTarjeta = Btn_Transferencia.Text

                                            If lblfp.Text <> "IGTF" Then
                                                For i As Integer = 0 To DatosFormaPago.Tables(0).Rows.Count - 1

                                                    If DatosFormaPago.Tables(0).Rows(i)("TipoFPago").ToString.ToUpper() = TipoTarjeta.ToUpper() Then
                                                        Posicion = i
                                                        NombreFormaPago = DatosFormaPago.Tables(0).Rows(i)("TipoFPago")
                                                        Exit For
                                                    End If

                                                Next i
                                            End If

                                            ' Fills the account-code locals for the transfer line.
                                            ' It must run before the row is built.
                                            Call ObtenerInfoCuentaContableSitef(ConBancoTRFNAC, ConBancoAdquirente, MontoVuelto, PorcITF, MontoItf, PorcISLR, MontoISLR, CuentaSapBanco,
                                                                           CodCtaSapIgtf, CodigoCuentaBancaria, CodigoTarjeta, CodigoBancoFPago, CodigoCajaERP, FormaPagoERP)

                                            If lblfp.Text <> "IGTF" Then
                                                Lbl_FormaPago.Text = String.Format("{0}", Lbl_Banco.Text.ToUpper())
                                            Else
                                                FormaPago = String.Format("{0}", Lbl_Banco.Text.ToUpper())
                                            End If

                                        Case "I"
                                            ' Gateway type "I" repeats the same steps with
                                            ' Frm_TranferenciaInstaPago.
                                            Dim ConBancoTRFNAC As String = String.Format("TRFNAC-{0}", Frm_TranferenciaInstaPago.BancoAdquiriente)
                                            Dim ConBancoAdquirente As String = Frm_TranferenciaInstaPago.BancoAdquiriente
                                            Dim TipoTarjeta As String = ""
                                            TipoTarjeta = Btn_Transferencia.Text

                                            If lblfp.Text <> "IGTF" Then
                                                For i As Integer = 0 To DatosFormaPago.Tables(0).Rows.Count - 1

                                                    If DatosFormaPago.Tables(0).Rows(i)("TipoFPago").ToString.ToUpper() = TipoTarjeta.ToUpper() Then
                                                        Posicion = i
                                                        NombreFormaPago = DatosFormaPago.Tables(0).Rows(i)("TipoFPago")
                                                        Exit For
                                                    End If

                                                Next i
                                            End If

                                            Call ObtenerInfoCuentaContableSitef(ConBancoTRFNAC, ConBancoAdquirente, MontoVuelto, PorcITF, MontoItf, PorcISLR, MontoISLR, CuentaSapBanco,
                                                                           CodCtaSapIgtf, CodigoCuentaBancaria, CodigoTarjeta, CodigoBancoFPago, CodigoCajaERP, FormaPagoERP)

                                            If lblfp.Text <> "IGTF" Then
                                                Lbl_FormaPago.Text = String.Format("{0}", Lbl_Banco.Text.ToUpper())
                                            Else
                                                FormaPago = String.Format("{0}", Lbl_Banco.Text.ToUpper())
                                            End If

                                    End Select
                                End If

                            Else

                                If Btn_TransferenciaOM.Checked Then
                                    ' Dollar transfer (transfer OM). All amounts are in dollars at
                                    ' TasaUsd, taken from the form-level montousc.
                                    TasaUs = ConfigPOS.TasaCambio.TasaUsd

                                    ' The IGTF split applies when the dollars exceed the balance
                                    ' while IGTF is pending, or when the whole IGTF is being paid.
                                    If (montousc * TasaUs > CDec(Txt_Restan.Text) AndAlso CDec(Txt_IGTF.Text) > 0) Or PagoTotalIGTFTransf Then

                                        ' Whole-IGTF payment with a form amount below Txt_Usd1:
                                        ' MontoUs keeps the form amount, MontoUSD is the reduced
                                        ' montousc, and PagadoDolar may come out negative.
                                        If (Btn_TransferenciaOM.Checked And PagoTotalIGTFTransf And MontoZelleIGTF < CDec(Txt_Usd1.Text)) Then
                                            DiferenciaPagoIGTF_OM = montousc - CDec(Txt_Usd1.Text)

                                            PagadoDolar = DiferenciaPagoIGTF_OM * TasaUs
                                            MontoUs = MontoZelleIGTF
                                            montousc = Picardecimales(montousc, 2)
                                            MontoUSD = Picardecimales(montousc, 2)
                                        Else
                                            ' Otherwise the dollars above Txt_Usd1 become
                                            ' PagadoDolar, and montousc is cut down to Txt_Usd1.
                                            ' For example, with 105 received and 100 needed at 36,
                                            ' PagadoDolar is 180, montousc becomes 100, and the
                                            ' balance / 36 is credited.
                                            DiferenciaPagoIGTF_OM = montousc - CDec(Txt_Usd1.Text)

                                            PagadoDolar = DiferenciaPagoIGTF_OM * TasaUs
                                            Dim MontoUsdRestanteConIgtf As Decimal = (CDec(Txt_Restan.Text) * (ConfigPOS.IGTF.PorcIGTF / 100)) / TasaUs

                                            If montousc > MontoApagarUSD Then
                                                MontoCambio = 0
                                            Else
                                                MontoCambio = 0
                                            End If

                                            montousc = montousc - DiferenciaPagoIGTF_OM
                                            MontoUs = CDec(Txt_Restan.Text) / TasaUs
                                            MontoUSD = CDec(Txt_Restan.Text) / TasaUs

                                        End If

                                    Else

                                        ' Without a split, a form amount equal to the stored
                                        ' MontoApagarUSD credits the exact balance in dollars. Any
                                        ' other amount credits what the form holds.
                                        If MontoZelleIGTF = MontoApagarUSD Then
                                            MontoUs = CDec(Txt_Restan.Text) / TasaUs
                                            montousc = CDec(Txt_Restan.Text) / TasaUs
                                            MontoUSD = Picardecimales(montousc, 2)
                                        Else
                                            MontoUs = MontoZelleIGTF
                                            montousc = Picardecimales(montousc, 2)
                                            MontoUSD = Picardecimales(montousc, 2)

                                            If MontoUs > MontoApagarUSD Then
                                                MontoCambio = 0
                                            Else
                                                MontoCambio = 0
                                            End If
                                        End If
                                    End If

                                    ' With a gateway, the destination bank, the reference and the
                                    ' comment come from the gateway form. Without one they come
                                    ' from Frm_TransferenciaOM. In every case the reference is
                                    ' copied into Txt_NroTransaccion so that it also lands in
                                    ' NTransaccion.
                                    If ValidarPogoPorPasarelaDePago Then

                                        Select Case ConfigCaja.TipoPasarelaPago.ToUpper()
                                            Case "M"

                                            Case "S"
                                                ' Account lookup for dollar transfers uses the
                                                ' "TRFINT-" prefix and the transfer OM button
                                                ' caption as the method type.
                                                Dim ConBancoTRFINT As String = String.Format("TRFINT-{0}", Frm_ZelleSitef.BancoAdquiriente)
                                                Dim ConBancoAdquirente As String = Frm_ZelleSitef.BancoAdquiriente
                                                Dim TipoTarjeta As String = ""
                                                TipoTarjeta = Btn_TransferenciaOM.Text

                                                If lblfp.Text <> "IGTF" Then
                                                    For i As Integer = 0 To DatosFormaPago.Tables(0).Rows.Count - 1

                                                        If DatosFormaPago.Tables(0).Rows(i)("TipoFPago").ToString.ToUpper() = TipoTarjeta.ToUpper() Then
                                                            Posicion = i
                                                            NombreFormaPago = DatosFormaPago.Tables(0).Rows(i)("TipoFPago")
                                                            Exit For
                                                        End If

                                                    Next i
                                                End If

                                                Call ObtenerInfoCuentaContableSitef(ConBancoTRFINT, ConBancoAdquirente, MontoVuelto, PorcITF, MontoItf, PorcISLR, MontoISLR, CuentaSapBanco,
                                                                               CodCtaSapIgtf, CodigoCuentaBancaria, CodigoTarjeta, CodigoBancoFPago, CodigoCajaERP, FormaPagoERP)

                                                If lblfp.Text <> "IGTF" Then
                                                    Lbl_FormaPago.Text = String.Format("ZELLE {0}", Lbl_Banco.Text.ToUpper())
                                                Else
                                                    FormaPago = String.Format("ZELLE {0}", Lbl_Banco.Text.ToUpper())
                                                End If

                                                BancoUs = Frm_ZelleSitef.Cbo_BancoDestinatario.Text
                                                NtransaccionUSD = Frm_ZelleSitef.Txt_Referencia.Text
                                                ComentarioUSD = "DOLARES"
                                                Txt_NroTransaccion.Text = NtransaccionUSD

                                            Case "I"

                                                ' Gateway type "I" repeats the same steps with
                                                ' Frm_ZelleInstaPago.
                                                Dim ConBancoTRFINT As String = String.Format("TRFINT-{0}", Frm_ZelleInstaPago.BancoAdquiriente)
                                                Dim ConBancoAdquirente As String = Frm_ZelleInstaPago.BancoAdquiriente
                                                Dim TipoTarjeta As String = ""
                                                TipoTarjeta = Btn_TransferenciaOM.Text

                                                If lblfp.Text <> "IGTF" Then
                                                    For i As Integer = 0 To DatosFormaPago.Tables(0).Rows.Count - 1

                                                        If DatosFormaPago.Tables(0).Rows(i)("TipoFPago").ToString.ToUpper() = TipoTarjeta.ToUpper() Then
                                                            Posicion = i
                                                            NombreFormaPago = DatosFormaPago.Tables(0).Rows(i)("TipoFPago")
                                                            Exit For
                                                        End If

                                                    Next i
                                                End If

                                                Call ObtenerInfoCuentaContableSitef(ConBancoTRFINT, ConBancoAdquirente, MontoVuelto, PorcITF, MontoItf, PorcISLR, MontoISLR, CuentaSapBanco,
                                                                               CodCtaSapIgtf, CodigoCuentaBancaria, CodigoTarjeta, CodigoBancoFPago, CodigoCajaERP, FormaPagoERP)

                                                If lblfp.Text <> "IGTF" Then
                                                    Lbl_FormaPago.Text = String.Format("ZELLE {0}", Lbl_Banco.Text.ToUpper())
                                                Else
                                                    FormaPago = String.Format("ZELLE {0}", Lbl_Banco.Text.ToUpper())
                                                End If

                                                BancoUs = Frm_ZelleInstaPago.Cbo_BancoDestinatario.Text
                                                NtransaccionUSD = Frm_ZelleInstaPago.Txt_Referencia.Text
                                                ComentarioUSD = "DOLARES"
                                                Txt_NroTransaccion.Text = NtransaccionUSD

                                        End Select

                                    Else
                                        ' Without a gateway, the comment comes from the
                                        ' Frm_TransferenciaOM combo. For a whole-IGTF transfer,
                                        ' that comment is what later separates its lines.
                                        BancoUs = Frm_TransferenciaOM.Cmb_bancos.Text
                                        NtransaccionUSD = Frm_TransferenciaOM.Txt_NtransaccionUSD.Text
                                        ComentarioUSD = Frm_TransferenciaOM.ComboBox1.Text
                                        Txt_NroTransaccion.Text = NtransaccionUSD

                                    End If
                                    ' The local amount box and the line's local amount are both
                                    ' rebuilt from the dollars, for example 100 × 36 = 3600, so
                                    ' the line always matches the rate stored in Tasa.
                                    Txt_Monto.Text = MontoUSD * ConfigPOS.TasaCambio.TasaUsd
                                    MontoVuelto = MontoUSD * ConfigPOS.TasaCambio.TasaUsd

                                Else
                                    ' When ms.MerchantConectado is True and Btn_Merchant or
                                    ' Btn_MegaSoft is checked, all amounts come from
                                    ' ObtenerPagoMegasof. A False result restores the previous
                                    ' suggestions and stops the add.
                                    If ms.MerchantConectado AndAlso (Btn_Merchant.Checked Or Btn_MegaSoft.Checked) Then
                                        If Not ObtenerPagoMegasof(NombreFormaPago,
                                              MontoVuelto, MontoUSD,
                                              MontoCambio,
                                              PagadoDolar,
                                              PorcITF,
                                              MontoItf,
                                              PorcISLR,
                                              MontoISLR,
                                              CuentaSapBanco,
                                              CodCtaSapIgtf,
                                              CodigoCuentaBancaria,
                                              CodigoTarjeta,
                                              CodigoBancoFPago,
                                              CodigoCajaERP,
                                              FormaPagoERP) Then
                                            Txt_Monto.Text = MontoApagarBS
                                            Txt_Usd.Text = MontoApagarUSD
                                            KeyPreview = True
                                            Exit Sub
                                        End If
                                    Else

                                        ' Btn_PagoMovil. Gateway type "M" uses ObtenerPagoMegasof,
                                        ' types "S" and "I" compute locally and look up accounts
                                        ' with the "P2C-" prefix, and without a gateway it follows
                                        ' the plain local-currency rule.
                                        If Btn_PagoMovil.Checked Then

                                            If ValidarPogoPorPasarelaDePago Then
                                                Select Case ConfigCaja.TipoPasarelaPago.ToUpper()
                                                    Case "M"
                                                        If Not ObtenerPagoMegasof(NombreFormaPago, MontoVuelto,
                                                                                  MontoUSD, MontoCambio, PagadoDolar,
                                                                                  PorcITF, MontoItf, PorcISLR, MontoISLR, CuentaSapBanco,
                                                                                  CodCtaSapIgtf, CodigoCuentaBancaria, CodigoTarjeta,
                                                                                  CodigoBancoFPago, CodigoCajaERP, FormaPagoERP) Then
                                                            Txt_Monto.Text = MontoApagarBS
                                                            Txt_Usd.Text = MontoApagarUSD
                                                            KeyPreview = True
                                                            Exit Sub
                                                        End If

                                                    Case "S"

                                                        ' The same excess-to-change rule as transfers,
                                                        ' applied before the gateway's bank codes are
                                                        ' fetched.
                                                        TasaUs = ConfigPOS.TasaCambio.TasaUsd

                                                        If CDec(Txt_Monto.Text) > CDec(Txt_Restan.Text) Then
                                                            MontoUSD = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                                                            MontoUs = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                                                            MontoCambio = (CDec(Txt_Restan.Text) - CDec(Txt_Monto.Text)) * -1
                                                        Else
                                                            If Decimal.Compare(CDec(Txt_Monto.Text), TotalPagarOriginal) = 0 Then
                                                                MontoUSD = TotalPagarOriginal / ConfigPOS.TasaCambio.TasaUsd
                                                                MontoUs = TotalPagarOriginal / ConfigPOS.TasaCambio.TasaUsd
                                                            Else
                                                                MontoUSD = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                                                                MontoUs = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                                                            End If
                                                            MontoCambio = 0
                                                        End If

                                                        MontoUSD = Picardecimales(MontoUSD, 2)
                                                        MontoVuelto = MontoUs * ConfigPOS.TasaCambio.TasaUsd
                                                        ' The bank code from Frm_PagoMovilSitef is used
                                                        ' without conversion, and the button caption selects
                                                        ' the DatosFormaPago row.
                                                        Dim ConBancoP2C As String = String.Format("P2C-{0}", Frm_PagoMovilSitef.BancoAdquiriente)
                                                        Dim ConBancoAdquirente As String = Frm_PagoMovilSitef.BancoAdquiriente
                                                        Dim TipoTarjeta As String = ""
                                                        TipoTarjeta = Btn_PagoMovil.Text

                                                        If lblfp.Text <> "IGTF" Then
                                                            For i As Integer = 0 To DatosFormaPago.Tables(0).Rows.Count - 1

                                                                If DatosFormaPago.Tables(0).Rows(i)("TipoFPago").ToString.ToUpper() = TipoTarjeta.ToUpper() Then
                                                                    Posicion = i
                                                                    NombreFormaPago = DatosFormaPago.Tables(0).Rows(i)("TipoFPago")
                                                                    Exit For
                                                                End If

                                                            Next i
                                                        End If
                                                        ' Fills the account-code locals and then labels the
                                                        ' line "PAGO MOVIL <BANK>", or writes that text to
                                                        ' FormaPago in IGTF mode.
                                                        Call ObtenerInfoCuentaContableSitef(ConBancoP2C, ConBancoAdquirente, MontoVuelto, PorcITF, MontoItf, PorcISLR, MontoISLR, CuentaSapBanco,
                                                                                            CodCtaSapIgtf, CodigoCuentaBancaria, CodigoTarjeta, CodigoBancoFPago, CodigoCajaERP, FormaPagoERP)

                                                        If lblfp.Text <> "IGTF" Then
                                                            Lbl_FormaPago.Text = String.Format("PAGO MOVIL {0}", Lbl_Banco.Text.ToUpper())
                                                        Else
                                                            FormaPago = String.Format("PAGO MOVIL {0}", Lbl_Banco.Text.ToUpper())
                                                        End If

                                                    Case "I"
                                                        ' Gateway type "I" repeats the same steps with
                                                        ' Frm_PagoMovilInstaPago.
                                                        TasaUs = ConfigPOS.TasaCambio.TasaUsd

                                                        If CDec(Txt_Monto.Text) > CDec(Txt_Restan.Text) Then
                                                            MontoUSD = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                                                            MontoUs = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                                                            MontoCambio = (CDec(Txt_Restan.Text) - CDec(Txt_Monto.Text)) * -1
                                                        Else
                                                            If Decimal.Compare(CDec(Txt_Monto.Text), TotalPagarOriginal) = 0 Then
                                                                MontoUSD = TotalPagarOriginal / ConfigPOS.TasaCambio.TasaUsd
                                                                MontoUs = TotalPagarOriginal / ConfigPOS.TasaCambio.TasaUsd
                                                            Else
                                                                MontoUSD = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                                                                MontoUs = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                                                            End If
                                                            MontoCambio = 0
                                                        End If

                                                        MontoUSD = Picardecimales(MontoUSD, 2)
                                                        MontoVuelto = MontoUs * ConfigPOS.TasaCambio.TasaUsd
                                                        Dim ConBancoP2C As String = String.Format("P2C-{0}", Frm_PagoMovilInstaPago.BancoAdquiriente)
                                                        Dim ConBancoAdquirente As String = Frm_PagoMovilInstaPago.BancoAdquiriente
                                                        Dim TipoTarjeta As String = ""
                                                        TipoTarjeta = Btn_PagoMovil.Text

                                                        If lblfp.Text <> "IGTF" Then
                                                            For i As Integer = 0 To DatosFormaPago.Tables(0).Rows.Count - 1

                                                                If DatosFormaPago.Tables(0).Rows(i)("TipoFPago").ToString.ToUpper() = TipoTarjeta.ToUpper() Then
                                                                    Posicion = i
                                                                    NombreFormaPago = DatosFormaPago.Tables(0).Rows(i)("TipoFPago")
                                                                    Exit For
                                                                End If

                                                            Next i
                                                        End If

                                                        Call ObtenerInfoCuentaContableSitef(ConBancoP2C, ConBancoAdquirente, MontoVuelto, PorcITF, MontoItf, PorcISLR, MontoISLR, CuentaSapBanco,
                                                                                            CodCtaSapIgtf, CodigoCuentaBancaria, CodigoTarjeta, CodigoBancoFPago, CodigoCajaERP, FormaPagoERP)

                                                        If lblfp.Text <> "IGTF" Then
                                                            Lbl_FormaPago.Text = String.Format("PAGO MOVIL {0}", Lbl_Banco.Text.ToUpper())
                                                        Else
                                                            FormaPago = String.Format("PAGO MOVIL {0}", Lbl_Banco.Text.ToUpper())
                                                        End If
                                                End Select
                                            Else

                                                ' Without a gateway, only the amounts are set. Bank
                                                ' and reference come from the form fields checked at
                                                ' the start of the method.
                                                TasaUs = ConfigPOS.TasaCambio.TasaUsd
                                                If CDec(Txt_Monto.Text) > CDec(Txt_Restan.Text) Then
                                                    MontoUSD = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                                                    MontoUs = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                                                    MontoCambio = (CDec(Txt_Restan.Text) - CDec(Txt_Monto.Text)) * -1
                                                Else
                                                    If Decimal.Compare(CDec(Txt_Monto.Text), TotalPagarOriginal) = 0 Then
                                                        MontoUSD = TotalPagarOriginal / ConfigPOS.TasaCambio.TasaUsd
                                                        MontoUs = TotalPagarOriginal / ConfigPOS.TasaCambio.TasaUsd
                                                    Else
                                                        MontoUSD = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                                                        MontoUs = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                                                    End If

                                                    MontoCambio = 0
                                                End If

                                                MontoUSD = Picardecimales(MontoUSD, 2)
                                                MontoVuelto = MontoUs * ConfigPOS.TasaCambio.TasaUsd

                                            End If
                                        ElseIf Btn_GiftCard.Checked Then

                                            ' Gift card. An amount above the balance credits
                                            ' exactly the balance, with the rest as change.
                                            ' Otherwise the dollar and local boxes are taken as
                                            ' they are, and MontoUs mirrors the dollar amount.
                                            If CDec(Txt_Monto.Text) > CDec(Txt_Restan.Text) Then
                                                MontoUSD = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                                                MontoVuelto = CDec(Txt_Restan.Text)
                                                MontoCambio = (CDec(Txt_Restan.Text) - CDec(Txt_Monto.Text)) * -1
                                            Else
                                                MontoUSD = CDec(Txt_Usd.Text)
                                                MontoVuelto = CDec(Txt_Monto.Text)
                                                MontoCambio = 0
                                            End If
                                            MontoUs = MontoUSD
                                            TasaUs = ConfigPOS.TasaCambio.TasaUsd

                                        Else
                                            ' Btn_Cashea. With gateway type "M",
                                            ' ObtenerCasheaMegasoft must succeed, otherwise only
                                            ' keyboard handling is restored before leaving. The
                                            ' amount boxes are not reset in that case.
                                            If Btn_Cashea.Checked Then
                                                If ValidarCasheaPorPasarelaDePago Then
                                                    Select Case ConfigCaja.TipoPasarelaPago.ToUpper()
                                                        Case "M"

                                                            If Not ObtenerCasheaMegasoft(MontoUSD, CuentaSapBanco, CodCtaSapIgtf,
                                                                                         CodigoCuentaBancaria, CodigoTarjeta, CodigoBancoFPago, CodigoCajaERP, FormaPagoERP) Then
                                                                KeyPreview = True
                                                                Exit Sub
                                                            End If

                                                            ' After the gateway call, the dollars and local
                                                            ' amount come straight from the boxes, TasaUs is the
                                                            ' dollar rate passed through Picardecimales with two
                                                            ' decimals, and no change is recorded.
                                                            MontoUSD = CDec(Txt_Usd.Text)
                                                            MontoVuelto = CDec(Txt_Monto.Text)
                                                            MontoUSD = Picardecimales(MontoUSD, 2)
                                                            TasaUs = Picardecimales(ConfigPOS.TasaCambio.TasaUsd, 2)
                                                            MontoCambio = 0
                                                        Case "S"
                                                            ' Gateway types "S" and "I" rebuild the local amount
                                                            ' as dollars × the two-decimal rate, so Monto and
                                                            ' Tasa on the line agree. For example, 10 × 36.45 =
                                                            ' 364.5.
                                                            MontoUSD = CDec(Txt_Usd.Text)
                                                            MontoVuelto = CDec(Txt_Monto.Text)
                                                            MontoUSD = Picardecimales(MontoUSD, 2)
                                                            TasaUs = Picardecimales(ConfigPOS.TasaCambio.TasaUsd, 2)
                                                            MontoUSD = MontoUSD
                                                            MontoVuelto = MontoUSD * Picardecimales(ConfigPOS.TasaCambio.TasaUsd, 2)
                                                            MontoCambio = 0

                                                        Case "I"
                                                            MontoUSD = CDec(Txt_Usd.Text)
                                                            MontoVuelto = CDec(Txt_Monto.Text)
                                                            MontoUSD = Picardecimales(MontoUSD, 2)
                                                            TasaUs = Picardecimales(ConfigPOS.TasaCambio.TasaUsd, 2)
                                                            MontoUSD = MontoUSD
                                                            MontoVuelto = MontoUSD * Picardecimales(ConfigPOS.TasaCambio.TasaUsd, 2)
                                                            MontoCambio = 0
                                                    End Select
                                                Else
                                                    ' Without its gateway, Btn_Cashea computes its
                                                    ' amounts the same way as types "S" and "I".
                                                    MontoUSD = CDec(Txt_Usd.Text)
                                                    MontoVuelto = CDec(Txt_Monto.Text)
                                                    MontoUSD = Picardecimales(MontoUSD, 2)
                                                    TasaUs = Picardecimales(ConfigPOS.TasaCambio.TasaUsd, 2)
                                                    MontoUSD = MontoUSD
                                                    MontoVuelto = MontoUSD * Picardecimales(ConfigPOS.TasaCambio.TasaUsd, 2)
                                                    MontoCambio = 0
                                                End If

                                            ElseIf Btn_Wallet.Checked Then
                                                ' Wallet follows the gift card rule. Its lines merge
                                                ' further down by the Txt_Lote value stored in
                                                ' TarjetaCredito.
                                                If CDec(Txt_Monto.Text) > CDec(Txt_Restan.Text) Then
                                                    MontoUSD = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                                                    MontoVuelto = CDec(Txt_Restan.Text)
                                                    MontoCambio = (CDec(Txt_Restan.Text) - CDec(Txt_Monto.Text)) * -1

                                                Else

                                                    MontoUSD = CDec(Txt_Usd.Text)
                                                    MontoVuelto = CDec(Txt_Monto.Text)
                                                    MontoCambio = 0

                                                End If

                                                MontoUs = MontoUSD
                                                TasaUs = ConfigPOS.TasaCambio.TasaUsd

                                            Else
                                                ' Coupons use the same dollar-box adjustment as card
                                                ' OM, and then the excess-to-change rule. MontoUSD
                                                ' and MontoVuelto are final only after the
                                                ' recomputation below.
                                                If Btn_Cupon.Checked Then
                                                    Dim MontoUsdReal As Decimal

                                                    If CDec(Txt_Usd.Text) = MontoApagarUSD Then
                                                        Dim MontoUSDMegasofEntero As Decimal = FormatNumber(Txt_Monto.Text, 2) / FormatNumber(ConfigPOS.TasaCambio.TasaUsd, 2)
                                                        MontoUsdReal = MontoUSDMegasofEntero * FormatNumber(ConfigPOS.TasaCambio.TasaUsd, 2)
                                                        MontoUSD = MontoUsdReal / ConfigPOS.TasaCambio.TasaUsd
                                                        MontoVuelto = MontoUSDMegasofEntero * ConfigPOS.TasaCambio.TasaUsd
                                                    Else
                                                        Dim MontoUSDOriginal As Decimal = Txt_Restan.Text / ConfigPOS.TasaCambio.TasaUsd
                                                        Dim MontoUSDMegasof As Decimal = CDec(Txt_Usd.Text)
                                                        Dim MontoUSDMegasofEnBs As Decimal
                                                        Dim EnteroMontoUSDMegasof As Decimal = Math.Truncate(CDec(Txt_Usd.Text)) ' Parte entera
                                                        Dim EnteroMontoUSDOriginal As Decimal = Math.Truncate(MontoUSDOriginal) ' Parte entera
                                                        Dim DecimalDifenciaEntreMontoUSD As Decimal = MontoUSDOriginal - CDec(Txt_Usd.Text)  'Parte decimal

                                                        If EnteroMontoUSDMegasof <> EnteroMontoUSDOriginal Or (DecimalDifenciaEntreMontoUSD > 0.1) Then

                                                            MontoUSDMegasofEnBs = Txt_Usd.Text * ConfigPOS.TasaCambio.TasaUsd
                                                            Txt_Monto.Text = MontoUSDMegasofEnBs
                                                        Else
                                                            MontoUSDMegasofEnBs = MontoUSDOriginal * ConfigPOS.TasaCambio.TasaUsd
                                                            Txt_Monto.Text = MontoUSDMegasofEnBs
                                                        End If
                                                        MontoUsdReal = CDec(Txt_Usd.Text)
                                                        MontoUSD = MontoUSDMegasof
                                                        MontoVuelto = MontoUSDOriginal * ConfigPOS.TasaCambio.TasaUsd

                                                    End If

                                                    ' The change decision uses the local amount box as
                                                    ' possibly rewritten by the adjustment just above.
                                                    If CDec(Txt_Monto.Text) > CDec(Txt_Restan.Text) Then
                                                        MontoUSD = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                                                        MontoUs = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                                                        MontoCambio = (CDec(Txt_Restan.Text) - CDec(Txt_Monto.Text)) * -1
                                                    Else
                                                        MontoUSD = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                                                        MontoUs = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                                                        MontoCambio = 0
                                                    End If

                                                    MontoUsdCalculado = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd

                                                    MontoUSD = Picardecimales(MontoUSD, 2)
                                                    TasaUs = ConfigPOS.TasaCambio.TasaUsd
                                                    MontoUSD = MontoUSD
                                                    MontoVuelto = MontoUSD * ConfigPOS.TasaCambio.TasaUsd
                                                Else
                                                    ' BioPago. Gateway type "M" goes through
                                                    ' ObtenerPagoMegasof, type "S" computes locally with
                                                    ' the "BIO-" prefix, type "I" sets nothing here, and
                                                    ' without a gateway the plain local-currency rule
                                                    ' applies.
                                                    If Btn_BioPago.Checked Then
                                                        If ValidarPogoPorPasarelaDePago Then
                                                            Select Case ConfigCaja.TipoPasarelaPago.ToUpper()
                                                                Case "M"
                                                                    If Not ObtenerPagoMegasof(NombreFormaPago,
                                                                          MontoVuelto, MontoUSD,
                                                                          MontoCambio,
                                                                          PagadoDolar,
                                                                          PorcITF,
                                                                          MontoItf,
                                                                          PorcISLR,
                                                                          MontoISLR,
                                                                          CuentaSapBanco,
                                                                          CodCtaSapIgtf,
                                                                          CodigoCuentaBancaria,
                                                                          CodigoTarjeta,
                                                                          CodigoBancoFPago,
                                                                          CodigoCajaERP,
                                                                          FormaPagoERP) Then
                                                                        Txt_Monto.Text = MontoApagarBS
                                                                        Txt_Usd.Text = MontoApagarUSD
                                                                        KeyPreview = True
                                                                        Exit Sub
                                                                    End If
                                                                Case "S"
                                                                    If CDec(Txt_Monto.Text) > CDec(Txt_Restan.Text) Then
                                                                        MontoUSD = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                                                                        MontoUs = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                                                                        MontoCambio = (CDec(Txt_Restan.Text) - CDec(Txt_Monto.Text)) * -1
                                                                    Else
                                                                        If Decimal.Compare(CDec(Txt_Monto.Text), TotalPagarOriginal) = 0 Then
                                                                            MontoUSD = TotalPagarOriginal / ConfigPOS.TasaCambio.TasaUsd
                                                                            MontoUs = TotalPagarOriginal / ConfigPOS.TasaCambio.TasaUsd
                                                                        Else
                                                                            MontoUSD = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                                                                            MontoUs = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                                                                        End If
                                                                        MontoCambio = 0
                                                                    End If

                                                                    MontoUSD = Picardecimales(MontoUSD, 2)
                                                                    MontoVuelto = MontoUs * ConfigPOS.TasaCambio.TasaUsd

                                                                    ' The bank code from Frm_BioPagoSitef feeds the
                                                                    ' account lookup, and the button caption selects the
                                                                    ' DatosFormaPago row unless in IGTF mode.
                                                                    Dim ConBancoBio As String = String.Format("BIO-{0}", Frm_BioPagoSitef.BancoAdquiriente)
                                                                    Dim ConBancoAdquirente As String = Frm_BioPagoSitef.BancoAdquiriente
                                                                    Dim TipoTarjeta As String = ""
                                                                    TipoTarjeta = Btn_BioPago.Text

                                                                    If lblfp.Text <> "IGTF" Then
                                                                        For i As Integer = 0 To DatosFormaPago.Tables(0).Rows.Count - 1

                                                                            If DatosFormaPago.Tables(0).Rows(i)("TipoFPago").ToString.ToUpper() = TipoTarjeta.ToUpper() Then
                                                                                Posicion = i
                                                                                NombreFormaPago = DatosFormaPago.Tables(0).Rows(i)("TipoFPago")
                                                                                Exit For
                                                                            End If

                                                                        Next i
                                                                    End If
                                                                    Call ObtenerInfoCuentaContableSitef(ConBancoBio, ConBancoAdquirente, MontoVuelto, PorcITF, MontoItf, PorcISLR, MontoISLR, CuentaSapBanco,
                                                                        CodCtaSapIgtf, CodigoCuentaBancaria, CodigoTarjeta, CodigoBancoFPago, CodigoCajaERP, FormaPagoERP)
                                                                    If lblfp.Text <> "IGTF" Then
                                                                        Lbl_FormaPago.Text = String.Format("BIOPAGO {0}", Lbl_Banco.Text.ToUpper())
                                                                    Else
                                                                        FormaPago = String.Format("BIOPAGO {0}", Lbl_Banco.Text.ToUpper())
                                                                    End If
                                                                Case "I"

                                                            End Select
                                                        Else
                                                            ' Without a gateway, the same excess-to-change rule
                                                            ' as transfers applies.
                                                            TasaUs = ConfigPOS.TasaCambio.TasaUsd

                                                            If CDec(Txt_Monto.Text) > CDec(Txt_Restan.Text) Then
                                                                MontoUSD = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                                                                MontoUs = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                                                                MontoCambio = (CDec(Txt_Restan.Text) - CDec(Txt_Monto.Text)) * -1
                                                            Else
                                                                If Decimal.Compare(CDec(Txt_Monto.Text), TotalPagarOriginal) = 0 Then
                                                                    MontoUSD = TotalPagarOriginal / ConfigPOS.TasaCambio.TasaUsd
                                                                    MontoUs = TotalPagarOriginal / ConfigPOS.TasaCambio.TasaUsd
                                                                Else
                                                                    MontoUSD = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                                                                    MontoUs = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                                                                End If

                                                                MontoCambio = 0
                                                            End If

                                                            MontoUSD = Picardecimales(MontoUSD, 2)
                                                            MontoVuelto = MontoUs * ConfigPOS.TasaCambio.TasaUsd
                                                        End If
                                                    Else
                                                        ' Loyalty points follow the gift card rule: the
                                                        ' balance is capped when exceeded, and the boxes are
                                                        ' used as entered otherwise.
                                                        If Btn_PuntosFidelidad.Checked Then
                                                            If CDec(Txt_Monto.Text) > CDec(Txt_Restan.Text) Then
                                                                MontoUSD = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                                                                MontoVuelto = CDec(Txt_Restan.Text)
                                                                MontoCambio = (CDec(Txt_Restan.Text) - CDec(Txt_Monto.Text)) * -1

                                                            Else

                                                                MontoUSD = CDec(Txt_Usd.Text)
                                                                MontoVuelto = CDec(Txt_Monto.Text)
                                                                MontoCambio = 0

                                                            End If

                                                            MontoUs = MontoUSD
                                                            TasaUs = ConfigPOS.TasaCambio.TasaUsd
                                                        Else

                                                        End If
                                                    End If

                                                End If
                                            End If
                                        End If

                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            ' Errors from here on are logged as happening after the grid update. Errors before
            ' this point reach the outer Catch, which uses a different log text.
            Try

                ' In IGTF mode the line is stored under the name "IGTF". Its IGTF account is the
                ' one a gateway helper returned, or the CodCtaSAP of the row at PosicionIGTF when
                ' none was returned.
                Dim CuentaSAPIGTF As String = ""
                If lblfp.Text = "IGTF" Then
                    ' Quick OM cash is recorded under the "Efectivo OM" type, so its IGTF line
                    ' merges with the same lines as regular foreign cash.
                    If UCase(lbfp) = UCase("Pago Rapido OM") Then
                        lbfp = "Efectivo OM"
                    End If
                    NombreFormaPago = lblfp.Text
                    Lbl_FormaPago.Text = lblfp.Text
                    ' CodCtaSapIgtf is non-empty only when a gateway helper filled it in this
                    ' call, because it starts empty for each payment.
                    If CodCtaSapIgtf = "" Then
                        CuentaSAPIGTF = DatosFormaPago.Tables(0).Rows(PosicionIGTF).Item("CodCtaSAP")
                    Else
                        CuentaSAPIGTF = CodCtaSapIgtf
                    End If

                End If

                Dim Rows() As DataRow
                Dim R As DataRow

                ' Methods in ListaFormaPagoAcumulables, and IGTF lines whose base method is in
                ' that list, are merged into an existing line instead of adding a new one. Every
                ' other method always gets a new line.
                If ListaFormaPagoAcumulables.Contains(UCase(NombreFormaPago)) Or (UCase(NombreFormaPago) = UCase("IGTF") And ListaFormaPagoAcumulables.Contains(UCase(lbfp))) = True Then

                    ' The merge key depends on the method. Gift cards match on NTransaccion,
                    ' Wallet on the Txt_Lote value in TarjetaCredito, and foreign cash on
                    ' ComentarioUSD, so different cards, wallets or cash comments stay on separate
                    ' lines.
                    If UCase(NombreFormaPago) = UCase("Gift Card") Then
                        Rows = Cobros.Tables("LINE").Select(String.Format("TipoCobro = '{0}' and NTransaccion = '{1}'", Replace(NombreFormaPago, "'", "''"), Replace(Txt_NroTransaccion.Text, "'", "''")))
                    ElseIf UCase(NombreFormaPago) = UCase("Wallet") Then
                        Rows = Cobros.Tables("LINE").Select(String.Format("TipoCobro = '{0}' and TarjetaCredito = '{1}'", Replace(NombreFormaPago, "'", "''"), Replace(Txt_Lote.Text, "'", "''")))
                    ElseIf UCase(NombreFormaPago) = UCase("Efectivo OM") Then
                        Rows = Cobros.Tables("LINE").Select(String.Format("TipoCobro = '{0}' and ComentarioUSD = '{1}'", Replace(NombreFormaPago, "'", "''"), Replace(ComentarioUSD, "'", "''")))
                    ElseIf UCase(NombreFormaPago) = UCase("IGTF") And UCase(lbfp) = UCase("Gift Card") Then
                        ' IGTF lines add TipoCobroIGTF (the base method) to the same keys, so the
                        ' IGTF of each base method and card stays on its own line.
                        Rows = Cobros.Tables("LINE").Select(String.Format("TipoCobro = '{0}' and TipoCobroIGTF = '{1}' and NTransaccion = '{2}'", Replace(NombreFormaPago, "'", "''"), Replace(lbfp, "'", "''"), Replace(Txt_NroTransaccion.Text, "'", "''")))
                    ElseIf UCase(NombreFormaPago) = UCase("IGTF") And UCase(lbfp) = UCase("Wallet") Then
                        Rows = Cobros.Tables("LINE").Select(String.Format("TipoCobro = '{0}' and TipoCobroIGTF = '{1}' and TarjetaCredito = '{2}'", Replace(NombreFormaPago, "'", "''"), Replace(lbfp, "'", "''"), Replace(Txt_Lote.Text, "'", "''")))
                    ElseIf UCase(NombreFormaPago) = UCase("IGTF") And UCase(lbfp) = UCase("Efectivo OM") Then
                        Rows = Cobros.Tables("LINE").Select(String.Format("TipoCobro = '{0}' and TipoCobroIGTF = '{1}' and ComentarioUSD = '{2}'", Replace(NombreFormaPago, "'", "''"), Replace(lbfp, "'", "''"), Replace(ComentarioUSD, "'", "''")))
                    ElseIf UCase(NombreFormaPago) = UCase("IGTF") Then
                        ' Any other accumulable IGTF line merges only with the IGTF line of the
                        ' same base method.
                        Rows = Cobros.Tables("LINE").Select(String.Format("TipoCobro = '{0}' and TipoCobroIGTF = '{1}'", Replace(NombreFormaPago, "'", "''"), Replace(lbfp, "'", "''")))
                    Else
                        ' Every other accumulable method merges into the first line with the same
                        ' TipoCobro. Quotes are doubled in all filters to keep the Select
                        ' expression valid.
                        Rows = Cobros.Tables("LINE").Select(String.Format("TipoCobro = '{0}'", Replace(NombreFormaPago, "'", "''")))
                    End If

                    ' Only the first matching line is updated: its local amount, dollar amount and
                    ' change grow by this payment's values. The other columns keep the values from
                    ' the first payment.
                    If Rows.Length > 0 Then
                        R = Rows.First()
                        R("Monto") += MontoVuelto
                        R("MontoUsd") += MontoUSD
                        R("MontoCambio") += MontoCambio
                        ' The merged values are committed at once, so row states in Cobros show no
                        ' pending change for the edit.
                        Cobros.AcceptChanges()
                    Else
                        ' No matching line exists yet, so control jumps into the new-line block
                        ' exactly as for a method that is not accumulable.
                        GoTo noexisteenel_grid
                    End If

                Else
' New line. Every column is filled from the values computed above. An empty string or zero from a
' branch that didn't set a value is stored as is, except for the code columns, which fall back to
' the DatosFormaPago row.
noexisteenel_grid:

                    R = Cobros.Tables("LINE").NewRow

                    R("NroCobro") = NroCobro
                    ' Line numbers are the count before adding plus one, so the first line is 1
                    ' and merged payments do not use up a number.
                    R("NroLinea") = Cobros.Tables("LINE").Rows.Count() + 1
                    R("Fecha") = DateAndTime.Today.Date
                    ' The invoice number comes from the main sale form, tying each line to the
                    ' current sale.
                    R("NFactura") = Frm_Main.Lbl_NroFactura.Text
                    R("Monto") = MontoVuelto
                    R("FormadePago") = Lbl_FormaPago.Text
                    ' A gateway-supplied account wins over the default CodCtaSAP of the method row
                    ' at Posicion. The method code always comes from that row, which is why
                    ' Posicion must be correct before this point.
                    R("CuentaSAP") = If(CodCtaSapIgtf <> "", CodCtaSapIgtf, DatosFormaPago.Tables(0).Rows(Posicion).Item("CodCtaSAP"))
                    R("CodFPago") = DatosFormaPago.Tables(0).Rows(Posicion).Item("CodFPago")
                    R("NCorteZ") = ConfigCaja.TicketFiscal
                    R("CodCaja") = ConfigCaja.CodCaja
                    R("NomCaja") = ConfigCaja.NomCaja
                    R("Usuario") = CodigoVendedorPOS
                    ' Only a Btn_Cashea payment through a gateway other than "M" carries
                    ' CuotaInicialCasheaConfirmada here. Every other line starts as False.
                    R("EnviadoASAP") = If(Btn_Cashea.Checked AndAlso ValidarCasheaPorPasarelaDePago AndAlso ConfigCaja.TipoPasarelaPago.ToUpper() <> "M", CuotaInicialCasheaConfirmada, False)
                    R("TipoCobro") = NombreFormaPago
                    ' The comparison is case-sensitive on the label text: exactly "Efectivo" and
                    ' "Ticket alimentación" store no transaction or bank name.
                    R("NTransaccion") = If(Lbl_FormaPago.Text = "Efectivo" Or Lbl_FormaPago.Text = "Ticket alimentación", "", Txt_NroTransaccion.Text)
                    R("CodigoBanco") = CuentaSapBanco
                    R("NombreBanco") = If(Lbl_FormaPago.Text = "Efectivo" Or Lbl_FormaPago.Text = "Ticket alimentación", "", Lbl_Banco.Text)
                    R("CodApertura") = CodApertura
                    R("CodigoVendedorPOS") = CodigoVendedorPOS
                    R("Orden") = Orden
                    ' Txt_Lote holds the batch number for cards, the note number for credit notes
                    ' and the key for Wallet, so TarjetaCredito is what the duplicate and merge
                    ' checks read back.
                    R("TarjetaCredito") = Txt_Lote.Text
                    ' IdFPagoSAP receives the card type ("D", "C" or a gateway value). It stays
                    ' empty for other methods because the field is cleared at the start.
                    R("IdFPagoSAP") = TipoTarjetaMerchant
                    R("PorcISLR") = PorcISLR
                    R("MontoISLR") = MontoISLR
                    R("PorcITF") = PorcITF
                    R("MontoItf") = MontoItf
                    ' Tasa is the rate actually used for this payment (TasaEuro or TasaPesos for
                    ' those cash branches). It stays zero when no branch set TasaUs. The next
                    ' three columns always store all current rates.
                    R("Tasa") = TasaUs
                    R("MontoUSD") = MontoUSD
                    R("BancotransferenciaUSD") = BancoUs
                    R("NTransaccionUSD") = NtransaccionUSD
                    R("ComentarioUSD") = ComentarioUSD
                    R("MontoCambio") = MontoCambio
                    R("TasaUSD") = ConfigPOS.TasaCambio.TasaUsd
                    R("TasaEUR") = ConfigPOS.TasaCambio.TasaEuro
                    R("TasaCOP") = ConfigPOS.TasaCambio.TasaPesos
                    R("IDpagoOM") = IDPagoOM
                    ' TipoCobroIGTF and FormadePagoIGTF hold the base method's type and label only
                    ' in IGTF mode. Otherwise they are empty strings.
                    R("TipoCobroIGTF") = lbfp
                    R("FormadePagoIGTF") = FormaPago
                    R("CuentaSAPIGTF") = CuentaSAPIGTF

                    ' The IGTF method code comes from the row at PosicionIGTF, and only for IGTF
                    ' lines.
                    R("CodFPagoIGTF") = If(lblfp.Text = "IGTF", DatosFormaPago.Tables(0).Rows(PosicionIGTF).Item("CodFPago"), "")
                    ' Each code column takes the gateway helper's value when it is non-empty, and
                    ' otherwise the matching column of the method row. CodigoBancoFPago falls back
                    ' to that row's CodigoBanco column.
                    R("CodigoCuentaBancaria") = If(Not String.IsNullOrEmpty(CodigoCuentaBancaria), CodigoCuentaBancaria, DatosFormaPago.Tables(0).Rows(Posicion).Item("CodigoCuentaBancaria"))
                    R("CodigoTarjeta") = If(Not String.IsNullOrEmpty(CodigoTarjeta), CodigoTarjeta, DatosFormaPago.Tables(0).Rows(Posicion).Item("CodigoTarjeta"))
                    R("CodigoBancoFPago") = If(Not String.IsNullOrEmpty(CodigoBancoFPago), CodigoBancoFPago, DatosFormaPago.Tables(0).Rows(Posicion).Item("CodigoBanco"))
                    R("CodigoCajaERP") = If(Not String.IsNullOrEmpty(CodigoCajaERP), CodigoCajaERP, DatosFormaPago.Tables(0).Rows(Posicion).Item("CodigoCajaERP"))
                    R("FormaPagoERP") = If(Not String.IsNullOrEmpty(FormaPagoERP), FormaPagoERP, DatosFormaPago.Tables(0).Rows(Posicion).Item("FormaPagoERP"))

                    ' The Cashea condition code and the transfer RIF and phone are form-level
                    ' values set elsewhere. They are cleared after this add so they reach only one
                    ' line.
                    R("CodCondicionDePago") = CodCondicionDePagoCashea
                    R("RifTrasnferencia") = RifTrasnferencia
                    R("TelefonoTrasnferencia") = TelefonoTrasnferencia
                    Cobros.Tables("LINE").Rows.Add(R)

                    ' A credit note line registers its note in ListNotaCredFormaPago, which the
                    ' duplicate check near the start reads. A tuple whose Item1 already equals
                    ' NumNotaFormaPago is not added twice.
                    If Lbl_FormaPago.Text = "Pago Nota de crédito" Then
                        Dim ExisteNumNotaCredito As Boolean = False
                        For Each item In ListNotaCredFormaPago
                            If item.Item1 = NumNotaFormaPago Then
                                ExisteNumNotaCredito = True
                                Exit For
                            End If
                        Next
                        If ExisteNumNotaCredito = False Then
                            Dim TupleNCFormaPagoNC As Tuple(Of String, String, String, String, Decimal) = New Tuple(Of String, String, String, String, Decimal)(NumNotaFormaPago, NumTicketFiscalNCFormaPago, AperturaNC, CajaNC, TotalNC)
                            ListNotaCredFormaPago.Add(TupleNCFormaPagoNC)
                        End If
                        ' When IGTF applies to credit notes, the DatosCobroIGTF rows for this note
                        ' (matched by NumFactFiscal against the transaction number) are rescaled
                        ' to the part of the note actually used.
                        If AplicaIGTFNC Then

                            For i As Integer = 0 To DatosCobroIGTF.Tables(0).Rows.Count - 1
                                If DatosCobroIGTF.Tables(0).Rows(i)("NumFactFiscal") = Txt_NroTransaccion.Text Then
                                    ' Compared at two decimals, so differences of a fraction of a
                                    ' cent don't trigger a rescale.
                                    If FormatNumber(DatosCobroIGTF.Tables(0).Rows(i)("MontoNC"), 2) <> FormatNumber(MontoVuelto, 2) Then
                                        ' The dollar amount is scaled by used / note total. For
                                        ' example, a note of 200 used for 150 scales MontoUSD by
                                        ' 0.75. Monto is then rebuilt at TasaUsd.
                                        DatosCobroIGTF.Tables(0).Rows(i)("MontoUSD") *= (MontoVuelto / DatosCobroIGTF.Tables(0).Rows(i)("MontoNC"))
                                        DatosCobroIGTF.Tables(0).Rows(i)("Monto") = DatosCobroIGTF.Tables(0).Rows(i)("MontoUSD") * ConfigPOS.TasaCambio.TasaUsd
                                    End If

                                End If
                            Next
                        End If

                    End If

                    ' Each new foreign-cash line uses the current IDPagoOM and then moves it
                    ' forward. Merged cash payments do not advance it.
                    If Btn_EfectivoOM.Checked Then
                        IDPagoOM += 1
                    End If

                End If

                ' Resets the cash sub-form's accumulated total so the next foreign-cash entry
                ' starts from zero.
                Frm_EfectivoOM.totalD = 0
                Dim MontoIngresadoEnDol As Decimal = 0

                ' Paid total: in IGTF mode it includes every line. Otherwise IGTF lines are left
                ' out, so Txt_Pagado compares with the sale total alone.
                If lblfp.Text = "IGTF" Then

                    MontoIngresadoEnDol = (From c In Cobros.Tables("LINE")
                                           Select c.Field(Of Decimal)("Monto")).Sum()

                Else
                    MontoIngresadoEnDol = (From c In Cobros.Tables("LINE")
                                           Where UCase(c.Field(Of String)("TipoCobro")) <> "IGTF"
                                           Select c.Field(Of Decimal)("Monto")).Sum()

                End If

                ' Remaining = due − paid, both formatted to two decimals. For example, 1000 − 640
                ' = 360.
                Txt_Pagado.Text = FormatNumber(MontoIngresadoEnDol, 2)
                Txt_Restan.Text = FormatNumber(CDec(Txt_aPagar.Text) - CDec(Txt_Pagado.Text), 2)

                ' Once the sale is covered and IGTF is owed, the paid total is recomputed with the
                ' IGTF lines included, so the remaining value reflects what has been paid toward
                ' the tax too.
                If CDec(Txt_Restan.Text) <= 0 And CDec(Txt_IGTF.Text) > 0 Then
                    MontoIngresadoEnDol = (From c In Cobros.Tables("LINE")
                                           Select c.Field(Of Decimal)("Monto")).Sum()

                    Txt_Pagado.Text = FormatNumber(MontoIngresadoEnDol, 2)
                    Txt_Restan.Text = FormatNumber(CDec(Txt_aPagar.Text) - CDec(Txt_Pagado.Text), 2)
                End If
                ' First estimate of completion: the local excess in PagadoDolar plus what is paid
                ' must reach due plus IGTF. For example, 1000 paid plus 30 excess against 1000 +
                ' 30 gives True. The IGTF block below may replace it.
                CobroFinalizado = PagadoDolar + CDec(Txt_Pagado.Text) >= CDec(Txt_aPagar.Text) + CDec(Txt_IGTF.Text)

                ' While the sale is not yet overpaid and the payment is foreign cash (or an OM
                ' transfer or merchant payment when the register charges IGTF on them), IGTF is
                ' recomputed from every qualifying line.
                If ConfigEmpresa.IGTF AndAlso ConfigCaja.IGTFCaja AndAlso GeneraIgft Then

                    If CDec(Txt_Pagado.Text) <= CDec(Txt_aPagar.Text) Then

                        If Btn_EfectivoOM.Checked OrElse Btn_PagoRapidoOM.Checked OrElse (ConfigPOS.IGTF.CobrarIGTFEnTransfOM AndAlso (Btn_TransferenciaOM.Checked OrElse MerchantGeneraIGTF)) Then

                            Dim Igtf As Decimal = 0
                            Dim TotaldePagoDolares As Decimal = 0

                            ' The IGTF base is the local amount of all "Efectivo OM" lines, plus
                            ' "Transferencia OM" lines and "Transferencia Merchant" lines with a
                            ' ComentarioUSD when IGTF on transfers is enabled.
                            TotaldePagoDolares = (From c In Cobros.Tables("LINE").AsEnumerable()
                                                  Where c.Field(Of String)("TipoCobro") = "Efectivo OM" OrElse
                                                        (ConfigPOS.IGTF.CobrarIGTFEnTransfOM AndAlso
                                                            (c.Field(Of String)("TipoCobro") = "Transferencia OM" OrElse
                                                             (c.Field(Of String)("TipoCobro") = "Transferencia Merchant" AndAlso
                                                              Not String.IsNullOrEmpty(c.Field(Of String)("ComentarioUSD")))))
                                                  Select c.Field(Of Decimal)("Monto")).Sum()

                            ' For example, a base of 3600 at PorcIGTF 3 gives an IGTF of 108.
                            Igtf = ((TotaldePagoDolares) * ConfigPOS.IGTF.PorcIGTF) / 100

                            ' For transfers, a dollar difference within 0.01 of the IGTF in
                            ' dollars counts as covering it in full. For example, with an IGTF of
                            ' 108 at 36 (3 dollars) and a difference of 3, the check passes and
                            ' 108 is used.
                            If Btn_TransferenciaOM.Checked Then
                                Dim AcuDiferenciaPagoIGTF_OM As Decimal = 0
                                AcuDiferenciaPagoIGTF_OM = DiferenciaPagoIGTF_OM

                                If (Igtf / ConfigPOS.TasaCambio.TasaUsd) - AcuDiferenciaPagoIGTF_OM <= 0.01 Then
                                    AcuDiferenciaPagoIGTF_OM = Igtf
                                End If

                                ' Completion requires the paid total plus the covered IGTF, never
                                ' negative, to reach the total plus IGTF.
                                CobroFinalizado = CDec(Txt_Pagado.Text) + Math.Max(AcuDiferenciaPagoIGTF_OM, 0) >= CDec(Txt_aPagar.Text) + Igtf
                            Else
                                ' Other methods apply the same 0.01-dollar tolerance, comparing
                                ' the local excess PagadoDolar with the IGTF, both converted to
                                ' dollars.
                                Dim AcuPagadoDolar As Decimal = PagadoDolar

                                If (Igtf / ConfigPOS.TasaCambio.TasaUsd) - (AcuPagadoDolar / ConfigPOS.TasaCambio.TasaUsd) <= 0.01 Then
                                    AcuPagadoDolar = Igtf
                                End If

                                CobroFinalizado = CDec(Txt_Pagado.Text) + AcuPagadoDolar >= CDec(Txt_aPagar.Text) + Igtf

                            End If

                            ' The new IGTF updates the displayed tax and the total with tax. Once
                            ' the sale itself is covered, the next amount suggested is the IGTF.
                            Txt_IGTF.Text = FormatNumber(Igtf, 2)
                            Txt_TpagarIGTF.Text = CDec(Txt_aPagar.Text) + CDec(Txt_IGTF.Text)

                            If CDec(Txt_Pagado.Text) >= CDec(Txt_aPagar.Text) Then
                                Txt_Monto.Text = Txt_IGTF.Text
                            End If

                            ' The recomputed base is stored in Txt_baseIGTF, which the amount
                            ' checks near the start compare against zero.
                            Txt_baseIGTF.Text = TotaldePagoDolares
                        Else
                            ' In every other case, only the total with tax is refreshed from the
                            ' current due and IGTF.
                            Txt_TpagarIGTF.Text = CDec(Txt_aPagar.Text) + CDec(Txt_IGTF.Text)
                        End If
                    Else
                        Txt_TpagarIGTF.Text = CDec(Txt_aPagar.Text) + CDec(Txt_IGTF.Text)
                    End If
                Else
                    Txt_TpagarIGTF.Text = CDec(Txt_aPagar.Text) + CDec(Txt_IGTF.Text)
                End If

                ' Change is the sum of MontoCambio over all lines, counted only when the total due
                ' is covered (the total with IGTF when the register charges it).
                ValorCambio = 0

                If ConfigEmpresa.IGTF AndAlso ConfigCaja.IGTFCaja Then
                    If Not (CDec(Txt_Pagado.Text) < CDec(Txt_TpagarIGTF.Text)) Then

                        ValorCambio = (From c In Cobros.Tables("LINE")
                                       Select c.Field(Of Decimal)("MontoCambio")).Sum()
                    End If
                Else
                    If Not (CDec(Txt_Pagado.Text) < CDec(Txt_aPagar.Text)) Then

                        ValorCambio = (From c In Cobros.Tables("LINE")
                                       Select c.Field(Of Decimal)("MontoCambio")).Sum()
                    End If
                End If

                ' IGTF already paid through IGTF lines. The pending IGTF shown below is computed
                ' from it.
                Dim TotalIGTFFPago As Decimal = Nothing
                If ConfigEmpresa.IGTF AndAlso ConfigCaja.IGTFCaja Then
                    TotalIGTFFPago = (From c In Cobros.Tables("LINE").AsEnumerable()
                                      Where UCase(c.Field(Of String)("TipoCobro")) = "IGTF"
                                      Select c.Field(Of Decimal)("Monto")).Sum()
                End If

                ' Any change of at least one cent switches the form into change mode: the
                ' remaining fields show the change, and the amount inputs are zeroed.
                If ValorCambio > 0.009D Then
                    Txt_Restan.Text = FormatNumber(ValorCambio, 2)
                    Txt_RestanMasIGTF.Text = FormatNumber(ValorCambio, 2)
                    MontoRealVuelto = ValorCambio
                    Label10.Text = "Cambio"
                    Txt_Monto.Text = FormatNumber(0D, 2)
                    Txt_Usd.Text = FormatNumber(0D, 2)
                    Txt_MontoCOP.Text = FormatNumber(0D, 2)
                    ' MontoUsdOm takes the change value shown in Txt_Restan, formatted to two
                    ' decimals.
                    MontoUsdOm = FormatNumber(Txt_Restan.Text, 2)
                    Txt_MontoIGTF.Text = FormatNumber(0D, 2)
                    Txt_TMontoIGTF.Text = FormatNumber(0D, 2)
                    Txt_MontoIGTF_usd.Text = FormatNumber(0D, 2)
                    Txt_Usd1.Text = FormatNumber(0D, 2)
                    Txt_Monto1.Text = FormatNumber(0D, 2)

                    ' Label10 was just set to "Cambio", so this block always runs. Dollar-change
                    ' fields are zeroed, the amount box is locked, and the change handler behind
                    ' Btn_vuelto is run at once.
                    If Label10.Text = "Cambio" Then
                        Btn_vuelto.Enabled = True
                        ValorVueltoDolar = 0
                        VueltoDolar = 0
                        VueltoBsT = 0
                        MontoEuroT = 0
                        MontoPesosT = 0
                        MontoVuelto = 0
                        Txt_Monto.Enabled = False
                        Btn_vuelto.PerformClick()
                    End If

                    ' Keeps the with-IGTF remaining field equal to the change shown.
                    Txt_RestanMasIGTF.Text = Txt_Restan.Text
                Else

                    ' No change due. The remaining and suggestion fields are rebuilt, and their
                    ' exact form depends on whether IGTF is active and the sale is already
                    ' covered.
                    If ConfigEmpresa.IGTF AndAlso ConfigCaja.IGTFCaja AndAlso GeneraIgft Then

                        ' The sale is covered and IGTF is owed, so what remains is the total with
                        ' tax minus the paid total.
                        If CDec(Txt_Pagado.Text) >= CDec(Txt_aPagar.Text) And CDec(Txt_IGTF.Text) > 0 Then

                            Txt_Restan.Text = CDec(Txt_TpagarIGTF.Text) - CDec(Txt_Pagado.Text)

                            Dim DiferenciaDolaresIgtf As Decimal = CDec(Txt_TpagarIGTF.Text) - CDec(Txt_Pagado.Text)

                            ' A remainder of 0.09 or less counts as settled. For example, 1030 −
                            ' 1029.95 = 0.05 shows as zero, and the pending IGTF is also shown as
                            ' zero.
                            If (CDec(Txt_Pagado.Text) >= CDec(Txt_TpagarIGTF.Text) Or DiferenciaDolaresIgtf <= 0.09) Then
                                Txt_Restan.Text = FormatNumber(0, -1)
                            End If

                            ' Pending IGTF = IGTF − IGTF already paid on IGTF lines. For example,
                            ' 108 − 50 = 58.
                            Txt_MontoIGTF.Text = FormatNumber(CDec(Txt_IGTF.Text) - TotalIGTFFPago, 2)

                            If (CDec(Txt_Pagado.Text) >= CDec(Txt_TpagarIGTF.Text) Or DiferenciaDolaresIgtf <= 0.09) Then
                                Txt_MontoIGTF.Text = FormatNumber(0, -1)
                            End If

                            ' The next amount suggested is the remaining value in both cases.
                            If (TotalIGTFFPago > 0) Then
                                Txt_Monto.Text = CDec(Txt_Restan.Text)
                            Else
                                Txt_Monto.Text = CDec(Txt_Restan.Text)
                            End If

                            ' Pending IGTF in dollars at TasaUsd, formatted to two decimals, for
                            ' the dollar fields of the form.
                            Txt_MontoIGTF_usd.Text = FormatNumber(CDec(Txt_MontoIGTF.Text) / ConfigPOS.TasaCambio.TasaUsd, 2)

                            Txt_Monto1.Text = CDec(Txt_Restan.Text)

                            ' Once the sale is covered, the IGTF-inclusive ceiling used by the
                            ' amount checks is the remainder alone. Before that, it is the
                            ' remainder plus pending IGTF.
                            If Not (CDec(Txt_Pagado.Text) < CDec(Txt_aPagar.Text)) Then
                                Txt_TMontoIGTF.Text = CDec(Txt_Restan.Text)
                            Else
                                Txt_TMontoIGTF.Text = CDec(Txt_Restan.Text) + CDec(Txt_MontoIGTF.Text)
                            End If
                        Else

                            ' Sale not yet covered: the suggestion adds the pending IGTF to the
                            ' remaining balance. For example, 360 + 10.8 = 370.8.
                            Txt_MontoIGTF.Text = FormatNumber(CDec(Txt_IGTF.Text) - TotalIGTFFPago, 2)
                            Txt_Monto.Text = CDec(Txt_Restan.Text) + CDec(Txt_MontoIGTF.Text)
                            Txt_MontoIGTF_usd.Text = FormatNumber((CDec(Txt_MontoIGTF.Text) / ConfigPOS.TasaCambio.TasaUsd), 2)
                            Txt_Monto1.Text = CDec(Txt_Restan.Text)
                            If Not (CDec(Txt_Pagado.Text) < CDec(Txt_aPagar.Text)) Then
                                Txt_TMontoIGTF.Text = CDec(Txt_Restan.Text)
                            Else
                                Txt_TMontoIGTF.Text = CDec(Txt_Restan.Text) + CDec(Txt_MontoIGTF.Text)
                            End If

                        End If
                    Else
                        ' Without IGTF, the suggestion and the ceiling are just the remaining
                        ' balance.
                        Txt_Monto.Text = FormatNumber(CDec(Txt_Restan.Text), 2)
                        Txt_MontoIGTF.Text = FormatNumber(CDec(Txt_IGTF.Text) - TotalIGTFFPago, 2)
                        Txt_TMontoIGTF.Text = Txt_Restan.Text
                    End If

                    ' The with-IGTF totals are refreshed on every path that is not in change mode.
                    Txt_aPagarMasIGTF.Text = FormatNumber(CDec(Txt_TpagarIGTF.Text), 2)
                    Txt_RestanMasIGTF.Text = FormatNumber(CDec(Txt_aPagarMasIGTF.Text) - CDec(Txt_Pagado.Text), 2)

                    ' Dollar suggestion = local suggestion / TasaUsd, formatted and then passed
                    ' through Picardecimales with two decimals. For example, 3600 / 36 = 100.00.
                    Txt_Usd.Text = FormatNumber(CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd, 2)

                    Dim TotalUsd As Decimal = Picardecimales(CDec(Txt_Usd.Text), 2)

                    Txt_Usd.Text = TotalUsd
                    Txt_Usd1.Text = FormatNumber(Txt_Monto1.Text / ConfigPOS.TasaCambio.TasaUsd, 2)

                    ' Peso suggestion: the local amount in dollars (four decimals) × TasaPesos
                    ' (two decimals), then reduced to two decimals. For example, 360 / 36 × 4000 =
                    ' 40000.
                    Dim AlConvertirM1automaticoaBs As Decimal = Picardecimales(Txt_Monto.Text / ConfigPOS.TasaCambio.TasaUsd, 4) * Picardecimales(ConfigPOS.TasaCambio.TasaPesos, 2)
                    AlConvertirM1automaticoaBs = Picardecimales(AlConvertirM1automaticoaBs, 2)
                    Txt_MontoCOP.Text = FormatNumber(AlConvertirM1automaticoaBs, 2)

                    Dim TotalUsd1 As Decimal = Picardecimales(CDec(Txt_Usd1.Text), 2)
                    Txt_Usd1.Text = TotalUsd1
                    Txt_Monto.Enabled = True

                End If

                ' The amount box is re-enabled and then locked again below once everything due is
                ' paid, with IGTF included when the register charges it.
                Txt_Monto.Enabled = True
                Btn_Efectivo.Focus()
                Txt_Usd.Enabled = False

                If ConfigEmpresa.IGTF AndAlso ConfigCaja.IGTFCaja Then
                    If Not (CDec(Txt_Pagado.Text) < CDec(Txt_aPagar.Text) + CDec(Txt_IGTF.Text)) Then
                        Txt_Monto.Enabled = False
                    Else
                        Txt_Monto.Enabled = True
                    End If
                Else
                    If Not (CDec(Txt_Pagado.Text) < CDec(Txt_aPagar.Text)) Then
                        Txt_Monto.Enabled = False
                    Else
                        Txt_Monto.Enabled = True
                    End If
                End If

                ' These suggestions are read at the start of the next add to tell whether the
                ' dollar box was edited, and are restored when a gateway call fails.
                MontoApagarBS = CDec(Txt_Monto.Text)
                MontoApagarUSD = CDec(Txt_Usd.Text)

                ' A positive local excess that does not yet cover the total with tax becomes the
                ' amount of an IGTF payment, which AgregarIGTF adds after Txt_Monto has been
                ' prefilled.
                If PagadoDolar > 0 Then
                    If CDec(Txt_TpagarIGTF.Text) > CDec(Txt_Pagado.Text) Then
                        ' For a transfer, an excess larger than the suggestion leaves Txt_Monto as
                        ' it is. An excess within 0.03 of the suggestion snaps to the suggestion
                        ' before being written.
                        If Btn_TransferenciaOM.Checked Then
                            If PagadoDolar > CDec(Txt_Monto.Text) Then
                            Else
                                If (CDec(Txt_Monto.Text) - PagadoDolar < 0.03D) Then
                                    PagadoDolar = CDec(Txt_Monto.Text)
                                End If
                                Txt_Monto.Text = PagadoDolar
                            End If
                        Else

                            ' Every other method uses the excess directly as the amount.
                            Txt_Monto.Text = PagadoDolar

                        End If

                        ' Only an excess worth at least one cent in dollars is turned into an IGTF
                        ' payment. For example, 180 at 36 is 5 dollars and qualifies.
                        If (PagadoDolar / ConfigPOS.TasaCambio.TasaUsd) >= 0.01D Then  'hacer por dolar verdadero
                            AgregarIGTF()
                        End If
                    End If
                End If

                ' Credit-note IGTF is added only once the payment is complete.
                If AplicaIGTFNC AndAlso CobroFinalizado Then
                    AgregaIGTFFPNC()
                End If

                ' Restores the placeholders and clears inputs, so the next add starts with the
                ' checks near the start seeing no method or bank chosen.
                Lbl_FormaPago.Text = "-"
                Lbl_Banco.Text = "-"

                Txt_NroTransaccion.Text = ""
                Txt_Lote.Text = ""
                UltFPago_Seleccionada = ""
                UltLbfp_Seleccionada = ""

                ' The whole-IGTF flags apply to a single payment only. If left set, the next
                ' payment would be split as an IGTF payment.
                PagoTotalIGTFTransf = False
                Frm_EfectivoOM.PagoTotalIGTF = False

                CodCondicionDePagoCashea = ""
                TipoTarjetaMerchant = ""

                RifTrasnferencia = ""
                TelefonoTrasnferencia = ""
                ' Unchecks the method buttons. Then, when a payment-method promotion is active,
                ' VerificarPagoPromocionFormaPago rechecks it against the updated lines.
                DeseleccionarBtnsFPago()
                If CodPromocionFormaPago <> "" Then
                    VerificarPagoPromocionFormaPago()
                End If

            Catch ex As Exception
                ' Logs the time, message, failing method, stack trace and full exception text,
                ' then shows the full exception to the cashier. Nothing already added to Cobros is
                ' undone.
                ErrorLog(String.Format("Error agregando forma de pago (calculo despues de agregar al grid){0}: {1}" & vbNewLine & "Sitio del error: {2}{3}" & vbNewLine & "Pila de llamadas (StackTrace): {4}{5}" & vbNewLine & "Detalles:{6}{7}{8}--------------", DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss"), ex.Message, ex.TargetSite.ToString(), vbNewLine, ex.StackTrace, vbNewLine, vbNewLine, ex.ToString(), vbNewLine))
                FrmMensaje_SoloAceptar.Show(ex.ToString, "Información de sistema")
                KeyPreview = True
            End Try

        Catch ex As Exception
            ' Errors before the grid update are logged with their own text. Because the failure
            ' happened before any row work, Cobros is left as it was.
            ErrorLog(String.Format("Error agregando forma de pago (proceso de antes de agragar al grid) {0}: {1}" & vbNewLine & "Sitio del error: {2}{3}" & vbNewLine & "Pila de llamadas (StackTrace): {4}{5}" & vbNewLine & "Detalles:{6}{7}{8}--------------", DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss"), ex.Message, ex.TargetSite.ToString(), vbNewLine, ex.StackTrace, vbNewLine, vbNewLine, ex.ToString(), vbNewLine))
            FrmMensaje_SoloAceptar.Show(ex.ToString, "Información de sistema")
        End Try

        ' Kept in its own Try so that a non-numeric remaining value cannot raise here. The save
        ' button is only enabled at exactly zero and is never disabled by this method.
        Try
            If CDec(Txt_Restan.Text) = 0 Then
                Btn_guardar.Enabled = True
            End If
        Catch ex As Exception

        End Try

        ' Final restore of keyboard handling. Both Catch paths also reach this line.
        KeyPreview = True

    End Sub

End Class
