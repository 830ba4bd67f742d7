Imports Newtonsoft
Imports System.Data.SqlClient
Imports KLK_ComponentesVisuales.Buttons

Partial Public Class Frm_PagoCred
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds the payment chosen on the form as a line in Cobros.Tables("LINE"), or merges it into an
    ''' existing line for accumulable methods. It then recomputes paid, remaining, IGTF and change,
    ''' and resets the inputs for the next payment. Txt_Monto is in Bs. TasaUsd and TasaEuro are Bs
    ''' per unit of currency. TasaPesos is pesos per dollar, so peso amounts always pass through
    ''' TasaUsd as well.
    ''' </summary>
    Private Sub Btn_Agregar_Click(sender As Object, e As EventArgs) Handles Btn_Agregar.Click

        'Desactiva el evento de pulsar enter en cualquier parte del formulario
        KeyPreview = False

        ' CuentaSapBanco ends up in the row's CodigoBanco column. It is looked up from DatosBancos
        ' by the bank label and is also passed to the gateway helpers. NombreFormaPago becomes
        ' TipoCobro on the row and is the key for the merge lookups. On a normal line, the gateway
        ' branches also reset it from the payment-method row they find.
        Dim CuentaSapBanco As String = ""
        Dim NombreFormaPago As String = ""
        ' Nothing on a Decimal is 0, so all these amounts start at zero.
        Dim PorcITF As Decimal = Nothing
        Dim PorcISLR As Decimal = Nothing
        Dim MontoItf As Decimal = Nothing
        Dim MontoISLR As Decimal = Nothing
        Dim MontoUSD As Decimal = Nothing
        Dim MontoUsdCalculado As Decimal = Nothing
        Dim MontoVuelto As Decimal = Nothing
        Dim MontoCambio As Decimal = Nothing
        ' These two are filled when this click is turned into an IGTF line. FormaPago keeps
        ' Lbl_FormaPago and lbfp keeps lblfp as they were before both labels became "IGTF".
        ' Gateway branches may later replace FormaPago with their card or bank label. On the row
        ' they become TipoCobroIGTF and FormadePagoIGTF, and lbfp also picks the merge key for
        ' IGTF lines.
        Dim lbfp As String = ""
        Dim FormaPago As String = ""
        ' PagadoDolar holds a Bs amount: the part of this payment beyond what the invoice still
        ' needed. It is derived per method, either as a Bs difference or as a foreign-currency
        ' difference times its rate. It is added to Txt_Pagado when deciding CobroFinalizado. When
        ' it is still positive at the end, it is moved into Txt_Monto before AgregarIGTF is
        ' called.
        Dim PagadoDolar As Decimal = Nothing
        Dim MontodeTransferenciaINTpagoIGTF As Decimal = Nothing
        'Variables para bicoin
        DiferenciaPagoIGTF_OM = Nothing
        'Variable para merchantgeneraigtf
        MerchantGeneraIGTF = False

        ' Form-level values are cleared on every click so a previous payment's figures do not end
        ' up on this line.
        NuevoMontoIGTFAPagar = Nothing
        ' These accounting codes start empty and are passed to ObtenerInfoCuentaContableSitef,
        ' ObtenerPagoMegasof or ObtenerCasheaMegasoft on gateway paths. When the row is built, any
        ' code still empty falls back to the matching column of the DatosFormaPago row at
        ' Posicion. A non-empty CodCtaSapIgtf replaces CuentaSAP, and on IGTF lines it also
        ' replaces CuentaSAPIGTF.
        Dim CodCtaSapIgtf As String = ""
        Dim CodigoCuentaBancaria As String = ""
        Dim CodigoTarjeta As String = ""
        Dim CodigoBancoFPago As String = ""
        Dim CodigoCajaERP As String = ""
        Dim FormaPagoERP As String = ""
        ' TipoTarjetaMerchant is stored in IdFPagoSAP. Card branches set it to "D" or "C" from the
        ' button or from the gateway form, and card OM without a gateway forces "D". It is cleared
        ' here and again after a successful add, so every other method writes an empty value.
        TipoTarjetaMerchant = ""
        Dim MontoZelleIGTF As Decimal = Nothing
        ' A branch that sets none of these leaves Tasa at 0 and the USD columns blank on the row.
        TasaUs = Nothing
        MontoUs = Nothing
        ' BancoUs, NtransaccionUSD and ComentarioUSD fill the foreign-currency columns of the row.
        ' ComentarioUSD is also the key that keeps Efectivo OM rows apart by currency when amounts
        ' are merged. Two payments share a row only when this text is the same.
        BancoUs = ""
        ComentarioUSD = ""

        ' The outer handler covers validation and the per-method computation. An exception there
        ' is logged and shown and no row is added. Control then continues to the last block, which
        ' may enable save and sets KeyPreview back to True.
        Try

            'Se debe seleccionar al menos 1 forma de pago para poder agregar
            ' Si ninguno está marcado, mostramos advertencia
            If Panel_FormaPago.Controls.OfType(Of RJButton).All(Function(b) Not b.Checked) Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar una forma de pago", "Información del Sistema")
                KeyPreview = True
                Exit Sub
            End If

            ' A "-" label means no method is chosen, even if a button still looks checked.
            If Lbl_FormaPago.Text = "-" Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar una forma de pago", "Información del Sistema")
                KeyPreview = True
                Exit Sub
            End If

            'Si el pago es total y se uso IGTF
            If CDec(Txt_Pagado.Text) >= CDec(Txt_aPagar.Text) And CDec(Txt_IGTF.Text) > 0 Then
                ' Reached when the invoice is already covered and IGTF is still owed, so this
                ' payment can only be IGTF. The labels chosen for the method are saved in
                ' FormaPago and lbfp, both labels become "IGTF", and ValidarIGTF receives the
                ' saved labels. When ValidarIGTF returns False, the add stops with both labels
                ' reading "IGTF".
                FormaPago = Lbl_FormaPago.Text
                lbfp = lblfp.Text
                Lbl_FormaPago.Text = "IGTF"
                lblfp.Text = "IGTF"
                If Not ValidarIGTF(lbfp, FormaPago) Then
                    KeyPreview = True
                    Exit Sub
                End If
            End If

            '###IGTF VALIDACIONES MONTO DE FORMAPAGO###

            'Valida que el monto pagado sea un numero mayor a cero
            If Not IsNumeric(Txt_Monto.Text) Then
                ' IsNumeric only proves that the text parses as a number, and every CDec
                ' conversion of Txt_Monto below relies on this. An entry such as letters is
                ' replaced by Txt_Restan formatted to two places, for example 365.00 for a
                ' remaining amount of 365.
                FrmMensaje_SoloAceptar.Show("Debe colocar un monto válido", "Información del Sistema")
                ' An invalid entry is replaced by the remaining amount.
                Txt_Monto.Text = FormatNumber(Txt_Restan.Text, 2)
                Txt_Monto.Focus()
                KeyPreview = True
                Exit Sub
            End If

            ' The methods listed here skip this check. Every other method may not exceed what is
            ' owed. Card OM and BioPago skip it only when a gateway handles them.
            If (Not Btn_Efectivo.Checked AndAlso Not Btn_EfectivoOM.Checked AndAlso Not Btn_PagoRapidoOM.Checked AndAlso Not Btn_TransferenciaOM.Checked AndAlso (Not Btn_TarjetaOM.Checked OrElse ValidarPogoPorPasarelaDePago) AndAlso Not Btn_Transferencia.Checked AndAlso Not Btn_PagoMovil.Checked AndAlso Not Btn_MegaSoft.Checked AndAlso
                    (Not Btn_BioPago.Checked OrElse ValidarPogoPorPasarelaDePago)) = True Then
                ' Si el monto a pagar es mayor al que se va a aplicar o igual se muestra el mensaje de monto mayor a aplicar
                If ConfigCaja.IGTFCaja AndAlso CDec(Txt_Monto.Text) > CDec(Txt_Restan.Text) AndAlso CDec(Txt_baseIGTF.Text) > 0 Then
                    ' With IGTF on the register and a base in Txt_baseIGTF, an amount above the
                    ' remaining is still allowed, up to Txt_TMontoIGTF. The previous add set that
                    ' field from the remaining amount and the IGTF still owed. Example: remaining
                    ' 500 with 30 of IGTF owed accepts up to 530 and refuses 540. Without that
                    ' base, the ceiling is the remaining amount itself.
                    If CDec(Txt_Monto.Text) > CDec(Txt_TMontoIGTF.Text) Then
                        FrmMensaje_SoloAceptar.Show("El monto del pago a aplicar es mayor al monto de la factura", "Información del Sistema")
                        Txt_Monto.Focus()
                        Txt_Monto.SelectAll()
                        KeyPreview = True
                        Exit Sub
                    End If
                Else
                    ' Example: a remaining amount of 500 refuses 500.01 and accepts 500. A refusal
                    ' selects the text so the amount can be typed again.
                    If CDec(Txt_Monto.Text) > CDec(Txt_Restan.Text) Then
                        FrmMensaje_SoloAceptar.Show("El monto del pago a aplicar es mayor al monto de la factura", "Información del Sistema")
                        Txt_Monto.Focus()
                        Txt_Monto.SelectAll()
                        KeyPreview = True
                        Exit Sub
                    End If
                End If
            End If

            ' Card OM without a gateway, Cashea and Cupon are checked against Bs derived from the
            ' USD field, and a refusal focuses Txt_Usd rather than Txt_Monto. The same ceilings as
            ' above apply: Txt_TMontoIGTF when an IGTF base exists, and the remaining amount
            ' otherwise.
            If (Btn_TarjetaOM.Checked And Not ValidarPogoPorPasarelaDePago) Or Btn_Cashea.Checked Or Btn_Cupon.Checked Then
                ' MontoApagarUSD is the USD suggestion saved at the end of each add, so equality
                ' means the USD field still holds that suggestion.
                Dim VerifMontoAapagrBs As Decimal = Nothing
                ' If the USD field still holds the suggestion, the Bs amount is taken as typed.
                ' Otherwise Bs is rebuilt from USD and written back, for example 10 USD times 36.5
                ' gives 365 Bs.
                If MontoApagarUSD = CDec(Txt_Usd.Text) Then
                    VerifMontoAapagrBs = CDec(Txt_Monto.Text)
                Else
                    ' Txt_Monto is overwritten with the unformatted product, so the Bs field and
                    ' every later step for these methods follow the USD entered.
                    VerifMontoAapagrBs = CDec(Txt_Usd.Text) * ConfigPOS.TasaCambio.TasaUsd
                    Txt_Monto.Text = VerifMontoAapagrBs
                End If
                'Igtf con ZElle
                If ConfigCaja.IGTFCaja AndAlso (VerifMontoAapagrBs > CDec(Txt_Restan.Text)) And CDec(Txt_baseIGTF.Text) > 0 Then

                    ' Example: without an IGTF base, 15 USD at 36.5 is 547.50 Bs and is refused
                    ' against a remaining amount of 500.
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

            '########################################

            'Si se está agregando una forma de pago OM en alguna moneda extranjera se toma en cuenta la tasa de esta moneda

            If Btn_TransferenciaOM.Checked Then
                ' MontoZelleIGTF is the USD amount of the transfer OM from whichever form captured
                ' it. Gateway "M" leaves it at 0.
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

            ' Trims this payment to what the invoice still needs when it takes part in an IGTF
            ' settlement. That happens on a total-payment request from the cash or transfer form,
            ' on any Pago Rapido OM, or when the amount exceeds the remaining while IGTF is owed.
            ' The trimmed part stays in PagadoDolar. Each subtraction of PagadoDolar from
            ' Txt_Monto below lands exactly on Txt_Restan, because PagadoDolar was just computed
            ' as Txt_Monto minus Txt_Restan. Example: 400 - 35 = 365.
            If ConfigEmpresa.IGTF AndAlso ConfigCaja.IGTFCaja AndAlso GeneraIgft Then
                If (Frm_EfectivoOM.PagoTotalIGTF Or PagoTotalIGTFTransf) OrElse Btn_PagoRapidoOM.Checked OrElse
                    (CDec(Txt_Pagado.Text) < CDec(Txt_aPagar.Text) AndAlso (CDec(Txt_Monto.Text) > CDec(Txt_Restan.Text) And CDec(Txt_IGTF.Text) > 0)) Then

                    ' Excess of this payment over the remaining amount, in Bs. Example: 400
                    ' against 365 gives 35. A negative value is ignored unless it is a transfer
                    ' OM.
                    PagadoDolar = CDec(Txt_Monto.Text) - CDec(Txt_Restan.Text)
                    If Not (PagadoDolar < 0 And Not Btn_TransferenciaOM.Checked) Then
                        ' A card OM on an IGTF line is cut to the remaining amount, and a normal
                        ' card OM line goes through the same subtraction. Both paths then refresh
                        ' Txt_Usd from the new Bs, formatted to two places only on the IGTF line.
                        If Btn_TarjetaOM.Checked Then

                            If lblfp.Text = "IGTF" Then

                                If CDec(Txt_Monto.Text) > CDec(Txt_Restan.Text) Then
                                    ' A card OM generating IGTF is cut down to the remaining
                                    ' amount, and its USD is recomputed from it.
                                    Txt_Monto.Text = CDec(Txt_Restan.Text)
                                Else
                                    ' Txt_Monto is not above the remaining amount here, so
                                    ' PagadoDolar is at most zero. The test above lets a negative
                                    ' value through only when Btn_TransferenciaOM is checked.
                                    ' Otherwise PagadoDolar is zero and Txt_Monto stays as it was.
                                    Txt_Monto.Text = CDec(Txt_Monto.Text) - PagadoDolar
                                End If
                                Txt_Usd.Text = FormatNumber(CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd, 2)

                            Else
                                Txt_Monto.Text = CDec(Txt_Monto.Text) - PagadoDolar
                                Txt_Usd.Text = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                            End If
                        Else

                            ' A transfer OM flagged as a total payment, whose own USD in
                            ' MontoZelleIGTF is below the remaining USD in Txt_Usd1, keeps the Bs
                            ' as typed. Otherwise Txt_Monto becomes Txt_Restan, and a negative
                            ' PagadoDolar raises it. Example: 300 typed against 365 remaining
                            ' gives PagadoDolar -65 and Txt_Monto 365.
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

            ' Announces the IGTF this payment generates, before any row exists. It applies to
            ' Efectivo OM, Transferencia OM, Pago Rapido OM or a payment with MerchantGeneraIGTF
            ' set. It never applies to a click that has already become an IGTF line.
            If ConfigEmpresa.IGTF AndAlso ConfigCaja.IGTFCaja AndAlso GeneraIgft Then
                If (Btn_EfectivoOM.Checked Or Btn_TransferenciaOM.Checked Or Btn_PagoRapidoOM.Checked Or MerchantGeneraIGTF) AndAlso lblfp.Text <> "IGTF" Then

                    Dim MontoIGTFAPagar As Decimal
                    ' A transfer OM with CobrarIGTFEnTransfOM takes its IGTF base in USD from
                    ' montousc. The base is either montousc itself or, when the transfer exceeds
                    ' the remaining amount, only the part up to Txt_Usd1.
                    If (Btn_TransferenciaOM.Checked AndAlso ConfigPOS.IGTF.CobrarIGTFEnTransfOM) Then
                        TasaUs = ConfigPOS.TasaCambio.TasaUsd
                        Dim MontoIngresado As Decimal = Nothing

                        If (montousc * TasaUs > CDec(Txt_Restan.Text) AndAlso CDec(Txt_IGTF.Text) > 0) Or PagoTotalIGTFTransf Then

                            If (Btn_TransferenciaOM.Checked And PagoTotalIGTFTransf And MontoZelleIGTF < CDec(Txt_Usd1.Text)) Then
                                MontoIngresado = Picardecimales(montousc, 2)

                            Else
                                ' USD paid beyond the invoice remainder in Txt_Usd1. Only the
                                ' remainder counts as the transfer amount.
                                DiferenciaPagoIGTF_OM = montousc - CDec(Txt_Usd1.Text)

                                PagadoDolar = DiferenciaPagoIGTF_OM * TasaUs

                                ' MontoIngresado works out to Txt_Usd1, the remaining amount in
                                ' USD. Example: montousc 110 and Txt_Usd1 100 give a difference of
                                ' 10, a PagadoDolar of 365 Bs at 36.5, and an IGTF base of 100
                                ' USD.
                                MontoIngresado = montousc - DiferenciaPagoIGTF_OM

                            End If

                        Else
                            ' Within the remaining amount, and without a total-payment request,
                            ' the whole transfer counts toward the IGTF base.
                            MontoIngresado = Picardecimales(montousc, 2)
                        End If

                        ' IGTF on a transfer OM is computed in Bs from the USD counted. Example:
                        ' 100 USD times 36.5 times 3/100 gives 109.50 Bs.
                        MontoIGTFAPagar = ((MontoIngresado * ConfigPOS.TasaCambio.TasaUsd) * ConfigPOS.IGTF.PorcIGTF / 100)

                        If PagoTotalIGTFTransf Then
                            MontodeTransferenciaINTpagoIGTF = MontoIGTFAPagar
                        End If

                    Else
                        ' Other foreign-currency methods take IGTF directly on the Bs amount.
                        MontoIGTFAPagar = ((CDec(Txt_Monto.Text) * ConfigPOS.IGTF.PorcIGTF) / 100)
                    End If
                    ' NuevoMontoIGTFAPagar was cleared at the top of the click, so it holds a
                    ' value only when this payment announced IGTF.
                    NuevoMontoIGTFAPagar = MontoIGTFAPagar
                    ' The message only informs. The IGTF amount is kept in NuevoMontoIGTFAPagar.
                    FrmMensaje_SoloAceptar.Show("Esta transacción genera un IGTF de: Bs. " & FormatNumber(MontoIGTFAPagar),
                                                "Información del Sistema")
                End If
            End If

            'Cuando se pagan con TD O TC O TICKET DE ALIMENTACION se debe seleccionar un banco y colocar el número del lote y transacción
            If Btn_TarjetaDebito.Checked Or Btn_TarjetaCredito.Checked Or Btn_TarjAlimentacion.Checked Or
                (Btn_BioPago.Checked And (Not ValidarPogoPorPasarelaDePago OrElse ConfigCaja.TipoPasarelaPago.ToUpper() <> "M")) Or (Btn_TarjetaOM.Checked And Not ValidarPogoPorPasarelaDePago) Then

                'Solo se valida colocar el campo banco si es una forma de pago normal
                If Not (Btn_TarjetaDebito.Checked OrElse Btn_TarjetaCredito.Checked OrElse Btn_BioPago.Checked) OrElse Not ConfigPOS.NoRequerirBancoTarjeta Then

                    ' A bank is required unless NoRequerirBancoTarjeta is set and the method is
                    ' debit, credit or BioPago. Food card and card OM without a gateway always
                    ' need one.
                    If Lbl_Banco.Text = "-" Then
                        FrmMensaje_SoloAceptar.Show("Debe seleccionar un banco", "Información del Sistema")
                        KeyPreview = True
                        Exit Sub
                    End If
                End If

                ' Lot and transaction number are both required for every method in this group. The
                ' lot is stored in the TarjetaCredito column and the transaction number in
                ' NTransaccion.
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

            'Cuando se tranferencia ó Pago movil, ó BioPago debe seleccionar un banco 
            If Btn_Transferencia.Checked Or (Btn_PagoMovil.Checked And Not ValidarPogoPorPasarelaDePago) Or (Btn_BioPago.Checked And Not ValidarPogoPorPasarelaDePago) Then

                ' Transfers always need a bank here. Mobile payment and BioPago need one only when
                ' no gateway handles them.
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

                ' The minimum reference length applies to transfers, mobile payment and BioPago
                ' without a gateway.
                If ConfigPOS.ValidarLongNroTranf Then
                    ' The length is taken after trimming spaces. Example: with LongNroTranf at 6,
                    ' "12345" is refused and "123456" passes.
                    If Txt_NroTransaccion.Text.Trim().Length < ConfigPOS.LongNroTranf Then
                        FrmMensaje_SoloAceptar.Show(String.Format("El número de transacción debe contener minimo {0} digitos", ConfigPOS.LongNroTranf), "Información del Sistema")
                        KeyPreview = True
                        Txt_NroTransaccion.Focus()
                        Exit Sub
                    End If
                End If

            End If

            'Cuando se una forma de pago tipo cashea debe colocar un número de transferencia
            If Btn_Cashea.Checked And Not ValidarCasheaPorPasarelaDePago Then
                ' Cashea without a gateway needs only a transaction number; no bank or lot is
                ' asked for.
                If Txt_NroTransaccion.Text.Trim = "" Then
                    FrmMensaje_SoloAceptar.Show("Debe colocar un número de transacción", "Información del Sistema")
                    Txt_NroTransaccion.Focus()
                    KeyPreview = True
                    Exit Sub
                End If
            End If

            'Determinamos codigo y cod cta contable del banco asociado a la forma de pago
            If Lbl_Banco.Text = "-" Or Not Btn_Banco.Enabled Then
                ' No bank label, or a disabled bank button, leaves CuentaSapBanco empty before the
                ' gateway helpers receive it.
                CuentaSapBanco = ""
            Else
                ' Single quotes are doubled because DataTable.Select parses the filter as an
                ' expression. No matching bank leaves the code empty.
                Dim Rows() As DataRow = DatosBancos.Tables(0).Select(String.Format("NombreBanco = '{0}'", Replace(Lbl_Banco.Text, "'", "''")))

                If Rows.Length > 0 Then
                    ' When several banks share a name, the first matching row supplies the code.
                    CuentaSapBanco = Rows.First()("CodigoBanco")
                End If
            End If

            'Determinamos cod cta contable y porcentaje de debito bancario y retencion de islr

            If DatosFormaPago.Tables.Count > 0 Then

                ' True when any listed method is checked or the line is IGTF. These are looked up
                ' by TipoFPago name alone and get no ITF or ISLR percentages here. Other methods
                ' match description and type and take both percentages from the row.
                If Not (Not Btn_Efectivo.Checked AndAlso Not Btn_PagoNotaCredito.Checked AndAlso Not Btn_EfectivoOM.Checked AndAlso Not Btn_PagoRapidoOM.Checked AndAlso Not Btn_GiftCard.Checked AndAlso Not Btn_Cashea.Checked AndAlso Not Btn_BioPago.Checked AndAlso
                   Not Btn_OtrasRetenciones.Checked AndAlso Not Btn_Wallet.Checked AndAlso Not Btn_BeneficioCorp.Checked AndAlso Not Btn_PuntosFidelidad.Checked AndAlso Not Btn_Cupon.Checked AndAlso Not Btn_AnticipoDifCambiario.Checked) OrElse lblfp.Text = "IGTF" Then

                    ' Efectivo keeps Lbl_FormaPago as it was, while the other choices rewrite it
                    ' so that FormadePago on the row matches the lookup name. On an IGTF line
                    ' lblfp is "IGTF", so the Else gives NombreFormaPago "IGTF" unless Efectivo,
                    ' Pago Rapido OM or a credit note matched first.
                    If Btn_Efectivo.Checked Then
                        NombreFormaPago = "EFECTIVO"
                    ElseIf Btn_PagoRapidoOM.Checked Then
                        NombreFormaPago = "Efectivo OM"
                        Lbl_FormaPago.Text = "Efectivo OM"
                    ElseIf Btn_PagoNotaCredito.Checked And Not ConfigPOS.Modulos.ManejaSaldoAfavor Then
                        ' This fixed name is used only without ManejaSaldoAfavor. With that
                        ' module, a credit note falls to the Else and is looked up by lblfp.
                        NombreFormaPago = "Pago Nota de crédito"
                        Lbl_FormaPago.Text = "Pago Nota de crédito"
                    Else
                        NombreFormaPago = lblfp.Text
                        Lbl_FormaPago.Text = lblfp.Text
                    End If

                    'Comparaciones con las forma de pago OM que son identicas

                    If Btn_EfectivoOM.Checked Or Btn_PagoRapidoOM.Checked Then
                        ' Moneda is compared with the Moneda column of DatosFormaPago. Each
                        ' currency of Efectivo OM or Pago Rapido OM therefore needs its own row,
                        ' coded USD, EUR or COP.
                        Dim Moneda As String = ""
                        ' With no currency button checked, USD is assumed.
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

                        ' When no row matches, Posicion keeps the value it had before this click.
                        ' The new row then reads CodCtaSAP and CodFPago from that row.
                        For i As Integer = 0 To DatosFormaPago.Tables(0).Rows.Count - 1

                            ' Cash OM rows are told apart by currency, and the first
                            ' case-insensitive match wins.
                            If DatosFormaPago.Tables(0).Rows(i)("TipoFPago").ToString.ToUpper() = UCase(NombreFormaPago) And DatosFormaPago.Tables(0).Rows(i)("Moneda").ToString.ToUpper() = UCase(Moneda) Then
                                Posicion = i
                                Exit For
                            End If

                        Next i
                    Else
                        'Comparaciones normales
                        For i As Integer = 0 To DatosFormaPago.Tables(0).Rows.Count - 1

                            ' The comparison is done on upper case, so "Efectivo" and "EFECTIVO"
                            ' in TipoFPago both match NombreFormaPago "EFECTIVO".
                            If DatosFormaPago.Tables(0).Rows(i)("TipoFPago").ToString.ToUpper() = UCase(NombreFormaPago) Then
                                Posicion = i
                                Exit For
                            End If

                        Next i

                    End If

                Else

                    ' Here a row must match Lbl_FormaPago against Descripcion and lblfp against
                    ' TipoFPago. Several rows can therefore share one TipoFPago while each carries
                    ' its own PorcDebBanc and PorcRetISLR. Apart from the gateway helpers, this
                    ' loop is the only place that sets PorcITF and PorcISLR.
                    For i As Integer = 0 To DatosFormaPago.Tables(0).Rows.Count - 1

                        If Lbl_FormaPago.Text.ToUpper() = DatosFormaPago.Tables(0).Rows(i)("Descripcion").ToString.ToUpper() And DatosFormaPago.Tables(0).Rows(i)("TipoFPago").ToString.ToUpper() = lblfp.Text.ToUpper() Then
                            Posicion = i
                            ' NombreFormaPago takes the row's TipoFPago rather than the label.
                            ' TipoCobro on the row is therefore the method type, while FormadePago
                            ' keeps the specific description.
                            NombreFormaPago = DatosFormaPago.Tables(0).Rows(i)("TipoFPago")
                            PorcITF = DatosFormaPago.Tables(0).Rows(i)("PorcDebBanc")
                            PorcISLR = DatosFormaPago.Tables(0).Rows(i)("PorcRetISLR")
                            Exit For
                        End If

                    Next i

                End If

                'Si es una forma de pago que es punto se debe seleccionar el punto

                If NombreFormaPago = "" Then
                    ' An empty name means no row matched. For debit or credit without a gateway,
                    ' PerformClick raises the checked button's Click again and the add stops.
                    ' Other methods continue with NombreFormaPago empty.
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
                ' A DataSet with no tables stops the add before any lookup reads Tables(0).
                FrmMensaje_SoloAceptar.Show("La caja no tiene metodos de pago asignado", "Información de sistema")
                KeyPreview = True
                Exit Sub
            End If

            'Solo debe permitir agregar una nota de credito una sola vez
            If Btn_PagoNotaCredito.Checked Then

                ' Without the balance-in-favour module, a credit note is refused if it is already
                ' on a line in the grid, where the lot field holds its number, or in
                ' ListNotaCredFormaPago.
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


            'Determinamos monto itf y monto islr
            If PorcITF > 0 Then
                ' ITF and ISLR use Txt_Monto as it stands now, before later branches rewrite it.
                ' Example: 1000 Bs at 2% gives 20.
                MontoItf = CDec(Txt_Monto.Text) * (PorcITF / 100)
            End If

            ' A zero percentage leaves the amount at its initial zero.
            If PorcISLR > 0 Then
                MontoISLR = CDec(Txt_Monto.Text) * (PorcISLR / 100)
            End If


            ' On IGTF lines Posicion is moved to an IGTF row of DatosFormaPago, so CodCtaSAP,
            ' CodFPago and the ERP fallbacks on the new row come from that row. CuentaSAPIGTF and
            ' CodFPagoIGTF read the row at PosicionIGTF instead.
            If lblfp.Text = "IGTF" Then
                ' No Exit For, so Posicion ends on the last IGTF row.
                For i As Integer = 0 To DatosFormaPago.Tables(0).Rows.Count - 1

                    If DatosFormaPago.Tables(0).Rows(i)("TipoFPago") = lblfp.Text Then
                        Posicion = i
                    End If

                Next i
            End If
            'Formateamos monto para guardarlo en la base de datos

            If Btn_Efectivo.Checked Or Btn_TckAlimentacion.Checked Or Btn_OtrasRetenciones.Checked Or
                Btn_BeneficioCorp.Checked Or Btn_AnticipoDifCambiario.Checked Then

                'En caso de que el pago de efectivo se realice con monto menor o igual al valor en bolivares del restante. 
                If CDec(Txt_Monto.Text) > CDec(Txt_Restan.Text) Then
                    ' An overpayment records only the remaining amount on the line, and the
                    ' surplus goes to MontoCambio. Example: remaining 100 and paid 120 give change
                    ' 20.
                    MontoUSD = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                    ' Example: a remaining amount of 1000 at 36.5 gives an unrounded 27.3972...
                    ' USD in MontoUs, which converts back to exactly 1000 Bs.
                    MontoUs = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                    MontoCambio = (CDec(Txt_Restan.Text) - CDec(Txt_Monto.Text)) * -1
                Else
                    MontoUSD = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                    MontoUs = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                    MontoCambio = 0
                End If

                MontoUSD = Picardecimales(MontoUSD, 2)

                ' MontoVuelto is taken from MontoUs before MontoUs is replaced by the rounded USD,
                ' so the Bs on the line equals the Bs applied.
                MontoVuelto = MontoUs * ConfigPOS.TasaCambio.TasaUsd
                MontoUs = MontoUSD
                TasaUs = ConfigPOS.TasaCambio.TasaUsd

            Else

                ' Efectivo OM takes its amounts from Frm_EfectivoOM. txt_Pagado holds what was
                ' handed over in the currency picked there, and txt_aPagar and txt_aPagarIGTF are
                ' compared with it in that same currency. TasaUs becomes that currency's rate, so
                ' the row's Tasa matches.
                If Btn_EfectivoOM.Checked Then

                    If Frm_EfectivoOM.Btn_DolarM.Checked Then

                        TasaUs = ConfigPOS.TasaCambio.TasaUsd

                        ' The IGTF split applies when the cash form asked for a total payment, or
                        ' when the dollars cover more than the remaining amount and IGTF is owed.
                        If Frm_EfectivoOM.PagoTotalIGTF OrElse (CDec(Frm_EfectivoOM.txt_Pagado.Text) * TasaUs > CDec(Txt_Restan.Text) And CDec(Txt_IGTF.Text) > 0) Then

                            ' Example: 110 USD handed over against txt_aPagarIGTF 103 gives a
                            ' difference of 7 USD, and a PagadoDolar of 7 times 36.5 = 255.50 Bs.
                            DiferenciaPagoIGTF_OM = CDec(Frm_EfectivoOM.txt_Pagado.Text) - CDec(Frm_EfectivoOM.txt_aPagarIGTF.Text)
                            PagadoDolar = DiferenciaPagoIGTF_OM * TasaUs

                            ' Paying less than the amount with IGTF counts all dollars. Otherwise
                            ' only the remaining amount converted to USD counts.
                            If DiferenciaPagoIGTF_OM < 0 Then
                                MontoUs = CDec(Frm_EfectivoOM.txt_Pagado.Text)
                                MontoUSD = MontoUs
                            Else
                                ' A non-negative difference means the dollars covered the amount
                                ' with IGTF. The line then records only the remaining Bs in USD,
                                ' unrounded: 3650 / 36.5 = 100.
                                MontoUs = CDec(Txt_Restan.Text) / TasaUs
                                MontoUSD = CDec(Txt_Restan.Text) / TasaUs
                            End If

                        Else
                            ' Without the IGTF split, the whole amount handed over counts, as
                            ' txt_Pagado states it.
                            MontoUs = CDec(Frm_EfectivoOM.txt_Pagado.Text)
                            MontoUSD = MontoUs
                        End If

                        ' When the dollars paid equal exactly what was due, DecimalesOM is added
                        ' and the Bs line is the exact remaining amount.
                        If CDec(Frm_EfectivoOM.txt_Pagado.Text) = CDec(Frm_EfectivoOM.txt_aPagar.Text) Then
                            MontoUSD = MontoUSD + Frm_EfectivoOM.DecimalesOM
                        End If

                        ' Example: 100 USD paid against 100 due records exactly Txt_Restan in Bs.
                        ' 50 USD against 100 due records 50 times 36.5 = 1825 Bs.
                        If CDec(Frm_EfectivoOM.txt_Pagado.Text) = CDec(Frm_EfectivoOM.txt_aPagar.Text) Then
                            MontoVuelto = CDec(Txt_Restan.Text)
                        Else
                            MontoVuelto = MontoUSD * ConfigPOS.TasaCambio.TasaUsd
                        End If

                    ElseIf Frm_EfectivoOM.Btn_EuroM.Checked Then

                        ' Euro cash uses TasaEuro, Bs per euro, for the test and for PagadoDolar.
                        ' Example: 110 EUR at 39 is 4290 Bs, compared with a remaining amount of
                        ' 3900.
                        TasaUs = ConfigPOS.TasaCambio.TasaEuro

                        If Frm_EfectivoOM.PagoTotalIGTF OrElse (CDec(Frm_EfectivoOM.txt_Pagado.Text) * TasaUs > CDec(Txt_Restan.Text) And CDec(Txt_IGTF.Text) > 0) Then

                            DiferenciaPagoIGTF_OM = CDec(Frm_EfectivoOM.txt_Pagado.Text) - CDec(Frm_EfectivoOM.txt_aPagarIGTF.Text)
                            PagadoDolar = DiferenciaPagoIGTF_OM * TasaUs

                            If DiferenciaPagoIGTF_OM < 0 Then
                                ' When the cash form has nothing left, the euros covered what it
                                ' asked for. The line's amount is then MontoEuroT, a form-level
                                ' amount, while MontoUs keeps the euros handed over.
                                If CDec(Frm_EfectivoOM.txt_Restan.Text) = 0 Then
                                    MontoUs = CDec(Frm_EfectivoOM.txt_Pagado.Text)
                                    ' With nothing left on the cash form, the euro line uses
                                    ' MontoEuroT.
                                    MontoUSD = MontoEuroT
                                Else
                                    MontoUs = CDec(Frm_EfectivoOM.txt_Pagado.Text)
                                    MontoUSD = MontoUs
                                End If
                            Else
                                ' Example: 3900 remaining at 39 records 100 EUR.
                                MontoUs = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaEuro
                                MontoUSD = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaEuro
                            End If

                        Else
                            If CDec(Frm_EfectivoOM.txt_Restan.Text) = 0 Then
                                MontoUs = CDec(Frm_EfectivoOM.txt_Pagado.Text)
                                MontoUSD = MontoEuroT
                            Else
                                MontoUs = CDec(Frm_EfectivoOM.txt_Pagado.Text)
                                MontoUSD = MontoUs
                            End If

                        End If

                        ' Example: 100 EUR at 39 records 3900 Bs on the line.
                        If CDec(Frm_EfectivoOM.txt_Restan.Text) = 0 Then
                            MontoVuelto = MontoUSD * ConfigPOS.TasaCambio.TasaEuro
                        Else
                            MontoVuelto = (MontoUSD * ConfigPOS.TasaCambio.TasaEuro)
                        End If

                    ElseIf Frm_EfectivoOM.Btn_PesoM.Checked Then
                        ' Peso cash stores TasaPesos as Tasa. Because TasaPesos is pesos per
                        ' dollar, the test converts pesos to Bs as amount times TasaUsd over
                        ' TasaPesos. Example: 80000 pesos at 4000 and 36.5 give 730 Bs.
                        TasaUs = ConfigPOS.TasaCambio.TasaPesos

                        If Frm_EfectivoOM.PagoTotalIGTF OrElse (CDec(Frm_EfectivoOM.txt_Pagado.Text) * ConfigPOS.TasaCambio.TasaUsd / TasaUs > CDec(Txt_Restan.Text) And CDec(Txt_IGTF.Text) > 0) Then

                            ' Example: 84000 pesos paid against txt_aPagarIGTF 80000 gives a
                            ' difference of 4000 pesos, which becomes 4000 * 36.5 / 4000 = 36.50
                            ' Bs in PagadoDolar.
                            DiferenciaPagoIGTF_OM = CDec(Frm_EfectivoOM.txt_Pagado.Text) - CDec(Frm_EfectivoOM.txt_aPagarIGTF.Text)
                            ' The peso excess becomes Bs through dollars: difference times TasaUsd
                            ' divided by TasaPesos.
                            PagadoDolar = (DiferenciaPagoIGTF_OM * ConfigPOS.TasaCambio.TasaUsd) / TasaUs

                            If DiferenciaPagoIGTF_OM < 0 Then

                                ' As with euros, a cash form with nothing left uses MontoPesosT as
                                ' the line's amount.
                                If CDec(Frm_EfectivoOM.txt_Restan.Text) = 0 Then
                                    MontoUs = CDec(Frm_EfectivoOM.txt_Pagado.Text)
                                    MontoUSD = MontoPesosT
                                Else
                                    MontoUs = CDec(Frm_EfectivoOM.txt_Pagado.Text)
                                    MontoUSD = MontoUs
                                End If
                            Else
                                ' Remaining in pesos: Bs to USD, then times TasaPesos. Example:
                                ' 3650 / 36.5 times 4000 gives 400000.
                                MontoUs = (CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd) * ConfigPOS.TasaCambio.TasaPesos
                                MontoUSD = (CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd) * ConfigPOS.TasaCambio.TasaPesos
                            End If

                        Else

                            'Si hay resto se calcula en dolares para que se pueda hacer el calculo IGTF
                            If CDec(Frm_EfectivoOM.txt_Restan.Text) = 0 Then
                                MontoUs = CDec(Frm_EfectivoOM.txt_Pagado.Text)
                                MontoUSD = MontoPesosT
                            Else
                                MontoUs = CDec(Frm_EfectivoOM.txt_Pagado.Text)
                                MontoUSD = MontoUs
                            End If

                        End If

                        If CDec(Frm_EfectivoOM.txt_Restan.Text) = 0 Then
                            ' Pesos back to Bs. Example: 40000 / 4000 = 10 USD, times 36.5 gives
                            ' 365 Bs.
                            MontoVuelto = (MontoUSD * ConfigPOS.TasaCambio.TasaUsd) / ConfigPOS.TasaCambio.TasaPesos
                        Else
                            MontoVuelto = (MontoUSD * ConfigPOS.TasaCambio.TasaUsd) / ConfigPOS.TasaCambio.TasaPesos
                        End If

                    End If

                    NtransaccionUSD = ""
                    BancoUs = "Pago Efectivo"
                    ' ComentarioUSD takes the cash form's combo text, so two Efectivo OM payments
                    ' merge into one row only when that text matches.
                    ComentarioUSD = Frm_EfectivoOM.ComboBox1.Text

                    ' Cash OM lines store a single space as bank and reference.
                    BancoUs = " "
                    NtransaccionUSD = " "

                    ' MontoCambio here is ValorVueltoDolar as already held by the form for this
                    ' cash OM payment.
                    MontoCambio = ValorVueltoDolar
                End If

                ' Pago Rapido OM reads Frm_PagoRapidoOM.Txt_Monto in the chosen currency and works
                ' out its own change into ValorVueltoDolar, which then becomes MontoCambio.
                ' Efectivo OM instead uses the ValorVueltoDolar the form already holds.
                If Btn_PagoRapidoOM.Checked Then

                    If Frm_PagoRapidoOM.Btn_DolarM.Checked Then
                        TasaUs = ConfigPOS.TasaCambio.TasaUsd
                        ' MontoUs starts as the amount given and is replaced below by the amount
                        ' that counts.
                        MontoUs = CDec(Frm_PagoRapidoOM.Txt_Monto.Text)
                        Dim MontoRecibido As Decimal

                        ' MontoRecibido caps the amount at Txt_MontoIGTF of the quick-pay form,
                        ' and anything above it is change. Example: 120 given against 105 gives
                        ' MontoRecibido 105 and 15 of change, which is 547.50 Bs at 36.5.
                        If CDec(Frm_PagoRapidoOM.Txt_Monto.Text) > CDec(Frm_PagoRapidoOM.Txt_MontoIGTF.Text) Then
                            MontoRecibido = CDec(Frm_PagoRapidoOM.Txt_MontoIGTF.Text)
                        Else
                            MontoRecibido = CDec(Frm_PagoRapidoOM.Txt_Monto.Text)
                        End If

                        ' Txt_Usd1 is recomputed at the end of each add from Txt_Monto1. Only
                        ' dollars beyond it produce DiferenciaPagoIGTF_OM and a PagadoDolar.
                        ' Example: MontoRecibido 105 against Txt_Usd1 100 gives 5 USD, which is
                        ' 182.50 Bs at 36.5, and the line records the remaining Bs in USD.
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
                            ' When the dollars do not exceed Txt_Usd1, MontoRecibido counts in
                            ' full.
                            MontoUs = MontoRecibido
                            MontoUSD = MontoUs
                        End If

                        ' Separar el decimal de la division por entero en esta conversion
                        Dim DivisionUsd As Decimal = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                        ' DivisionUsd minus its two-place rounding. It is positive when rounding
                        ' went down and negative when it went up. Example: 3650.40 / 36.5 =
                        ' 100.010958..., rounded 100.01, difference +0.000958.
                        Dim DiferenciaEntroDivisionUsd As Decimal = DivisionUsd - FormatNumber(DivisionUsd, 2)

                        If DiferenciaEntroDivisionUsd < 0 Then
                            Dim EnteroDivisionUsdSeparada As String
                            Dim DecimalDivisionUsdSeparada As String
                            ' This text surgery relies on the current culture writing a Decimal
                            ' with a comma for decimals and dots for grouping. The dots are
                            ' removed and the text is split on the comma, and the rebuilt
                            ' "0,00..." string is read back the same way. The block is only
                            ' reached when rounding to two places went up, which needs at least a
                            ' third decimal digit, so the fractional part has more than two
                            ' characters and Substring(2) has something to take. Example:
                            ' DivisionUsd 12.3456 formats as 12,35, the difference is -0.0044, the
                            ' parts are 12 and 3456, and the value becomes 0,0056.
                            Dim DivisionUsdSeparada As String = DivisionUsd
                            DivisionUsdSeparada = Replace(DivisionUsdSeparada, ".", "")
                            DivisionUsdSeparada = Trim(DivisionUsdSeparada)
                            Dim InfoPartesDivicionUsdSeparada = DivisionUsdSeparada.Split(","c)
                            EnteroDivisionUsdSeparada = InfoPartesDivicionUsdSeparada(0) ' Parte entera
                            DecimalDivisionUsdSeparada = InfoPartesDivicionUsdSeparada(1) ' Parte decimal

                            DiferenciaEntroDivisionUsd = "0,00" + DecimalDivisionUsdSeparada.Substring(2)
                        End If

                        ' The sub-cent part is added only when the received amount is exactly the
                        ' capped IGTF amount. In that case the USD on the line carries the full
                        ' division of the remainder rather than its two-place value.
                        If MontoRecibido = CDec(Frm_PagoRapidoOM.Txt_MontoIGTF.Text) Then
                            MontoUSD = MontoUSD + DiferenciaEntroDivisionUsd
                        End If

                        ' Example: 50 USD received, below the cap, records 50 times 36.5 = 1825
                        ' Bs. A received amount equal to the cap records exactly Txt_Restan.
                        If MontoRecibido = CDec(Frm_PagoRapidoOM.Txt_MontoIGTF.Text) Then
                            MontoVuelto = CDec(Txt_Restan.Text)
                        Else
                            MontoVuelto = MontoUSD * ConfigPOS.TasaCambio.TasaUsd
                        End If
                        ' Change in dollars, converted to Bs. Example: 5 USD times 36.5 gives
                        ' 182.50.
                        Dim VueltoDolarPagoEnDolar As Decimal = CDec(Frm_PagoRapidoOM.Txt_Monto.Text) - MontoRecibido
                        ValorVueltoDolar = VueltoDolarPagoEnDolar * ConfigPOS.TasaCambio.TasaUsd
                        ComentarioUSD = "DOLARES"
                    ElseIf Frm_PagoRapidoOM.Btn_EuroM.Checked Then
                        TasaUs = ConfigPOS.TasaCambio.TasaEuro
                        MontoUs = CDec(Frm_PagoRapidoOM.Txt_Monto.Text)
                        ' Euros given beyond the remaining amount in euros. Example: 110 EUR
                        ' against 3900 Bs at 39 gives an excess of 10.
                        Dim VueltoDelDolarEnEuro As Decimal = MontoUs - CDec(Txt_Restan.Text) / TasaUs
                        ' A zero or negative excess means the euros did not go beyond the
                        ' remaining amount, so all of them count and no change is recorded.
                        If VueltoDelDolarEnEuro > 0 Then
                            MontoUSD = MontoUs - VueltoDelDolarEnEuro
                            ' Example: an excess of 10 EUR at 39 gives 390 Bs of change. When this
                            ' click already set a positive PagadoDolar in the trimming block, that
                            ' Bs excess is deducted from the change.
                            ValorVueltoDolar = VueltoDelDolarEnEuro * TasaUs
                            If PagadoDolar > 0 Then
                                ValorVueltoDolar = ValorVueltoDolar - PagadoDolar
                            End If
                            ' Change below 0.03 Bs is dropped.
                            If (ValorVueltoDolar < 0.03) Then
                                ValorVueltoDolar = 0
                            End If

                        Else
                            MontoUSD = MontoUs
                            ValorVueltoDolar = 0
                        End If
                        ' Example: 100 EUR counted at 39 records 3900 Bs.
                        MontoVuelto = MontoUSD * ConfigPOS.TasaCambio.TasaEuro
                        ComentarioUSD = "EUROS"

                    ElseIf Frm_PagoRapidoOM.Btn_PesoM.Checked Then
                        TasaUs = ConfigPOS.TasaCambio.TasaPesos
                        MontoUs = CDec(Frm_PagoRapidoOM.Txt_Monto.Text)
                        ' The remaining amount in pesos is Txt_Restan times TasaPesos over
                        ' TasaUsd. Example: 3650 Bs at 4000 and 36.5 is 400000 pesos, so 420000
                        ' handed over leaves an excess of 20000.
                        Dim VueltoDelDolarEnPeso As Decimal = MontoUs - CDec(Txt_Restan.Text) * TasaUs / ConfigPOS.TasaCambio.TasaUsd
                        If VueltoDelDolarEnPeso > 0 Then
                            MontoUSD = MontoUs - VueltoDelDolarEnPeso
                            ' The peso excess is converted back to Bs: 20000 * 36.5 / 4000 =
                            ' 182.50.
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
                        ' Example: 400000 pesos * 36.5 / 4000 = 3650 Bs on the line.
                        MontoVuelto = MontoUSD * ConfigPOS.TasaCambio.TasaUsd / ConfigPOS.TasaCambio.TasaPesos
                        ComentarioUSD = "PESOS"
                    End If

                    NtransaccionUSD = ""
                    BancoUs = "Pago Efectivo"

                    BancoUs = " "
                    NtransaccionUSD = " "

                    ' The change recorded on a Pago Rapido OM row is the Bs change just worked
                    ' out. For euros and pesos, amounts under 0.03 were already dropped to zero
                    ' above.
                    MontoCambio = ValorVueltoDolar

                Else
                    ' Credit notes compute USD and Bs from Txt_Monto at TasaUsd; only the rounding
                    ' of the rate depends on the balance-in-favour module. No cap against the
                    ' remaining amount is applied in this branch.
                    If Btn_PagoNotaCredito.Checked Then

                        If ConfigPOS.Modulos.ManejaSaldoAfavor Then

                            ' With the balance-in-favour module, the full rate is used. Otherwise
                            ' the rate is formatted to two places first, so MontoVuelto can differ
                            ' slightly from Txt_Monto. Example: 1000 / 36.46 times 36.4567 gives
                            ' about 999.91.
                            Dim TotalNotaCredito_US As Decimal = FormatNumber(Txt_Monto.Text, 2) / ConfigPOS.TasaCambio.TasaUsd
                            Dim MontoBs As Decimal = TotalNotaCredito_US * ConfigPOS.TasaCambio.TasaUsd
                            MontoUSD = MontoBs / ConfigPOS.TasaCambio.TasaUsd
                            MontoVuelto = TotalNotaCredito_US * ConfigPOS.TasaCambio.TasaUsd
                            TasaUs = ConfigPOS.TasaCambio.TasaUsd

                        Else
                            Dim TotalNotaCredito_US As Decimal = FormatNumber(Txt_Monto.Text, 2) / FormatNumber(ConfigPOS.TasaCambio.TasaUsd, 2)
                            Dim MontoBs As Decimal = TotalNotaCredito_US * FormatNumber(ConfigPOS.TasaCambio.TasaUsd, 2)
                            MontoUSD = MontoBs / ConfigPOS.TasaCambio.TasaUsd
                            MontoVuelto = TotalNotaCredito_US * ConfigPOS.TasaCambio.TasaUsd
                            TasaUs = ConfigPOS.TasaCambio.TasaUsd

                        End If

                    ElseIf Btn_TarjetaDebito.Checked Or Btn_TarjetaCredito.Checked Or Btn_TarjAlimentacion.Checked Then
                        ' Debit, credit and food cards follow the cash rule: the line records at
                        ' most the remaining amount, and the surplus becomes MontoCambio. Example:
                        ' a remaining amount of 500 and a card charge of 520 record 500 Bs and 20
                        ' of change.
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

                        ' Only MontoUSD goes through Picardecimales. MontoVuelto is built from the
                        ' unrounded MontoUs, so the Bs stays equal to the capped amount.
                        MontoUSD = Picardecimales(MontoUSD, 2)
                        MontoVuelto = MontoUs * ConfigPOS.TasaCambio.TasaUsd

                        ' Gateways "S" and "I" read the card type and acquirer code from their own
                        ' form and find the payment-method row again by the debit or credit button
                        ' text. They pass a key such as TNAC-105, MontoVuelto, and the percentage
                        ' and code variables to ObtenerInfoCuentaContableSitef, then relabel the
                        ' line. Gateway "M" does nothing further here.
                        If ValidarPogoPorPasarelaDePago Then
                            Select Case ConfigCaja.TipoPasarelaPago.ToUpper()
                                Case "M"

                                Case "S"
                                    TipoTarjetaMerchant = Frm_TarjetaSitef.TipoTarjetaMerchant
                                    Dim ConBancoTNAC As String = ""
                                    Try
                                        ' CInt drops leading zeros from a numeric acquirer code,
                                        ' for example 0105 becomes TNAC-105. A non-numeric code is
                                        ' used as it is.
                                        ConBancoTNAC = String.Format("TNAC-{0}", CInt(Frm_TarjetaSitef.BancoAdquiriente))
                                    Catch ex As Exception
                                        ConBancoTNAC = String.Format("TNAC-{0}", Frm_TarjetaSitef.BancoAdquiriente)
                                    End Try
                                    Dim ConBancoAdquirente As String = Frm_TarjetaSitef.BancoAdquiriente
                                    Dim TipoTarjeta As String = ""
                                    ' Only "D" counts as debit. Any other merchant type is
                                    ' labelled credit.
                                    If TipoTarjetaMerchant = "D" Then
                                        TipoTarjeta = Btn_TarjetaDebito.Text
                                    Else
                                        TipoTarjeta = Btn_TarjetaCredito.Text
                                    End If
                                    'Buscando información de la tarjeta
                                    If lblfp.Text <> "IGTF" Then
                                        ' On a normal line, the row lookup is redone by the button
                                        ' text, replacing Posicion and NombreFormaPago. On an IGTF
                                        ' line it is skipped, so Posicion stays on the IGTF row.
                                        For i As Integer = 0 To DatosFormaPago.Tables(0).Rows.Count - 1

                                            If DatosFormaPago.Tables(0).Rows(i)("TipoFPago").ToString.ToUpper() = TipoTarjeta.ToUpper() Then
                                                Posicion = i
                                                NombreFormaPago = DatosFormaPago.Tables(0).Rows(i)("TipoFPago")
                                                Exit For
                                            End If

                                        Next i
                                    End If
                                    ' MontoVuelto and the ITF and ISLR figures are passed as they
                                    ' stand at this point, after the cap against the remaining
                                    ' amount.
                                    Call ObtenerInfoCuentaContableSitef(ConBancoTNAC, ConBancoAdquirente, MontoVuelto, PorcITF, MontoItf, PorcISLR, MontoISLR, CuentaSapBanco,
                                                                        CodCtaSapIgtf, CodigoCuentaBancaria, CodigoTarjeta, CodigoBancoFPago, CodigoCajaERP, FormaPagoERP)

                                    ' A normal line is relabelled with the card type and the bank
                                    ' label in upper case, for example DÉBITO followed by the bank
                                    ' name.
                                    If lblfp.Text <> "IGTF" Then
                                        If TipoTarjetaMerchant = "D" Then
                                            Lbl_FormaPago.Text = String.Format("DÉBITO {0}", Lbl_Banco.Text.ToUpper())
                                        Else
                                            Lbl_FormaPago.Text = String.Format("CRÉDITO {0}", Lbl_Banco.Text.ToUpper())
                                        End If
                                    Else
                                        ' On an IGTF line the card label goes to FormaPago, and
                                        ' Lbl_FormaPago stays "IGTF".
                                        If TipoTarjetaMerchant = "D" Then
                                            FormaPago = String.Format("DÉBITO {0}", Lbl_Banco.Text.ToUpper())
                                        Else
                                            FormaPago = String.Format("CRÉDITO {0}", Lbl_Banco.Text.ToUpper())
                                        End If
                                    End If
                                Case "I"
                                    ' These are the same steps as gateway "S", but the type and
                                    ' acquirer code come from Frm_TarjetaInstaPago.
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
                                    'Buscando información de la tarjeta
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
                            ' Without a gateway, the card type follows the button: credit gives C,
                            ' anything else gives D.
                            If Btn_TarjetaCredito.Checked Then
                                TipoTarjetaMerchant = "C"
                            Else
                                TipoTarjetaMerchant = "D"
                            End If
                        End If
                    Else

                        ' For card OM, gateway "M" passes everything to ObtenerPagoMegasof.
                        ' Gateway "S" and the path without a gateway rebuild Bs and USD locally
                        ' from Txt_Monto and Txt_Usd.
                        If Btn_TarjetaOM.Checked Then
                            If ValidarPogoPorPasarelaDePago Then
                                Select Case ConfigCaja.TipoPasarelaPago.ToUpper()
                                    Case "M"
                                        'Verifica si puede procesarse el pago seleccionado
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
                                            ' When ObtenerPagoMegasof returns False, the suggested
                                            ' amounts are restored and nothing is added.
                                            Txt_Monto.Text = MontoApagarBS
                                            Txt_Usd.Text = MontoApagarUSD
                                            KeyPreview = True
                                            Exit Sub
                                        End If

                                    Case "S"

                                        Dim MontoUsdReal As Decimal
                                        Dim MontoUSDReal_Decimal As Decimal

                                        ' An untouched suggestion recomputes USD from Bs with the
                                        ' rate formatted to two places.
                                        If CDec(Txt_Usd.Text) = MontoApagarUSD Then

                                            MontoUSDReal_Decimal = FormatNumber(Txt_Monto.Text, 2) / FormatNumber(ConfigPOS.TasaCambio.TasaUsd, 2)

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
                                            ' A typed USD amount is used as it is when its
                                            ' whole-dollar part differs from the remaining amount,
                                            ' or when it falls more than 0.1 below it. Otherwise
                                            ' the exact remaining amount is used. Example:
                                            ' remaining 3650 at 36.5 is 100 USD. A typed 99.95
                                            ' gives 3648.175 Bs, while a typed 100.05 gives 3650.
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

                                        'Se recalcula el monto bs antes de re hacer el calculo de MontoUsdReal

                                        If CDec(Txt_Monto.Text) > CDec(Txt_Restan.Text) Then
                                            ' This runs after Txt_Monto may have been rewritten
                                            ' from the USD field. The MontoUSD and MontoVuelto
                                            ' derived just above are replaced, first by this cap
                                            ' against the remaining amount and then by the rounded
                                            ' USD times TasaUsd further down.
                                            MontoUSD = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                                            MontoUs = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                                            MontoCambio = (CDec(Txt_Restan.Text) - CDec(Txt_Monto.Text)) * -1
                                        Else

                                            MontoUSD = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                                            MontoUs = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                                            MontoCambio = 0

                                        End If

                                        MontoUsdCalculado = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                                        ' MontoUSD goes through Picardecimales while MontoUs keeps
                                        ' the unrounded value. The line's Bs is then rebuilt from
                                        ' the rounded MontoUSD.
                                        MontoUSD = Picardecimales(MontoUSD, 2)
                                        TasaUs = ConfigPOS.TasaCambio.TasaUsd
                                        MontoUSD = MontoUSD
                                        NtransaccionUSD = ""
                                        BancoUs = "Tarjeta OM"
                                        ComentarioUSD = "DOLARES"
                                        MontoVuelto = MontoUSD * ConfigPOS.TasaCambio.TasaUsd
                                        ' The type from the international card form goes to
                                        ' IdFPagoSAP. The label is TARJETA OM plus the bank,
                                        ' whichever type it is.
                                        TipoTarjetaMerchant = Frm_TarjetaInterNacionalSitef.TipoTarjetaMerchant
                                        ' Unlike the national keys, the TINT key uses the acquirer
                                        ' code without CInt.
                                        Dim ConBancoTINT As String = String.Format("TINT-{0}", Frm_TarjetaInterNacionalSitef.BancoAdquiriente)
                                        Dim ConBancoAdquirente As String = Frm_TarjetaInterNacionalSitef.BancoAdquiriente
                                        Dim TipoTarjeta As String = ""
                                        TipoTarjeta = Btn_TarjetaOM.Text
                                        'Buscando información de la tarjeta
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
                                ' A card OM without a gateway is always recorded as debit.
                                TipoTarjetaMerchant = "D"
                                ' Without a gateway, card OM repeats the amount steps of gateway
                                ' "S" but skips the row lookup and the helper call. Its codes
                                ' therefore come from the DatosFormaPago row found earlier.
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

                                'Se recalcula el monto bs antes de re hacer el calculo de MontoUsdReal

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
                            ' Plain transfers, e-commerce and the other methods apply the cap
                            ' against the remaining amount, with a separate case when the amount
                            ' equals TotalPagarOriginal.
                            If Btn_Transferencia.Checked Or Btn_PagosEcommerce.Checked Or Btn_OtrasFormasPago.Checked Then

                                'TRANSFERENCIA NORMAL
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
                                    'Debido a que hay situaciones donde el pago puede superar el monto restante en $0,01-$0,02-$0,03
                                    MontoCambio = 0
                                End If

                                'Se picaba el monto efectuar los exec de facturas NC Y ND monto de bs era de mas por ende entrada. 07-02-2023
                                MontoUSD = Picardecimales(MontoUSD, 2)
                                ' MontoVuelto comes from the unrounded MontoUs, so it equals the
                                ' capped Bs amount.
                                MontoVuelto = MontoUs * ConfigPOS.TasaCambio.TasaUsd

                                ' Only Btn_Transferencia goes through a gateway lookup here.
                                ' E-commerce and other methods keep the codes of the row found
                                ' earlier.
                                If Btn_Transferencia.Checked AndAlso ValidarPogoPorPasarelaDePago Then
                                    Select Case ConfigCaja.TipoPasarelaPago.ToUpper()
                                        Case "M"

                                        Case "S"
                                            ' Transfer keys use the acquirer code as it is, for
                                            ' example TRFNAC-0105, whereas the national card keys
                                            ' pass it through CInt.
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

                                            Call ObtenerInfoCuentaContableSitef(ConBancoTRFNAC, ConBancoAdquirente, MontoVuelto, PorcITF, MontoItf, PorcISLR, MontoISLR, CuentaSapBanco,
                                                                           CodCtaSapIgtf, CodigoCuentaBancaria, CodigoTarjeta, CodigoBancoFPago, CodigoCajaERP, FormaPagoERP)

                                            If lblfp.Text <> "IGTF" Then
                                                ' A gateway transfer line is labelled with the bank
                                                ' name alone, in upper case.
                                                Lbl_FormaPago.Text = String.Format("{0}", Lbl_Banco.Text.ToUpper())
                                            Else
                                                FormaPago = String.Format("{0}", Lbl_Banco.Text.ToUpper())
                                            End If

                                        Case "I"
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

                                ' Transfer OM amounts come from montousc and MontoZelleIGTF in
                                ' USD. The line's Bs is rebuilt from MontoUSD at the end of this
                                ' branch.
                                If Btn_TransferenciaOM.Checked Then
                                    TasaUs = ConfigPOS.TasaCambio.TasaUsd

                                    ' The split applies when the transfer's USD at TasaUsd exceeds
                                    ' the remaining Bs while IGTF is owed, or when the transfer
                                    ' form asked for a total payment. Example: 110 USD at 36.5 is
                                    ' 4015 Bs against 3650 remaining.
                                    If (montousc * TasaUs > CDec(Txt_Restan.Text) AndAlso CDec(Txt_IGTF.Text) > 0) Or PagoTotalIGTFTransf Then

                                        ' For a total transfer payment smaller than the remainder,
                                        ' the line keeps the transfer's own USD.
                                        If (Btn_TransferenciaOM.Checked And PagoTotalIGTFTransf And MontoZelleIGTF < CDec(Txt_Usd1.Text)) Then
                                            ' MontoUs takes MontoZelleIGTF and MontoUSD takes
                                            ' montousc. PagadoDolar follows the sign of montousc
                                            ' minus Txt_Usd1, converted to Bs.
                                            DiferenciaPagoIGTF_OM = montousc - CDec(Txt_Usd1.Text)

                                            PagadoDolar = DiferenciaPagoIGTF_OM * TasaUs
                                            MontoUs = MontoZelleIGTF
                                            montousc = Picardecimales(montousc, 2)
                                            MontoUSD = Picardecimales(montousc, 2)
                                        Else
                                            ' Example: montousc 110 against Txt_Usd1 100 gives a
                                            ' difference of 10 USD and a PagadoDolar of 365 Bs.
                                            ' montousc then ends at 100, and the line records the
                                            ' remaining Bs in USD.
                                            DiferenciaPagoIGTF_OM = montousc - CDec(Txt_Usd1.Text)

                                            PagadoDolar = DiferenciaPagoIGTF_OM * TasaUs
                                            Dim MontoUsdRestanteConIgtf As Decimal = (CDec(Txt_Restan.Text) * (ConfigPOS.IGTF.PorcIGTF / 100)) / TasaUs

                                            If montousc > MontoApagarUSD Then
                                                MontoCambio = 0
                                            Else
                                                MontoCambio = 0
                                            End If

                                            ' The transfer counts only up to the remainder, and
                                            ' the difference was already taken as the excess.
                                            montousc = montousc - DiferenciaPagoIGTF_OM
                                            MontoUs = CDec(Txt_Restan.Text) / TasaUs
                                            MontoUSD = CDec(Txt_Restan.Text) / TasaUs

                                        End If

                                    Else

                                        ' A transfer equal to the suggested USD records the exact
                                        ' remaining amount.
                                        If MontoZelleIGTF = MontoApagarUSD Then
                                            MontoUs = CDec(Txt_Restan.Text) / TasaUs
                                            montousc = CDec(Txt_Restan.Text) / TasaUs
                                            MontoUSD = Picardecimales(montousc, 2)
                                        Else
                                            ' A transfer that differs from the suggestion keeps
                                            ' its own USD in MontoUs, while MontoUSD comes from
                                            ' montousc through Picardecimales.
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

                                    ' Gateways "S" and "I" build a TRFINT key from their form's
                                    ' acquirer code and, on a normal line, find the row again by
                                    ' the transfer OM button text. They then call
                                    ' ObtenerInfoCuentaContableSitef and take bank and reference
                                    ' from the gateway form. Without a gateway, bank, reference
                                    ' and comment come from Frm_TransferenciaOM.
                                    If ValidarPogoPorPasarelaDePago Then

                                        Select Case ConfigCaja.TipoPasarelaPago.ToUpper()
                                            Case "M"

                                            Case "S"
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

                                                ' BancoUs takes Cbo_BancoDestinatario of the gateway
                                                ' form, and ComentarioUSD is fixed to DOLARES.
                                                BancoUs = Frm_ZelleSitef.Cbo_BancoDestinatario.Text
                                                NtransaccionUSD = Frm_ZelleSitef.Txt_Referencia.Text
                                                ComentarioUSD = "DOLARES"
                                                ' The gateway reference becomes the line's
                                                ' transaction number.
                                                Txt_NroTransaccion.Text = NtransaccionUSD

                                            Case "I"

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
                                        ' Without a gateway, ComentarioUSD is the combo text of
                                        ' Frm_TransferenciaOM, and the reference also becomes the
                                        ' line's NTransaccion.
                                        BancoUs = Frm_TransferenciaOM.Cmb_bancos.Text
                                        NtransaccionUSD = Frm_TransferenciaOM.Txt_NtransaccionUSD.Text
                                        ComentarioUSD = Frm_TransferenciaOM.ComboBox1.Text
                                        Txt_NroTransaccion.Text = NtransaccionUSD

                                    End If
                                    ' The Bs of a transfer OM line follow its USD. Example: 100.00
                                    ' times 36.5 gives 3650.
                                    Txt_Monto.Text = MontoUSD * ConfigPOS.TasaCambio.TasaUsd
                                    ' Both the Bs field and MontoVuelto follow MontoUSD, so a
                                    ' transfer OM line takes its Bs from the USD rather than from
                                    ' the Bs typed.
                                    MontoVuelto = MontoUSD * ConfigPOS.TasaCambio.TasaUsd

                                Else
                                    ' With ms.MerchantConectado set and Merchant or MegaSoft
                                    ' chosen, ObtenerPagoMegasof supplies the amounts. False
                                    ' abandons the add.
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

                                        'Megasoft 24 02 2023

                                        If Btn_PagoMovil.Checked Then

                                            ' For mobile payment, gateway "M" passes everything to
                                            ' ObtenerPagoMegasof. Gateways "S" and "I" apply the
                                            ' cap against the remaining amount locally and then
                                            ' the P2C lookup, and without a gateway only the cap
                                            ' applies.
                                            If ValidarPogoPorPasarelaDePago Then
                                                'Aqui se calcula el monto para dolar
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

                                                        'Aqui se calcula el monto para dolar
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
                                                        ' The P2C key uses the acquirer code as it is.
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
                                                        Call ObtenerInfoCuentaContableSitef(ConBancoP2C, ConBancoAdquirente, MontoVuelto, PorcITF, MontoItf, PorcISLR, MontoISLR, CuentaSapBanco,
                                                                                            CodCtaSapIgtf, CodigoCuentaBancaria, CodigoTarjeta, CodigoBancoFPago, CodigoCajaERP, FormaPagoERP)

                                                        If lblfp.Text <> "IGTF" Then
                                                            Lbl_FormaPago.Text = String.Format("PAGO MOVIL {0}", Lbl_Banco.Text.ToUpper())
                                                        Else
                                                            FormaPago = String.Format("PAGO MOVIL {0}", Lbl_Banco.Text.ToUpper())
                                                        End If


                                                    Case "I"
                                                        'Aqui se calcula el monto para dolar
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

                                            ' An overpaid gift card records only the remaining
                                            ' amount. Otherwise the USD is taken as typed.
                                            If CDec(Txt_Monto.Text) > CDec(Txt_Restan.Text) Then
                                                ' Example: a remaining amount of 200 and 250 on the
                                                ' gift card record 200 Bs, 200 divided by the rate
                                                ' in USD, and 50 of change.
                                                MontoUSD = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                                                MontoVuelto = CDec(Txt_Restan.Text)
                                                MontoCambio = (CDec(Txt_Restan.Text) - CDec(Txt_Monto.Text)) * -1
                                            Else
                                                ' Within the remaining amount, USD and Bs are both
                                                ' taken as typed in Txt_Usd and Txt_Monto, without
                                                ' being rebuilt from each other.
                                                MontoUSD = CDec(Txt_Usd.Text)
                                                MontoVuelto = CDec(Txt_Monto.Text)
                                                MontoCambio = 0
                                            End If
                                            MontoUs = MontoUSD
                                            TasaUs = ConfigPOS.TasaCambio.TasaUsd

                                        Else
                                            ' For Cashea, gateway "M" first calls
                                            ' ObtenerCasheaMegasoft and stops on False. Every path
                                            ' then takes the USD from Txt_Usd through
                                            ' Picardecimales and stores a Picardecimales rate as
                                            ' Tasa. No cap or change applies here.
                                            If Btn_Cashea.Checked Then
                                                If ValidarCasheaPorPasarelaDePago Then
                                                    Select Case ConfigCaja.TipoPasarelaPago.ToUpper()
                                                        Case "M"

                                                            If Not ObtenerCasheaMegasoft(MontoUSD, CuentaSapBanco, CodCtaSapIgtf,
                                                                                         CodigoCuentaBancaria, CodigoTarjeta, CodigoBancoFPago, CodigoCajaERP, FormaPagoERP) Then
                                                                ' When ObtenerCasheaMegasoft returns False, the add
                                                                ' stops.
                                                                KeyPreview = True
                                                                Exit Sub
                                                            End If

                                                            ' MontoUSD is set from Txt_Usd, whatever value it
                                                            ' held when ObtenerCasheaMegasoft returned.
                                                            MontoUSD = CDec(Txt_Usd.Text)
                                                            MontoVuelto = CDec(Txt_Monto.Text)
                                                            MontoUSD = Picardecimales(MontoUSD, 2)
                                                            ' Tasa on the row is the rate passed through
                                                            ' Picardecimales with 2, whereas most methods store
                                                            ' TasaUsd as it is.
                                                            TasaUs = Picardecimales(ConfigPOS.TasaCambio.TasaUsd, 2)
                                                            MontoCambio = 0
                                                        Case "S"
                                                            MontoUSD = CDec(Txt_Usd.Text)
                                                            MontoVuelto = CDec(Txt_Monto.Text)
                                                            MontoUSD = Picardecimales(MontoUSD, 2)
                                                            TasaUs = Picardecimales(ConfigPOS.TasaCambio.TasaUsd, 2)
                                                            MontoUSD = MontoUSD
                                                            ' Gateways S and I, and Cashea without a gateway,
                                                            ' rebuild the Bs from the USD at a rate passed
                                                            ' through Picardecimales. Gateway "M" keeps
                                                            ' Txt_Monto.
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
                                                    MontoUSD = CDec(Txt_Usd.Text)
                                                    MontoVuelto = CDec(Txt_Monto.Text)
                                                    MontoUSD = Picardecimales(MontoUSD, 2)
                                                    TasaUs = Picardecimales(ConfigPOS.TasaCambio.TasaUsd, 2)
                                                    MontoUSD = MontoUSD
                                                    MontoVuelto = MontoUSD * Picardecimales(ConfigPOS.TasaCambio.TasaUsd, 2)
                                                    MontoCambio = 0
                                                End If


                                            ElseIf Btn_Wallet.Checked Then
                                                ' Wallet follows the gift card rule: the remaining
                                                ' amount when overpaid, otherwise USD and Bs as
                                                ' typed.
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
                                                ' Cupon repeats the card OM steps without a gateway.
                                                ' It compares Txt_Usd with MontoApagarUSD, may
                                                ' rewrite Txt_Monto from the USD, then applies the
                                                ' cap and rebuilds the Bs from the rounded USD.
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
                                                    ' For BioPago, gateway "M" passes everything to
                                                    ' ObtenerPagoMegasof and gateway "S" applies the cap
                                                    ' locally and runs the BIO lookup. Without a
                                                    ' gateway, only the cap applies.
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
                                                                    'Aqui se calcula el monto para dolar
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

                                                                    ' The BIO key uses the acquirer code as it is.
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
                                                        ' Btn_PuntosFidelidad follows the gift card rule.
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


            ' The inner handler covers writing the row and recomputing totals. On failure the
            ' selection and per-payment flags are not cleared, because those resets sit at the end
            ' of this block.
            Try
                'Agregamos la forma de pago

                Dim CuentaSAPIGTF As String = ""
                If lblfp.Text = "IGTF" Then
                    ' Pago Rapido OM and Efectivo OM share one IGTF key. An IGTF line generated by
                    ' either then accumulates into the same row.
                    If UCase(lbfp) = UCase("Pago Rapido OM") Then
                        lbfp = "Efectivo OM"
                    End If
                    ' NombreFormaPago and Lbl_FormaPago are forced to IGTF here, so TipoCobro and
                    ' FormadePago read IGTF whichever branch set them above.
                    NombreFormaPago = lblfp.Text
                    Lbl_FormaPago.Text = lblfp.Text
                    ' cod cta sap
                    If CodCtaSapIgtf = "" Then
                        ' The IGTF account comes from the gateway lookup when it returned one,
                        ' otherwise from the IGTF payment-method row.
                        CuentaSAPIGTF = DatosFormaPago.Tables(0).Rows(PosicionIGTF).Item("CodCtaSAP")
                    Else
                        CuentaSAPIGTF = CodCtaSapIgtf
                    End If

                End If


                ' Rows and R serve both the merge path and the new-row path.
                Dim Rows() As DataRow
                Dim R As DataRow

                ' Solo se realiza una suma en el grid cuando se presionan cualquiera de las siguientes formas de pago utilizando un arreglo generico que permita solo en estos casos sumar

                If ListaFormaPagoAcumulables.Contains(UCase(NombreFormaPago)) Or (UCase(NombreFormaPago) = UCase("IGTF") And ListaFormaPagoAcumulables.Contains(UCase(lbfp))) = True Then

                    ' Each accumulable method merges only with a row that shares its key. Gift
                    ' cards match by transaction number, wallets by the lot field and cash OM by
                    ' ComentarioUSD. IGTF lines match by the original method in TipoCobroIGTF plus
                    ' that method's own key.
                    If UCase(NombreFormaPago) = UCase("Gift Card") Then
                        Rows = Cobros.Tables("LINE").Select(String.Format("TipoCobro = '{0}' and NTransaccion = '{1}'", Replace(NombreFormaPago, "'", "''"), Replace(Txt_NroTransaccion.Text, "'", "''")))
                    ElseIf UCase(NombreFormaPago) = UCase("Wallet") Then
                        Rows = Cobros.Tables("LINE").Select(String.Format("TipoCobro = '{0}' and TarjetaCredito = '{1}'", Replace(NombreFormaPago, "'", "''"), Replace(Txt_Lote.Text, "'", "''")))
                    ElseIf UCase(NombreFormaPago) = UCase("Efectivo OM") Then
                        Rows = Cobros.Tables("LINE").Select(String.Format("TipoCobro = '{0}' and ComentarioUSD = '{1}'", Replace(NombreFormaPago, "'", "''"), Replace(ComentarioUSD, "'", "''")))
                    ElseIf UCase(NombreFormaPago) = UCase("IGTF") And UCase(lbfp) = UCase("Gift Card") Then
                        Rows = Cobros.Tables("LINE").Select(String.Format("TipoCobro = '{0}' and TipoCobroIGTF = '{1}' and NTransaccion = '{2}'", Replace(NombreFormaPago, "'", "''"), Replace(lbfp, "'", "''"), Replace(Txt_NroTransaccion.Text, "'", "''")))
                    ElseIf UCase(NombreFormaPago) = UCase("IGTF") And UCase(lbfp) = UCase("Wallet") Then
                        Rows = Cobros.Tables("LINE").Select(String.Format("TipoCobro = '{0}' and TipoCobroIGTF = '{1}' and TarjetaCredito = '{2}'", Replace(NombreFormaPago, "'", "''"), Replace(lbfp, "'", "''"), Replace(Txt_Lote.Text, "'", "''")))
                    ElseIf UCase(NombreFormaPago) = UCase("IGTF") And UCase(lbfp) = UCase("Efectivo OM") Then
                        Rows = Cobros.Tables("LINE").Select(String.Format("TipoCobro = '{0}' and TipoCobroIGTF = '{1}' and ComentarioUSD = '{2}'", Replace(NombreFormaPago, "'", "''"), Replace(lbfp, "'", "''"), Replace(ComentarioUSD, "'", "''")))
                    ElseIf UCase(NombreFormaPago) = UCase("IGTF") Then
                        Rows = Cobros.Tables("LINE").Select(String.Format("TipoCobro = '{0}' and TipoCobroIGTF = '{1}'", Replace(NombreFormaPago, "'", "''"), Replace(lbfp, "'", "''")))
                    Else
                        ' Any other accumulable method merges into the first row with the same
                        ' TipoCobro, whatever its bank or reference.
                        Rows = Cobros.Tables("LINE").Select(String.Format("TipoCobro = '{0}'", Replace(NombreFormaPago, "'", "''")))
                    End If

                    If Rows.Length > 0 Then
                        R = Rows.First()
                        ' On a merge only Monto, MontoUsd and MontoCambio grow. The merged row
                        ' keeps its first transaction number, rate, bank and ITF or ISLR figures.
                        ' AcceptChanges marks every table of Cobros as unchanged.
                        R("Monto") += MontoVuelto
                        R("MontoUsd") += MontoUSD
                        R("MontoCambio") += MontoCambio
                        Cobros.AcceptChanges()
                    Else
                        ' When no existing line matches, control jumps into the new-row path
                        ' below. An accumulable method's first payment is therefore added exactly
                        ' like a non-accumulable one.
                        GoTo noexisteenel_grid
                    End If

                Else
noexisteenel_grid:

                    'Se procede a seguir acumulando el monto de las formas de pago en el grid

                    'Se agrega el cobro al detalle

                    R = Cobros.Tables("LINE").NewRow

                    R("NroCobro") = NroCobro
                    ' The line number is the row count after this row is added, so the first line
                    ' is 1.
                    R("NroLinea") = Cobros.Tables("LINE").Rows.Count() + 1
                    ' Fecha is today's date without a time part.
                    R("Fecha") = DateAndTime.Today.Date
                    R("NFactura") = NFacturaCredito
                    ' Monto is MontoVuelto, the Bs actually applied. It can differ from Txt_Monto
                    ' when the cap or a rebuild from USD changed it.
                    R("Monto") = MontoVuelto
                    ' FormadePago takes the label, which gateway branches may have rewritten into
                    ' a card, bank or method text followed by the bank name.
                    R("FormadePago") = Lbl_FormaPago.Text
                    ' The gateway IGTF account wins over the account of the payment-method row at
                    ' Posicion. Posicion must point at the row chosen above for this method.
                    R("CuentaSAP") = If(CodCtaSapIgtf <> "", CodCtaSapIgtf, DatosFormaPago.Tables(0).Rows(Posicion).Item("CodCtaSAP"))
                    ' CodFPago always comes from the row at Posicion, gateway paths included.
                    R("CodFPago") = DatosFormaPago.Tables(0).Rows(Posicion).Item("CodFPago")
                    R("NCorteZ") = ConfigCaja.TicketFiscal
                    R("CodCaja") = ConfigCaja.CodCaja
                    R("NomCaja") = ConfigCaja.NomCaja
                    R("Usuario") = CodigoVendedorPOS
                    ' Only a Cashea line confirmed through a gateway other than "M" records
                    ' CuotaInicialCasheaConfirmada. Every other line starts as False.
                    R("EnviadoASAP") = If(Btn_Cashea.Checked AndAlso ValidarCasheaPorPasarelaDePago AndAlso ConfigCaja.TipoPasarelaPago.ToUpper() <> "M", CuotaInicialCasheaConfirmada, False)
                    ' TipoCobro is the field that the merge filters, the paid sums and the IGTF
                    ' sums read; IGTF lines carry "IGTF" here.
                    R("TipoCobro") = NombreFormaPago
                    ' These two labels must match exactly, including case and accent, for
                    ' transaction number and bank to be left blank.
                    R("NTransaccion") = If(Lbl_FormaPago.Text = "Efectivo" Or Lbl_FormaPago.Text = "Ticket alimentación", "", Txt_NroTransaccion.Text)
                    R("CodigoBanco") = CuentaSapBanco
                    R("NombreBanco") = If(Lbl_FormaPago.Text = "Efectivo" Or Lbl_FormaPago.Text = "Ticket alimentación", "", Lbl_Banco.Text)
                    R("CodApertura") = CodApertura
                    R("CodigoVendedorPOS") = CodigoVendedorPOS
                    R("Orden") = Orden
                    ' TarjetaCredito holds Txt_Lote for every method. Both the credit-note
                    ' duplicate check and the Wallet merge key read it.
                    R("TarjetaCredito") = Txt_Lote.Text
                    R("IdFPagoSAP") = TipoTarjetaMerchant
                    R("PorcISLR") = PorcISLR
                    R("MontoISLR") = MontoISLR
                    R("PorcITF") = PorcITF
                    R("MontoItf") = MontoItf
                    ' Tasa is the rate of the currency actually used for this line. The three
                    ' columns after MontoCambio store all rates as they stood when the line was
                    ' added.
                    R("Tasa") = TasaUs
                    ' For cash OM lines in euros or pesos, MontoUSD holds the amount in that
                    ' currency, and Tasa tells which rate applies to the line.
                    R("MontoUSD") = MontoUSD
                    R("BancotransferenciaUSD") = BancoUs
                    R("NTransaccionUSD") = NtransaccionUSD
                    R("ComentarioUSD") = ComentarioUSD
                    R("MontoCambio") = MontoCambio
                    R("TasaUSD") = ConfigPOS.TasaCambio.TasaUsd
                    R("TasaEUR") = ConfigPOS.TasaCambio.TasaEuro
                    R("TasaCOP") = ConfigPOS.TasaCambio.TasaPesos
                    ' Every new row stores the current IDPagoOM counter, not only cash OM rows.
                    R("IDpagoOM") = IDPagoOM
                    ' lbfp is only filled when this click became an IGTF line, so other lines
                    ' store an empty TipoCobroIGTF and FormadePagoIGTF.
                    R("TipoCobroIGTF") = lbfp
                    ' FormaPago holds the label of the method that produced an IGTF line and is
                    ' empty on other lines.
                    R("FormadePagoIGTF") = FormaPago
                    R("CuentaSAPIGTF") = CuentaSAPIGTF

                    ' CodFPagoIGTF reads the row at PosicionIGTF only on IGTF lines and is empty
                    ' otherwise.
                    R("CodFPagoIGTF") = If(lblfp.Text = "IGTF", DatosFormaPago.Tables(0).Rows(PosicionIGTF).Item("CodFPago"), "")
                    ' Each accounting code falls back to the payment-method row when the gateway
                    ' lookup left it empty.
                    R("CodigoCuentaBancaria") = If(Not String.IsNullOrEmpty(CodigoCuentaBancaria), CodigoCuentaBancaria, DatosFormaPago.Tables(0).Rows(Posicion).Item("CodigoCuentaBancaria"))
                    R("CodigoTarjeta") = If(Not String.IsNullOrEmpty(CodigoTarjeta), CodigoTarjeta, DatosFormaPago.Tables(0).Rows(Posicion).Item("CodigoTarjeta"))
                    R("CodigoBancoFPago") = If(Not String.IsNullOrEmpty(CodigoBancoFPago), CodigoBancoFPago, DatosFormaPago.Tables(0).Rows(Posicion).Item("CodigoBanco"))
                    R("CodigoCajaERP") = If(Not String.IsNullOrEmpty(CodigoCajaERP), CodigoCajaERP, DatosFormaPago.Tables(0).Rows(Posicion).Item("CodigoCajaERP"))
                    R("FormaPagoERP") = If(Not String.IsNullOrEmpty(FormaPagoERP), FormaPagoERP, DatosFormaPago.Tables(0).Rows(Posicion).Item("FormaPagoERP"))


                    R("CodCondicionDePago") = CodCondicionDePagoCashea
                    ' The Cashea condition code and the transfer RIF and phone are form-level
                    ' values. They are cleared after a successful add, so a later line does not
                    ' inherit them.
                    R("RifTrasnferencia") = RifTrasnferencia
                    R("TelefonoTrasnferencia") = TelefonoTrasnferencia
                    Cobros.Tables("LINE").Rows.Add(R)

                    If Lbl_FormaPago.Text = "Pago Nota de crédito" Then
                        ' The note is recorded in ListNotaCredFormaPago only once, matched by
                        ' NumNotaFormaPago.
                        Dim ExisteNumNotaCredito As Boolean = False
                        For Each item In ListNotaCredFormaPago
                            If item.Item1 = NumNotaFormaPago Then
                                ExisteNumNotaCredito = True
                                Exit For
                            End If
                        Next
                        ' A credit note is recorded once in ListNotaCredFormaPago, which the
                        ' duplicate check near the top also reads.
                        If ExisteNumNotaCredito = False Then
                            '(Num_NC_M, Num_Factura_M,Fecha_Apertura_Nota_Credito,Num_caja_NC,Monto NC)
                            Dim TupleNCFormaPagoNC As Tuple(Of String, String, String, String, Decimal) = New Tuple(Of String, String, String, String, Decimal)(NumNotaFormaPago, NumTicketFiscalNCFormaPago, AperturaNC, CajaNC, TotalNC)
                            ListNotaCredFormaPago.Add(TupleNCFormaPagoNC)
                        End If
                        'Se verifica si la factura tiene igtf por nota de credito
                        If AplicaIGTFNC Then

                            ' Each DatosCobroIGTF row whose NumFactFiscal equals
                            ' Txt_NroTransaccion is rescaled when its MontoNC, at two places,
                            ' differs from the Bs applied. A note used in full keeps its stored
                            ' figures.
                            For i As Integer = 0 To DatosCobroIGTF.Tables(0).Rows.Count - 1
                                If DatosCobroIGTF.Tables(0).Rows(i)("NumFactFiscal") = Txt_NroTransaccion.Text Then
                                    If FormatNumber(DatosCobroIGTF.Tables(0).Rows(i)("MontoNC"), 2) <> FormatNumber(MontoVuelto, 2) Then
                                        ' The stored IGTF data for this credit note is scaled to
                                        ' the part of the note used. Example: note 100 Bs, 40 Bs
                                        ' used and 2 USD stored give 0.80 USD, and Monto becomes
                                        ' 0.80 times TasaUsd.
                                        DatosCobroIGTF.Tables(0).Rows(i)("MontoUSD") *= (MontoVuelto / DatosCobroIGTF.Tables(0).Rows(i)("MontoNC"))
                                        ' Monto is recomputed from the scaled USD at the current
                                        ' TasaUsd, not scaled from its old Bs value.
                                        DatosCobroIGTF.Tables(0).Rows(i)("Monto") = DatosCobroIGTF.Tables(0).Rows(i)("MontoUSD") * ConfigPOS.TasaCambio.TasaUsd
                                    End If

                                End If
                            Next
                        End If

                    End If

                    If Btn_EfectivoOM.Checked Then
                        ' The counter advances only after a new Efectivo OM row, so each cash OM
                        ' line gets its own IDpagoOM. A merged payment keeps the id of the line it
                        ' joined.
                        IDPagoOM += 1
                    End If

                End If


                ' Frm_EfectivoOM.totalD is reset after every add, whether the payment was merged
                ' or added as a new row.
                Frm_EfectivoOM.totalD = 0
                ' MontoIngresadoEnDol holds a Bs sum of the Monto column.
                Dim MontoIngresadoEnDol As Decimal = 0


                If lblfp.Text = "IGTF" Then

                    ' An IGTF line sums every line, while other methods exclude IGTF lines from
                    ' the paid amount.
                    MontoIngresadoEnDol = (From c In Cobros.Tables("LINE")
                                           Select c.Field(Of Decimal)("Monto")).Sum()

                Else
                    MontoIngresadoEnDol = (From c In Cobros.Tables("LINE")
                                           Where UCase(c.Field(Of String)("TipoCobro")) <> "IGTF"
                                           Select c.Field(Of Decimal)("Monto")).Sum()

                End If

                'Calculamos el pagado
                Txt_Pagado.Text = FormatNumber(MontoIngresadoEnDol, 2)
                ' Restan can go negative when IGTF lines push the sum past the invoice, and the
                ' blocks below test that sign. Example: an invoice of 1000 with lines summing 1000
                ' gives 0.00.
                Txt_Restan.Text = FormatNumber(CDec(Txt_aPagar.Text) - CDec(Txt_Pagado.Text), 2)



                ' Once the invoice itself is covered and IGTF is owed, IGTF lines count toward the
                ' paid amount too. Before that they are left out, so the invoice remaining is not
                ' reduced by tax payments.
                If CDec(Txt_Restan.Text) <= 0 And CDec(Txt_IGTF.Text) > 0 Then
                    MontoIngresadoEnDol = (From c In Cobros.Tables("LINE")
                                           Select c.Field(Of Decimal)("Monto")).Sum()

                    ' Example: an invoice of 1000 with 1000 of Efectivo OM and a 30 IGTF line
                    ' gives Pagado 1030 and Restan -30.00.
                    Txt_Pagado.Text = FormatNumber(MontoIngresadoEnDol, 2)
                    Txt_Restan.Text = FormatNumber(CDec(Txt_aPagar.Text) - CDec(Txt_Pagado.Text), 2)
                End If
                ' Settled when paid plus the excess already known in Bs covers invoice plus IGTF.
                ' Example: aPagar 1000, IGTF 30, Pagado 1000 and PagadoDolar 35 give 1035 >= 1030,
                ' so it is settled. The IGTF block below may replace this value.
                CobroFinalizado = PagadoDolar + CDec(Txt_Pagado.Text) >= CDec(Txt_aPagar.Text) + CDec(Txt_IGTF.Text)
                'btn_AgregarIGTf

                If ConfigEmpresa.IGTF AndAlso ConfigCaja.IGTFCaja AndAlso GeneraIgft Then

                    ' The IGTF base is recomputed only while Pagado has not passed the invoice.
                    ' Once it has, Txt_IGTF keeps its last value and only the total with IGTF is
                    ' refreshed.
                    If CDec(Txt_Pagado.Text) <= CDec(Txt_aPagar.Text) Then


                        ' Only adds of foreign-currency methods refresh the IGTF base; a Bs
                        ' payment leaves Txt_IGTF as it was.
                        If Btn_EfectivoOM.Checked OrElse Btn_PagoRapidoOM.Checked OrElse (ConfigPOS.IGTF.CobrarIGTFEnTransfOM AndAlso (Btn_TransferenciaOM.Checked OrElse MerchantGeneraIGTF)) Then

                            Dim Igtf As Decimal = 0
                            Dim TotaldePagoDolares As Decimal = 0

                            ' Efectivo OM lines always form the IGTF base. Transferencia OM lines,
                            ' and Transferencia Merchant lines that carry a ComentarioUSD, count
                            ' only when CobrarIGTFEnTransfOM is on.
                            TotaldePagoDolares = (From c In Cobros.Tables("LINE").AsEnumerable()
                                                  Where c.Field(Of String)("TipoCobro") = "Efectivo OM" OrElse
                                                        (ConfigPOS.IGTF.CobrarIGTFEnTransfOM AndAlso
                                                            (c.Field(Of String)("TipoCobro") = "Transferencia OM" OrElse
                                                             (c.Field(Of String)("TipoCobro") = "Transferencia Merchant" AndAlso
                                                              Not String.IsNullOrEmpty(c.Field(Of String)("ComentarioUSD")))))
                                                  Select c.Field(Of Decimal)("Monto")).Sum()

                            ' IGTF is charged on the sum of the foreign-currency lines in Bs, not
                            ' on the invoice. Example: 1000 Bs of Efectivo OM at 3% gives an IGTF
                            ' of 30 Bs.
                            Igtf = ((TotaldePagoDolares) * ConfigPOS.IGTF.PorcIGTF) / 100

                            If Btn_TransferenciaOM.Checked Then
                                Dim AcuDiferenciaPagoIGTF_OM As Decimal = 0
                                AcuDiferenciaPagoIGTF_OM = DiferenciaPagoIGTF_OM

                                ' Same one-cent tolerance for transfers OM, applied to the USD
                                ' difference taken when the transfer was read.
                                If (Igtf / ConfigPOS.TasaCambio.TasaUsd) - AcuDiferenciaPagoIGTF_OM <= 0.01 Then
                                    AcuDiferenciaPagoIGTF_OM = Igtf
                                End If

                                'SE CONSIDERÓ LA DIFERENCIA DEL DÓLAR EN EL CÁLCULO DEL IGTF, POR LO QUE AHORA SE COMO TOMA EN EXCENTO, DEJANDO COMO CONSTANTES IGUALES LOS MONTOS EN USD 
                                CobroFinalizado = CDec(Txt_Pagado.Text) + Math.Max(AcuDiferenciaPagoIGTF_OM, 0) >= CDec(Txt_aPagar.Text) + Igtf
                            Else
                                ' For methods other than transfer OM, PagadoDolar is already in
                                ' Bs, so both sides of the tolerance test are converted to USD
                                ' first.
                                Dim AcuPagadoDolar As Decimal = PagadoDolar

                                ' If the excess covers the IGTF to within one US cent, the excess
                                ' is taken as equal to the IGTF. Example: with IGTF 30 Bs,
                                ' PagadoDolar 29.80 Bs and rate 36.5, the gap is 0.0055 USD, so
                                ' the excess counts as 30.
                                If (Igtf / ConfigPOS.TasaCambio.TasaUsd) - (AcuPagadoDolar / ConfigPOS.TasaCambio.TasaUsd) <= 0.01 Then
                                    AcuPagadoDolar = Igtf
                                End If

                                'Esto se hizo por esta prueba: No se validaba el IGTF cuando se pague todo el monto NOTA: aqui se pagaba con punto
                                CobroFinalizado = CDec(Txt_Pagado.Text) + AcuPagadoDolar >= CDec(Txt_aPagar.Text) + Igtf

                            End If

                            ' Txt_IGTF shows the IGTF on all foreign-currency lines, and
                            ' Txt_TpagarIGTF the invoice plus that IGTF. Example: 1000 and 30 give
                            ' 1030.
                            Txt_IGTF.Text = FormatNumber(Igtf, 2)
                            Txt_TpagarIGTF.Text = CDec(Txt_aPagar.Text) + CDec(Txt_IGTF.Text)

                            ' Once the invoice is covered, the suggested amount is the IGTF.
                            If CDec(Txt_Pagado.Text) >= CDec(Txt_aPagar.Text) Then
                                Txt_Monto.Text = Txt_IGTF.Text
                            End If

                            ' Stored base is what the over-amount checks near the top test with
                            ' Txt_baseIGTF > 0 before letting a payment exceed the remaining
                            ' amount.
                            Txt_baseIGTF.Text = TotaldePagoDolares
                        Else
                            ' Every other path only refreshes the total with IGTF from the IGTF
                            ' already shown.
                            Txt_TpagarIGTF.Text = CDec(Txt_aPagar.Text) + CDec(Txt_IGTF.Text)
                        End If
                    Else
                        Txt_TpagarIGTF.Text = CDec(Txt_aPagar.Text) + CDec(Txt_IGTF.Text)
                    End If
                Else
                    Txt_TpagarIGTF.Text = CDec(Txt_aPagar.Text) + CDec(Txt_IGTF.Text)
                End If

                ' ValorCambio is rebuilt on every add as the sum of MontoCambio over all lines, so
                ' change from earlier lines is included.
                ValorCambio = 0

                If ConfigEmpresa.IGTF AndAlso ConfigCaja.IGTFCaja Then
                    ' Change is summed from the lines only once the paid amount reaches the total,
                    ' with IGTF when IGTF applies. Before that, MontoCambio on earlier lines is
                    ' not shown.
                    If Not (CDec(Txt_Pagado.Text) < CDec(Txt_TpagarIGTF.Text)) Then

                        ' Example: a card line with 20 of change and a cash line with 5 give a
                        ' ValorCambio of 25 once the total is reached.
                        ValorCambio = (From c In Cobros.Tables("LINE")
                                       Select c.Field(Of Decimal)("MontoCambio")).Sum()
                    End If
                Else
                    If Not (CDec(Txt_Pagado.Text) < CDec(Txt_aPagar.Text)) Then

                        ValorCambio = (From c In Cobros.Tables("LINE")
                                       Select c.Field(Of Decimal)("MontoCambio")).Sum()
                    End If
                End If


                ' TotalIGTFFPago is the Bs already entered as IGTF lines; with IGTF off it stays
                ' zero.
                Dim TotalIGTFFPago As Decimal = Nothing
                If ConfigEmpresa.IGTF AndAlso ConfigCaja.IGTFCaja Then
                    TotalIGTFFPago = (From c In Cobros.Tables("LINE").AsEnumerable()
                                      Where UCase(c.Field(Of String)("TipoCobro")) = "IGTF"
                                      Select c.Field(Of Decimal)("Monto")).Sum()
                End If


                ' Any change from one cent up switches the screen to change mode. Below that, the
                ' sum is treated as no change.
                If ValorCambio > 0.009D Then
                    Txt_Restan.Text = FormatNumber(ValorCambio, 2)
                    Txt_RestanMasIGTF.Text = FormatNumber(ValorCambio, 2)
                    ' MontoRealVuelto keeps the change amount for the change screen opened below.
                    MontoRealVuelto = ValorCambio
                    Label10.Text = "Cambio"
                    ' All suggested amounts are zeroed, so no further payment is proposed while
                    ' change is owed.
                    Txt_Monto.Text = FormatNumber(0D, 2)
                    Txt_Usd.Text = FormatNumber(0D, 2)
                    Txt_MontoCOP.Text = FormatNumber(0D, 2)
                    MontoUsdOm = FormatNumber(Txt_Restan.Text, 2)
                    Txt_MontoIGTF.Text = FormatNumber(0D, 2)
                    Txt_TMontoIGTF.Text = FormatNumber(0D, 2)
                    Txt_MontoIGTF_usd.Text = FormatNumber(0D, 2)
                    Txt_Usd1.Text = FormatNumber(0D, 2)
                    Txt_Monto1.Text = FormatNumber(0D, 2)

                    If Label10.Text = "Cambio" Then
                        ' The values that carried foreign-currency change for earlier payments are
                        ' cleared before the change screen opens.
                        Btn_vuelto.Enabled = True
                        ValorVueltoDolar = 0
                        VueltoDolar = 0
                        VueltoBsT = 0
                        MontoEuroT = 0
                        MontoPesosT = 0
                        MontoVuelto = 0
                        Txt_Monto.Enabled = False
                        ' The amount fields were zeroed first, so the change screen opens with no
                        ' pending payment.
                        Btn_vuelto.PerformClick()
                    End If

                    Txt_RestanMasIGTF.Text = Txt_Restan.Text
                Else

                    'DISTINCION DE ERROR DE IGTF SINO TRAE EL MONTO IGTF, AUN SABIENDO QUE EL PAGO ES MAYOR AL TOTAL POR PAGAR DIVIDIR ENTRE 0

                    If ConfigEmpresa.IGTF AndAlso ConfigCaja.IGTFCaja AndAlso GeneraIgft Then

                        ' When the invoice is covered and IGTF is owed, Restan becomes the total
                        ' with IGTF minus the paid amount. Example: 1030 - 1000 = 30 Bs left, all
                        ' of it IGTF.
                        If CDec(Txt_Pagado.Text) >= CDec(Txt_aPagar.Text) And CDec(Txt_IGTF.Text) > 0 Then

                            Txt_Restan.Text = CDec(Txt_TpagarIGTF.Text) - CDec(Txt_Pagado.Text)

                            Dim DiferenciaDolaresIgtf As Decimal = CDec(Txt_TpagarIGTF.Text) - CDec(Txt_Pagado.Text)

                            ' A shortfall of 0.09 Bs or less against the total with IGTF is
                            ' treated as nothing left to pay. Example: 1030 - 1029.95 = 0.05, so
                            ' remaining shows 0.
                            If (CDec(Txt_Pagado.Text) >= CDec(Txt_TpagarIGTF.Text) Or DiferenciaDolaresIgtf <= 0.09) Then
                                ' FormatNumber with -1 digits uses the regional default number of
                                ' decimals.
                                Txt_Restan.Text = FormatNumber(0, -1)
                            End If

                            ' IGTF still owed is the computed IGTF minus the IGTF lines already
                            ' added. Example: 30 - 20 = 10.
                            Txt_MontoIGTF.Text = FormatNumber(CDec(Txt_IGTF.Text) - TotalIGTFFPago, 2)

                            If (CDec(Txt_Pagado.Text) >= CDec(Txt_TpagarIGTF.Text) Or DiferenciaDolaresIgtf <= 0.09) Then
                                Txt_MontoIGTF.Text = FormatNumber(0, -1)
                            End If


                            If (TotalIGTFFPago > 0) Then
                                Txt_Monto.Text = CDec(Txt_Restan.Text)
                            Else
                                Txt_Monto.Text = CDec(Txt_Restan.Text)
                            End If

                            ' IGTF still owed, in USD. Example: 10 Bs at 36.5 gives 0.27.
                            Txt_MontoIGTF_usd.Text = FormatNumber(CDec(Txt_MontoIGTF.Text) / ConfigPOS.TasaCambio.TasaUsd, 2)

                            ' Txt_Monto1 keeps the remaining amount. Txt_Usd1 is derived from it
                            ' at the end and is read by the next Pago Rapido OM and transfer OM
                            ' adds.
                            Txt_Monto1.Text = CDec(Txt_Restan.Text)

                            ' Once the invoice is covered, Txt_TMontoIGTF is just what is left;
                            ' before that it also includes the IGTF still owed. The checks at the
                            ' top use it as the ceiling on the next add.
                            If Not (CDec(Txt_Pagado.Text) < CDec(Txt_aPagar.Text)) Then
                                Txt_TMontoIGTF.Text = CDec(Txt_Restan.Text)
                            Else
                                Txt_TMontoIGTF.Text = CDec(Txt_Restan.Text) + CDec(Txt_MontoIGTF.Text)
                            End If
                        Else

                            ' IGTF still owed is computed as in the branch above. Example:
                            ' remaining 500, IGTF 30 and no IGTF lines suggest 530 Bs.
                            Txt_MontoIGTF.Text = FormatNumber(CDec(Txt_IGTF.Text) - TotalIGTFFPago, 2)
                            ' Before the invoice is covered, the suggested amount is the remaining
                            ' amount plus the IGTF still owed.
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
                        ' With IGTF off for the company or the register, or with GeneraIgft unset,
                        ' the suggestion is just the remaining amount.
                        Txt_Monto.Text = FormatNumber(CDec(Txt_Restan.Text), 2)
                        Txt_MontoIGTF.Text = FormatNumber(CDec(Txt_IGTF.Text) - TotalIGTFFPago, 2)
                        Txt_TMontoIGTF.Text = Txt_Restan.Text
                    End If

                    Txt_aPagarMasIGTF.Text = FormatNumber(CDec(Txt_TpagarIGTF.Text), 2)
                    ' Example: a total with IGTF of 1030 and 1000 paid leave 30.
                    Txt_RestanMasIGTF.Text = FormatNumber(CDec(Txt_aPagarMasIGTF.Text) - CDec(Txt_Pagado.Text), 2)

                    ' The USD suggestion follows the Bs one. Example: 30 / 36.5 = 0.82.
                    Txt_Usd.Text = FormatNumber(CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd, 2)


                    ' Picardecimales is applied to the already formatted USD, and the result
                    ' replaces the field's text.
                    Dim TotalUsd As Decimal = Picardecimales(CDec(Txt_Usd.Text), 2)


                    Txt_Usd.Text = TotalUsd
                    ' Only the IGTF branches set Txt_Monto1, so with IGTF off Txt_Usd1 is computed
                    ' from the value Txt_Monto1 held before.
                    Txt_Usd1.Text = FormatNumber(Txt_Monto1.Text / ConfigPOS.TasaCambio.TasaUsd, 2)


                    ' Suggested peso amount: Bs to USD at TasaUsd, then USD to pesos at TasaPesos,
                    ' both through Picardecimales. Example: 3650 / 36.5 = 100 USD, times 4000
                    ' gives 400000 pesos.
                    Dim AlConvertirM1automaticoaBs As Decimal = Picardecimales(Txt_Monto.Text / ConfigPOS.TasaCambio.TasaUsd, 4) * Picardecimales(ConfigPOS.TasaCambio.TasaPesos, 2)
                    AlConvertirM1automaticoaBs = Picardecimales(AlConvertirM1automaticoaBs, 2)
                    Txt_MontoCOP.Text = FormatNumber(AlConvertirM1automaticoaBs, 2)

                    Dim TotalUsd1 As Decimal = Picardecimales(CDec(Txt_Usd1.Text), 2)
                    Txt_Usd1.Text = TotalUsd1
                    Txt_Monto.Enabled = True

                End If

                ' After every add, Txt_Usd is left disabled and focus goes to Btn_Efectivo.
                ' Txt_Monto's final enabled state is decided just below.
                Txt_Monto.Enabled = True
                Btn_Efectivo.Focus()
                Txt_Usd.Enabled = False

                If ConfigEmpresa.IGTF AndAlso ConfigCaja.IGTFCaja Then
                    ' Input is disabled once paid reaches the total, including IGTF when IGTF
                    ' applies.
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


                ' These remember the suggested amounts. Later clicks compare Txt_Usd with
                ' MontoApagarUSD to tell an untouched suggestion from a typed one. A declined
                ' gateway payment restores both fields from these values.
                MontoApagarBS = CDec(Txt_Monto.Text)
                MontoApagarUSD = CDec(Txt_Usd.Text)


                ' When this payment brought an excess over the invoice and the total with IGTF is
                ' still not covered, the excess is placed in Txt_Monto and AgregarIGTF runs. It
                ' runs only if the excess is at least one US cent. Example: 35 Bs at 36.5 is 0.96
                ' USD, so it runs.
                If PagadoDolar > 0 Then
                    If CDec(Txt_TpagarIGTF.Text) > CDec(Txt_Pagado.Text) Then
                        If Btn_TransferenciaOM.Checked Then
                            ' When the excess is larger than the suggested amount, Txt_Monto keeps
                            ' the suggestion instead of the excess. AgregarIGTF still runs if the
                            ' excess is at least one US cent.
                            If PagadoDolar > CDec(Txt_Monto.Text) Then
                            Else
                                ' For transfers OM, an excess within 0.03 Bs of the suggested
                                ' amount is replaced by the suggested amount itself.
                                If (CDec(Txt_Monto.Text) - PagadoDolar < 0.03D) Then
                                    PagadoDolar = CDec(Txt_Monto.Text)
                                End If
                                Txt_Monto.Text = PagadoDolar
                            End If
                        Else

                            Txt_Monto.Text = PagadoDolar

                        End If

                        'IGTF SINCALCULO DOLAR

                        If (PagadoDolar / ConfigPOS.TasaCambio.TasaUsd) >= 0.01D Then  'hacer por dolar verdadero
                            ' AgregarIGTF runs while this click's selection, labels and flags are
                            ' still in place; they are reset only after it returns.
                            AgregarIGTF()
                        End If
                    End If
                End If

                ' The credit-note IGTF is added only once the whole collection is settled.
                If AplicaIGTFNC AndAlso CobroFinalizado Then
                    AgregaIGTFFPNC()
                End If

                ' Clears the selection and per-payment flags so the next payment starts from
                ' scratch.
                Lbl_FormaPago.Text = "-"
                ' The labels go back to "-", which the checks at the top read as nothing selected.
                Lbl_Banco.Text = "-"

                Txt_NroTransaccion.Text = ""
                Txt_Lote.Text = ""
                UltFPago_Seleccionada = ""
                UltLbfp_Seleccionada = ""

                ' PagoTotalIGTFTransf and Frm_EfectivoOM.PagoTotalIGTF are per-payment requests.
                ' They are cleared so the next payment is not treated as an IGTF split.
                PagoTotalIGTFTransf = False
                Frm_EfectivoOM.PagoTotalIGTF = False

                CodCondicionDePagoCashea = ""
                TipoTarjetaMerchant = ""

                RifTrasnferencia = ""
                TelefonoTrasnferencia = ""
                ' DeseleccionarBtnsFPago is called last, after the labels and flags are reset.
                DeseleccionarBtnsFPago()


            Catch ex As Exception
                ' Failures after the line is added are logged under a separate label from the
                ' outer handler, and the full exception text is shown to the user.
                ErrorLog(String.Format("Error agregando forma de pago (calculo despues de agregar al grid){0}: {1}" & vbNewLine & "Sitio del error: {2}{3}" & vbNewLine & "Pila de llamadas (StackTrace): {4}{5}" & vbNewLine & "Detalles:{6}{7}{8}--------------", DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss"), ex.Message, ex.TargetSite.ToString(), vbNewLine, ex.StackTrace, vbNewLine, vbNewLine, ex.ToString(), vbNewLine))
                FrmMensaje_SoloAceptar.Show(ex.ToString, "Información de sistema")
                KeyPreview = True
            End Try

        Catch ex As Exception
            ' After logging, control falls through to the final block rather than leaving the
            ' method, so KeyPreview is still restored.
            ErrorLog(String.Format("Error agregando forma de pago (proceso de antes de agragar al grid) {0}: {1}" & vbNewLine & "Sitio del error: {2}{3}" & vbNewLine & "Pila de llamadas (StackTrace): {4}{5}" & vbNewLine & "Detalles:{6}{7}{8}--------------", DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss"), ex.Message, ex.TargetSite.ToString(), vbNewLine, ex.StackTrace, vbNewLine, vbNewLine, ex.ToString(), vbNewLine))
            FrmMensaje_SoloAceptar.Show(ex.ToString, "Información de sistema")
        End Try

        Try
            ' This runs in its own Try so a failure here still reaches the KeyPreview reset. In
            ' change mode Txt_Restan holds the change, which is above zero, so save is not enabled
            ' from here.
            If CDec(Txt_Restan.Text) = 0 Then
                Btn_guardar.Enabled = True
            End If
        Catch ex As Exception

        End Try

        'Activa el evento de pulsar enter
        KeyPreview = True

    End Sub

End Class
