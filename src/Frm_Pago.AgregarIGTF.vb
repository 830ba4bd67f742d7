' Turns the payment entered on this form into a row of the Cobros "LINE" table, then recomputes
' the paid, remaining, change and IGTF amounts shown on the form. AgregarIGTF runs in fixed
' stages: input checks that exit early, detection of the IGTF payment, lookup of the bank and the
' matching DatosFormaPago row, a per-method calculation of amounts and rates, then adding to an
' existing row or appending a new one, and finally the totals and input reset. Form-level fields
' such as Posicion, PosicionIGTF, TasaUs, ValorVueltoDolar and MontoApagarUSD are shared with
' other code, and one call leaves them set for the next.
Imports KLK_ComponentesVisuales.Buttons

Partial Public Class Frm_Pago
    Inherits Form

    ''' <summary>
    ''' Amounts are read back from the form's text boxes with CDec, so Txt_Monto, Txt_Restan,
    ''' Txt_Pagado, Txt_aPagar, Txt_IGTF, Txt_Usd and Txt_TpagarIGTF must hold numbers when this
    ''' runs. Txt_Monto carries the bolivar amount and Txt_Usd the dollar amount, and the two are
    ''' converted with ConfigPOS.TasaCambio.TasaUsd.
    ''' </summary>
    Private Sub AgregarIGTF()
        ' TipoCuenta and FormaPagoIGTF stay empty unless this entry is the IGTF payment or a
        ' gateway branch fills FormaPagoIGTF. They end up in the TipoCobroIGTF and FormadePagoIGTF
        ' columns of a new row.
        Dim TipoCuenta As String = ""
        Dim FormaPago As String = ""
        ' PorcITF and PorcISLR are only filled by the Descripcion lookup or by the gateway helpers
        ' further down. Otherwise they stay 0, so MontoITF and MontoISLR are written as 0.
        Dim PorcITF As Decimal = 0
        Dim MontoITF As Decimal = 0
        Dim PorcISLR As Decimal = 0
        Dim MontoISLR As Decimal = 0
        Dim PorcGE As Decimal = 0
        Dim MontoGE As Decimal = 0
        Dim CantidadDolares As Decimal = 0
        ' cantidaddolaresIGTF is only set in the Tarjeta OM and cupon paths, where Txt_Monto is
        ' rewritten first. Those same paths then use it to raise Txt_Pagado.
        Dim cantidaddolaresIGTF As Decimal = 0
        Dim MontoPagar As Decimal = 0
        Dim MontoCambio As Decimal = 0
        Dim FormaPagoIGTF As String = ""
        ' CuentaSAP through FormaPagoERP are handed to the gateway helpers below. Whatever stays
        ' empty makes the new row fall back to the CodCtaSAP column of the Posicion row, or to the
        ' matching column of the PosicionIGTF row.
        Dim CuentaSAP As String = ""
        Dim CodigoCuentaBancaria As String = ""
        Dim CodigoTarjeta As String = ""
        Dim CodigoBancoFPago As String = ""
        Dim CodigoCajaERP As String = ""
        Dim FormaPagoERP As String = ""
        'PAGO DOLARES
        TasaUs = 0
        ' These shared dollar fields are cleared before any check runs. Even an entry that is
        ' rejected below leaves TasaUs and MontoUs at 0 and BancoUs and ComentarioUSD empty.
        MontoUs = 0
        BancoUs = ""
        ComentarioUSD = ""
        ' A method counts as chosen only when some RJButton in Panel_FormaPago is checked and
        ' Lbl_FormaPago no longer shows the "-" placeholder. Every early exit sets KeyPreview to
        ' True before returning, so the form receives key presses before its controls.
        If Panel_FormaPago.Controls.OfType(Of RJButton).All(Function(b) b.Checked = False) = True Then
            FrmMensaje_SoloAceptar.Show("Debe seleccionar una forma de pago", "Información del Sistema")
            Me.KeyPreview = True
            Exit Sub
        End If
        If Lbl_FormaPago.Text = "-" Then
            FrmMensaje_SoloAceptar.Show("Debe seleccionar una forma de pago", "Información del Sistema")
            Me.KeyPreview = True
            Exit Sub
        End If
        ' Once Pagado reaches aPagar while IGTF is still owed, this payment is the IGTF itself.
        ' The chosen method is kept in FormaPagoIGTF and TipoCuenta, and both labels become
        ' "IGTF" once the checks below pass. From then on, lblfp.Text = "IGTF" selects the IGTF
        ' lookup, the account at PosicionIGTF and the CodFPagoIGTF column.
        If CDec(Txt_Pagado.Text) >= CDec(Txt_aPagar.Text) And CDec(Txt_IGTF.Text) > 0 Then
            ' ValidarIGTF sees the method names as they are before the labels switch to "IGTF". If
            ' it returns False nothing else runs: no row is written and both labels keep the
            ' method name.
            FormaPagoIGTF = Lbl_FormaPago.Text
            TipoCuenta = lblfp.Text
            If ValidarIGTF(TipoCuenta, FormaPagoIGTF) = False Then
                Me.KeyPreview = True
                Exit Sub
            End If
        End If
        ' A non-numeric amount is replaced by the remaining balance formatted to two decimals, so
        ' the cashier gets a valid figure back in place of the bad input.
        If Not IsNumeric(Txt_Monto.Text) Then
            FrmMensaje_SoloAceptar.Show("Debe colocar un monto válido", "Información del Sistema")
            Txt_Monto.Text = FormatNumber(Txt_Restan.Text, 2)
            Txt_Monto.Focus()
            Me.KeyPreview = True
            Exit Sub
        End If

        ' The check that the amount is not above the balance applies only when none of these
        ' buttons is checked. Cash and the listed transfer, mobile and OM methods handle
        ' overpayment or change in their own branches further down. Tarjeta OM joins this check
        ' only while the gateway flag is on.
        If Btn_Efectivo.Checked = False And Btn_EfectivoOM.Checked = False And Btn_PagoRapidoOM.Checked = False And Btn_TransferenciaOM.Checked = False And (Btn_TarjetaOM.Checked = False Or Globales.ValidarPogoPorPasarelaDePago) _
        And Btn_Transferencia.Checked = False And Btn_PagoMovil.Checked = False And Btn_MegaSoft.Checked = False Then

            ' BioPago without gateway validation, or a merchant that produces the IGTF itself,
            ' jumps straight to Salto and skips the over-balance rejection.
            If Btn_BioPago.Checked And Not Globales.ValidarPogoPorPasarelaDePago Then
                GoTo Salto
            End If
            If MerchantGeneraIGTF Then GoTo Salto

            ' Example: a debit card payment of 120 with Restan at 100 is rejected here, and
            ' Txt_Monto is focused and selected so it can be retyped.
            If CDec(Txt_Monto.Text) > CDec(Txt_Restan.Text) Then
                FrmMensaje_SoloAceptar.Show("El monto del pago a aplicar es mayor al monto de la factura", "Información del Sistema")
                Txt_Monto.Focus()
                Txt_Monto.SelectAll()
                Me.KeyPreview = True
                Exit Sub
            End If
        End If

' Tarjeta OM without a gateway, Cashea and cupon payments are entered in dollars. This block first
' turns the dollar figure into bolivars and then checks it against the balance.
Salto:
        If (Btn_TarjetaOM.Checked And Not Globales.ValidarPogoPorPasarelaDePago) Or Btn_Cashea.Checked Or Btn_Cupon.Checked Then
            Dim MontoEnDolar As Decimal = 0

            ' When the dollar amount equals the whole invoice total taken from
            ' Frm_Main.Txt_TotalUSD, the typed bolivar amount is kept as it is. Otherwise Monto is
            ' rebuilt as Usd × TasaUsd and written back to Txt_Monto, which later steps read.
            If (CDec(RemCurSymbol(Frm_Main.Txt_TotalUSD.Text)) = CDec(Txt_Usd.Text)) Then
                MontoEnDolar = CDec(Txt_Monto.Text)
            Else
                MontoEnDolar = CDec(Txt_Usd.Text) * ConfigPOS.TasaCambio.TasaUsd
                Txt_Monto.Text = MontoEnDolar
            End If

            ' With IGTF active at the register and a positive IGTF base, the limit is
            ' Txt_TMontoIGTF, which includes the tax. Example: Restan 1000, TMontoIGTF 1030 and a
            ' payment of 1020 pass here but would fail the plain Restan check below.
            If ConfigCaja.IGTFCaja AndAlso MontoEnDolar > CDec(Txt_Restan.Text) And CDec(Txt_baseIGTF.Text) > 0 Then
                If MontoEnDolar > CDec(Txt_TMontoIGTF.Text) Then
                    FrmMensaje_SoloAceptar.Show("El monto del pago a aplicar es mayor al monto de la factura", "Información del Sistema")
                    Txt_Usd.Focus()
                    Txt_Usd.SelectAll()
                    Me.KeyPreview = True
                    Exit Sub
                End If
            Else

                If MontoEnDolar > CDec(Txt_Restan.Text) Then
                    FrmMensaje_SoloAceptar.Show("El monto del pago a aplicar es mayor al monto de la factura", "Información del Sistema")
                    Txt_Usd.Focus()
                    Txt_Usd.SelectAll()
                    Me.KeyPreview = True
                    Exit Sub
                End If
            End If
        End If

        ' Card-like methods need a bank, a lot number and a transaction number. BioPago goes
        ' through this block unless it is routed to gateway type "M", and Tarjeta OM only when the
        ' gateway flag is off.
        If Btn_TarjetaDebito.Checked = True Or Btn_TarjetaCredito.Checked = True Or Btn_TarjAlimentacion.Checked = True Or (Btn_BioPago.Checked And (Not Globales.ValidarPogoPorPasarelaDePago OrElse Globales.ConfigCaja.TipoPasarelaPago.ToUpper() <> "M")) Or (Btn_TarjetaOM.Checked And Not Globales.ValidarPogoPorPasarelaDePago) Then
            ' The bank may be left out only for debit, credit or BioPago, and only when
            ' ConfigPOS.NoRequerirBancoTarjeta is set. Food cards and Tarjeta OM always need one.
            If Not (Btn_TarjetaDebito.Checked OrElse Btn_TarjetaCredito.Checked OrElse Btn_BioPago.Checked) OrElse Not ConfigPOS.NoRequerirBancoTarjeta Then
                If Lbl_Banco.Text = "-" Then
                    FrmMensaje_SoloAceptar.Show("Debe seleccionar un banco", "Información del Sistema")
                    Me.KeyPreview = True
                    Exit Sub
                End If
            End If

            ' Lot and transaction numbers are compared after Trim, so input made only of spaces
            ' counts as missing.
            If Txt_Lote.Text.Trim() = "" Then
                FrmMensaje_SoloAceptar.Show("Debe colocar un número de lote", "Información del Sistema")
                Txt_Lote.Focus()
                Me.KeyPreview = True
                Exit Sub
            End If

            If Txt_NroTransaccion.Text.Trim() = "" Then
                FrmMensaje_SoloAceptar.Show("Debe colocar un número de transacción", "Información del Sistema")
                Txt_NroTransaccion.Focus()
                Me.KeyPreview = True
                Exit Sub
            End If

        End If

        ' Bank transfers, and mobile payment or BioPago without gateway validation, need a bank
        ' and a transaction reference.
        If Btn_Transferencia.Checked = True Or (Btn_PagoMovil.Checked And Not Globales.ValidarPogoPorPasarelaDePago) Or (Btn_BioPago.Checked And Not Globales.ValidarPogoPorPasarelaDePago) Then
            If Lbl_Banco.Text = "-" Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar un banco", "Información del Sistema")
                Me.KeyPreview = True
                Exit Sub
            End If
            If Txt_NroTransaccion.Text.Trim() = "" Then
                FrmMensaje_SoloAceptar.Show("Debe colocar un número de transacción", "Información del Sistema")
                Txt_NroTransaccion.Focus()
                Me.KeyPreview = True
                Exit Sub
            End If

            ' With ValidarLongNroTranf on, the trimmed reference must have at least LongNroTranf
            ' characters. Example: with a minimum of 6, "12345" is rejected and focus returns to
            ' the reference box.
            If ConfigPOS.ValidarLongNroTranf Then
                If Txt_NroTransaccion.Text.Trim.Length < ConfigPOS.LongNroTranf Then
                    FrmMensaje_SoloAceptar.Show($"El número de transacción debe contener minimo {ConfigPOS.LongNroTranf} digitos", "Información del Sistema")
                    Me.KeyPreview = True
                    Txt_NroTransaccion.Focus()
                    Exit Sub
                End If
            End If

        End If
        ' The labels switch to "IGTF" only after every check has passed, so a rejected entry
        ' leaves the method name on screen. From here on, lblfp.Text = "IGTF" steers the
        ' form-of-payment lookup and the extra IGTF columns of the row.
        If CDec(Txt_Pagado.Text) >= CDec(Txt_aPagar.Text) And CDec(Txt_IGTF.Text) > 0 Then
            Lbl_FormaPago.Text = "IGTF"
            lblfp.Text = "IGTF"
        End If
        Dim CodBanco As String = ""
        ' No bank chosen, or a disabled bank button, leaves CodBanco empty. Otherwise CodigoBanco
        ' is taken from the first DatosBancos row whose NombreBanco equals the label exactly, and
        ' it stays empty if no row matches.
        If Lbl_Banco.Text = "-" Or (Btn_Banco.Enabled = False) Then
            CodBanco = ""
        Else
            For i = 0 To DatosBancos.Tables(0).Rows.Count - 1
                If Lbl_Banco.Text = DatosBancos.Tables(0).Rows(i).Item("NombreBanco") Then
                    CodBanco = DatosBancos.Tables(0).Rows(i).Item("CodigoBanco")
                    Exit For
                End If
            Next
        End If

        ' A register whose DatosFormaPago has no table cannot record any payment, and the else
        ' branch rejects the entry.
        If DatosFormaPago.Tables.Count > 0 Then
            ' The cash-like, OM, gift card, wallet, Cashea, BioPago, retention, benefit, points
            ' and cupon buttons, and the IGTF case, are matched by TipoFPago alone. Every other
            ' method is matched by its Descripcion together with its TipoFPago.
            If Not (Btn_Efectivo.Checked = False AndAlso Btn_PagoNotaCredito.Checked = False AndAlso Btn_EfectivoOM.Checked = False AndAlso Btn_PagoRapidoOM.Checked = False AndAlso Btn_GiftCard.Checked = False AndAlso Btn_Cashea.Checked = False AndAlso Btn_BioPago.Checked = False AndAlso Btn_OtrasRetenciones.Checked = False AndAlso Btn_Wallet.Checked = False AndAlso Btn_BeneficioCorp.Checked = False AndAlso Btn_PuntosFidelidad.Checked = False AndAlso Btn_Cupon.Checked = False) OrElse lblfp.Text = "IGTF" Then
                FormaPago = lblfp.Text
                Lbl_FormaPago.Text = lblfp.Text
                ' OM cash and quick-pay rows also carry a currency, so the lookup needs TipoFPago
                ' and Moneda together. The currency comes from whichever USD, EUR or COP button is
                ' checked on the OM form, with USD when none is.
                If Btn_EfectivoOM.Checked = True Or Btn_PagoRapidoOM.Checked = True Then
                    Dim NomMonedaTemp As String = ""
                    If Btn_EfectivoOM.Checked = True Then
                        If Frm_EfectivoOM.Btn_DolarM.Checked = True Then
                            NomMonedaTemp = "USD"
                        ElseIf Frm_EfectivoOM.Btn_EuroM.Checked = True Then
                            NomMonedaTemp = "EUR"
                        ElseIf Frm_EfectivoOM.Btn_PesoM.Checked = True Then
                            NomMonedaTemp = "COP"
                        Else
                            NomMonedaTemp = "USD"
                        End If
                    ElseIf Btn_PagoRapidoOM.Checked = True Then
                        If Frm_PagoRapidoOM.Btn_DolarM.Checked = True Then
                            NomMonedaTemp = "USD"
                        ElseIf Frm_PagoRapidoOM.Btn_EuroM.Checked = True Then
                            NomMonedaTemp = "EUR"
                        ElseIf Frm_PagoRapidoOM.Btn_PesoM.Checked = True Then
                            NomMonedaTemp = "COP"
                        Else
                            NomMonedaTemp = "USD"
                        End If
                    End If

                    ' Posicion becomes the first row matching type and currency, compared without
                    ' regard to case. If no row matches, Posicion keeps the value it held before
                    ' this call.
                    For j = 0 To DatosFormaPago.Tables(0).Rows.Count - 1
                        If DatosFormaPago.Tables(0).Rows(j).Item("TipoFPago").ToString.ToUpper = UCase(FormaPago) And DatosFormaPago.Tables(0).Rows(j).Item("Moneda").ToString.ToUpper = UCase(NomMonedaTemp) Then
                            Posicion = j
                            Exit For
                        End If
                    Next
                Else
                    'EFECTIVO "USD"
                    'NOTA DE CREDITO MP


                    For j = 0 To DatosFormaPago.Tables(0).Rows.Count - 1
                        ' Plain cash, credit notes and the other listed methods, as well as the
                        ' IGTF payment, take the first row whose TipoFPago equals lblfp. In the
                        ' IGTF case that is the row whose TipoFPago is "IGTF".
                        If DatosFormaPago.Tables(0).Rows(j).Item("TipoFPago").ToString.ToUpper = UCase(FormaPago) Then
                            Posicion = j
                            Exit For
                        End If
                    Next
                End If
            Else
                ' The description match also supplies FormaPago and the ITF and ISLR percentages
                ' for the row. Both Lbl_FormaPago and lblfp must match the same row, each compared
                ' without regard to case.
                For j = 0 To DatosFormaPago.Tables(0).Rows.Count - 1
                    If Lbl_FormaPago.Text.ToUpper = DatosFormaPago.Tables(0).Rows(j).Item("Descripcion").ToString.ToUpper And DatosFormaPago.Tables(0).Rows(j).Item("TipoFPago").ToString.ToUpper = lblfp.Text.ToUpper Then
                        FormaPago = DatosFormaPago.Tables(0).Rows(j).Item("TipoFPago")
                        PorcITF = DatosFormaPago.Tables(0).Rows(j).Item("PorcDebBanc")
                        PorcISLR = DatosFormaPago.Tables(0).Rows(j).Item("PorcRetISLR")
                        Posicion = j
                        Exit For
                    End If
                Next
            End If
            ' An empty FormaPago means no row matched. For debit or credit cards without the
            ' gateway, the checked card button is clicked again so the point of sale can be chosen
            ' before the payment is retried.
            If FormaPago = "" Then
                If (Btn_TarjetaDebito.Checked = True Or Btn_TarjetaCredito.Checked = True) And Not Globales.ValidarPogoPorPasarelaDePago Then
                    FrmMensaje_SoloAceptar.Show("Debe seleccionar un punto de venta", "Información de sistema")
                    If Btn_TarjetaDebito.Checked = True Then
                        Btn_TarjetaDebito.PerformClick()
                    End If
                    If Btn_TarjetaCredito.Checked = True Then
                        Btn_TarjetaCredito.PerformClick()
                    End If
                    Me.KeyPreview = True
                    Exit Sub
                End If
            End If
        Else
            FrmMensaje_SoloAceptar.Show("La caja no tiene metodos de pago asignado", "Información de sistema")
            Me.KeyPreview = True
            Exit Sub
        End If
        ' Without ManejaSaldoAfavor, a credit note may be used once per sale. Its number travels
        ' in Txt_Lote, so it is checked both against the TarjetaCredito column of rows already in
        ' Cobros and against ListNotaCredFormaPago.
        If Btn_PagoNotaCredito.Checked Then
            If ConfigPOS.Modulos.ManejaSaldoAfavor = False Then
                Dim ValorNCCobro = Cobros.Tables("LINE").AsEnumerable.Where(Function(v) v.Field(Of String)("TipoCobro") = "Pago Nota de crédito" And v.Field(Of String)("TarjetaCredito") = Txt_Lote.Text).Count
                If ValorNCCobro > 0 Then
                    FrmMensaje_SoloAceptar.Show("La nota de crédito seleccionada ya fue agregada como forma de pago", "Información del Sistema")
                    Me.KeyPreview = True
                    Exit Sub
                End If
                If ListNotaCredFormaPago.Any(Function(v) v.Item1 = Txt_Lote.Text) Then
                    FrmMensaje_SoloAceptar.Show("La nota de crédito seleccionada ya fue agregada como forma de pago", "Información del Sistema")
                    Me.KeyPreview = True
                    Exit Sub
                End If
            End If
        End If
        ' Example: a payment of 500 with PorcITF 2 gives MontoITF 10. The ISLR amount is derived
        ' from the same payment in the same way.
        If PorcITF > 0 Then
            MontoITF = (CDec(Txt_Monto.Text) * PorcITF) / 100
        End If
        If PorcISLR > 0 Then
            MontoISLR = (CDec(Txt_Monto.Text) * PorcISLR) / 100
        End If

        ' For cash, food tickets, other retentions and corporate benefits, any excess over the
        ' balance becomes change. Example: Restan 100, Monto 150 and rate 50 give MontoUs 2,
        ' MontoCambio 50 and MontoPagar 100, so only the balance is recorded as paid.
        If Btn_Efectivo.Checked = True Or Btn_TckAlimentacion.Checked Or Btn_OtrasRetenciones.Checked OrElse Btn_BeneficioCorp.Checked Then

            If CDec(Txt_Monto.Text) > CDec(Txt_Restan.Text) Then
                CantidadDolares = Txt_Restan.Text / ConfigPOS.TasaCambio.TasaUsd
                MontoUs = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                MontoCambio = (CDec(Txt_Restan.Text) - CDec(Txt_Monto.Text)) * (-1)
            Else
                CantidadDolares = Txt_Monto.Text / ConfigPOS.TasaCambio.TasaUsd
                MontoUs = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                MontoCambio = 0
            End If

            ' CantidadDolares is passed through Picardecimales with 2 decimals, and that result
            ' replaces MontoUs. MontoPagar is still computed from the unreduced MontoUs, so the
            ' bolivar amount stays exact.
            CantidadDolares = Picardecimales(CantidadDolares, 2)

            MontoPagar = MontoUs * ConfigPOS.TasaCambio.TasaUsd
            MontoUs = CantidadDolares
            'asignamos la tasa dolar actual
            TasaUs = ConfigPOS.TasaCambio.TasaUsd

        End If

        'PAGO EFECTIVO DOLARES OM
        If Btn_EfectivoOM.Checked = True Then
            ' OM cash in dollars takes its amount from DiferenciaPagoIGTF_OM, which is set
            ' elsewhere. Dif is how far that amount exceeds the balance expressed in dollars.
            If Frm_EfectivoOM.Btn_DolarM.Checked = True Then
                TasaUs = ConfigPOS.TasaCambio.TasaUsd
                MontoUs = CDec(DiferenciaPagoIGTF_OM)
                CantidadDolares = CDec(DiferenciaPagoIGTF_OM)
                Dim Dif = MontoUs - (CDec(Txt_Restan.Text) / TasaUs)
                ' Example: 12 dollars against Restan 500 at rate 50 (10 dollars) gives Dif 2.
                ' CantidadDolares becomes 10 and ValorVueltoDolar 100 bolivars of change. A
                ' shortfall below 0.01 dollars, such as 9.995 against 10, is rounded up to the
                ' full 10, so no change option is offered.
                If (Dif > 0.001) Then
                    CantidadDolares = MontoUs - Dif
                    ValorVueltoDolar = (Dif) * TasaUs
                ElseIf Dif < 0 AndAlso (Dif * -1) < 0.01D Then
                    'si deja debiendo menos de 0,01, no se muestra la opconde cobrar vuelto
                    MontoUs = MontoUs + Dif * -1
                    CantidadDolares = MontoUs
                    ValorVueltoDolar = 0
                Else
                    CantidadDolares = MontoUs
                    ValorVueltoDolar = 0
                End If
                ' The recorded bolivar amount is the dollars actually applied times TasaUsd,
                ' passed through FormatNumber, so it has the default two decimals.
                MontoPagar = FormatNumber(CantidadDolares * ConfigPOS.TasaCambio.TasaUsd)

            ElseIf Frm_EfectivoOM.Btn_EuroM.Checked = True Then
                ' For euros and pesos TasaUs holds that currency's own rate, which is written to
                ' the row's Tasa column. Both inner branches give the same CantidadDolares, namely
                ' the DiferenciaPagoIGTF_OM amount.
                TasaUs = ConfigPOS.TasaCambio.TasaEuro
                MontoUs = CDec(DiferenciaPagoIGTF_OM)
                If CDec(Frm_EfectivoOM.txt_Restan.Text) = 0 Then
                    CantidadDolares = CDec(DiferenciaPagoIGTF_OM)
                    MontoPagar = CantidadDolares * ConfigPOS.TasaCambio.TasaEuro
                Else
                    CantidadDolares = MontoUs
                    MontoPagar = CantidadDolares * ConfigPOS.TasaCambio.TasaEuro
                End If
            ElseIf Frm_EfectivoOM.Btn_PesoM.Checked = True Then
                TasaUs = ConfigPOS.TasaCambio.TasaPesos
                MontoUs = CDec(DiferenciaPagoIGTF_OM)

                If CDec(Frm_EfectivoOM.txt_Restan.Text) = 0 Then
                    CantidadDolares = CDec(DiferenciaPagoIGTF_OM)
                    ' The peso amount is converted through the dollar rate: amount × TasaUsd ÷
                    ' TasaPesos becomes MontoPagar.
                    MontoPagar = (CantidadDolares * ConfigPOS.TasaCambio.TasaUsd) / ConfigPOS.TasaCambio.TasaPesos
                Else
                    CantidadDolares = MontoUs
                    MontoPagar = (CantidadDolares * ConfigPOS.TasaCambio.TasaUsd) / ConfigPOS.TasaCambio.TasaPesos
                End If
            End If

            ' BancoUs and NtransaccionUSD end up as a single space each. ComentarioUSD comes from
            ' the OM cash form's ComboBox1. The row records no change, because OM cash change is
            ' carried in ValorVueltoDolar.
            NtransaccionUSD = ""
            BancoUs = "Pago Efectivo"
            ComentarioUSD = Frm_EfectivoOM.ComboBox1.Text
            BancoUs = " "
            NtransaccionUSD = " "
            MontoCambio = 0
        ElseIf Btn_PagoRapidoOM.Checked = True Then

            ' Quick-pay OM starts from the bolivar amount in Txt_Monto and applies the same excess
            ' and shortfall rules as OM cash. Here the resulting change is copied into
            ' MontoCambio.
            If Frm_PagoRapidoOM.Btn_DolarM.Checked = True Then
                TasaUs = ConfigPOS.TasaCambio.TasaUsd
                ' Example: Monto 550 and Restan 500 at rate 50 give MontoUs 11 and Dif 1, so 10
                ' dollars are applied and ValorVueltoDolar is 50.
                MontoUs = CDec(Txt_Monto.Text) / TasaUs
                Dim Dif = MontoUs - (CDec(Txt_Restan.Text) / TasaUs)
                If (Dif > 0.001) Then
                    CantidadDolares = MontoUs - Dif
                    ValorVueltoDolar = (Dif) * TasaUs
                ElseIf Dif < 0 AndAlso (Dif * -1) < 0.01D Then
                    'si deja debiendo menos de 0.01 no se muestra la opcond cobrar vuelto
                    MontoUs = MontoUs + Dif * -1
                    CantidadDolares = MontoUs
                    ValorVueltoDolar = 0
                Else
                    CantidadDolares = MontoUs
                    ValorVueltoDolar = 0
                End If
                MontoPagar = CantidadDolares * ConfigPOS.TasaCambio.TasaUsd
                ComentarioUSD = "DOLARES"
            ElseIf Frm_PagoRapidoOM.Btn_EuroM.Checked = True Then
                TasaUs = ConfigPOS.TasaCambio.TasaEuro
                MontoUs = CDec(Txt_Monto.Text) / TasaUs
                Dim Dif = MontoUs - (CDec(Txt_Restan.Text) / TasaUs)
                If (Dif > 0.001) Then
                    CantidadDolares = MontoUs - Dif
                    ValorVueltoDolar = (Dif) * TasaUs
                ElseIf Dif < 0 AndAlso (Dif * -1) < 0.01D Then
                    'si deja debiendo menos de 0.01 no se muestra la opcond cobrar vuelto
                    MontoUs = MontoUs + Dif * -1
                    CantidadDolares = MontoUs
                    ValorVueltoDolar = 0
                Else
                    CantidadDolares = MontoUs
                    ValorVueltoDolar = 0
                End If
                MontoPagar = CantidadDolares * ConfigPOS.TasaCambio.TasaEuro
                ComentarioUSD = "EUROS"
            ElseIf Frm_PagoRapidoOM.Btn_PesoM.Checked = True Then
                TasaUs = ConfigPOS.TasaCambio.TasaPesos
                ' For pesos, MontoUs is Monto × TasaPesos ÷ TasaUsd, and Dif is measured in the
                ' same scaled unit. Any positive Dif, however small, produces change, which is
                ' converted back with TasaUsd ÷ TasaPesos.
                MontoUs = CDec(Txt_Monto.Text) * TasaUs / ConfigPOS.TasaCambio.TasaUsd

                Dim Dif = MontoUs - CDec(Txt_Restan.Text) * TasaUs / ConfigPOS.TasaCambio.TasaUsd
                If (Dif) > 0 Then
                    CantidadDolares = MontoUs - Dif
                    ValorVueltoDolar = Dif * ConfigPOS.TasaCambio.TasaUsd / TasaUs
                ElseIf Dif < 0 AndAlso (Dif * -1) < 0.01D Then
                    'si deja debiendo menos de 0.01 no se muestra la opcond cobrar vuelto
                    MontoUs = MontoUs + Dif * -1
                    CantidadDolares = MontoUs
                    ValorVueltoDolar = 0
                Else
                    CantidadDolares = MontoUs
                    ValorVueltoDolar = 0
                End If
                MontoPagar = (CantidadDolares * ConfigPOS.TasaCambio.TasaUsd) / ConfigPOS.TasaCambio.TasaPesos
                ComentarioUSD = "PESOS"
            End If

            NtransaccionUSD = ""
            BancoUs = "Pago Efectivo"
            BancoUs = " "
            NtransaccionUSD = " "
            ' The quick-pay change goes into the row's MontoCambio. That column is later summed
            ' into ValorCambio, which decides whether the form switches to change mode.
            MontoCambio = ValorVueltoDolar
        Else
            ' In both credit-note branches the bolivar amount and the rate are first formatted to
            ' 2 decimals, so the dollar value is the ratio of the displayed figures. Example: 1000
            ' at rate 36.50 gives about 27.397 dollars and MontoPagar 1000.
            If Btn_PagoNotaCredito.Checked Then
                Dim MontoDolares As Decimal
                Dim MontoBolivares As Decimal

                If ConfigPOS.Modulos.ManejaSaldoAfavor Then
                    MontoDolares = CDec(FormatNumber(Txt_Monto.Text, 2) / FormatNumber(ConfigPOS.TasaCambio.TasaUsd, 2))
                    MontoBolivares = MontoDolares * FormatNumber(ConfigPOS.TasaCambio.TasaUsd, 2)
                    CantidadDolares = MontoBolivares / ConfigPOS.TasaCambio.TasaUsd
                    MontoPagar = MontoDolares * ConfigPOS.TasaCambio.TasaUsd
                    TasaUs = ConfigPOS.TasaCambio.TasaUsd
                Else
                    MontoDolares = CDec(FormatNumber(Txt_Monto.Text, 2) / FormatNumber(ConfigPOS.TasaCambio.TasaUsd, 2))
                    MontoBolivares = MontoDolares * FormatNumber(ConfigPOS.TasaCambio.TasaUsd, 2)
                    CantidadDolares = MontoBolivares / ConfigPOS.TasaCambio.TasaUsd
                    MontoPagar = MontoDolares * ConfigPOS.TasaCambio.TasaUsd
                    TasaUs = ConfigPOS.TasaCambio.TasaUsd
                End If
            ElseIf Btn_TarjetaDebito.Checked = True Or Btn_TarjetaCredito.Checked = True Or Btn_TarjAlimentacion.Checked = True Then

                ' For debit, credit and food cards, the dollar amount is passed through
                ' Picardecimales with 2 decimals. MontoPagar stays equal to the typed bolivar
                ' amount, and no change is recorded.
                TasaUs = ConfigPOS.TasaCambio.TasaUsd
                MontoUs = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                CantidadDolares = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                CantidadDolares = CDec(Picardecimales(CantidadDolares, 2))
                'mult dolares por tasa
                MontoPagar = MontoUs * ConfigPOS.TasaCambio.TasaUsd
                MontoCambio = 0

                ' With a payment gateway, type "M" does nothing more at this point. Types "S" and
                ' "I" read the card type and acquiring bank from their own card form and build an
                ' account key such as "TNAC-" plus that bank.
                If Globales.ValidarPogoPorPasarelaDePago Then
                    Select Case Globales.ConfigCaja.TipoPasarelaPago.ToUpper
                        Case "M"
                        Case "S"
                            TipoTarjetaMerchant = Frm_TarjetaSitef.TipoTarjetaMerchant
                            Dim CuentaBancariaSitef = $"TNAC-{Frm_TarjetaSitef.BancoAdquiriente}"
                            Dim CodigoBanco = Frm_TarjetaSitef.BancoAdquiriente
                            Dim NombreTarjeta As String = ""
                            If TipoTarjetaMerchant = "D" Then
                                NombreTarjeta = Btn_TarjetaDebito.Text
                            Else
                                NombreTarjeta = Btn_TarjetaCredito.Text
                            End If
                            ' ObtenerInfoCuentaContableSitef receives the locals that the new row
                            ' reads later: CodBanco, CuentaSAP, CodigoCuentaBancaria,
                            ' CodigoTarjeta, CodigoBancoFPago, CodigoCajaERP and FormaPagoERP.
                            ObtenerInfoCuentaContableSitef(CuentaBancariaSitef, CodigoBanco, MontoPagar, PorcITF, MontoITF, PorcISLR, MontoISLR, CodBanco, CuentaSAP, CodigoCuentaBancaria, CodigoTarjeta, CodigoBancoFPago, CodigoCajaERP, FormaPagoERP)
                            If TipoTarjetaMerchant = "D" Then
                                FormaPagoIGTF = $"DÉBITO {Lbl_Banco.Text.ToUpper}"
                            Else
                                FormaPagoIGTF = $"CRÉDITO {Lbl_Banco.Text.ToUpper}"
                            End If
                        Case "I"
                            TipoTarjetaMerchant = Frm_TarjetaInstaPago.TipoTarjetaMerchant
                            Dim CuentaBancariaSitef = $"TNAC-{Frm_TarjetaInstaPago.BancoAdquiriente}"
                            Dim CodigoBanco = Frm_TarjetaInstaPago.BancoAdquiriente
                            Dim NombreTarjeta As String = ""
                            If TipoTarjetaMerchant = "D" Then
                                NombreTarjeta = Btn_TarjetaDebito.Text
                            Else
                                NombreTarjeta = Btn_TarjetaCredito.Text
                            End If
                            ObtenerInfoCuentaContableSitef(CuentaBancariaSitef, CodigoBanco, MontoPagar, PorcITF, MontoITF, PorcISLR, MontoISLR, CodBanco, CuentaSAP, CodigoCuentaBancaria, CodigoTarjeta, CodigoBancoFPago, CodigoCajaERP, FormaPagoERP)
                            If TipoTarjetaMerchant = "D" Then
                                FormaPagoIGTF = $"DÉBITO {Lbl_Banco.Text.ToUpper}"
                            Else
                                FormaPagoIGTF = $"CRÉDITO {Lbl_Banco.Text.ToUpper}"
                            End If
                    End Select
                Else
                    ' Without a gateway the card type is derived from the buttons: "C" for credit,
                    ' and "D" for debit or a food card. It is stored in the row's IdFPagoSAP
                    ' column.
                    If Btn_TarjetaCredito.Checked Then
                        TipoTarjetaMerchant = "C"
                    Else
                        TipoTarjetaMerchant = "D"
                    End If


                End If


            ElseIf Btn_TarjetaOM.Checked = True Then

                If Globales.ValidarPogoPorPasarelaDePago Then
                    Select Case Globales.ConfigCaja.TipoPasarelaPago.ToUpper
                        Case "M"
                            ' Gateway type "M" hands all amounts and accounting locals to
                            ' CaluculosPagoIGTFMegasof, which is also used for Merchant, mobile
                            ' payment and BioPago on that gateway.
                            CaluculosPagoIGTFMegasof(TipoCuenta, FormaPagoIGTF, MontoPagar, CantidadDolares, MontoCambio, PorcITF, MontoITF, PorcISLR, MontoISLR, CodBanco, CuentaSAP, CodigoCuentaBancaria, CodigoTarjeta, CodigoBancoFPago, CodigoCajaERP, FormaPagoERP)
                        Case "S"
                            TipoTarjetaMerchant = "D"
                            Dim montopagarUSD As Decimal
                            Dim montopagarBS As Decimal
                            ' When the dollar entry equals the whole invoice total in dollars, the
                            ' bolivar and dollar amounts are built from two-decimal formatted
                            ' figures, as for credit notes. Otherwise the typed dollars decide the
                            ' bolivar amount below.
                            If CDec(RemCurSymbol(Frm_Main.Txt_TotalUSD.Text)) = CDec(Txt_Usd.Text) Then
                                montopagarUSD = CDec(FormatNumber(Txt_Monto.Text, 2) / FormatNumber(ConfigPOS.TasaCambio.TasaUsd, 2))
                                montopagarBS = montopagarUSD * FormatNumber(ConfigPOS.TasaCambio.TasaUsd, 2)
                                CantidadDolares = montopagarBS / ConfigPOS.TasaCambio.TasaUsd
                                MontoPagar = montopagarUSD * ConfigPOS.TasaCambio.TasaUsd

                            Else

                                ' MontoUSD is the balance in dollars. If the typed dollars differ
                                ' from it in the integer part, or fall more than 0.1 short of it,
                                ' Monto becomes typed dollars × rate; otherwise it becomes the
                                ' balance itself. Example at rate 40 with Restan 1000 (25
                                ' dollars): typing 20 gives 800, typing 24.95 gives 998 and typing
                                ' 25.05 gives 1000.
                                Dim MontoUSD As Decimal = CDec(Txt_Restan.Text / ConfigPOS.TasaCambio.TasaUsd)
                                Dim parteEnteraUsd = CDec(Txt_Usd.Text)
                                Dim MontoCalculadoBs As Decimal
                                Dim parteEnteraMontoUSD = Math.Truncate(CDec(Txt_Usd.Text))
                                Dim parteEnteraRestanUsd = Math.Truncate(MontoUSD)
                                Dim montoDecimaldolares = MontoUSD - CDec(Txt_Usd.Text)
                                If parteEnteraMontoUSD <> parteEnteraRestanUsd Or (montoDecimaldolares > 0.1) Then
                                    MontoCalculadoBs = Txt_Usd.Text * ConfigPOS.TasaCambio.TasaUsd
                                    Txt_Monto.Text = MontoCalculadoBs
                                Else
                                    MontoCalculadoBs = MontoUSD * ConfigPOS.TasaCambio.TasaUsd
                                    Txt_Monto.Text = MontoCalculadoBs
                                End If
                                montopagarBS = CDec(Txt_Usd.Text)
                                CantidadDolares = parteEnteraUsd
                                MontoPagar = MontoUSD * ConfigPOS.TasaCambio.TasaUsd

                            End If
                            ' cantidaddolaresIGTF is taken from the rewritten Txt_Monto, so
                            ' Txt_Pagado later rises by that bolivar figure. CantidadDolares keeps
                            ' the typed dollars, and MontoPagar is recomputed from them for the
                            ' row.
                            cantidaddolaresIGTF = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                            CantidadDolares = Picardecimales(CantidadDolares, 2)
                            TasaUs = ConfigPOS.TasaCambio.TasaUsd
                            CantidadDolares = CantidadDolares
                            NtransaccionUSD = ""
                            BancoUs = "Tarjeta OM"
                            ComentarioUSD = "DOLARES"
                            MontoPagar = CantidadDolares * ConfigPOS.TasaCambio.TasaUsd

                            MontoCambio = 0
                            ' The card type and the acquiring bank for this international card
                            ' come from Frm_TarjetaInterNacionalSitef. They replace the "D" set at
                            ' the start of this branch, and the account key uses the "TINT-"
                            ' prefix.
                            TipoTarjetaMerchant = Frm_TarjetaInterNacionalSitef.TipoTarjetaMerchant
                            Dim CuentaBancariaSitef = $"TINT-{Frm_TarjetaInterNacionalSitef.BancoAdquiriente}"
                            Dim CodigoBanco = Frm_TarjetaInterNacionalSitef.BancoAdquiriente
                            ObtenerInfoCuentaContableSitef(CuentaBancariaSitef, CodigoBanco, MontoPagar, PorcITF, MontoITF, PorcISLR, MontoISLR, CodBanco, CuentaSAP, CodigoCuentaBancaria, CodigoTarjeta, CodigoBancoFPago, CodigoCajaERP, FormaPagoERP)
                            FormaPagoIGTF = $"TARJETA OM {Lbl_Banco.Text.ToUpper}"
                        Case "I"

                    End Select
                Else
                    ' Without a gateway, Tarjeta OM repeats the "S" gateway calculation without
                    ' the accounting lookup. The card type stays "D", and BancoUs is set to
                    ' "Tarjeta OM".
                    TipoTarjetaMerchant = "D"
                    Dim montopagarUSD As Decimal
                    Dim montopagarBS As Decimal
                    If CDec(RemCurSymbol(Frm_Main.Txt_TotalUSD.Text)) = CDec(Txt_Usd.Text) Then
                        montopagarUSD = CDec(FormatNumber(Txt_Monto.Text, 2) / FormatNumber(ConfigPOS.TasaCambio.TasaUsd, 2))
                        montopagarBS = montopagarUSD * FormatNumber(ConfigPOS.TasaCambio.TasaUsd, 2)
                        CantidadDolares = montopagarBS / ConfigPOS.TasaCambio.TasaUsd
                        MontoPagar = montopagarUSD * ConfigPOS.TasaCambio.TasaUsd

                    Else

                        Dim MontoUSD As Decimal = CDec(Txt_Restan.Text / ConfigPOS.TasaCambio.TasaUsd)
                        Dim parteEnteraUsd = CDec(Txt_Usd.Text)
                        Dim MontoCalculadoBs As Decimal
                        Dim parteEnteraMontoUSD = Math.Truncate(CDec(Txt_Usd.Text))
                        Dim parteEnteraRestanUsd = Math.Truncate(MontoUSD)
                        Dim montoDecimaldolares = MontoUSD - CDec(Txt_Usd.Text)
                        If parteEnteraMontoUSD <> parteEnteraRestanUsd Or (montoDecimaldolares > 0.1) Then
                            MontoCalculadoBs = Txt_Usd.Text * ConfigPOS.TasaCambio.TasaUsd
                            Txt_Monto.Text = MontoCalculadoBs
                        Else
                            MontoCalculadoBs = MontoUSD * ConfigPOS.TasaCambio.TasaUsd
                            Txt_Monto.Text = MontoCalculadoBs
                        End If
                        montopagarBS = CDec(Txt_Usd.Text)
                        CantidadDolares = parteEnteraUsd
                        MontoPagar = MontoUSD * ConfigPOS.TasaCambio.TasaUsd

                    End If
                    cantidaddolaresIGTF = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                    CantidadDolares = Picardecimales(CantidadDolares, 2)
                    TasaUs = ConfigPOS.TasaCambio.TasaUsd
                    CantidadDolares = CantidadDolares
                    NtransaccionUSD = ""
                    BancoUs = "Tarjeta OM"
                    ComentarioUSD = "DOLARES"
                    MontoPagar = CantidadDolares * ConfigPOS.TasaCambio.TasaUsd

                    MontoCambio = 0
                End If

            ElseIf (Btn_Transferencia.Checked Or Btn_PagosEcommerce.Checked Or Btn_OtrasFormasPago.Checked) Then
                ' Transfers, e-commerce and other methods are handled like cards. The dollars are
                ' passed through Picardecimales with 2 decimals, MontoPagar equals the typed
                ' bolivars and no change is recorded.
                TasaUs = ConfigPOS.TasaCambio.TasaUsd
                MontoUs = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                CantidadDolares = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                CantidadDolares = Picardecimales(CantidadDolares, 2)
                MontoPagar = MontoUs * ConfigPOS.TasaCambio.TasaUsd
                MontoCambio = 0

                ' Only a bank transfer through gateway type "S" or "I" looks up accounting data,
                ' using a "TRFNAC-" key built from the acquiring bank. The bank label becomes
                ' FormaPagoIGTF.
                If Btn_Transferencia.Checked AndAlso Globales.ValidarPogoPorPasarelaDePago Then
                    Select Case Globales.ConfigCaja.TipoPasarelaPago.ToUpper
                        Case "M"
                        Case "S"
                            Dim CuentaBancariaSitef = $"TRFNAC-{Frm_TranferenciaSitef.BancoAdquiriente}"
                            Dim CodigoBanco = Frm_TranferenciaSitef.BancoAdquiriente
                            ObtenerInfoCuentaContableSitef(CuentaBancariaSitef, CodigoBanco, MontoPagar, PorcITF, MontoITF, PorcISLR, MontoISLR, CodBanco, CuentaSAP, CodigoCuentaBancaria, CodigoTarjeta, CodigoBancoFPago, CodigoCajaERP, FormaPagoERP)
                            FormaPagoIGTF = $"{Lbl_Banco.Text.ToUpper}"
                        Case "I"
                            Dim CuentaBancariaSitef = $"TRFNAC-{Frm_TranferenciaInstaPago.BancoAdquiriente}"
                            Dim CodigoBanco = Frm_TranferenciaInstaPago.BancoAdquiriente
                            ObtenerInfoCuentaContableSitef(CuentaBancariaSitef, CodigoBanco, MontoPagar, PorcITF, MontoITF, PorcISLR, MontoISLR, CodBanco, CuentaSAP, CodigoCuentaBancaria, CodigoTarjeta, CodigoBancoFPago, CodigoCajaERP, FormaPagoERP)
                            FormaPagoIGTF = $"{Lbl_Banco.Text.ToUpper}"
                    End Select
                End If
            ElseIf Btn_TransferenciaOM.Checked Then
                ' Foreign-currency transfers use DiferenciaPagoIGTF_OM as the dollar amount. When
                ' the balance in dollars is at most 0.01 above it, the payment is treated as
                ' covering the balance, and any positive gap rounded to 3 decimals is added to the
                ' dollars.
                TasaUs = ConfigPOS.TasaCambio.TasaUsd

                Try
                    If CDec(CDec(CDec(Txt_Restan.Text) / TasaUs)) - DiferenciaPagoIGTF_OM <= 0.01 Then
                        Dim resto As Decimal = CDec(Math.Round(CDec(CDec(CDec(Txt_Restan.Text) / TasaUs) - DiferenciaPagoIGTF_OM), 3))
                        ' Example: Restan 1000 at rate 40 is 25 dollars. An amount of 24.995
                        ' leaves a gap of 0.005, so CantidadDolares becomes Txt_Monto ÷ 40 +
                        ' 0.005.
                        CantidadDolares = CDec(CDec(CDec(Txt_Monto.Text) / TasaUs) + If(resto > 0, resto, 0))
                    Else
                        ' If the expression above throws, the catch concatenates ",00" to
                        ' DiferenciaPagoIGTF_OM and parses the result as the dollar amount.
                        CantidadDolares = Picardecimales(DiferenciaPagoIGTF_OM, 2)
                    End If
                Catch ex As Exception
                    CantidadDolares = CDec(DiferenciaPagoIGTF_OM & ",00")
                End Try

                ' Txt_Monto is rewritten from the dollars being applied, and MontoUs from
                ' Txt_Monto. Example: Restan 1000 at rate 40 with 20 dollars transferred goes to
                ' the last branch: Monto 800, MontoUs 20.
                If CDec(CDec(Txt_Restan.Text) / TasaUs) - DiferenciaPagoIGTF_OM <= 0.01 Then
                    Txt_Monto.Text = CantidadDolares * ConfigPOS.TasaCambio.TasaUsd
                    MontoUs = CDec(CDec(Txt_Monto.Text) / TasaUs)
                Else
                    If CDec(Txt_Restan.Text) - DiferenciaPagoIGTF_OM * TasaUs < 0.01D Then
                        Txt_Monto.Text = CDec(Txt_Restan.Text)
                        MontoUs = CDec(Txt_Monto.Text) / TasaUs
                        CantidadDolares = Picardecimales(MontoUs, 6)
                    Else
                        Txt_Monto.Text = CDec(DiferenciaPagoIGTF_OM * ConfigPOS.TasaCambio.TasaUsd)
                        MontoUs = DiferenciaPagoIGTF_OM
                    End If
                End If

                ' With a gateway, the bank, the reference and the currency comment come from the
                ' "S" or "I" transfer form. Without one they come from Frm_TransferenciaOM. Either
                ' way the reference is copied into Txt_NroTransaccion so the new row stores it as
                ' NTransaccion.
                If Globales.ValidarPogoPorPasarelaDePago Then
                    Select Case Globales.ConfigCaja.TipoPasarelaPago.ToUpper
                        Case "M"
                        Case "S"
                            Dim CuentaBancariaSitef = $"TRFINT-{Frm_ZelleSitef.BancoAdquiriente}"
                            Dim CodigoBanco = Frm_ZelleSitef.BancoAdquiriente
                            ObtenerInfoCuentaContableSitef(CuentaBancariaSitef, CodigoBanco, MontoPagar, PorcITF, MontoITF, PorcISLR, MontoISLR, CodBanco, CuentaSAP, CodigoCuentaBancaria, CodigoTarjeta, CodigoBancoFPago, CodigoCajaERP, FormaPagoERP)
                            FormaPagoIGTF = $"ZELLE {Lbl_Banco.Text.ToUpper}"
                            BancoUs = Frm_ZelleSitef.Cbo_BancoDestinatario.Text
                            NtransaccionUSD = Frm_ZelleSitef.Txt_Referencia.Text
                            ComentarioUSD = "DOLARES"
                            Txt_NroTransaccion.Text = NtransaccionUSD
                        Case "I"
                            Dim CuentaBancariaSitef = $"TRFINT-{Frm_ZelleInstaPago.BancoAdquiriente}"
                            Dim CodigoBanco = Frm_ZelleInstaPago.BancoAdquiriente
                            ObtenerInfoCuentaContableSitef(CuentaBancariaSitef, CodigoBanco, MontoPagar, PorcITF, MontoITF, PorcISLR, MontoISLR, CodBanco, CuentaSAP, CodigoCuentaBancaria, CodigoTarjeta, CodigoBancoFPago, CodigoCajaERP, FormaPagoERP)
                            FormaPagoIGTF = $"ZELLE {Lbl_Banco.Text.ToUpper}"
                            BancoUs = Frm_ZelleInstaPago.Cbo_BancoDestinatario.Text
                            NtransaccionUSD = Frm_ZelleInstaPago.Txt_Referencia.Text
                            ComentarioUSD = "DOLARES"
                            Txt_NroTransaccion.Text = NtransaccionUSD
                    End Select
                Else
                    BancoUs = Frm_TransferenciaOM.Cmb_bancos.Text
                    NtransaccionUSD = Frm_TransferenciaOM.Txt_NtransaccionUSD.Text
                    ComentarioUSD = Frm_TransferenciaOM.ComboBox1.Text
                    Txt_NroTransaccion.Text = NtransaccionUSD
                End If

                ' For every transfer path, MontoPagar is recomputed from MontoUs, after the
                ' gateway lookup has already received the earlier MontoPagar.
                MontoPagar = MontoUs * ConfigPOS.TasaCambio.TasaUsd
                MontoCambio = 0

            Else


                ' A connected merchant with the Merchant or MegaSoft button checked hands the
                ' whole calculation to CaluculosPagoIGTFMegasof.
                If ms.MerchantConectado = True AndAlso (Btn_Merchant.Checked = True Or Btn_MegaSoft.Checked) Then
                    CaluculosPagoIGTFMegasof(TipoCuenta, FormaPagoIGTF, MontoPagar, CantidadDolares, MontoCambio, PorcITF, MontoITF, PorcISLR, MontoISLR, CodBanco, CuentaSAP, CodigoCuentaBancaria, CodigoTarjeta, CodigoBancoFPago, CodigoCajaERP, FormaPagoERP)

                ElseIf Btn_PagoMovil.Checked Then
                    ' Mobile payment through gateway "S" or "I" computes amounts like a transfer
                    ' and looks up accounting data with a "P2C-" key. Without the gateway it only
                    ' computes the amounts.
                    If Globales.ValidarPogoPorPasarelaDePago Then
                        Select Case Globales.ConfigCaja.TipoPasarelaPago.ToUpper
                            Case "M"
                                CaluculosPagoIGTFMegasof(TipoCuenta, FormaPagoIGTF, MontoPagar, CantidadDolares, MontoCambio, PorcITF, MontoITF, PorcISLR, MontoISLR, CodBanco, CuentaSAP, CodigoCuentaBancaria, CodigoTarjeta, CodigoBancoFPago, CodigoCajaERP, FormaPagoERP)
                            Case "S"
                                TasaUs = ConfigPOS.TasaCambio.TasaUsd
                                MontoUs = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                                CantidadDolares = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                                CantidadDolares = Picardecimales(CantidadDolares, 2)
                                MontoPagar = MontoUs * ConfigPOS.TasaCambio.TasaUsd
                                MontoCambio = 0
                                Dim CuentaBancariaSitef = $"P2C-{Frm_PagoMovilSitef.BancoAdquiriente}"
                                Dim CodigoBanco = Frm_PagoMovilSitef.BancoAdquiriente
                                ObtenerInfoCuentaContableSitef(CuentaBancariaSitef, CodigoBanco, MontoPagar, PorcITF, MontoITF, PorcISLR, MontoISLR, CodBanco, CuentaSAP, CodigoCuentaBancaria, CodigoTarjeta, CodigoBancoFPago, CodigoCajaERP, FormaPagoERP)
                                FormaPagoIGTF = $"PAGO MOVIL {Lbl_Banco.Text.ToUpper}"
                            Case "I"
                                TasaUs = ConfigPOS.TasaCambio.TasaUsd
                                MontoUs = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                                CantidadDolares = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                                CantidadDolares = Picardecimales(CantidadDolares, 2)
                                MontoPagar = MontoUs * ConfigPOS.TasaCambio.TasaUsd
                                MontoCambio = 0
                                Dim CuentaBancariaSitef = $"P2C-{Frm_PagoMovilInstaPago.BancoAdquiriente}"
                                Dim CodigoBanco = Frm_PagoMovilInstaPago.BancoAdquiriente
                                ObtenerInfoCuentaContableSitef(CuentaBancariaSitef, CodigoBanco, MontoPagar, PorcITF, MontoITF, PorcISLR, MontoISLR, CodBanco, CuentaSAP, CodigoCuentaBancaria, CodigoTarjeta, CodigoBancoFPago, CodigoCajaERP, FormaPagoERP)
                                FormaPagoIGTF = $"PAGO MOVIL {Lbl_Banco.Text.ToUpper}"
                        End Select
                    Else
                        TasaUs = ConfigPOS.TasaCambio.TasaUsd
                        MontoUs = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                        CantidadDolares = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                        CantidadDolares = Picardecimales(CantidadDolares, 2)
                        MontoPagar = MontoUs * ConfigPOS.TasaCambio.TasaUsd
                        MontoCambio = 0
                    End If
                Else
                    ' Gift card, wallet and points are capped at the balance. Example: Monto 1200
                    ' with Restan 1000 at rate 40 records 1000 and 25 dollars; otherwise the typed
                    ' Monto and Usd are taken as they are.
                    If Btn_GiftCard.Checked Then
                        If CDec(Txt_Monto.Text) > CDec(Txt_Restan.Text) Then
                            CantidadDolares = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                            MontoPagar = Txt_Restan.Text
                        Else
                            CantidadDolares = Txt_Usd.Text
                            MontoPagar = Txt_Monto.Text
                        End If
                        MontoCambio = 0
                        MontoUs = CantidadDolares
                        TasaUs = ConfigPOS.TasaCambio.TasaUsd
                    Else
                        If Btn_Cashea.Checked Then
                            ' All Cashea branches record the typed dollars passed through
                            ' Picardecimales with 2 decimals, and rebuild MontoPagar as dollars ×
                            ' rate. Only gateway "M" also looks up accounting data, using the
                            ' affiliation code from resultadoMerchant.
                            If Globales.ValidarCasheaPorPasarelaDePago Then
                                Select Case Globales.ConfigCaja.TipoPasarelaPago.ToUpper
                                    Case "M"
                                        Dim IdAfiliacion As String = resultadoMerchant("codigoAfiliacion")
                                        ObtenerInfoCuentaContableCasheaMegasof(IdAfiliacion, CodBanco, CuentaSAP, CodigoCuentaBancaria, CodigoTarjeta, CodigoBancoFPago, CodigoCajaERP, FormaPagoERP)
                                        CantidadDolares = CDec(Txt_Usd.Text)
                                        MontoPagar = CDec(Txt_Monto.Text)
                                        CantidadDolares = Picardecimales(CantidadDolares, 2)
                                        TasaUs = ConfigPOS.TasaCambio.TasaUsd
                                        CantidadDolares = CantidadDolares
                                        MontoPagar = CantidadDolares * ConfigPOS.TasaCambio.TasaUsd
                                        MontoCambio = 0
                                    Case "S"
                                        CantidadDolares = CDec(Txt_Usd.Text)
                                        MontoPagar = CDec(Txt_Monto.Text)
                                        CantidadDolares = Picardecimales(CantidadDolares, 2)
                                        TasaUs = ConfigPOS.TasaCambio.TasaUsd
                                        CantidadDolares = CantidadDolares
                                        MontoPagar = CantidadDolares * ConfigPOS.TasaCambio.TasaUsd
                                        MontoCambio = 0
                                    Case "I"
                                        CantidadDolares = CDec(Txt_Usd.Text)
                                        MontoPagar = CDec(Txt_Monto.Text)
                                        CantidadDolares = Picardecimales(CantidadDolares, 2)
                                        TasaUs = ConfigPOS.TasaCambio.TasaUsd
                                        CantidadDolares = CantidadDolares
                                        MontoPagar = CantidadDolares * ConfigPOS.TasaCambio.TasaUsd
                                        MontoCambio = 0
                                End Select
                            Else
                                CantidadDolares = CDec(Txt_Usd.Text)
                                MontoPagar = CDec(Txt_Monto.Text)
                                CantidadDolares = Picardecimales(CantidadDolares, 2)
                                TasaUs = ConfigPOS.TasaCambio.TasaUsd
                                CantidadDolares = CantidadDolares
                                MontoPagar = CantidadDolares * ConfigPOS.TasaCambio.TasaUsd
                                MontoCambio = 0
                            End If

                        Else
                            If Btn_Wallet.Checked Then
                                If CDec(Txt_Monto.Text) > CDec(Txt_Restan.Text) Then
                                    CantidadDolares = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                                    MontoPagar = Txt_Restan.Text
                                Else
                                    CantidadDolares = Txt_Usd.Text
                                    MontoPagar = Txt_Monto.Text
                                End If
                                MontoCambio = 0
                                MontoUs = CantidadDolares
                                TasaUs = ConfigPOS.TasaCambio.TasaUsd
                            Else
                                ' The cupon uses the same whole-total and typed-dollars rules as
                                ' Tarjeta OM. The Pagado update further down adds
                                ' cantidaddolaresIGTF × rate, which equals the rewritten
                                ' Txt_Monto.
                                If Btn_Cupon.Checked Then
                                    Dim montopagarBS As Decimal
                                    If (CDec(RemCurSymbol(Frm_Main.Txt_TotalUSD.Text)) = CDec(Txt_Usd.Text)) Then
                                        Dim montopagarUSD As Decimal
                                        montopagarUSD = CDec(FormatNumber(Txt_Monto.Text, 2) / FormatNumber(ConfigPOS.TasaCambio.TasaUsd, 2))
                                        montopagarBS = montopagarUSD * FormatNumber(ConfigPOS.TasaCambio.TasaUsd, 2)
                                        CantidadDolares = montopagarBS / ConfigPOS.TasaCambio.TasaUsd
                                        MontoPagar = montopagarUSD * ConfigPOS.TasaCambio.TasaUsd
                                    Else


                                        Dim MontoUSD As Decimal = CDec(Txt_Restan.Text / ConfigPOS.TasaCambio.TasaUsd)
                                        Dim parteEnteraUsd = CDec(Txt_Usd.Text)
                                        Dim MontoCalculadoBs As Decimal
                                        Dim parteEnteraMontoUSD = Math.Truncate(CDec(Txt_Usd.Text))
                                        Dim parteEnteraRestanUsd = Math.Truncate(MontoUSD)
                                        Dim montoDecimaldolares = MontoUSD - CDec(Txt_Usd.Text)
                                        If parteEnteraMontoUSD <> parteEnteraRestanUsd Or (montoDecimaldolares > 0.1) Then
                                            MontoCalculadoBs = Txt_Usd.Text * ConfigPOS.TasaCambio.TasaUsd
                                            Txt_Monto.Text = MontoCalculadoBs
                                        Else
                                            MontoCalculadoBs = MontoUSD * ConfigPOS.TasaCambio.TasaUsd
                                            Txt_Monto.Text = MontoCalculadoBs
                                        End If
                                        montopagarBS = CDec(Txt_Usd.Text)
                                        CantidadDolares = parteEnteraUsd
                                        MontoPagar = MontoUSD * ConfigPOS.TasaCambio.TasaUsd
                                    End If
                                    cantidaddolaresIGTF = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                                    CantidadDolares = Picardecimales(CantidadDolares, 2)
                                    TasaUs = ConfigPOS.TasaCambio.TasaUsd
                                    CantidadDolares = CantidadDolares
                                    MontoPagar = CantidadDolares * ConfigPOS.TasaCambio.TasaUsd
                                    MontoCambio = 0
                                Else
                                    ' BioPago on gateway "M" goes to CaluculosPagoIGTFMegasof, and
                                    ' on "S" it is computed like a transfer with a "BIO-" account
                                    ' key. Gateway "I" sets no amounts here, and without a gateway
                                    ' it is computed like a card.
                                    If Btn_BioPago.Checked Then
                                        If Globales.ValidarPogoPorPasarelaDePago Then
                                            Select Case Globales.ConfigCaja.TipoPasarelaPago.ToUpper
                                                Case "M"
                                                    CaluculosPagoIGTFMegasof(TipoCuenta, FormaPagoIGTF, MontoPagar, CantidadDolares, MontoCambio, PorcITF, MontoITF, PorcISLR, MontoISLR, CodBanco, CuentaSAP, CodigoCuentaBancaria, CodigoTarjeta, CodigoBancoFPago, CodigoCajaERP, FormaPagoERP)
                                                Case "S"
                                                    TasaUs = ConfigPOS.TasaCambio.TasaUsd
                                                    MontoUs = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                                                    CantidadDolares = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                                                    CantidadDolares = Picardecimales(CantidadDolares, 2)
                                                    MontoPagar = MontoUs * ConfigPOS.TasaCambio.TasaUsd
                                                    MontoCambio = 0
                                                    Dim CuentaBancariaSitef = $"BIO-{Frm_BioPagoSitef.BancoAdquiriente}"
                                                    Dim CodigoBanco = Frm_BioPagoSitef.BancoAdquiriente
                                                    ObtenerInfoCuentaContableSitef(CuentaBancariaSitef, CodigoBanco, MontoPagar, PorcITF, MontoITF, PorcISLR, MontoISLR, CodBanco, CuentaSAP, CodigoCuentaBancaria, CodigoTarjeta, CodigoBancoFPago, CodigoCajaERP, FormaPagoERP)
                                                    FormaPagoIGTF = $"BIOPAGO {Lbl_Banco.Text.ToUpper}"
                                                Case "I"

                                            End Select
                                        Else
                                            TasaUs = ConfigPOS.TasaCambio.TasaUsd
                                            MontoUs = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                                            CantidadDolares = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                                            CantidadDolares = Picardecimales(CantidadDolares, 2)
                                            MontoPagar = MontoUs * ConfigPOS.TasaCambio.TasaUsd
                                            MontoCambio = 0
                                        End If
                                    Else
                                        If Btn_PuntosFidelidad.Checked Then
                                            If CDec(Txt_Monto.Text) > CDec(Txt_Restan.Text) Then
                                                CantidadDolares = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                                                MontoPagar = Txt_Restan.Text
                                            Else
                                                CantidadDolares = Txt_Usd.Text
                                                MontoPagar = Txt_Monto.Text
                                            End If
                                            MontoCambio = 0
                                            MontoUs = CantidadDolares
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
        ' From here on, any exception is caught by the outer handler, which shows its full text.
        ' Rows already changed in Cobros stay changed.
        Try
            Dim TipoFPago = ""
            ' For the IGTF payment, quick-pay OM is recorded under "Efectivo OM" so that both OM
            ' methods share rows. CuentaSAPIGTF takes the gateway account if one was found,
            ' otherwise CodCtaSAP of the PosicionIGTF row.
            If lblfp.Text = "IGTF" Then
                If UCase(TipoCuenta) = UCase("Pago Rapido OM") Then
                    TipoCuenta = "Efectivo OM"
                End If
                FormaPago = lblfp.Text
                Lbl_FormaPago.Text = lblfp.Text
                If CuentaSAP = "" Then
                    TipoFPago = DatosFormaPago.Tables(0).Rows(PosicionIGTF).Item("CodCtaSAP")
                Else
                    TipoFPago = CuentaSAP
                End If
            End If
            ' Methods listed in ListaFormaPagoAcumulables are added to an existing matching row
            ' when there is one, rather than taking a new line. Single quotes in the filter values
            ' are doubled so that DataTable.Select reads them as literal text.
            If ListaFormaPagoAcumulables.Contains(UCase(TipoCuenta)) Or (UCase(FormaPago) = UCase("IGTF") And ListaFormaPagoAcumulables.Contains(UCase(TipoCuenta))) Then
                Dim rows() As DataRow
                ' Gift cards match on NTransaccion, wallets match the reference against
                ' TarjetaCredito, and Efectivo OM matches on ComentarioUSD. Each also needs the
                ' same TipoCobro and TipoCobroIGTF.
                If UCase(TipoCuenta) = UCase("Gift Card") Then
                    rows = Cobros.Tables("LINE").Select(String.Format("TipoCobro='{0}' and TipoCobroIGTF='{1}' and NTransaccion='{2}'", Replace(FormaPago, "'", "''"), Replace(TipoCuenta, "'", "''"), Replace(Txt_NroTransaccion.Text, "'", "''")))
                ElseIf UCase(TipoCuenta) = UCase("Wallet") Then
                    rows = Cobros.Tables("LINE").Select(String.Format("TipoCobro='{0}' and TipoCobroIGTF='{1}' and TarjetaCredito='{2}'", Replace(FormaPago, "'", "''"), Replace(TipoCuenta, "'", "''"), Replace(Txt_NroTransaccion.Text, "'", "''")))
                ElseIf UCase(TipoCuenta) = UCase("Efectivo OM") Then
                    rows = Cobros.Tables("LINE").Select(String.Format("TipoCobro='{0}' and TipoCobroIGTF='{1}' and ComentarioUSD='{2}'", Replace(FormaPago, "'", "''"), Replace(TipoCuenta, "'", "''"), Replace(ComentarioUSD, "'", "''")))
                ElseIf UCase(FormaPago) = UCase("IGTF") And UCase(TipoCuenta) = UCase("Gift Card") Then
                    rows = Cobros.Tables("LINE").Select(String.Format("TipoCobro='{0}' and TipoCobroIGTF='{1}' and NTransaccion='{2}'", Replace(FormaPago, "'", "''"), Replace(TipoCuenta, "'", "''"), Replace(Txt_NroTransaccion.Text, "'", "''")))
                ElseIf UCase(FormaPago) = UCase("IGTF") And UCase(TipoCuenta) = UCase("Wallet") Then
                    rows = Cobros.Tables("LINE").Select(String.Format("TipoCobro='{0}' and TipoCobroIGTF='{1}' and TarjetaCredito='{2}'", Replace(FormaPago, "'", "''"), Replace(TipoCuenta, "'", "''"), Replace(Txt_NroTransaccion.Text, "'", "''")))
                ElseIf UCase(FormaPago) = UCase("IGTF") And UCase(TipoCuenta) = UCase("Efectivo OM") Then
                    rows = Cobros.Tables("LINE").Select(String.Format("TipoCobro='{0}' and TipoCobroIGTF='{1}' and ComentarioUSD='{2}'", Replace(FormaPago, "'", "''"), Replace(TipoCuenta, "'", "''"), Replace(ComentarioUSD, "'", "''")))
                Else
                    ' Every other accumulable method merges on TipoCobro and TipoCobroIGTF alone.
                    rows = Cobros.Tables("LINE").Select(String.Format("TipoCobro='{0}' and TipoCobroIGTF='{1}'", Replace(FormaPago, "'", "''"), Replace(TipoCuenta, "'", "''")))
                End If

                ' Only the first matching row is updated. Example: a row holding 300 and 7.5
                ' dollars, plus a new 200 at rate 40, becomes 500 and 12.5 dollars.
                If rows.Length > 0 Then
                    Dim dr = rows(0)
                    With dr
                        dr("Monto") += MontoPagar
                        dr("MontoUsd") += CantidadDolares
                        dr("MontoCambio") += MontoCambio
                    End With
                    ' AcceptChanges commits the edited amounts across the whole Cobros dataset.
                    Cobros.AcceptChanges()
                Else
                    ' No matching row means the payment falls through to the new-line code as if
                    ' it were not accumulable.
                    GoTo AgregarLinea
                End If

            Else
AgregarLinea:
                ' NroLinea is the row count plus one. The number therefore depends on how many
                ' rows the table already holds.
                Dim NewRowCobro = Cobros.Tables("LINE").NewRow
                NewRowCobro("NroCobro") = NroCobro
                NewRowCobro("NroLinea") = Cobros.Tables("LINE").Rows.Count + 1
                NewRowCobro("Fecha") = (Today.Date)
                NewRowCobro("NFactura") = Frm_Main.Lbl_NroFactura.Text
                NewRowCobro("Monto") = MontoPagar
                NewRowCobro("FormadePago") = Lbl_FormaPago.Text
                ' CuentaSAP and CodFPago come from the DatosFormaPago row at Posicion, unless a
                ' gateway lookup returned an account.
                NewRowCobro("CuentaSAP") = If(CuentaSAP <> "", CuentaSAP, DatosFormaPago.Tables(0).Rows(Posicion).Item("CodCtaSAP"))
                NewRowCobro("CodFPago") = DatosFormaPago.Tables(0).Rows(Posicion).Item("CodFPago")
                NewRowCobro("NCorteZ") = ConfigCaja.TicketFiscal
                NewRowCobro("CodCaja") = ConfigCaja.CodCaja
                NewRowCobro("NomCaja") = ConfigCaja.NomCaja
                NewRowCobro("Usuario") = CodigoVendedorPOS
                ' EnviadoASAP is preset only for Cashea through a gateway other than "M", using
                ' CuotaInicialCasheaConfirmada. Every other row starts as False.
                NewRowCobro("EnviadoASAP") = If((Btn_Cashea.Checked AndAlso Globales.ValidarCasheaPorPasarelaDePago AndAlso Globales.ConfigCaja.TipoPasarelaPago.ToUpper() <> "M"), CuotaInicialCasheaConfirmada, False)
                NewRowCobro("TipoCobro") = FormaPago
                ' Rows whose label is "Efectivo" or "Ticket alimentación" store no reference and
                ' no bank name, whatever the text boxes hold.
                NewRowCobro("NTransaccion") = If(Lbl_FormaPago.Text = "Efectivo" Or Lbl_FormaPago.Text = "Ticket alimentación", "", Txt_NroTransaccion.Text)
                NewRowCobro("CodigoBanco") = CodBanco
                NewRowCobro("NombreBanco") = If(Lbl_FormaPago.Text = "Efectivo" Or Lbl_FormaPago.Text = "Ticket alimentación", "", Lbl_Banco.Text)
                NewRowCobro("CodApertura") = CodApertura
                NewRowCobro("CodigoVendedorPOS") = CodigoVendedorPOS
                NewRowCobro("Orden") = Orden
                NewRowCobro("TarjetaCredito") = Txt_Lote.Text
                ' IdFPagoSAP stores TipoTarjetaMerchant, which only the card branches of this
                ' method set. Other methods store whatever value the field already held.
                NewRowCobro("IdFPagoSAP") = TipoTarjetaMerchant
                NewRowCobro("PorcISLR") = PorcISLR
                NewRowCobro("MontoISLR") = MontoISLR
                NewRowCobro("PorcITF") = PorcITF
                NewRowCobro("MontoItf") = MontoITF
                NewRowCobro("Tasa") = TasaUs
                ' MontoUSD stores the dollars after the Picardecimales step, while Monto stores
                ' MontoPagar in bolivars.
                NewRowCobro("MontoUSD") = CantidadDolares
                NewRowCobro("BancotransferenciaUSD") = BancoUs
                NewRowCobro("NTransaccionUSD") = NtransaccionUSD
                NewRowCobro("ComentarioUSD") = ComentarioUSD
                NewRowCobro("MontoCambio") = MontoCambio
                NewRowCobro("TasaUSD") = ConfigPOS.TasaCambio.TasaUsd
                NewRowCobro("TasaEUR") = ConfigPOS.TasaCambio.TasaEuro
                NewRowCobro("TasaCOP") = ConfigPOS.TasaCambio.TasaPesos
                NewRowCobro("IDpagoOM") = IDPagoOM
                ' TipoCobroIGTF holds the method that paid the IGTF, and FormadePagoIGTF the
                ' method name or the gateway label built above. Both are empty for ordinary
                ' payments without a gateway.
                NewRowCobro("TipoCobroIGTF") = TipoCuenta
                NewRowCobro("FormadePagoIGTF") = FormaPagoIGTF
                NewRowCobro("CuentaSAPIGTF") = TipoFPago
                ' CodFPagoIGTF is filled only for the IGTF payment. The five accounting columns
                ' that follow fall back to the PosicionIGTF row whenever the gateway lookups left
                ' them empty, for every kind of row.
                NewRowCobro("CodFPagoIGTF") = If(lblfp.Text = "IGTF", DatosFormaPago.Tables(0).Rows(PosicionIGTF).Item("CodFPago"), "")
                NewRowCobro("CodigoCuentaBancaria") = If(Not String.IsNullOrEmpty(CodigoCuentaBancaria), CodigoCuentaBancaria, DatosFormaPago.Tables(0).Rows(PosicionIGTF).Item("CodigoCuentaBancaria"))
                NewRowCobro("CodigoTarjeta") = If(Not String.IsNullOrEmpty(CodigoTarjeta), CodigoTarjeta, DatosFormaPago.Tables(0).Rows(PosicionIGTF).Item("CodigoTarjeta"))
                NewRowCobro("CodigoBancoFPago") = If(Not String.IsNullOrEmpty(CodigoBancoFPago), CodigoBancoFPago, DatosFormaPago.Tables(0).Rows(PosicionIGTF).Item("CodigoBanco"))
                NewRowCobro("CodigoCajaERP") = If(Not String.IsNullOrEmpty(CodigoCajaERP), CodigoCajaERP, DatosFormaPago.Tables(0).Rows(PosicionIGTF).Item("CodigoCajaERP"))
                NewRowCobro("FormaPagoERP") = If(Not String.IsNullOrEmpty(FormaPagoERP), FormaPagoERP, DatosFormaPago.Tables(0).Rows(PosicionIGTF).Item("FormaPagoERP"))
                NewRowCobro("CodCondicionDePago") = CodCondicionDePagoCashea
                NewRowCobro("RifTrasnferencia") = RifTrasnferencia
                NewRowCobro("TelefonoTrasnferencia") = TelefonoTrasnferencia
                ' The row is added to the "LINE" table without AcceptChanges, unlike the
                ' accumulate path.
                Cobros.Tables("LINE").Rows.Add(NewRowCobro)
                ' IDPagoOM is advanced only when a new OM cash row is appended, so an OM cash
                ' payment merged into an existing row keeps the current id.
                If Btn_EfectivoOM.Checked = True Then
                    IDPagoOM += 1
                End If
            End If

            Dim MontoActual As Decimal = 0
            Dim MontoActualUsd As Decimal = 0
            Frm_EfectivoOM.totalD = 0
            ' For cash-like methods, Pagado rises by at most the balance. When the payment exceeds
            ' the balance, Restan becomes negative by the excess. Example: Restan 100, Monto 150
            ' gives Pagado +100 and Restan -50, which the change step below replaces.
            If Btn_Efectivo.Checked = True Or Btn_TckAlimentacion.Checked Or Btn_OtrasRetenciones.Checked Or Btn_BeneficioCorp.Checked Then
                Dim MontoTotalRestante As Decimal = CDec(Txt_Restan.Text)
                Dim MontoTotalaPagar As Decimal = CDec(Txt_Monto.Text)
                Dim MontoAcumular As Decimal

                If CDec(Txt_Monto.Text) > CDec(Txt_Restan.Text) Then
                    MontoAcumular = CDec(Txt_Restan.Text)
                Else
                    MontoAcumular = CDec(Txt_Monto.Text)
                End If
                If Txt_Pagado.Text = 0 Then
                    Txt_Pagado.Text = FormatNumber(MontoAcumular + CDec(Txt_Pagado.Text), 2)
                    If CDec(Txt_Monto.Text) > CDec(Txt_Restan.Text) Then
                        Txt_Restan.Text = CDec(MontoTotalRestante) - CDec(MontoTotalaPagar)
                    Else
                        Txt_Restan.Text = CDec(Txt_aPagar.Text) - CDec(Txt_Pagado.Text)
                    End If
                Else

                    Txt_Pagado.Text = FormatNumber(MontoAcumular + CDec(Txt_Pagado.Text), 2)
                    If CDec(Txt_Monto.Text) > CDec(Txt_Restan.Text) Then
                        Txt_Restan.Text = CDec(MontoTotalRestante) - CDec(MontoTotalaPagar)
                    Else
                        Txt_Restan.Text = CDec(Txt_aPagar.Text) - CDec(Txt_Pagado.Text)
                    End If

                End If
            End If
            If Btn_EfectivoOM.Checked = True Then
                ' OM cash covering the whole invoice in dollars sets Pagado to aPagar and Restan
                ' to 0. Otherwise, once the OM form shows its total fully paid, Pagado jumps to
                ' Txt_TpagarIGTF, the total including IGTF.
                If CDec(RemCurSymbol(Frm_Main.Txt_TotalUSD.Text)) = CDec(Txt_Usd.Text) Then
                    Dim TotalOriginalEO As Decimal
                    TotalOriginalEO = CDec(Frm_EfectivoOM.txt_Pagado.Text)
                    Txt_Pagado.Text = FormatNumber(Txt_aPagar.Text, 2)
                    Txt_Restan.Text = FormatNumber(CDec(Txt_aPagar.Text) - CDec(Txt_Pagado.Text), 2)
                Else
                    If Frm_EfectivoOM.Btn_DolarM.Checked = True Then
                        If CDec(Frm_EfectivoOM.txt_aPagar.Text) = CDec(Frm_EfectivoOM.txt_Pagado.Text) Then
                            Txt_Pagado.Text = FormatNumber(CDec(Txt_TpagarIGTF.Text), 2)
                            Txt_Restan.Text = FormatNumber(CDec(Txt_TpagarIGTF.Text) - CDec(Txt_Pagado.Text), 2)
                            If CDec(Txt_Restan.Text) < 0.01 Then
                                Txt_Restan.Text = FormatNumber(0, 2)
                            End If
                        Else
                            ' A partial OM dollar payment adds dollars × TasaUsd to Pagado.
                            ' Example: 10 dollars at rate 40 on Pagado 200 gives 600, and Restan
                            ' is taken against Txt_TpagarIGTF.
                            Txt_Pagado.Text = FormatNumber((CantidadDolares * ConfigPOS.TasaCambio.TasaUsd) + CDec(Txt_Pagado.Text), 2)
                            Txt_Restan.Text = FormatNumber(CDec(Txt_TpagarIGTF.Text) - CDec(Txt_Pagado.Text), 2)
                            ' Any remainder below 0.01 is shown as 0.00, and that includes a
                            ' negative remainder from overpayment.
                            If CDec(Txt_Restan.Text) < 0.01 Then
                                Txt_Restan.Text = FormatNumber(0, 2)
                            End If
                        End If
                    ElseIf Frm_EfectivoOM.Btn_EuroM.Checked = True Then
                        If CDec(Frm_EfectivoOM.txt_aPagar.Text) = CDec(Frm_EfectivoOM.txt_Pagado.Text) Then
                            Txt_Pagado.Text = FormatNumber(CDec(Txt_TpagarIGTF.Text), 2)
                            Txt_Restan.Text = FormatNumber(CDec(Txt_TpagarIGTF.Text) - CDec(Txt_Pagado.Text), 2)
                            If CDec(Txt_Restan.Text) < 0.01 Then
                                Txt_Restan.Text = FormatNumber(0, 2)
                            End If
                        Else
                            Txt_Pagado.Text = FormatNumber((CantidadDolares * ConfigPOS.TasaCambio.TasaEuro) + CDec(Txt_Pagado.Text), 2)
                            Txt_Restan.Text = FormatNumber(CDec(Txt_TpagarIGTF.Text) - CDec(Txt_Pagado.Text), 2)
                            If CDec(Txt_Restan.Text) < 0.01 Then
                                Txt_Restan.Text = FormatNumber(0, 2)
                            End If
                        End If
                    ElseIf Frm_EfectivoOM.Btn_PesoM.Checked = True Then
                        If CDec(Frm_EfectivoOM.txt_aPagar.Text) = CDec(Frm_EfectivoOM.txt_Pagado.Text) Then
                            Txt_Pagado.Text = FormatNumber(CDec(Txt_TpagarIGTF.Text), 2)
                            Txt_Restan.Text = FormatNumber(CDec(Txt_TpagarIGTF.Text) - CDec(Txt_Pagado.Text), 2)
                            If CDec(Txt_Restan.Text) < 0.01 Then
                                Txt_Restan.Text = FormatNumber(0, 2)
                            End If
                        Else
                            Txt_Pagado.Text = FormatNumber((CantidadDolares * ConfigPOS.TasaCambio.TasaUsd / ConfigPOS.TasaCambio.TasaPesos) + CDec(Txt_Pagado.Text), 2)
                            Txt_Restan.Text = FormatNumber(CDec(Txt_TpagarIGTF.Text) - CDec(Txt_Pagado.Text), 2)
                            If CDec(Txt_Restan.Text) < 0.01 Then
                                Txt_Restan.Text = FormatNumber(0, 2)
                            End If
                        End If
                    End If
                End If


                ' A dollar field of zero absorbs whatever remains into Pagado and sets Restan to
                ' 0. This same rule closes the card and transfer paths below.
                If CDec(Txt_Usd.Text) = 0 Then
                    Txt_Pagado.Text = FormatNumber(CDec(Txt_Pagado.Text) + CDec(Txt_Restan.Text), 2)
                    Txt_Restan.Text = 0
                End If
            End If
            ' Quick-pay OM measures the remainder against aPagar, not against the total with IGTF
            ' as OM cash does. A dollar payment adds dollars × TasaUsd to Pagado.
            If Btn_PagoRapidoOM.Checked = True Then
                If CDec(RemCurSymbol(Frm_Main.Txt_TotalUSD.Text)) = CDec(Txt_Usd.Text) Then
                    Dim MontoTotalRestanteEO As Decimal
                    MontoTotalRestanteEO = CDec(Frm_PagoRapidoOM.Txt_Monto.Text)
                    Txt_Pagado.Text = FormatNumber(Txt_aPagar.Text, 2)
                    Txt_Restan.Text = FormatNumber(CDec(Txt_aPagar.Text) - CDec(Txt_Pagado.Text), 2)
                Else
                    If Frm_PagoRapidoOM.Btn_DolarM.Checked = True Then

                        Txt_Pagado.Text = FormatNumber((CantidadDolares * ConfigPOS.TasaCambio.TasaUsd) + CDec(Txt_Pagado.Text), 2)
                        Txt_Restan.Text = FormatNumber(CDec(Txt_aPagar.Text) - CDec(Txt_Pagado.Text), 2)
                        If CDec(Txt_Restan.Text) < 0.01 Then
                            Txt_Restan.Text = FormatNumber(0, 2)
                        End If

                    ElseIf Frm_PagoRapidoOM.Btn_EuroM.Checked = True Then
                        ' When the quick-pay amount equals the invoice total in euros, Pagado
                        ' rises by the typed bolivar amount, since ÷ TasaEuro × TasaEuro cancels
                        ' out. Otherwise it rises by MontoPagar.
                        If CDec(Frm_PagoRapidoOM.Txt_Monto.Text) = CDec(RemCurSymbol(Frm_Main.txt_total.Text)) / ConfigPOS.TasaCambio.TasaEuro Then

                            Txt_Pagado.Text = FormatNumber((Txt_Monto.Text / ConfigPOS.TasaCambio.TasaEuro * ConfigPOS.TasaCambio.TasaEuro) + CDec(Txt_Pagado.Text), 2)
                            Txt_Restan.Text = FormatNumber(CDec(Txt_aPagar.Text) - CDec(Txt_Pagado.Text), 2)
                            If CDec(Txt_Restan.Text) < 0.01 Then
                                Txt_Restan.Text = FormatNumber(0, 2)
                            End If
                        Else

                            Txt_Pagado.Text = FormatNumber(MontoPagar + CDec(Txt_Pagado.Text), 2)
                            Txt_Restan.Text = FormatNumber(CDec(Txt_aPagar.Text) - CDec(Txt_Pagado.Text), 2)
                            If CDec(Txt_Restan.Text) < 0.01 Then
                                Txt_Restan.Text = FormatNumber(0, 2)
                            End If
                        End If
                    ElseIf Frm_PagoRapidoOM.Btn_PesoM.Checked = True Then

                        ' For pesos, a quick-pay amount equal to Frm_Main.Txt_totalCOP adds the
                        ' typed bolivars. Any other amount adds MontoPagar, which was converted
                        ' through TasaUsd ÷ TasaPesos.
                        If CDec(Frm_PagoRapidoOM.Txt_Monto.Text) = CDec(Frm_Main.Txt_totalCOP.Text) Then

                            Txt_Pagado.Text = FormatNumber((Txt_Monto.Text / ConfigPOS.TasaCambio.TasaPesos * ConfigPOS.TasaCambio.TasaPesos) + CDec(Txt_Pagado.Text), 2)
                            Txt_Restan.Text = FormatNumber(CDec(Txt_aPagar.Text) - CDec(Txt_Pagado.Text), 2)
                            If CDec(Txt_Restan.Text) < 0.01 Then
                                Txt_Restan.Text = FormatNumber(0, 2)
                            End If
                        Else


                            Txt_Pagado.Text = FormatNumber(MontoPagar + CDec(Txt_Pagado.Text), 2)
                            Txt_Restan.Text = FormatNumber(CDec(Txt_aPagar.Text) - CDec(Txt_Pagado.Text), 2)

                            If CDec(Txt_Restan.Text) < 0.01 Then
                                Txt_Restan.Text = FormatNumber(0, 2)
                            End If
                        End If
                    End If
                End If
                If CDec(Txt_Usd.Text) = 0 Then
                    Txt_Pagado.Text = FormatNumber(CDec(Txt_Pagado.Text) + CDec(Txt_Restan.Text), 2)
                    Txt_Restan.Text = 0
                End If
            End If
            ' Cards, transfers, e-commerce, other methods, credit notes and BioPago raise Pagado
            ' by exactly the typed bolivar amount, not by the rounded dollars.
            If Btn_TarjetaDebito.Checked = True Or Btn_TarjetaCredito.Checked = True Or Btn_TarjAlimentacion.Checked = True Or Btn_Transferencia.Checked = True OrElse Btn_PagosEcommerce.Checked OrElse Btn_OtrasFormasPago.Checked Or Btn_PagoNotaCredito.Checked Or Btn_BioPago.Checked Then
                Txt_Pagado.Text = FormatNumber(CDec(Txt_Monto.Text) + CDec(Txt_Pagado.Text), 2)
                Txt_Restan.Text = FormatNumber((CDec(Txt_aPagar.Text) - CDec(Txt_Pagado.Text)), 2)
                If CDec(Txt_Restan.Text) < 0.01 Then
                    Txt_Restan.Text = FormatNumber(0, 2)
                End If
                If CDec(Txt_Usd.Text) = 0 Then
                    Txt_Pagado.Text = FormatNumber(CDec(Txt_Pagado.Text) + CDec(Txt_Restan.Text), 2)
                    Txt_Restan.Text = 0
                End If
            End If

            ' Merchant, MegaSoft and mobile payment raise Pagado by the dollars × TasaUsd. Because
            ' those dollars went through Picardecimales, Pagado can differ slightly from the typed
            ' bolivars.
            If Btn_Merchant.Checked = True Or Btn_PagoMovil.Checked = True Or Btn_MegaSoft.Checked = True Then
                Txt_Pagado.Text = FormatNumber((CantidadDolares * ConfigPOS.TasaCambio.TasaUsd) + CDec(Txt_Pagado.Text), 2)
                Txt_Restan.Text = FormatNumber(CDec(Txt_aPagar.Text) - CDec(Txt_Pagado.Text), 2)
                If CDec(Txt_Restan.Text) < 0.01 Then
                    Txt_Restan.Text = FormatNumber(0, 2)
                End If
                If CDec(Txt_Usd.Text) = 0 Then
                    Txt_Pagado.Text = FormatNumber(CDec(Txt_Pagado.Text) + CDec(Txt_Restan.Text), 2)
                    Txt_Restan.Text = 0
                End If
            End If

            ' Tarjeta OM on gateway "M" adds the dollars returned by CaluculosPagoIGTFMegasof.
            ' Gateway "S" and the no-gateway path add cantidaddolaresIGTF × rate, that is the
            ' rewritten Txt_Monto. Gateway "I" leaves Pagado unchanged.
            If Btn_TarjetaOM.Checked Then
                If Globales.ValidarPogoPorPasarelaDePago Then
                    Select Case Globales.ConfigCaja.TipoPasarelaPago.ToUpper
                        Case "M"
                            Txt_Pagado.Text = FormatNumber((CantidadDolares * ConfigPOS.TasaCambio.TasaUsd) + CDec(Txt_Pagado.Text), 2)
                            Txt_Restan.Text = FormatNumber(CDec(Txt_aPagar.Text) - CDec(Txt_Pagado.Text), 2)
                            If CDec(Txt_Restan.Text) < 0.01 Then
                                Txt_Restan.Text = FormatNumber(0, 2)
                            End If
                            If CDec(Txt_Usd.Text) = 0 Then
                                Txt_Pagado.Text = FormatNumber(CDec(Txt_Pagado.Text) + CDec(Txt_Restan.Text), 2)
                                Txt_Restan.Text = 0
                            End If
                        Case "S"
                            Txt_Pagado.Text = FormatNumber((cantidaddolaresIGTF * ConfigPOS.TasaCambio.TasaUsd) + CDec(Txt_Pagado.Text), 2)
                            Txt_Restan.Text = FormatNumber(CDec(Txt_aPagar.Text) - CDec(Txt_Pagado.Text), 2)
                        Case "I"

                    End Select
                Else
                    Txt_Pagado.Text = FormatNumber((cantidaddolaresIGTF * ConfigPOS.TasaCambio.TasaUsd) + CDec(Txt_Pagado.Text), 2)
                    Txt_Restan.Text = FormatNumber(CDec(Txt_aPagar.Text) - CDec(Txt_Pagado.Text), 2)
                End If
            End If

            ' The transferred dollars are read from the active transfer form. They are compared
            ' with MontoApagarUSD, which the previous call left at the end of this method as the
            ' suggested dollar amount.
            If Btn_TransferenciaOM.Checked Then
                Dim MontoTransferenciaOM As Decimal = 0
                If Globales.ValidarPogoPorPasarelaDePago Then
                    Select Case Globales.ConfigCaja.TipoPasarelaPago.ToUpper
                        Case "M"
                        Case "S"
                            MontoTransferenciaOM = CDec(Frm_ZelleSitef.Txt_monto.Text)
                        Case "I"
                            MontoTransferenciaOM = CDec(Frm_ZelleInstaPago.Txt_monto.Text)
                    End Select
                Else
                    MontoTransferenciaOM = CDec(Frm_TransferenciaOM.Txt_Montous.Text)
                End If
                ' Paying exactly the suggested dollars settles the whole balance: Restan ÷ TasaUs
                ' × TasaUsd equals Restan, because TasaUs was set to TasaUsd in the transfer
                ' branch.
                If MontoTransferenciaOM = MontoApagarUSD Then
                    Txt_Pagado.Text = FormatNumber((((CDec(Txt_Restan.Text) / TasaUs)) * ConfigPOS.TasaCambio.TasaUsd) + CDec(Txt_Pagado.Text), 2)
                    Txt_Restan.Text = CDec(Txt_aPagar.Text) - CDec(Txt_Pagado.Text)
                    Txt_Restan.Text = FormatNumber(Txt_Restan.Text, 2)
                Else
                    ' Any other transfer amount computes Restan from the old Pagado before Pagado
                    ' itself is increased by dollars × TasaUsd.
                    Txt_Restan.Text = CDec(Txt_aPagar.Text) - ((CantidadDolares * ConfigPOS.TasaCambio.TasaUsd) + CDec(Txt_Pagado.Text))
                    Txt_Pagado.Text = FormatNumber((CantidadDolares * ConfigPOS.TasaCambio.TasaUsd) + CDec(Txt_Pagado.Text), 2)
                    Txt_Restan.Text = FormatNumber(Txt_Restan.Text, 2)
                End If
                If CDec(Txt_Usd.Text) = 0 Then
                    Txt_Pagado.Text = FormatNumber(CDec(Txt_Pagado.Text) + CDec(Txt_Restan.Text), 2)
                    Txt_Restan.Text = 0
                End If
            End If


            ' Gift card, Cashea, wallet and points raise Pagado by the bolivar amount capped at
            ' the balance. They do not use the dollar figure.
            If Btn_GiftCard.Checked Or Btn_Cashea.Checked Or Btn_Wallet.Checked Or Btn_PuntosFidelidad.Checked Then
                Dim MontoGiftCard As Decimal
                If CDec(Txt_Monto.Text) > CDec(Txt_Restan.Text) Then
                    MontoGiftCard = CDec(Txt_Restan.Text)
                Else
                    MontoGiftCard = CDec(Txt_Monto.Text)
                End If
                Txt_Pagado.Text = FormatNumber(MontoGiftCard + CDec(Txt_Pagado.Text), 2)
                Txt_Restan.Text = FormatNumber(CDec(Txt_aPagar.Text) - CDec(Txt_Pagado.Text), 2)
            End If

            If Btn_Cupon.Checked = True Then
                Txt_Pagado.Text = FormatNumber((cantidaddolaresIGTF * ConfigPOS.TasaCambio.TasaUsd) + CDec(Txt_Pagado.Text), 2)
                Txt_Restan.Text = FormatNumber(CDec(Txt_aPagar.Text) - CDec(Txt_Pagado.Text), 2)
            End If

            ' ValorCambio is the sum of MontoCambio over all rows. It is taken only once Pagado
            ' reaches the total: the total with IGTF when IGTF is active for both company and
            ' register, aPagar otherwise. Field(Of Decimal) needs a non-null MontoCambio, which
            ' every row created here supplies.
            ValorCambio = 0
            If ConfigEmpresa.IGTF AndAlso ConfigCaja.IGTFCaja Then
                If Not CDec(Txt_Pagado.Text) < CDec(Txt_TpagarIGTF.Text) Then
                    ValorCambio = Cobros.Tables("LINE").AsEnumerable().Sum(Function(c) c.Field(Of Decimal)("MontoCambio"))
                End If
            ElseIf Not CDec(Txt_Pagado.Text) < CDec(Txt_aPagar.Text) Then
                ValorCambio = Cobros.Tables("LINE").AsEnumerable().Sum(Function(c) c.Field(Of Decimal)("MontoCambio"))
            End If
            Dim ValorIGTF As Decimal = 0

            ' ValorIGTF adds up the Monto of every row whose TipoCobro is "IGTF", compared in
            ' upper case. It is the IGTF already collected.
            If ConfigEmpresa.IGTF AndAlso ConfigCaja.IGTFCaja Then
                ValorIGTF = Cobros.Tables("LINE").AsEnumerable().Where(Function(c) UCase(c.Field(Of String)("TipoCobro")) = "IGTF").Sum(Function(c) c.Field(Of Decimal)("Monto"))
            End If

            ' Change above 0.009 switches the form into change mode: Restan shows the change,
            ' every input amount is zeroed, and Btn_vuelto is enabled and clicked. Sub-cent
            ' residues are ignored.
            If ValorCambio > 0.009D Then
                Txt_Restan.Text = FormatNumber(ValorCambio, 2)
                Txt_RestanMasIGTF.Text = FormatNumber(ValorCambio, 2)
                MontoRealVuelto = ValorCambio
                Label10.Text = "Cambio"

                Txt_Monto.Text = FormatNumber(0, 2)
                Txt_Usd.Text = FormatNumber(0, 2)
                Txt_MontoCOP.Text = FormatNumber(0.0, 2)
                ' MontoUsdOm takes the change amount rounded to 2 decimals from the Restan box
                ' that was just filled.
                MontoUsdOm = CDec(FormatNumber(Txt_Restan.Text, 2))
                Txt_MontoIGTF.Text = FormatNumber(0, 2)
                Txt_TMontoIGTF.Text = FormatNumber(0, 2)
                Txt_MontoIGTF_usd.Text = FormatNumber(0, 2)
                Txt_Usd1.Text = FormatNumber(0, 2)
                Txt_Monto1.Text = FormatNumber(0, 2)

                ' The label was set to "Cambio" just above, so this block always runs in change
                ' mode. It clears the vuelto fields and MontoPagar before Btn_vuelto.PerformClick
                ' starts the change handling.
                If Label10.Text = "Cambio" Then
                    Btn_vuelto.Enabled = True
                    ValorVueltoDolar = 0
                    VueltoDolar = 0
                    VueltoBsT = 0
                    MontoEuroT = 0
                    MontoPesosT = 0
                    MontoPagar = 0
                    Txt_Monto.Enabled = False
                    Btn_vuelto.PerformClick()
                End If
                Txt_RestanMasIGTF.Text = Txt_Restan.Text

            Else
                Dim MontoIGTF_usd As Decimal
                Dim MontoCOP As Decimal
                Dim MontoIGTF1_usd As Decimal

                ' Once the invoice itself is paid and IGTF is owed, the next suggested amount is
                ' TpagarIGTF minus Pagado. Example: TpagarIGTF 1030 with Pagado 1000 leaves 30; a
                ' residue of 0.09 or less is treated as settled.
                If ConfigEmpresa.IGTF AndAlso ConfigCaja.IGTFCaja Then
                    If CDec(Txt_Pagado.Text) >= CDec(Txt_aPagar.Text) And CDec(Txt_IGTF.Text) > 0 Then
                        Txt_Restan.Text = CDec(Txt_TpagarIGTF.Text) - CDec(Txt_Pagado.Text)
                        Dim resIGTFximagar = CDec(Txt_TpagarIGTF.Text) - CDec(Txt_Pagado.Text)
                        If CDec(Txt_Pagado.Text) >= CDec(Txt_TpagarIGTF.Text) Or resIGTFximagar <= 0.09 Then
                            ' FormatNumber with -1 digits uses the regional default number of
                            ' decimals for the zero shown.
                            Txt_Restan.Text = FormatNumber(0, -1)
                        End If

                        ' The IGTF still owed is Txt_IGTF minus what IGTF rows have already
                        ' collected. Example: 30 owed with 20 collected shows 10.
                        Txt_MontoIGTF.Text = FormatNumber(CDec(Txt_IGTF.Text) - ValorIGTF, 2)
                        If CDec(Txt_Pagado.Text) >= CDec(Txt_TpagarIGTF.Text) Or resIGTFximagar <= 0.09 Then
                            Txt_MontoIGTF.Text = FormatNumber(0, -1)
                        End If

                        If ValorIGTF > 0 Then
                            Txt_Monto.Text = CDec(Txt_Restan.Text)
                        Else
                            Txt_Monto.Text = CDec(Txt_Restan.Text)
                        End If
                        Txt_MontoIGTF_usd.Text = FormatNumber(CDec(Txt_MontoIGTF.Text) / ConfigPOS.TasaCambio.TasaUsd, 2)
                        Txt_Monto1.Text = CDec(Txt_Restan.Text)
                        If CDec(Txt_Pagado.Text) >= CDec(Txt_aPagar.Text) Then
                            ' Once aPagar is covered, TMontoIGTF is just the remaining amount.
                            ' Before that it is the remaining amount plus the IGTF still owed, and
                            ' it is the limit checked for dollar payments at the top.
                            Txt_TMontoIGTF.Text = CDec(Txt_Restan.Text)
                        Else
                            Txt_TMontoIGTF.Text = CDec(Txt_Restan.Text) + CDec(Txt_MontoIGTF.Text)
                        End If


                    Else
                        ' While the invoice itself is not yet paid, only the pending IGTF and the
                        ' next suggested amounts are refreshed. Restan is left as computed by the
                        ' method-specific step.
                        Txt_MontoIGTF.Text = FormatNumber(CDec(Txt_IGTF.Text) - ValorIGTF, 2)
                        If ValorIGTF > 0 Then
                            Txt_Monto.Text = CDec(Txt_Restan.Text)
                        Else
                            Txt_Monto.Text = CDec(Txt_Restan.Text)
                        End If
                        Txt_MontoIGTF_usd.Text = FormatNumber(CDec(Txt_MontoIGTF.Text) / ConfigPOS.TasaCambio.TasaUsd, 2)
                        Txt_Monto1.Text = CDec(Txt_Restan.Text)
                        If CDec(Txt_Pagado.Text) >= CDec(Txt_aPagar.Text) Then
                            Txt_TMontoIGTF.Text = CDec(Txt_Restan.Text)
                        Else
                            Txt_TMontoIGTF.Text = CDec(Txt_Restan.Text) + CDec(Txt_MontoIGTF.Text)
                        End If

                    End If
                Else
                    ' Without IGTF for both company and register, the next suggested amount is the
                    ' remaining balance, and TMontoIGTF mirrors it.
                    Txt_Monto.Text = FormatNumber(CDec(Txt_Restan.Text), 2)
                    Txt_MontoIGTF.Text = FormatNumber(CDec(Txt_IGTF.Text) - ValorIGTF, 2)
                    Txt_TMontoIGTF.Text = Txt_Restan.Text
                End If

                ' The totals with IGTF are refreshed in every case, so Txt_RestanMasIGTF is always
                ' TpagarIGTF minus Pagado.
                Txt_aPagarMasIGTF.Text = FormatNumber(CDec(Txt_TpagarIGTF.Text), 2)
                Txt_RestanMasIGTF.Text = FormatNumber(CDec(Txt_aPagarMasIGTF.Text) - CDec(Txt_Pagado.Text), 2)

                ' The suggested dollars are Monto ÷ TasaUsd, formatted and then passed through
                ' Picardecimales with 2 decimals.
                Txt_Usd.Text = FormatNumber(Txt_Monto.Text / ConfigPOS.TasaCambio.TasaUsd, 2)
                MontoIGTF_usd = Picardecimales(CDec(Txt_Usd.Text), 2)
                Txt_Usd.Text = MontoIGTF_usd
                ' The peso figure converts Monto to dollars with 4 decimals and multiplies by the
                ' COP rate shown on the form. Example: Monto 1000 at rate 40 is 25 dollars, and at
                ' a COP rate of 4000 that gives 100000.
                MontoCOP = Picardecimales((Txt_Monto.Text / ConfigPOS.TasaCambio.TasaUsd), 4) * CDec(RemCurSymbol(Txt_tasaCOP.Text))
                MontoCOP = Picardecimales(MontoCOP, 2)
                Txt_MontoCOP.Text = FormatNumber(MontoCOP, 2)

                ' Txt_Usd1 and Txt_Monto1 get the same conversion for the secondary amount fields.
                Txt_Usd1.Text = FormatNumber(Txt_Monto1.Text / ConfigPOS.TasaCambio.TasaUsd, 2)
                MontoIGTF1_usd = Picardecimales(CDec(Txt_Usd1.Text), 2)
                Txt_Usd1.Text = MontoIGTF1_usd
                ' A suggested amount that rounds to 0 dollars closes the sale: Pagado is set to
                ' TpagarIGTF and every remaining and IGTF field is set to 0.
                If CDec(Txt_Usd.Text) = 0 Then
                    Txt_Restan.Text = FormatNumber(0, 2)
                    Txt_Monto.Text = FormatNumber(CDec(Txt_Restan.Text), 2)

                    Txt_MontoIGTF.Text = FormatNumber(0, 2)
                    Txt_TMontoIGTF.Text = Txt_Restan.Text
                    Txt_Pagado.Text = FormatNumber(CDec(Txt_TpagarIGTF.Text), 2)
                    Txt_RestanMasIGTF.Text = FormatNumber(0, 2)

                End If

                Txt_Monto.Enabled = True

            End If
            Try

            Catch ex As Exception

            End Try


            ' The method and bank selection, the references, the Tarjeta OM button and the dollar
            ' box are reset, so the next payment starts from a clean selection.
            Lbl_FormaPago.Text = "-"
            Lbl_Banco.Text = "-"
            Txt_NroTransaccion.Text = ""
            Txt_Lote.Text = ""
            Txt_Monto.Enabled = True
            Btn_Efectivo.Focus()

            Btn_TarjetaOM.Checked = False
            Txt_Usd.Enabled = False

            ' The amount box is locked once Pagado reaches the full total. Example with IGTF
            ' active: aPagar 1000, IGTF 30 and Pagado 1030 disable it.
            If ConfigEmpresa.IGTF AndAlso ConfigCaja.IGTFCaja Then
                If CDec(Txt_Pagado.Text) >= CDec(Txt_aPagar.Text) + CDec(Txt_IGTF.Text) Then
                    Txt_Monto.Enabled = False
                Else
                    Txt_Monto.Enabled = True
                End If
            Else
                If CDec(Txt_Pagado.Text) >= CDec(Txt_aPagar.Text) Then
                    Txt_Monto.Enabled = False
                Else
                    Txt_Monto.Enabled = True
                End If
            End If

            ' These saved suggestions are what the next foreign-transfer payment compares against
            ' to decide whether it settles the whole balance.
            MontoApagarBS = CDec(Txt_Monto.Text)
            MontoApagarUSD = CDec(Txt_Usd.Text)
            ' Clearing the last selected method and the full-IGTF-payment flags here, and on
            ' Frm_EfectivoOM, keeps the next entry from inheriting them.
            UltFPago_Seleccionada = ""
            UltLbfp_Seleccionada = ""
            PagoTotalIGTFTransf = False

            Frm_EfectivoOM.PagoTotalIGTF = False
        Catch ex As Exception
            ' Any exception in the recording or total steps is shown to the cashier with its full
            ' text through the standard message dialog.
            FrmMensaje_SoloAceptar.Show(ex.ToString, "Información de sistema")
        End Try
    End Sub

End Class
