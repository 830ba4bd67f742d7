' Records one payment entered on the credit-sale payment form. It checks the selected payment
' method and amount, works out the local and foreign amounts for that method, and then either adds
' them to a matching row of the "LINE" table in Cobros or appends a new row. Afterwards it
' recomputes the paid, remaining, change and IGTF figures shown on the form and clears the entry
' controls for the next payment. Form-level fields such as TasaUs, MontoUs, BancoUs,
' ComentarioUSD, Posicion and PosicionIGTF are set by the branches and read when the row is built,
' so the branches must run before the row code. When the base amount is already covered and IGTF
' is still owed, the payment is relabelled and stored as an IGTF row. Its original method is kept
' in TipoCobroIGTF.
Imports KLK_ComponentesVisuales.Buttons

Partial Public Class Frm_PagoCred
    Inherits Form

    ''' <summary>
    ''' Each failed check shows a message, restores KeyPreview so the form's shortcut keys work
    ''' again, and returns before any row is written. Once the checks pass, the method works from
    ''' the selected button, Txt_Monto, Txt_Usd and Txt_Restan.
    ''' </summary>
    Private Sub AgregarIGTF()
        Dim CodBancoCobro As String = ""
        Dim TipoFpago As String = ""
        Dim PorcDebBancIGTF As Decimal = 0
        Dim MontoIGTF As Decimal = 0
        Dim PorcRetISLRIGTF As Decimal = 0
        Dim MontoRetISLRIGTF As Decimal = 0
        Dim MontoUsIGTF As Decimal = 0
        Dim MontoItem As Decimal = 0
        Dim MontoCambioItem As Decimal = 0
        Dim MontoOriginal As Decimal = 0
        Dim FormaPagoIGTF As String = ""
        Dim aliasFormadePago As String = ""
        Dim MontoUsd As Decimal = 0
        Dim MontoAusarIGTF As Decimal = 0

        ' These ERP and accounting codes start empty. The gateway helpers called below may fill
        ' them. When a code comes back non-empty it is used instead of the matching column of the
        ' DatosFormaPago row.
        Dim CodCtaSAPIGTF As String = ""
        Dim CodigoCuentaBancariaIGTF As String = ""
        Dim CodigoTarjetaIGTF As String = ""
        Dim CodigoBancoFPagoIGTF As String = ""
        Dim CodigoCajaIGTF As String = ""
        Dim FormaPagoERPIGTF As String = ""

        ' The shared foreign-currency fields are cleared so values from the previous payment
        ' cannot reach this row. Each payment branch sets the fields it needs. If no branch sets
        ' TasaUs, the row is written with a rate of 0 rather than the field's initial 1.
        TasaUs = 0
        MontoUs = 0
        BancoUs = ""
        ComentarioUSD = ""

        ' V holds every RJButton on the payment-method panel. All returns True when none is
        ' checked, and also when the panel has no such buttons, so either case stops here.
        Dim V = Panel_FormaPago.Controls.OfType(Of RJButton)()
        If V.All(Function(b) Not b.Checked) Then
            FrmMensaje_SoloAceptar.Show("Debe seleccionar una forma de pago", "Información del Sistema")
            Me.KeyPreview = True
            Return
        Else
            ' A dash in Lbl_FormaPago means no method has been resolved, even if a button is
            ' checked. The same dash is written back when the entry is reset at the end.
            If Lbl_FormaPago.Text = "-" Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar una forma de pago", "Información del Sistema")
                Me.KeyPreview = True
                Return
            Else

                If CDec(Txt_Pagado.Text) >= CDec(Txt_aPagar.Text) And CDec(Txt_IGTF.Text) > 0 Then
                    FormaPagoIGTF = Lbl_FormaPago.Text
                    aliasFormadePago = lblfp.Text

                    If Not ValidarIGTF(aliasFormadePago, FormaPagoIGTF) Then
                        Me.KeyPreview = True
                        Return
                    End If
                End If

                ' Every CDec of Txt_Monto below depends on this check; non-numeric text would
                ' throw there. On failure the box is refilled with the remaining amount formatted
                ' to two decimals.
                If IsNumeric(Txt_Monto.Text) = False Then
                    FrmMensaje_SoloAceptar.Show("Debe colocar un monto válido", "Información del Sistema")
                    Txt_Monto.Text = FormatNumber(Txt_Restan.Text, 2)
                    Txt_Monto.Focus()
                    Me.KeyPreview = True
                    Exit Sub
                End If

                If Not Btn_Efectivo.Checked And Not Btn_EfectivoOM.Checked And Not Btn_PagoRapidoOM.Checked And Not Btn_TransferenciaOM.Checked And
                   Not (Btn_TarjetaOM.Checked And Not ValidarPogoPorPasarelaDePago) And Not Btn_Transferencia.Checked And Not Btn_PagoMovil.Checked And
                   Not Btn_MegaSoft.Checked And Not (Btn_BioPago.Checked And Not ValidarPogoPorPasarelaDePago) Then

                    ' With MerchantGeneraIGTF set, an amount above the remainder is accepted here.
                    ' For example, Restan 100 and Monto 103 pass only when the flag is on.
                    If Not MerchantGeneraIGTF Then

                        If CDec(Txt_Monto.Text) > CDec(Txt_Restan.Text) Then
                            FrmMensaje_SoloAceptar.Show("El monto del pago a aplicar es mayor al monto de la factura", "Información del Sistema")
                            Txt_Monto.Focus()
                            Txt_Monto.SelectAll()
                            Me.KeyPreview = True
                            Exit Sub
                        End If
                    End If
                End If

                ' For card OM without a gateway, Cashea and coupons, the USD figure decides the
                ' amount. If Txt_Usd equals the USD total on Frm_CobroFactura, the local amount is
                ' taken as typed. Otherwise Txt_Usd times the dollar rate replaces Txt_Monto, so
                ' 10 USD at 36.5 gives 365.
                If (Btn_TarjetaOM.Checked And Not ValidarPogoPorPasarelaDePago) Or Btn_Cashea.Checked Or Btn_Cupon.Checked Then
                    Dim montoUsdIngresado As Decimal = 0
                    If CDec(RemCurSymbol(Frm_CobroFactura.Txt_aCobrarUsd.Text)) = CDec(Txt_Usd.Text) Then
                        montoUsdIngresado = CDec(Txt_Monto.Text)
                    Else
                        montoUsdIngresado = CDec(Txt_Usd.Text) * ConfigPOS.TasaCambio.TasaUsd
                        Txt_Monto.Text = montoUsdIngresado
                    End If
                    ' With IGTF on for the till and a positive IGTF base, the amount may go above
                    ' Restan up to Txt_TMontoIGTF, the remainder plus pending IGTF. For example,
                    ' with Restan 100 and TMontoIGTF 103, 102 passes and 104 is rejected.
                    ' Otherwise the limit is Restan itself.
                    If ConfigCaja.IGTFCaja And montoUsdIngresado > CDec(Txt_Restan.Text) And CDec(Txt_baseIGTF.Text) > 0 Then
                        If montoUsdIngresado > CDec(Txt_TMontoIGTF.Text) Then

                            FrmMensaje_SoloAceptar.Show("El monto del pago a aplicar es mayor al monto de la factura", "Información del Sistema")
                            Txt_Usd.Focus()
                            Txt_Usd.SelectAll()
                            Me.KeyPreview = True
                            Exit Sub
                        End If
                    Else
                        If montoUsdIngresado > CDec(Txt_Restan.Text) Then

                            FrmMensaje_SoloAceptar.Show("El monto del pago a aplicar es mayor al monto de la factura", "Información del Sistema")
                            Txt_Usd.Focus()
                            Txt_Usd.SelectAll()
                            Me.KeyPreview = True
                            Exit Sub
                        End If
                    End If
                End If

                ' And binds tighter than Or here, so only the BioPago and card OM terms carry
                ' extra conditions. Debit, credit and food cards always need a lot and a
                ' transaction number. BioPago needs them when no gateway is used or the gateway
                ' type is not "M". Card OM needs them when no gateway is used.
                If Btn_TarjetaDebito.Checked Or
                Btn_TarjetaCredito.Checked Or
                Btn_TarjAlimentacion.Checked Or
                Btn_BioPago.Checked And (Not ValidarPogoPorPasarelaDePago OrElse ConfigCaja.TipoPasarelaPago.ToUpper() <> "M") Or
                Btn_TarjetaOM.Checked And Not ValidarPogoPorPasarelaDePago Then

                    ' A bank may be left unselected only for debit, credit or BioPago, and only
                    ' when NoRequerirBancoTarjeta is on. Food cards and card OM need a bank
                    ' whatever that setting is.
                    If Not (Btn_TarjetaDebito.Checked OrElse Btn_TarjetaCredito.Checked OrElse Btn_BioPago.Checked) OrElse Not ConfigPOS.NoRequerirBancoTarjeta Then
                        If Lbl_Banco.Text = "-" Then
                            FrmMensaje_SoloAceptar.Show("Debe seleccionar un banco", "Información del Sistema")
                            Me.KeyPreview = True
                            Exit Sub
                        End If
                    End If

                    ' Trim makes a value made only of spaces count as empty. The same applies to
                    ' the transaction number below.
                    If Txt_Lote.Text.Trim = "" Then
                        FrmMensaje_SoloAceptar.Show("Debe colocar un número de lote", "Información del Sistema")
                        Txt_Lote.Focus()
                        Me.KeyPreview = True
                        Exit Sub
                    End If
                    If Txt_NroTransaccion.Text.Trim = "" Then
                        FrmMensaje_SoloAceptar.Show("Debe colocar un número de transacción", "Información del Sistema")
                        Txt_NroTransaccion.Focus()
                        Me.KeyPreview = True
                        Exit Sub
                    End If
                End If

                ' Again And binds first. Bank transfers always need a bank and a transaction
                ' number, while mobile pay and BioPago need them only when no gateway is used.
                ' BioPago without a gateway therefore passes through both this block and the one
                ' above.
                If Btn_Transferencia.Checked Or
                Btn_PagoMovil.Checked And Not ValidarPogoPorPasarelaDePago Or
                Btn_BioPago.Checked And Not ValidarPogoPorPasarelaDePago Then
                    If Lbl_Banco.Text = "-" Then
                        FrmMensaje_SoloAceptar.Show("Debe seleccionar un banco", "Información del Sistema")
                        Me.KeyPreview = True
                        Exit Sub
                    End If
                    If Txt_NroTransaccion.Text.Trim = "" Then
                        FrmMensaje_SoloAceptar.Show("Debe colocar un número de transacción", "Información del Sistema")
                        Txt_NroTransaccion.Focus()
                        Me.KeyPreview = True
                        Exit Sub
                    End If

                    ' When length validation is on, a transaction number shorter than LongNroTranf
                    ' is refused after trimming. For example, with LongNroTranf 6, "12345" is
                    ' rejected.
                    If ConfigPOS.ValidarLongNroTranf Then
                        If Txt_NroTransaccion.Text.Trim.Length < ConfigPOS.LongNroTranf Then
                            FrmMensaje_SoloAceptar.Show($"El número de transacción debe contener minimo {ConfigPOS.LongNroTranf} digitos", "Información del Sistema")
                            Me.KeyPreview = True
                            Txt_NroTransaccion.Focus()
                            Exit Sub
                        End If
                    End If
                End If

                ' The relabel happens only after the checks above, so they tested the real method.
                ' From here TipoFpago, and the row's TipoCobro, become "IGTF", while
                ' aliasFormadePago keeps the real method.
                If CDec(Txt_Pagado.Text) >= CDec(Txt_aPagar.Text) And CDec(Txt_IGTF.Text) > 0 Then
                    Lbl_FormaPago.Text = "IGTF"
                    lblfp.Text = "IGTF"
                End If

                ' A disabled bank button also gives an empty bank code, even if a bank name is
                ' shown. Otherwise the code comes from the first DatosBancos row whose NombreBanco
                ' matches the label exactly. If no row matches, the code stays empty.
                If Lbl_Banco.Text = "-" Or Not Btn_Banco.Enabled Then
                    CodBancoCobro = ""
                Else

                    For row = 0 To DatosBancos.Tables(0).Rows.Count - 1

                        If Lbl_Banco.Text = DatosBancos.Tables(0).Rows(row)("NombreBanco") Then
                            CodBancoCobro = DatosBancos.Tables(0).Rows(row)("CodigoBanco")
                            Exit For
                        End If

                    Next

                End If
                ' With no tables in DatosFormaPago the till has no payment methods configured, and
                ' the Else branch near the end of this block stops the payment.
                If DatosFormaPago.Tables.Count > 0 Then

                    ' Read without the double negative, this holds when any of the listed buttons
                    ' is checked, or when the payment is IGTF. Those methods find their
                    ' DatosFormaPago row by TipoFPago, adding the currency for foreign cash and
                    ' quick pay. Every other method matches on Descripcion as well, and only that
                    ' path reads the bank-debit and ISLR percentages.
                    If Not (Btn_Efectivo.Checked = False And Btn_PagoNotaCredito.Checked = False And Btn_EfectivoOM.Checked = False And Btn_PagoRapidoOM.Checked = False And Btn_GiftCard.Checked = False And Btn_Cashea.Checked = False And Btn_BioPago.Checked = False And Btn_OtrasRetenciones.Checked = False And Btn_Wallet.Checked = False And Btn_BeneficioCorp.Checked = False And Btn_PuntosFidelidad.Checked = False And Btn_Cupon.Checked = False) Or lblfp.Text = "IGTF" Then
                        TipoFpago = lblfp.Text
                        Lbl_FormaPago.Text = lblfp.Text

                        ' Foreign cash and quick pay have one configured row per currency. The
                        ' currency comes from the button selected on the companion form and is USD
                        ' when none is selected.
                        If Btn_EfectivoOM.Checked = True Or Btn_PagoRapidoOM.Checked = True Then
                            Dim Moneda As String = ""
                            If Btn_EfectivoOM.Checked = True Then
                                If Frm_EfectivoOM.Btn_DolarM.Checked = True Then
                                    Moneda = "USD"
                                ElseIf Frm_EfectivoOM.Btn_EuroM.Checked = True Then

                                    Moneda = "EUR"

                                ElseIf Frm_EfectivoOM.Btn_PesoM.Checked = True Then
                                    Moneda = "COP"
                                Else
                                    Moneda = "USD"
                                End If
                            ElseIf Btn_PagoRapidoOM.Checked = True Then
                                If Frm_PagoRapidoOM.Btn_DolarM.Checked = True Then
                                    Moneda = "USD"
                                ElseIf Frm_PagoRapidoOM.Btn_EuroM.Checked = True Then

                                    Moneda = "EUR"

                                ElseIf Frm_PagoRapidoOM.Btn_PesoM.Checked = True Then
                                    Moneda = "COP"
                                Else
                                    Moneda = "USD"
                                End If
                            End If


                            ' The first matching row wins. Posicion is not reset before the loop,
                            ' so when nothing matches it keeps the value it had from an earlier
                            ' call.
                            For row = 0 To DatosFormaPago.Tables(0).Rows.Count - 1

                                If DatosFormaPago.Tables(0).Rows(row)("TipoFPago").ToString.ToUpper = UCase(TipoFpago) And DatosFormaPago.Tables(0).Rows(row)("Moneda").ToString.ToUpper = UCase(Moneda) Then
                                    Posicion = row
                                    Exit For
                                End If
                            Next
                        Else

                            For row = 0 To DatosFormaPago.Tables(0).Rows.Count - 1

                                If DatosFormaPago.Tables(0).Rows(row)("TipoFPago").ToString.ToUpper = UCase(TipoFpago) Then
                                    Posicion = row
                                    Exit For
                                End If
                            Next
                        End If

                    Else

                        For row = 0 To DatosFormaPago.Tables(0).Rows.Count - 1

                            If Lbl_FormaPago.Text.ToUpper = DatosFormaPago.Tables(0).Rows(row)("Descripcion").ToString.ToUpper And DatosFormaPago.Tables(0).Rows(row)("TipoFPago").ToString.ToUpper = lblfp.Text.ToUpper Then
                                TipoFpago = DatosFormaPago.Tables(0).Rows(row)("TipoFPago")
                                PorcDebBancIGTF = DatosFormaPago.Tables(0).Rows(row)("PorcDebBanc")
                                PorcRetISLRIGTF = DatosFormaPago.Tables(0).Rows(row)("PorcRetISLR")
                                Posicion = row
                                Exit For
                            End If

                        Next

                    End If

                    ' TipoFpago can only still be empty when the Descripcion search above found no
                    ' row. For debit or credit without a gateway, that means no card terminal was
                    ' chosen. The checked card button is clicked again before the method returns.
                    If TipoFpago = "" Then
                        If (Btn_TarjetaDebito.Checked Or Btn_TarjetaCredito.Checked) And Not ValidarPogoPorPasarelaDePago Then
                            FrmMensaje_SoloAceptar.Show("Debe seleccionar un punto de venta", "Información de sistema")

                            If Btn_TarjetaDebito.Checked Then Btn_TarjetaDebito.PerformClick()
                            If Btn_TarjetaCredito.Checked Then Btn_TarjetaCredito.PerformClick()

                            Me.KeyPreview = True
                            Exit Sub
                        End If
                    End If

                Else
                    FrmMensaje_SoloAceptar.Show("La caja no tiene metodos de pago asignado", "Información de sistema")
                    Me.KeyPreview = True
                    Exit Sub
                End If

                ' Without the ManejaSaldoAfavor module, a credit note may be used only once per
                ' sale. Its number, held in Txt_Lote, is compared with the TarjetaCredito column
                ' of existing credit-note rows and with the notes already in
                ' ListNotaCredFormaPago.
                If Btn_PagoNotaCredito.Checked Then
                    If ConfigPOS.Modulos.ManejaSaldoAfavor = False Then
                        If Cobros.Tables("LINE").AsEnumerable().
                        Where(Function(x) x.Field(Of String)("TipoCobro") = "Pago Nota de crédito" And x.Field(Of String)("TarjetaCredito") = Txt_Lote.Text).Count > 0 Then

                            FrmMensaje_SoloAceptar.Show("La nota de crédito seleccionada ya fue agregada como forma de pago", "Información del Sistema")
                            Me.KeyPreview = True
                            Exit Sub
                        ElseIf ListNotaCredFormaPago.Any(Function(x) x.Item1 = Txt_Lote.Text) Then
                            FrmMensaje_SoloAceptar.Show("La nota de crédito seleccionada ya fue agregada como forma de pago", "Información del Sistema")
                            Me.KeyPreview = True
                            Exit Sub
                        End If
                    End If
                End If

                ' Both charges are percentages of the local amount. For example, 365 at 2 percent
                ' gives 7.30. They stay 0 unless the Descripcion lookup supplied a rate.
                If PorcDebBancIGTF > 0 Then MontoIGTF = (CDec(Txt_Monto.Text) * PorcDebBancIGTF) / 100
                If PorcRetISLRIGTF > 0 Then MontoRetISLRIGTF = (CDec(Txt_Monto.Text) * PorcRetISLRIGTF) / 100
                ' With the negations removed, this covers cash, food tickets, other retentions and
                ' corporate benefit. When the amount exceeds the remainder, only the remainder is
                ' recorded and the excess becomes change. For example, Restan 100 and Monto 120
                ' record 100 with MontoCambioItem 20.
                If Not (Not Btn_Efectivo.Checked And Not Btn_TckAlimentacion.Checked And Not Btn_OtrasRetenciones.Checked) Or Btn_BeneficioCorp.Checked Then
                    If CDec(Txt_Monto.Text) > CDec(Txt_Restan.Text) Then
                        MontoUsIGTF = CDbl(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                        MontoUs = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                        MontoCambioItem = (CDec(Txt_Restan.Text) - CDec(Txt_Monto.Text)) * (-1)
                    Else
                        MontoUsIGTF = CDbl(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                        MontoUs = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                        MontoCambioItem = 0
                    End If
                    MontoUsIGTF = Picardecimales(MontoUsIGTF, 2)
                    MontoAusarIGTF = MontoUs * ConfigPOS.TasaCambio.TasaUsd
                    MontoUs = MontoUsIGTF
                    TasaUs = ConfigPOS.TasaCambio.TasaUsd
                End If

                ' Foreign cash takes its delivered amount from DiferenciaPagoIGTF_OM, not from
                ' Txt_Monto. For dollars, DiferenciaxPagar is the delivered USD minus the USD
                ' still owed. Above 0.001 the row records only what is owed, and the excess
                ' becomes local-currency change. For example, at 36.5 with Restan 365 (10 USD) and
                ' 12 USD delivered, the row records 10 and ValorVueltoDolar is 73.
                If Btn_EfectivoOM.Checked = True Then
                    If Frm_EfectivoOM.Btn_DolarM.Checked = True Then
                        TasaUs = ConfigPOS.TasaCambio.TasaUsd
                        MontoUs = DiferenciaPagoIGTF_OM
                        MontoUsIGTF = DiferenciaPagoIGTF_OM
                        Dim DiferenciaxPagar As Decimal = MontoUs - (CDec(Txt_Restan.Text) / TasaUs)
                        If DiferenciaxPagar > 0.001 Then
                            MontoUsIGTF = MontoUs - DiferenciaxPagar
                            ValorVueltoDolar = DiferenciaxPagar * TasaUs
                        ElseIf DiferenciaxPagar < 0 Then

                            ' A shortfall under one US cent is absorbed by raising the amount to
                            ' the full remainder. For example, Restan 365.2 at 36.5 is 10.00548
                            ' USD. With 10 delivered, the recorded amount becomes 10.00548 and no
                            ' change is due.
                            If (DiferenciaxPagar * -1) < 0.01D Then
                                MontoUs = MontoUs + (DiferenciaxPagar * -1)
                                MontoUsIGTF = MontoUs
                                ValorVueltoDolar = 0
                            Else
                                MontoUsIGTF = MontoUs
                                ValorVueltoDolar = 0
                            End If
                        Else
                            MontoUsIGTF = MontoUs
                            ValorVueltoDolar = 0
                        End If
                        ' FormatNumber with -1 uses the regional default number of decimals. The
                        ' text is then converted back to a Decimal for the local amount.
                        MontoAusarIGTF = FormatNumber(MontoUsIGTF * ConfigPOS.TasaCambio.TasaUsd, -1)
                    ElseIf Frm_EfectivoOM.Btn_EuroM.Checked = True Then
                        TasaUs = ConfigPOS.TasaCambio.TasaEuro
                        MontoUs = DiferenciaPagoIGTF_OM
                        If CDec(Frm_EfectivoOM.txt_Restan.Text) = 0 Then
                            MontoUsIGTF = DiferenciaPagoIGTF_OM
                            MontoAusarIGTF = MontoUsIGTF * ConfigPOS.TasaCambio.TasaEuro
                        Else
                            MontoUsIGTF = MontoUs
                            MontoAusarIGTF = MontoUsIGTF * ConfigPOS.TasaCambio.TasaEuro
                        End If


                    ElseIf Frm_EfectivoOM.Btn_PesoM.Checked = True Then
                        ' Peso cash is converted to local currency as the amount times the dollar
                        ' rate divided by the peso rate. For example, 40000 at a dollar rate of
                        ' 36.5 and a peso rate of 4000 gives 365.
                        TasaUs = ConfigPOS.TasaCambio.TasaPesos
                        MontoUs = DiferenciaPagoIGTF_OM

                        If CDec(Frm_EfectivoOM.txt_Restan.Text) = 0 Then
                            MontoUsIGTF = DiferenciaPagoIGTF_OM
                            MontoAusarIGTF = MontoUsIGTF * ConfigPOS.TasaCambio.TasaUsd / ConfigPOS.TasaCambio.TasaPesos
                        Else


                            MontoUsIGTF = MontoUs
                            MontoAusarIGTF = MontoUsIGTF * ConfigPOS.TasaCambio.TasaUsd / ConfigPOS.TasaCambio.TasaPesos
                        End If
                    End If

                    NtransaccionUSD = ""
                    BancoUs = "Pago Efectivo"
                    ComentarioUSD = Frm_EfectivoOM.ComboBox1.Text
                    BancoUs = " "
                    NtransaccionUSD = " "
                    MontoCambioItem = 0
                ElseIf Btn_PagoRapidoOM.Checked = True Then

                    ' Quick pay converts Txt_Monto into the chosen currency and uses the same
                    ' 0.001 change threshold and one-cent absorption as foreign cash. The change
                    ' amount is stored on the row, and ComentarioUSD names the currency.
                    If Frm_PagoRapidoOM.Btn_DolarM.Checked = True Then
                        TasaUs = ConfigPOS.TasaCambio.TasaUsd

                        MontoUs = CDec(Txt_Monto.Text) / TasaUs
                        Dim DiferenciaxPagar As Decimal = MontoUs - (CDec(Txt_Restan.Text) / TasaUs)

                        If DiferenciaxPagar > 0.001 Then
                            MontoUsIGTF = MontoUs - DiferenciaxPagar
                            ValorVueltoDolar = DiferenciaxPagar * TasaUs
                        ElseIf DiferenciaxPagar < 0 Then

                            If (DiferenciaxPagar * -1) < 0.01D Then
                                MontoUs = MontoUs + (DiferenciaxPagar * -1)
                                MontoUsIGTF = MontoUs

                                ValorVueltoDolar = 0
                            Else

                                MontoUsIGTF = MontoUs
                                ValorVueltoDolar = 0
                            End If
                        Else
                            MontoUsIGTF = MontoUs
                            ValorVueltoDolar = 0
                        End If

                        MontoAusarIGTF = MontoUsIGTF * ConfigPOS.TasaCambio.TasaUsd
                        ComentarioUSD = "DOLARES"
                    ElseIf Frm_PagoRapidoOM.Btn_EuroM.Checked = True Then
                        TasaUs = ConfigPOS.TasaCambio.TasaEuro
                        MontoUs = CDec(Txt_Monto.Text) / TasaUs
                        Dim DiferenciaxPagar As Decimal = MontoUs - (CDec(Txt_Restan.Text) / TasaUs)
                        If DiferenciaxPagar > 0.001 Then
                            MontoUsIGTF = MontoUs - DiferenciaxPagar
                            ValorVueltoDolar = DiferenciaxPagar * TasaUs
                        ElseIf DiferenciaxPagar < 0 Then

                            If (DiferenciaxPagar * -1) < 0.01D Then
                                MontoUs = MontoUs + (DiferenciaxPagar * -1)
                                MontoUsIGTF = MontoUs
                                ValorVueltoDolar = 0
                            Else

                                MontoUsIGTF = MontoUs
                                ValorVueltoDolar = 0
                            End If
                        Else
                            MontoUsIGTF = MontoUs
                            ValorVueltoDolar = 0
                        End If

                        MontoAusarIGTF = MontoUsIGTF * ConfigPOS.TasaCambio.TasaEuro
                        ComentarioUSD = "EUROS"

                    ElseIf Frm_PagoRapidoOM.Btn_PesoM.Checked = True Then

                        TasaUs = ConfigPOS.TasaCambio.TasaPesos

                        MontoUs = (CDec(Txt_Monto.Text) * TasaUs) / ConfigPOS.TasaCambio.TasaUsd
                        Dim DiferenciaxPagar As Decimal = MontoUs - ((CDec(Txt_Restan.Text) * TasaUs) / ConfigPOS.TasaCambio.TasaUsd)
                        If DiferenciaxPagar > 0 Then

                            MontoUsIGTF = MontoUs - DiferenciaxPagar
                            ValorVueltoDolar = (DiferenciaxPagar * ConfigPOS.TasaCambio.TasaUsd) / TasaUs
                        ElseIf DiferenciaxPagar < 0 Then

                            If (DiferenciaxPagar * -1) < 0.01D Then
                                MontoUs = MontoUs + (DiferenciaxPagar * -1)
                                MontoUsIGTF = MontoUs
                                ValorVueltoDolar = 0
                            Else

                                MontoUsIGTF = MontoUs
                                ValorVueltoDolar = 0
                            End If

                        Else
                            MontoUsIGTF = MontoUs
                            ValorVueltoDolar = 0
                        End If

                        MontoAusarIGTF = MontoUsIGTF * ConfigPOS.TasaCambio.TasaUsd / ConfigPOS.TasaCambio.TasaPesos
                        ComentarioUSD = "PESOS"
                    End If

                    NtransaccionUSD = ""
                    BancoUs = "Pago Efectivo"
                    BancoUs = " "
                    NtransaccionUSD = " "


                    ' Unlike foreign cash, quick pay puts its computed change on the row, so the
                    ' change totals near the end include it.
                    MontoCambioItem = ValorVueltoDolar
                ElseIf Btn_PagoNotaCredito.Checked Then
                    Dim montoUsdTmp As Decimal
                    Dim montoBsTmp As Decimal

                    ' Both branches are identical. The local amount is divided by the dollar rate
                    ' rounded to two decimals, then multiplied back, so montoBsTmp holds USD and
                    ' montoUsdTmp holds local currency. For example, 365 at 36.5 gives 10 and 365.
                    ' MontoUs keeps the 0 set at the start.
                    If ConfigPOS.Modulos.ManejaSaldoAfavor Then
                        montoBsTmp = CDbl(FormatNumber(Txt_Monto.Text, 2)) / CDbl(FormatNumber(ConfigPOS.TasaCambio.TasaUsd, 2))
                        montoUsdTmp = CDbl(montoBsTmp) * CDbl(FormatNumber(ConfigPOS.TasaCambio.TasaUsd, 2))

                        MontoUsIGTF = montoUsdTmp / ConfigPOS.TasaCambio.TasaUsd
                        MontoAusarIGTF = montoBsTmp * ConfigPOS.TasaCambio.TasaUsd
                        TasaUs = ConfigPOS.TasaCambio.TasaUsd
                    Else
                        montoBsTmp = CDbl(FormatNumber(Txt_Monto.Text, 2)) / CDbl(FormatNumber(ConfigPOS.TasaCambio.TasaUsd, 2))
                        montoUsdTmp = CDbl(montoBsTmp) * CDbl(FormatNumber(ConfigPOS.TasaCambio.TasaUsd, 2))

                        MontoUsIGTF = montoUsdTmp / ConfigPOS.TasaCambio.TasaUsd
                        MontoAusarIGTF = montoBsTmp * ConfigPOS.TasaCambio.TasaUsd
                        TasaUs = ConfigPOS.TasaCambio.TasaUsd
                    End If

                ElseIf Btn_TarjetaDebito.Checked Or
                Btn_TarjetaCredito.Checked Or
                Btn_TarjAlimentacion.Checked Then
                    ' Card amounts use the same split as cash: the USD column is cut to two
                    ' decimals, while the local amount is rebuilt from the uncut USD and equals
                    ' Txt_Monto.
                    TasaUs = ConfigPOS.TasaCambio.TasaUsd
                    MontoUs = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                    MontoUsIGTF = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                    MontoUsIGTF = Picardecimales(MontoUsIGTF, 2)
                    MontoAusarIGTF = MontoUs * ConfigPOS.TasaCambio.TasaUsd
                    MontoCambioItem = 0


                    ' Gateways "S" and "I" read the card type and acquiring bank from their own
                    ' forms. They build a bank code prefixed "TNAC-" and let the accounting helper
                    ' fill the ERP codes. The IGTF method text is DÉBITO for type "D" and CRÉDITO
                    ' otherwise, followed by the bank name. Gateway "M" adds nothing here.
                    If ValidarPogoPorPasarelaDePago Then

                        Select Case ConfigCaja.TipoPasarelaPago.ToUpper()
                            Case "M"
                            ' Código para la pasarela de pago "M"
                            Case "S"
                                TipoTarjetaMerchant = Frm_TarjetaSitef.TipoTarjetaMerchant
                                Dim CodBanco = $"TNAC-{Frm_TarjetaSitef.BancoAdquiriente}"
                                Dim NombreBanco = Frm_TarjetaSitef.BancoAdquiriente
                                Dim formaPagoTarjeta As String = ""

                                If TipoTarjetaMerchant = "D" Then
                                    formaPagoTarjeta = Btn_TarjetaDebito.Text
                                Else
                                    formaPagoTarjeta = Btn_TarjetaCredito.Text
                                End If
                                ObtenerInfoCuentaContableSitef(CodBanco, NombreBanco, MontoAusarIGTF, PorcDebBancIGTF, MontoIGTF, PorcRetISLRIGTF, MontoRetISLRIGTF, CodBancoCobro,
                                                   CodCtaSAPIGTF, CodigoCuentaBancariaIGTF, CodigoTarjetaIGTF, CodigoBancoFPagoIGTF, CodigoCajaIGTF, FormaPagoERPIGTF)
                                If TipoTarjetaMerchant = "D" Then
                                    FormaPagoIGTF = $"DÉBITO {Lbl_Banco.Text.ToUpper}"
                                Else
                                    FormaPagoIGTF = $"CRÉDITO {Lbl_Banco.Text.ToUpper}"

                                End If

                            Case "I"
                                TipoTarjetaMerchant = Frm_TarjetaInstaPago.TipoTarjetaMerchant
                                Dim CodBanco = $"TNAC-{Frm_TarjetaInstaPago.BancoAdquiriente}"
                                Dim NombreBanco = Frm_TarjetaInstaPago.BancoAdquiriente
                                Dim formaPagoTarjeta As String = ""

                                If TipoTarjetaMerchant = "D" Then
                                    formaPagoTarjeta = Btn_TarjetaDebito.Text
                                Else
                                    formaPagoTarjeta = Btn_TarjetaCredito.Text
                                End If
                                ObtenerInfoCuentaContableSitef(CodBanco, NombreBanco, MontoAusarIGTF, PorcDebBancIGTF, MontoIGTF, PorcRetISLRIGTF, MontoRetISLRIGTF, CodBancoCobro,
                                                   CodCtaSAPIGTF, CodigoCuentaBancariaIGTF, CodigoTarjetaIGTF, CodigoBancoFPagoIGTF, CodigoCajaIGTF, FormaPagoERPIGTF)
                                If TipoTarjetaMerchant = "D" Then
                                    FormaPagoIGTF = $"DÉBITO {Lbl_Banco.Text.ToUpper}"
                                Else
                                    FormaPagoIGTF = $"CRÉDITO {Lbl_Banco.Text.ToUpper}"

                                End If
                            Case Else
                                ' Código para un caso por defecto o error
                        End Select

                    Else

                        ' Without a gateway, the type is "C" only for the credit button, so debit
                        ' and food cards are both stored as "D".
                        If Btn_TarjetaCredito.Checked Then
                            TipoTarjetaMerchant = "C"
                        Else
                            TipoTarjetaMerchant = "D"
                        End If
                    End If
                Else

                    If Btn_TarjetaOM.Checked Then
                        If ValidarPogoPorPasarelaDePago Then

                            Select Case ConfigCaja.TipoPasarelaPago.ToUpper()
                                Case "M"
                                    ' With gateway "M", CaluculosPagoIGTFMegasof receives the
                                    ' amounts and codes along with the alias and IGTF method text,
                                    ' and none of them is set in this branch itself.
                                    CaluculosPagoIGTFMegasof(aliasFormadePago, FormaPagoIGTF, MontoAusarIGTF, MontoUsIGTF, MontoCambioItem, PorcDebBancIGTF, MontoIGTF, PorcRetISLRIGTF, MontoRetISLRIGTF, CodBancoCobro,
                                                CodCtaSAPIGTF, CodigoCuentaBancariaIGTF, CodigoTarjetaIGTF, CodigoBancoFPagoIGTF, CodigoCajaIGTF, FormaPagoERPIGTF)
                                Case "S"
                                    ' Código para la pasarela de pago "S"

                                    TipoTarjetaMerchant = "D"
                                    Dim montoUsdTmp As Decimal
                                    ' MontoApagarUSD is the USD amount proposed after the previous
                                    ' payment. If Txt_Usd still equals it, the local amount is
                                    ' used, passed through USD rounded to two decimals. Otherwise
                                    ' the typed USD decides. If its whole part differs from the
                                    ' pending USD's, or it falls short by more than 0.1, Txt_Monto
                                    ' becomes typed USD times the rate. If not, Txt_Monto becomes
                                    ' the whole pending amount. For example, 10 typed against
                                    ' 10.05 pending settles 10.05, and 9 typed settles 9.
                                    If MontoApagarUSD = CDec(Txt_Usd.Text) Then
                                        Dim montoBs As Decimal = CDbl(FormatNumber(Txt_Monto.Text, 2)) / CDbl(FormatNumber(ConfigPOS.TasaCambio.TasaUsd, 2))
                                        montoUsdTmp = CDbl(montoBs) * CDbl(FormatNumber(ConfigPOS.TasaCambio.TasaUsd, 2))
                                        MontoUsIGTF = montoUsdTmp / ConfigPOS.TasaCambio.TasaUsd
                                        MontoAusarIGTF = montoBs * ConfigPOS.TasaCambio.TasaUsd
                                    Else
                                        Dim montoUsdPendiente As Decimal = CDbl(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd

                                        Dim montoUsdIngresado As Decimal = CDec(Txt_Usd.Text)


                                        Dim ParteEnteraUsdPendiente As Decimal = Math.Truncate(montoUsdPendiente)
                                        Dim ParteEnteraUsdIngresado As Decimal = Math.Truncate(CDec(Txt_Usd.Text))


                                        Dim ParteDecimalUsdPendiente As Decimal = montoUsdPendiente - CDec(Txt_Usd.Text)


                                        If ParteEnteraUsdIngresado <> ParteEnteraUsdPendiente Or ParteDecimalUsdPendiente > 0.1 Then
                                            Dim MontoEnBsUsdIngresado As Decimal = CDbl(Txt_Usd.Text) * CDbl(ConfigPOS.TasaCambio.TasaUsd)
                                            Txt_Monto.Text = MontoEnBsUsdIngresado
                                        Else
                                            Dim MontoEnBsUsdIngresado As Decimal = montoUsdPendiente * ConfigPOS.TasaCambio.TasaUsd
                                            Txt_Monto.Text = MontoEnBsUsdIngresado
                                        End If
                                        montoUsdTmp = CDec(Txt_Usd.Text)
                                        MontoUsIGTF = montoUsdIngresado
                                        MontoAusarIGTF = montoUsdPendiente * ConfigPOS.TasaCambio.TasaUsd
                                    End If

                                    MontoUsd = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                                    MontoUsIGTF = Picardecimales(MontoUsIGTF, 2)
                                    TasaUs = ConfigPOS.TasaCambio.TasaUsd
                                    MontoUsIGTF = MontoUsIGTF
                                    NtransaccionUSD = ""
                                    BancoUs = "Tarjeta OM"
                                    ComentarioUSD = "DOLARES"
                                    ' The local amount is finally rebuilt from the truncated USD
                                    ' figure, which replaces the values set in the If above. For
                                    ' example, 10.057 USD is cut to 10.05, and at 36.5 that gives
                                    ' 366.825.
                                    MontoAusarIGTF = MontoUsIGTF * ConfigPOS.TasaCambio.TasaUsd
                                    MontoCambioItem = 0

                                    ' The "D" set at the top of this case is replaced by the type
                                    ' reported by the international card form. The bank code is
                                    ' prefixed "TINT-".
                                    TipoTarjetaMerchant = Frm_TarjetaInterNacionalSitef.TipoTarjetaMerchant
                                    Dim CodBanco = $"TINT-{Frm_TarjetaInterNacionalSitef.BancoAdquiriente}"
                                    Dim NombreBanco = Frm_TarjetaInterNacionalSitef.BancoAdquiriente
                                    ObtenerInfoCuentaContableSitef(CodBanco, NombreBanco, MontoAusarIGTF, PorcDebBancIGTF, MontoIGTF, PorcRetISLRIGTF, MontoRetISLRIGTF, CodBancoCobro,
                                                                   CodCtaSAPIGTF, CodigoCuentaBancariaIGTF, CodigoTarjetaIGTF, CodigoBancoFPagoIGTF, CodigoCajaIGTF, FormaPagoERPIGTF)

                                    FormaPagoIGTF = $"TARJETA OM {Lbl_Banco.Text.ToUpper}"
                                Case "I"

                                Case Else
                                    ' Código para un caso por defecto o error
                            End Select
                        Else
                            ' Card OM without a gateway uses the same USD and local reconciliation
                            ' as the "S" branch above, without the account lookup, and always
                            ' records card type "D".
                            TipoTarjetaMerchant = "D"
                            Dim montoUsdTmp As Decimal
                            If MontoApagarUSD = CDec(Txt_Usd.Text) Then
                                Dim montoBs As Decimal = CDbl(FormatNumber(Txt_Monto.Text, 2)) / CDbl(FormatNumber(ConfigPOS.TasaCambio.TasaUsd, 2))
                                montoUsdTmp = CDbl(montoBs) * CDbl(FormatNumber(ConfigPOS.TasaCambio.TasaUsd, 2))
                                MontoUsIGTF = montoUsdTmp / ConfigPOS.TasaCambio.TasaUsd
                                MontoAusarIGTF = montoBs * ConfigPOS.TasaCambio.TasaUsd


                            Else


                                Dim montoUsdPendiente As Decimal = CDbl(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd

                                Dim montoUsdIngresado As Decimal = CDec(Txt_Usd.Text)


                                Dim ParteEnteraUsdPendiente As Decimal = Math.Truncate(montoUsdPendiente)
                                Dim ParteEnteraUsdIngresado As Decimal = Math.Truncate(CDec(Txt_Usd.Text))

                                Dim ParteDecimalUsdPendiente As Decimal = montoUsdPendiente - CDec(Txt_Usd.Text)

                                If ParteEnteraUsdIngresado <> ParteEnteraUsdPendiente Or ParteDecimalUsdPendiente > 0.1 Then
                                    Dim MontoEnBsUsdIngresado As Decimal = CDbl(Txt_Usd.Text) * CDbl(ConfigPOS.TasaCambio.TasaUsd)
                                    Txt_Monto.Text = MontoEnBsUsdIngresado
                                Else
                                    Dim MontoEnBsUsdIngresado As Decimal = montoUsdPendiente * ConfigPOS.TasaCambio.TasaUsd
                                    Txt_Monto.Text = MontoEnBsUsdIngresado
                                End If
                                montoUsdTmp = CDec(Txt_Usd.Text)
                                MontoUsIGTF = montoUsdIngresado
                                MontoAusarIGTF = montoUsdPendiente * ConfigPOS.TasaCambio.TasaUsd
                            End If

                            MontoUsd = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                            MontoUsIGTF = Picardecimales(MontoUsIGTF, 2)
                            TasaUs = ConfigPOS.TasaCambio.TasaUsd
                            MontoUsIGTF = MontoUsIGTF
                            NtransaccionUSD = ""
                            BancoUs = "Tarjeta OM"
                            ComentarioUSD = "DOLARES"
                            MontoAusarIGTF = MontoUsIGTF * ConfigPOS.TasaCambio.TasaUsd
                            MontoCambioItem = 0
                        End If

                    ElseIf Btn_Transferencia.Checked Or
                    Btn_PagosEcommerce.Checked Or
                    Btn_OtrasFormasPago.Checked Then
                        ' Transfers, e-commerce and other methods use the card conversion. Only
                        ' bank transfers through gateway "S" or "I" get account codes, under a
                        ' "TRFNAC-" bank code, with the bank name as the IGTF method text.
                        TasaUs = ConfigPOS.TasaCambio.TasaUsd
                        MontoUs = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                        MontoUsIGTF = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                        MontoUsIGTF = Picardecimales(MontoUsIGTF, 2)
                        MontoAusarIGTF = MontoUs * ConfigPOS.TasaCambio.TasaUsd
                        MontoCambioItem = 0
                        If Btn_Transferencia.Checked Then
                            If ValidarPogoPorPasarelaDePago Then

                                Select Case ConfigCaja.TipoPasarelaPago.ToUpper()
                                    Case "M"
                                    Case "S"
                                        ' Código para la pasarela de pago "S"
                                        Dim CodBanco = $"TRFNAC-{Frm_TranferenciaSitef.BancoAdquiriente}"
                                        Dim NombreBanco = Frm_TranferenciaSitef.BancoAdquiriente
                                        ObtenerInfoCuentaContableSitef(CodBanco, NombreBanco, MontoAusarIGTF, PorcDebBancIGTF, MontoIGTF, PorcRetISLRIGTF, MontoRetISLRIGTF, CodBancoCobro,
                                                   CodCtaSAPIGTF, CodigoCuentaBancariaIGTF, CodigoTarjetaIGTF, CodigoBancoFPagoIGTF, CodigoCajaIGTF, FormaPagoERPIGTF)
                                        FormaPagoIGTF = $"{Lbl_Banco.Text.ToUpper}"
                                    Case "I"
                                        Dim CodBanco = $"TRFNAC-{Frm_TranferenciaInstaPago.BancoAdquiriente}"
                                        Dim NombreBanco = Frm_TranferenciaInstaPago.BancoAdquiriente
                                        ObtenerInfoCuentaContableSitef(CodBanco, NombreBanco, MontoAusarIGTF, PorcDebBancIGTF, MontoIGTF, PorcRetISLRIGTF, MontoRetISLRIGTF, CodBancoCobro,
                                                   CodCtaSAPIGTF, CodigoCuentaBancariaIGTF, CodigoTarjetaIGTF, CodigoBancoFPagoIGTF, CodigoCajaIGTF, FormaPagoERPIGTF)
                                        FormaPagoIGTF = $"{Lbl_Banco.Text.ToUpper}"
                                    Case Else
                                        ' Código para un caso por defecto o error
                                End Select
                            End If
                        End If
                    ElseIf Btn_TransferenciaOM.Checked Then
                        ' Transfer OM takes the delivered USD from DiferenciaPagoIGTF_OM. When the
                        ' USD still owed exceeds the amount delivered by no more than 0.01, the
                        ' recorded USD is Txt_Monto in USD plus any positive shortfall rounded to
                        ' three decimals. Otherwise it is the delivered amount cut to two
                        ' decimals. The Catch appends ",00" and converts again, which assumes a
                        ' comma as the decimal separator.
                        TasaUs = ConfigPOS.TasaCambio.TasaUsd
                        'Control de error si el monto restante es mayor del monto a ingresar
                        Try
                            If ((CDec(Txt_Restan.Text) / TasaUs) - DiferenciaPagoIGTF_OM) <= 0.01 Then
                                Dim dife As Decimal = Math.Round((CDec(Txt_Restan.Text) / TasaUs) - DiferenciaPagoIGTF_OM, 3)
                                MontoUsIGTF = (CDec(Txt_Monto.Text) / TasaUs) + If(dife > 0, dife, 0)
                            Else
                                MontoUsIGTF = Picardecimales(DiferenciaPagoIGTF_OM, 2)
                            End If
                        Catch
                            MontoUsIGTF = CDec(DiferenciaPagoIGTF_OM & ",00")
                        End Try

                        ' Txt_Monto is rewritten in local currency to match the recorded USD. When
                        ' the delivered amount is smaller, a local gap under 0.01 settles the full
                        ' remainder and the USD is cut to six decimals. Otherwise the delivered
                        ' USD times the rate is used. For example, 9 USD against 365 owed at 36.5
                        ' gives 328.5.
                        If ((CDec(Txt_Restan.Text) / TasaUs) - DiferenciaPagoIGTF_OM) <= 0.01 Then
                            Txt_Monto.Text = (MontoUsIGTF * ConfigPOS.TasaCambio.TasaUsd)
                            MontoUs = CDec(Txt_Monto.Text) / TasaUs
                        Else
                            If (CDec(Txt_Restan.Text) - (DiferenciaPagoIGTF_OM * TasaUs)) < 0.01D Then
                                Txt_Monto.Text = CDec(Txt_Restan.Text)
                                MontoUs = CDec(Txt_Monto.Text) / TasaUs
                                MontoUsIGTF = Picardecimales(MontoUs, 6)
                            Else
                                Txt_Monto.Text = DiferenciaPagoIGTF_OM * ConfigPOS.TasaCambio.TasaUsd
                                MontoUs = DiferenciaPagoIGTF_OM
                            End If
                        End If
                        ' Through a gateway, a "TRFINT-" bank code fetches account codes, and the
                        ' destination bank and reference come from the Zelle form. Without one
                        ' they come from Frm_TransferenciaOM. The reference is copied into
                        ' Txt_NroTransaccion, which fills the row's NTransaccion.
                        If ValidarPogoPorPasarelaDePago Then

                            Select Case ConfigCaja.TipoPasarelaPago.ToUpper()
                                Case "M"
                                ' Código para la pasarela de pago "M"
                                Case "S"
                                    Dim CodBanco = $"TRFINT-{Frm_ZelleSitef.BancoAdquiriente}"
                                    Dim NombreBanco = Frm_ZelleSitef.BancoAdquiriente
                                    ObtenerInfoCuentaContableSitef(CodBanco, NombreBanco, MontoAusarIGTF, PorcDebBancIGTF, MontoIGTF, PorcRetISLRIGTF, MontoRetISLRIGTF, CodBancoCobro,
                                                   CodCtaSAPIGTF, CodigoCuentaBancariaIGTF, CodigoTarjetaIGTF, CodigoBancoFPagoIGTF, CodigoCajaIGTF, FormaPagoERPIGTF)
                                    FormaPagoIGTF = $"ZELLE {Lbl_Banco.Text.ToUpper}"

                                    BancoUs = Frm_ZelleSitef.Cbo_BancoDestinatario.Text
                                    NtransaccionUSD = Frm_ZelleSitef.Txt_Referencia.Text
                                    ComentarioUSD = "DOLARES"
                                    Txt_NroTransaccion.Text = NtransaccionUSD
                                Case "I"
                                    Dim CodBanco = $"TRFINT-{Frm_ZelleInstaPago.BancoAdquiriente}"
                                    Dim NombreBanco = Frm_ZelleInstaPago.BancoAdquiriente
                                    ObtenerInfoCuentaContableSitef(CodBanco, NombreBanco, MontoAusarIGTF, PorcDebBancIGTF, MontoIGTF, PorcRetISLRIGTF, MontoRetISLRIGTF, CodBancoCobro,
                                                   CodCtaSAPIGTF, CodigoCuentaBancariaIGTF, CodigoTarjetaIGTF, CodigoBancoFPagoIGTF, CodigoCajaIGTF, FormaPagoERPIGTF)
                                    FormaPagoIGTF = $"ZELLE {Lbl_Banco.Text.ToUpper}"

                                    BancoUs = Frm_ZelleInstaPago.Cbo_BancoDestinatario.Text
                                    NtransaccionUSD = Frm_ZelleInstaPago.Txt_Referencia.Text
                                    ComentarioUSD = "DOLARES"
                                    Txt_NroTransaccion.Text = NtransaccionUSD

                                Case Else
                                    ' Código para un caso por defecto o error
                            End Select
                        Else

                            BancoUs = Frm_TransferenciaOM.Cmb_bancos.Text
                            NtransaccionUSD = Frm_TransferenciaOM.Txt_NtransaccionUSD.Text
                            ComentarioUSD = Frm_TransferenciaOM.ComboBox1.Text
                            Txt_NroTransaccion.Text = NtransaccionUSD
                        End If

                        ' The local amount is rebuilt from MontoUs, not from MontoUsIGTF, so the
                        ' two may differ when the six-decimal path above was taken.
                        MontoAusarIGTF = MontoUs * ConfigPOS.TasaCambio.TasaUsd
                        MontoCambioItem = 0

                    Else
                        ' This If stands apart from the chain below it. When ms.MerchantConectado
                        ' is true and the Merchant or MegaSoft button is checked, the Megasof
                        ' helper fills amounts and codes, and a mobile-pay branch below may still
                        ' run afterwards.
                        If ms.MerchantConectado AndAlso (Btn_Merchant.Checked Or Btn_MegaSoft.Checked) Then
                            CaluculosPagoIGTFMegasof(aliasFormadePago, FormaPagoIGTF, MontoAusarIGTF, MontoUsIGTF, MontoCambioItem, PorcDebBancIGTF, MontoIGTF, PorcRetISLRIGTF, MontoRetISLRIGTF, CodBancoCobro,
                                                CodCtaSAPIGTF, CodigoCuentaBancariaIGTF, CodigoTarjetaIGTF, CodigoBancoFPagoIGTF, CodigoCajaIGTF, FormaPagoERPIGTF)
                        End If

                        ' Mobile pay through gateway "M" goes to the Megasof helper. Gateways "S"
                        ' and "I" use the card conversion with a "P2C-" bank code, and without a
                        ' gateway only the conversion is done.
                        If Btn_PagoMovil.Checked Then
                            If ValidarPogoPorPasarelaDePago Then

                                Select Case ConfigCaja.TipoPasarelaPago.ToUpper()
                                    Case "M"
                                        CaluculosPagoIGTFMegasof(aliasFormadePago, FormaPagoIGTF, MontoAusarIGTF, MontoUsIGTF, MontoCambioItem, PorcDebBancIGTF, MontoIGTF, PorcRetISLRIGTF, MontoRetISLRIGTF, CodBancoCobro,
                                                    CodCtaSAPIGTF, CodigoCuentaBancariaIGTF, CodigoTarjetaIGTF, CodigoBancoFPagoIGTF, CodigoCajaIGTF, FormaPagoERPIGTF)
                                    Case "S"
                                        ' Código para la pasarela de pago "S"
                                        TasaUs = ConfigPOS.TasaCambio.TasaUsd
                                        MontoUs = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                                        MontoUsIGTF = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                                        MontoUsIGTF = Picardecimales(MontoUsIGTF, 2)
                                        MontoAusarIGTF = MontoUs * ConfigPOS.TasaCambio.TasaUsd
                                        MontoCambioItem = 0
                                        Dim CodBanco = $"P2C-{Frm_PagoMovilSitef.BancoAdquiriente}"
                                        Dim NombreBanco = Frm_PagoMovilSitef.BancoAdquiriente
                                        ObtenerInfoCuentaContableSitef(CodBanco, NombreBanco, MontoAusarIGTF, PorcDebBancIGTF, MontoIGTF, PorcRetISLRIGTF, MontoRetISLRIGTF, CodBancoCobro,
                                                       CodCtaSAPIGTF, CodigoCuentaBancariaIGTF, CodigoTarjetaIGTF, CodigoBancoFPagoIGTF, CodigoCajaIGTF, FormaPagoERPIGTF)
                                        FormaPagoIGTF = $"PAGO MOVIL {Lbl_Banco.Text.ToUpper}"

                                    Case "I"
                                        TasaUs = ConfigPOS.TasaCambio.TasaUsd
                                        MontoUs = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                                        MontoUsIGTF = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                                        MontoUsIGTF = Picardecimales(MontoUsIGTF, 2)
                                        MontoAusarIGTF = MontoUs * ConfigPOS.TasaCambio.TasaUsd
                                        MontoCambioItem = 0
                                        Dim CodBanco = $"P2C-{Frm_PagoMovilInstaPago.BancoAdquiriente}"
                                        Dim NombreBanco = Frm_PagoMovilInstaPago.BancoAdquiriente
                                        ObtenerInfoCuentaContableSitef(CodBanco, NombreBanco, MontoAusarIGTF, PorcDebBancIGTF, MontoIGTF, PorcRetISLRIGTF, MontoRetISLRIGTF, CodBancoCobro,
                                                       CodCtaSAPIGTF, CodigoCuentaBancariaIGTF, CodigoTarjetaIGTF, CodigoBancoFPagoIGTF, CodigoCajaIGTF, FormaPagoERPIGTF)
                                        FormaPagoIGTF = $"PAGO MOVIL {Lbl_Banco.Text.ToUpper}"

                                    Case Else
                                        ' Código para un caso por defecto o error
                                End Select
                            Else
                                TasaUs = ConfigPOS.TasaCambio.TasaUsd
                                MontoUs = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                                MontoUsIGTF = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                                MontoUsIGTF = Picardecimales(MontoUsIGTF, 2)
                                MontoAusarIGTF = MontoUs * ConfigPOS.TasaCambio.TasaUsd
                                MontoCambioItem = 0
                            End If
                        ElseIf Btn_GiftCard.Checked Then

                            ' Gift card amounts above the remainder are limited to the remainder
                            ' and give no change. For example, Restan 100 and Monto 120 record
                            ' 100. Smaller amounts keep the typed USD and local values.
                            If CDec(Txt_Monto.Text) > CDec(Txt_Restan.Text) Then
                                MontoUsIGTF = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                                MontoAusarIGTF = CDec(Txt_Restan.Text)
                            Else
                                MontoUsIGTF = CDec(Txt_Usd.Text)
                                MontoAusarIGTF = CDec(Txt_Monto.Text)
                            End If
                            MontoCambioItem = 0
                            MontoUs = MontoUsIGTF
                            TasaUs = ConfigPOS.TasaCambio.TasaUsd

                        ElseIf Btn_Cashea.Checked Then

                            ' Through gateway "M", the affiliation code in resultadoMerchant
                            ' selects the Cashea account codes. Every path then takes Txt_Usd cut
                            ' to two decimals and rebuilds the local amount from it. For example,
                            ' 10.456 becomes 10.45, which is 381.425 at 36.5.
                            If ValidarCasheaPorPasarelaDePago Then

                                Select Case ConfigCaja.TipoPasarelaPago.ToUpper()
                                    Case "M"
                                        Dim innerJsonString As String = resultadoMerchant("codigoAfiliacion")
                                        ObtenerInfoCuentaContableCasheaMegasof(innerJsonString, CodBancoCobro, CodCtaSAPIGTF, CodigoCuentaBancariaIGTF, CodigoTarjetaIGTF, CodigoBancoFPagoIGTF, CodigoCajaIGTF, FormaPagoERPIGTF)

                                        MontoUsIGTF = CDec(Txt_Usd.Text)
                                        MontoAusarIGTF = CDec(Txt_Monto.Text)
                                        MontoUsIGTF = Picardecimales(MontoUsIGTF, 2)
                                        TasaUs = ConfigPOS.TasaCambio.TasaUsd
                                        MontoUsIGTF = MontoUsIGTF
                                        MontoAusarIGTF = MontoUsIGTF * ConfigPOS.TasaCambio.TasaUsd
                                        MontoCambioItem = 0
                                    Case "S"
                                        MontoUsIGTF = CDec(Txt_Usd.Text)
                                        MontoAusarIGTF = CDec(Txt_Monto.Text)
                                        MontoUsIGTF = Picardecimales(MontoUsIGTF, 2)
                                        TasaUs = ConfigPOS.TasaCambio.TasaUsd
                                        MontoUsIGTF = MontoUsIGTF
                                        MontoAusarIGTF = MontoUsIGTF * ConfigPOS.TasaCambio.TasaUsd
                                        MontoCambioItem = 0
                                    Case "I"
                                        MontoUsIGTF = CDec(Txt_Usd.Text)
                                        MontoAusarIGTF = CDec(Txt_Monto.Text)
                                        MontoUsIGTF = Picardecimales(MontoUsIGTF, 2)
                                        TasaUs = ConfigPOS.TasaCambio.TasaUsd
                                        MontoUsIGTF = MontoUsIGTF
                                        MontoAusarIGTF = MontoUsIGTF * ConfigPOS.TasaCambio.TasaUsd
                                        MontoCambioItem = 0
                                End Select
                            Else
                                MontoUsIGTF = CDec(Txt_Usd.Text)
                                MontoAusarIGTF = CDec(Txt_Monto.Text)
                                MontoUsIGTF = Picardecimales(MontoUsIGTF, 2)
                                TasaUs = ConfigPOS.TasaCambio.TasaUsd
                                MontoUsIGTF = MontoUsIGTF
                                MontoAusarIGTF = MontoUsIGTF * ConfigPOS.TasaCambio.TasaUsd
                                MontoCambioItem = 0
                            End If


                        ElseIf Btn_Wallet.Checked Then

                            ' Wallet payments are limited to the remainder in the same way as gift
                            ' cards.
                            If CDec(Txt_Monto.Text) > CDec(Txt_Restan.Text) Then
                                MontoUsIGTF = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                                MontoAusarIGTF = CDec(Txt_Restan.Text)
                            Else
                                MontoUsIGTF = CDec(Txt_Usd.Text)
                                MontoAusarIGTF = CDec(Txt_Monto.Text)
                            End If
                            MontoCambioItem = 0
                            MontoUs = MontoUsIGTF
                            TasaUs = ConfigPOS.TasaCambio.TasaUsd

                        ElseIf Btn_Cupon.Checked Then
                            Dim montoUsdTmp As Decimal
                            Dim montoBsTmp As Decimal

                            ' Coupons use the same USD and local reconciliation as card OM,
                            ' including rewriting Txt_Monto when a new USD amount was typed. The
                            ' row then gets the truncated USD and the local amount rebuilt from
                            ' it.
                            If MontoApagarUSD = CDec(Txt_Usd.Text) Then
                                montoBsTmp = CDbl(FormatNumber(Txt_Monto.Text, 2)) / CDbl(FormatNumber(ConfigPOS.TasaCambio.TasaUsd, 2))
                                montoUsdTmp = CDbl(montoBsTmp) * CDbl(FormatNumber(ConfigPOS.TasaCambio.TasaUsd, 2))

                                MontoUsIGTF = montoUsdTmp / ConfigPOS.TasaCambio.TasaUsd
                                MontoAusarIGTF = montoBsTmp * ConfigPOS.TasaCambio.TasaUsd
                            Else
                                Dim montoUsdPendiente As Decimal = CDbl(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd

                                Dim montoUsdIngresado As Decimal = CDec(Txt_Usd.Text)


                                Dim ParteEnteraUsdPendiente As Decimal = Math.Truncate(montoUsdPendiente)
                                Dim ParteEnteraUsdIngresado As Decimal = Math.Truncate(CDec(Txt_Usd.Text))


                                Dim ParteDecimalUsdPendiente As Decimal = montoUsdPendiente - CDec(Txt_Usd.Text)


                                If ParteEnteraUsdIngresado <> ParteEnteraUsdPendiente Or ParteDecimalUsdPendiente > 0.1 Then
                                    Dim MontoEnBsUsdIngresado As Decimal = CDbl(Txt_Usd.Text) * CDbl(ConfigPOS.TasaCambio.TasaUsd)
                                    Txt_Monto.Text = MontoEnBsUsdIngresado
                                Else
                                    Dim MontoEnBsUsdIngresado As Decimal = montoUsdPendiente * ConfigPOS.TasaCambio.TasaUsd
                                    Txt_Monto.Text = MontoEnBsUsdIngresado
                                End If
                                montoUsdTmp = CDec(Txt_Usd.Text)
                                MontoUsIGTF = montoUsdIngresado
                                MontoAusarIGTF = montoUsdPendiente * ConfigPOS.TasaCambio.TasaUsd
                            End If

                            MontoUsd = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                            MontoUsIGTF = Picardecimales(MontoUsIGTF, 2)
                            TasaUs = ConfigPOS.TasaCambio.TasaUsd
                            MontoUsIGTF = MontoUsIGTF
                            MontoAusarIGTF = MontoUsIGTF * ConfigPOS.TasaCambio.TasaUsd

                            MontoCambioItem = 0
                        Else
                            If Btn_BioPago.Checked Then
                                ' BioPago through gateway "M" goes to the Megasof helper, and
                                ' through "S" it uses the card conversion with a "BIO-" bank code.
                                ' Gateway "I" sets no amounts here.
                                If ValidarPogoPorPasarelaDePago Then

                                    Select Case ConfigCaja.TipoPasarelaPago.ToUpper()
                                        Case "M"
                                            CaluculosPagoIGTFMegasof(aliasFormadePago, FormaPagoIGTF, MontoAusarIGTF, MontoUsIGTF, MontoCambioItem, PorcDebBancIGTF, MontoIGTF, PorcRetISLRIGTF, MontoRetISLRIGTF, CodBancoCobro,
                                                        CodCtaSAPIGTF, CodigoCuentaBancariaIGTF, CodigoTarjetaIGTF, CodigoBancoFPagoIGTF, CodigoCajaIGTF, FormaPagoERPIGTF)
                                        Case "S"
                                            ' Código para la pasarela de pago "S"
                                            TasaUs = ConfigPOS.TasaCambio.TasaUsd
                                            MontoUs = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                                            MontoUsIGTF = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                                            MontoUsIGTF = Picardecimales(MontoUsIGTF, 2)
                                            MontoAusarIGTF = MontoUs * ConfigPOS.TasaCambio.TasaUsd
                                            MontoCambioItem = 0
                                            Dim CodBanco = $"BIO-{Frm_BioPagoSitef.BancoAdquiriente}"
                                            Dim NombreBanco = Frm_BioPagoSitef.BancoAdquiriente
                                            ObtenerInfoCuentaContableSitef(CodBanco, NombreBanco, MontoAusarIGTF, PorcDebBancIGTF, MontoIGTF, PorcRetISLRIGTF, MontoRetISLRIGTF, CodBancoCobro,
                                                       CodCtaSAPIGTF, CodigoCuentaBancariaIGTF, CodigoTarjetaIGTF, CodigoBancoFPagoIGTF, CodigoCajaIGTF, FormaPagoERPIGTF)
                                            FormaPagoIGTF = $"BIOPAGO {Lbl_Banco.Text.ToUpper}"
                                        Case "I"

                                        Case Else
                                            ' Código para un caso por defecto o error
                                    End Select
                                Else
                                    TasaUs = ConfigPOS.TasaCambio.TasaUsd
                                    MontoUs = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                                    MontoUsIGTF = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                                    MontoUsIGTF = Picardecimales(MontoUsIGTF, 2)
                                    MontoAusarIGTF = MontoUs * ConfigPOS.TasaCambio.TasaUsd
                                    MontoCambioItem = 0
                                End If
                            Else
                                ' Loyalty points are limited to the remainder in the same way as
                                ' gift cards.
                                If Btn_PuntosFidelidad.Checked Then

                                    If CDec(Txt_Monto.Text) > CDec(Txt_Restan.Text) Then
                                        MontoUsIGTF = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                                        MontoAusarIGTF = CDec(Txt_Restan.Text)
                                    Else
                                        MontoUsIGTF = CDec(Txt_Usd.Text)
                                        MontoAusarIGTF = CDec(Txt_Monto.Text)
                                    End If
                                    MontoCambioItem = 0
                                    MontoUs = MontoUsIGTF
                                    TasaUs = ConfigPOS.TasaCambio.TasaUsd
                                End If
                            End If
                        End If
                    End If
                End If

                ' From here the row is written and the totals are refreshed. Any exception shows
                ' the full exception text, and rows already added or merged remain in the table.
                Try
                    Dim CuentaSAPIGTF As String = ""
                    ' For IGTF rows, a quick-pay alias is stored as "Efectivo OM" so both kinds
                    ' merge into one foreign-cash row. The IGTF account comes from the gateway
                    ' code when there is one, or from the DatosFormaPago row at PosicionIGTF.
                    If lblfp.Text = "IGTF" Then
                        If UCase(aliasFormadePago) = UCase("Pago Rapido OM") Then
                            aliasFormadePago = "Efectivo OM"
                        End If
                        TipoFpago = lblfp.Text
                        Lbl_FormaPago.Text = lblfp.Text
                        If CodCtaSAPIGTF = "" Then
                            CuentaSAPIGTF = DatosFormaPago.Tables(0).Rows(PosicionIGTF)("CodCtaSAP")
                        Else
                            CuentaSAPIGTF = CodCtaSAPIGTF
                        End If
                    End If

                    Dim Row() As DataRow

                    ' Methods in ListaFormaPagoAcumulables add to an existing row instead of
                    ' starting a new one. Gift cards match on NTransaccion, wallets on
                    ' TarjetaCredito with the transaction number, and foreign cash on the currency
                    ' comment. Other accumulating methods match on type and alias only.
                    If ListaFormaPagoAcumulables.Contains(UCase(aliasFormadePago)) Or UCase(TipoFpago) = UCase("IGTF") And ListaFormaPagoAcumulables.Contains(UCase(aliasFormadePago)) = True Then
                        If UCase(aliasFormadePago) = UCase("Gift Card") Then
                            Row = Cobros.Tables("LINE").Select($"TipoCobro='{TipoFpago}' and TipoCobroIGTF='{aliasFormadePago}' and NTransaccion='{Txt_NroTransaccion.Text}'")
                        ElseIf UCase(aliasFormadePago) = UCase("Wallet") Then

                            Row = Cobros.Tables("LINE").Select($"TipoCobro='{TipoFpago}' and TipoCobroIGTF='{aliasFormadePago}' and TarjetaCredito='{Txt_NroTransaccion.Text}'")
                        ElseIf UCase(aliasFormadePago) = UCase("Efectivo OM") Then

                            Row = Cobros.Tables("LINE").Select($"TipoCobro='{TipoFpago}' and TipoCobroIGTF='{aliasFormadePago}' and ComentarioUSD='{ComentarioUSD}'")

                        ElseIf UCase(TipoFpago) = UCase("IGTF") And UCase(aliasFormadePago) = UCase("Gift Card") Then
                            Row = Cobros.Tables("LINE").Select($"TipoCobro='{TipoFpago}' and TipoCobroIGTF='{aliasFormadePago}' and NTransaccion='{Txt_NroTransaccion.Text}'")
                        ElseIf UCase(TipoFpago) = UCase("IGTF") And UCase(aliasFormadePago) = UCase("Wallet") Then

                            Row = Cobros.Tables("LINE").Select($"TipoCobro='{TipoFpago}' and TipoCobroIGTF='{aliasFormadePago}' and TarjetaCredito='{Txt_NroTransaccion.Text}'")
                        ElseIf UCase(TipoFpago) = UCase("IGTF") And UCase(aliasFormadePago) = UCase("Efectivo OM") Then

                            Row = Cobros.Tables("LINE").Select($"TipoCobro='{TipoFpago}' and TipoCobroIGTF='{aliasFormadePago}' and ComentarioUSD='{ComentarioUSD}'")
                        Else

                            Row = Cobros.Tables("LINE").Select($"TipoCobro='{TipoFpago}' and TipoCobroIGTF='{aliasFormadePago}'")
                        End If

                        ' Only the first matching row is updated, adding the local, USD and change
                        ' amounts, and AcceptChanges is called. The GoTo then skips row creation
                        ' and the IDPagoOM increment. With no match, control goes to Omitir and a
                        ' new row is added.
                        If Row.Length > 0 Then
                            Row.First.Item("Monto") += MontoAusarIGTF
                            Row.First.Item("MontoUsd") += MontoUsIGTF
                            Row.First.Item("MontoCambio") += MontoCambioItem
                            Cobros.AcceptChanges()
                        Else
                            GoTo Omitir
                        End If
                        GoTo Totalizar
                    End If
' Methods that do not accumulate reach this label directly and always get a new row.
Omitir:
                    'Agregar al grid

                    Dim Row1 As DataRow = Cobros.Tables("LINE").NewRow
                    Row1.Item("NroCobro") = NroCobro
                    ' Line numbers start at 1 and follow the order in which rows are added.
                    Row1.Item("NroLinea") = Cobros.Tables("LINE").Rows.Count + 1
                    Row1.Item("Fecha") = Today.Date
                    Row1.Item("NFactura") = NFacturaCredito
                    Row1.Item("Monto") = MontoAusarIGTF
                    Row1.Item("FormadePago") = Lbl_FormaPago.Text
                    ' CuentaSAP and CodFPago come from the row chosen by the lookups above through
                    ' Posicion, unless a gateway supplied its own account.
                    Row1.Item("CuentaSAP") = If(CodCtaSAPIGTF <> "", CodCtaSAPIGTF, DatosFormaPago.Tables(0).Rows(Posicion)("CodCtaSAP"))
                    Row1.Item("CodFPago") = DatosFormaPago.Tables(0).Rows(Posicion)("CodFPago")
                    Row1.Item("NCorteZ") = ConfigCaja.TicketFiscal
                    Row1.Item("CodCaja") = ConfigCaja.CodCaja
                    Row1.Item("NomCaja") = ConfigCaja.NomCaja
                    Row1.Item("Usuario") = CodigoVendedorPOS
                    ' EnviadoASAP is True only for Cashea through gateway "S" or "I" after the
                    ' initial instalment has been confirmed. Every other payment is stored as
                    ' False.
                    Row1.Item("EnviadoASAP") = If((Btn_Cashea.Checked AndAlso ValidarCasheaPorPasarelaDePago AndAlso ConfigCaja.TipoPasarelaPago.ToUpper <> "M"), CuotaInicialCasheaConfirmada, False)


                    Row1.Item("TipoCobro") = TipoFpago
                    ' Rows for cash and food tickets store no transaction number or bank name. The
                    ' check compares the exact label text.
                    Row1.Item("NTransaccion") = If(Lbl_FormaPago.Text = "Efectivo" Or Lbl_FormaPago.Text = "Ticket alimentación", "", Txt_NroTransaccion.Text)
                    Row1.Item("CodigoBanco") = CodBancoCobro
                    Row1.Item("NombreBanco") = If(Lbl_FormaPago.Text = "Efectivo" Or Lbl_FormaPago.Text = "Ticket alimentación", "", Lbl_Banco.Text)
                    Row1.Item("CodApertura") = CodApertura
                    Row1.Item("CodigoVendedorPOS") = CodigoVendedorPOS
                    Row1.Item("Orden") = Orden
                    Row1.Item("TarjetaCredito") = Txt_Lote.Text
                    Row1.Item("IdFPagoSAP") = TipoTarjetaMerchant
                    Row1.Item("PorcISLR") = PorcRetISLRIGTF
                    Row1.Item("MontoISLR") = MontoRetISLRIGTF
                    Row1.Item("PorcITF") = PorcDebBancIGTF
                    Row1.Item("MontoItf") = MontoIGTF
                    ' Tasa holds the rate the branch chose, which may be the dollar, euro or peso
                    ' rate. The three columns below keep a snapshot of all current rates.
                    Row1.Item("Tasa") = TasaUs
                    Row1.Item("MontoUSD") = MontoUsIGTF
                    Row1.Item("BancotransferenciaUSD") = BancoUs
                    Row1.Item("NTransaccionUSD") = NtransaccionUSD
                    Row1.Item("ComentarioUSD") = ComentarioUSD
                    Row1.Item("MontoCambio") = MontoCambioItem
                    Row1.Item("TasaUSD") = ConfigPOS.TasaCambio.TasaUsd
                    Row1.Item("TasaEUR") = ConfigPOS.TasaCambio.TasaEuro
                    Row1.Item("TasaCOP") = ConfigPOS.TasaCambio.TasaPesos
                    Row1.Item("IDpagoOM") = IDPagoOM
                    Row1.Item("TipoCobroIGTF") = aliasFormadePago
                    Row1.Item("FormadePagoIGTF") = FormaPagoIGTF
                    Row1.Item("CuentaSAPIGTF") = CuentaSAPIGTF
                    ' CodFPagoIGTF is filled only for IGTF rows. The ERP codes below fall back to
                    ' the PosicionIGTF row whenever no gateway code came back, whatever the
                    ' payment method.
                    Row1.Item("CodFPagoIGTF") = If(lblfp.Text = "IGTF", DatosFormaPago.Tables(0).Rows(PosicionIGTF)("CodFPago"), "")
                    Row1.Item("CodigoCuentaBancaria") = If(Not String.IsNullOrEmpty(CodigoCuentaBancariaIGTF), CodigoCuentaBancariaIGTF, DatosFormaPago.Tables(0).Rows(PosicionIGTF)("CodigoCuentaBancaria"))
                    Row1.Item("CodigoTarjeta") = If(Not String.IsNullOrEmpty(CodigoTarjetaIGTF), CodigoTarjetaIGTF, DatosFormaPago.Tables(0).Rows(PosicionIGTF)("CodigoTarjeta"))
                    Row1.Item("CodigoBancoFPago") = If(Not String.IsNullOrEmpty(CodigoBancoFPagoIGTF), CodigoBancoFPagoIGTF, DatosFormaPago.Tables(0).Rows(PosicionIGTF)("CodigoBanco"))
                    Row1.Item("CodigoCajaERP") = If(Not String.IsNullOrEmpty(CodigoCajaIGTF), CodigoCajaIGTF, DatosFormaPago.Tables(0).Rows(PosicionIGTF)("CodigoCajaERP"))
                    Row1.Item("FormaPagoERP") = If(Not String.IsNullOrEmpty(FormaPagoERPIGTF), FormaPagoERPIGTF, DatosFormaPago.Tables(0).Rows(PosicionIGTF)("FormaPagoERP"))
                    Row1.Item("CodCondicionDePago") = CodCondicionDePagoCashea

                    Row1.Item("RifTrasnferencia") = RifTrasnferencia
                    Row1.Item("TelefonoTrasnferencia") = TelefonoTrasnferencia


                    Cobros.Tables("LINE").Rows.Add(Row1)


                    ' The foreign-cash counter grows only when a new foreign-cash row is added. A
                    ' merged payment keeps the current id.
                    If Btn_EfectivoOM.Checked = True Then
                        IDPagoOM += 1
                    End If
' The merge path and the new-row path both continue here to recompute the totals.
Totalizar:

                    Dim MontoUsdCobroIGTF As Decimal = 0
                    Dim MontoCobroIGTF As Decimal = 0
                    Frm_EfectivoOM.totalD = 0 'se limpia esta variable para que no incremente con los valores anteriores y no haya  problemas con la devolucion de efectivo 
                    Dim MontoTotal As Decimal = 0
                    Dim MontoRealPagadoIGTF As Decimal = 0

                    ' IGTF rows count toward Pagado only when the Pagado shown before this payment
                    ' already covered the base. For example, with aPagar 100 and rows of 60 plus 2
                    ' of IGTF, Pagado becomes 60.
                    If CDec(Txt_Pagado.Text) >= CDec(Txt_aPagar.Text) Then
                        MontoTotal = Cobros.Tables("LINE").AsEnumerable().Sum(Function(c) c.Field(Of Decimal)("Monto"))
                    Else
                        MontoTotal = Cobros.Tables("LINE").AsEnumerable().Where(Function(c) UCase(c.Field(Of String)("TipoCobro")) <> "IGTF").Sum(Function(c) c.Field(Of Decimal)("Monto"))
                    End If
                    Txt_Pagado.Text = FormatNumber(MontoTotal, 2)

                    Txt_Restan.Text = FormatNumber(CDec(Txt_aPagar.Text) - CDec(Txt_Pagado.Text), 2)

                    ' Change is summed from every row only once the sale is fully covered: up to
                    ' TpagarIGTF when IGTF is active for company and till, otherwise up to aPagar.
                    ValorCambio = 0
                    If ConfigEmpresa.IGTF AndAlso ConfigCaja.IGTFCaja Then
                        If CDec(Txt_Pagado.Text) >= CDec(Txt_TpagarIGTF.Text) Then
                            ValorCambio = Cobros.Tables("LINE").AsEnumerable().Sum(Function(c) c.Field(Of Decimal)("MontoCambio"))
                        End If
                    Else
                        If CDec(Txt_Pagado.Text) >= CDec(Txt_aPagar.Text) Then
                            ValorCambio = Cobros.Tables("LINE").AsEnumerable().Sum(Function(c) c.Field(Of Decimal)("MontoCambio"))
                        End If
                    End If

                    MontoRealPagadoIGTF = 0
                    If ConfigEmpresa.IGTF AndAlso ConfigCaja.IGTFCaja Then
                        MontoRealPagadoIGTF = Cobros.Tables("LINE").AsEnumerable().Where(Function(c) UCase(c.Field(Of String)("TipoCobro")) = "IGTF").Sum(Function(c) c.Field(Of Decimal)("Monto"))
                    End If
                    ' Change above 0.009 switches the form into change mode. Restan shows the
                    ' change, the label reads "Cambio", the amount boxes and change totals are
                    ' cleared, the amount box is locked, and Btn_vuelto is clicked.
                    If ValorCambio > 0.009D Then
                        Txt_Restan.Text = FormatNumber(ValorCambio, 2)
                        Txt_RestanMasIGTF.Text = FormatNumber(ValorCambio, 2)
                        MontoRealVuelto = ValorCambio
                        Label10.Text = "Cambio"
                        Txt_Monto.Text = FormatNumber(0, 2)
                        Txt_Usd.Text = FormatNumber(0, 2)
                        Txt_MontoCOP.Text = FormatNumber(0, 2)
                        MontoUsdOm = FormatNumber(Txt_Restan.Text, 2)
                        Txt_MontoIGTF.Text = FormatNumber(0, 2)
                        Txt_TMontoIGTF.Text = FormatNumber(0, 2)
                        Txt_MontoIGTF_usd.Text = FormatNumber(0, 2)
                        Txt_Usd1.Text = FormatNumber(0, 2)
                        Txt_Monto1.Text = FormatNumber(0, 2)

                        If Label10.Text = "Cambio" Then
                            Btn_vuelto.Enabled = True
                            ValorVueltoDolar = 0
                            VueltoDolar = 0
                            VueltoBsT = 0
                            MontoEuroT = 0
                            MontoPesosT = 0
                            MontoAusarIGTF = 0
                            Txt_Monto.Enabled = False
                            Btn_vuelto.PerformClick()
                        End If
                        Txt_RestanMasIGTF.Text = Txt_Restan.Text
                    Else
                        If ConfigEmpresa.IGTF AndAlso ConfigCaja.IGTFCaja Then
                            ' With the base covered and IGTF owed, Restan is measured against
                            ' TpagarIGTF. A remainder of 0.09 or less counts as settled and is
                            ' shown as 0, and so is the pending IGTF. For example, TpagarIGTF 103
                            ' and Pagado 102.95 leave Restan 0.
                            If CDec(Txt_Pagado.Text) >= CDec(Txt_aPagar.Text) And CDec(Txt_IGTF.Text) > 0 Then
                                Txt_Restan.Text = CDec(Txt_TpagarIGTF.Text) - CDec(Txt_Pagado.Text)

                                Dim Restan = CDec(Txt_TpagarIGTF.Text) - CDec(Txt_Pagado.Text)
                                If (CDec(Txt_Pagado.Text) >= CDec(Txt_TpagarIGTF.Text)) Or CDec(Restan <= 0.09) Then
                                    Txt_Restan.Text = FormatNumber(0, -1)
                                End If
                                Txt_MontoIGTF.Text = FormatNumber(CDec(Txt_IGTF.Text) - MontoRealPagadoIGTF, 2)
                                If (CDec(Txt_Pagado.Text) >= CDec(Txt_TpagarIGTF.Text)) Or CDec(Restan <= 0.09) Then
                                    Txt_MontoIGTF.Text = FormatNumber(0, -1)
                                End If
                                If MontoRealPagadoIGTF > 0 Then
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

                            Else
                                ' While the base is still unpaid, pending IGTF is the total IGTF
                                ' minus the IGTF collected, and TMontoIGTF adds it to the
                                ' remainder. For example, Restan 50 with 1.5 pending gives 51.5.
                                Txt_MontoIGTF.Text = FormatNumber(CDec(Txt_IGTF.Text) - MontoRealPagadoIGTF, 2)
                                If MontoRealPagadoIGTF > 0 Then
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

                            ' Without IGTF on both company and till, the next suggested amount is
                            ' the plain remainder, and TMontoIGTF copies it.
                            Txt_Monto.Text = FormatNumber(CDec(Txt_Restan.Text), 2)
                            Txt_MontoIGTF.Text = FormatNumber(CDec(Txt_IGTF.Text) - MontoRealPagadoIGTF, 2)
                            Txt_TMontoIGTF.Text = Txt_Restan.Text
                        End If

                        Txt_aPagarMasIGTF.Text = FormatNumber(CDec(Txt_TpagarIGTF.Text), 2)
                        Txt_RestanMasIGTF.Text = FormatNumber(CDec(Txt_aPagarMasIGTF.Text) - CDec(Txt_Pagado.Text), 2)

                        ' The suggested USD is Monto divided by the dollar rate, rounded to two
                        ' decimals and then cut. The COP figure is the USD cut to four decimals,
                        ' times the peso rate, then cut to two. For example, 365 at 36.5 and 4000
                        ' gives 40000.00.
                        Txt_Usd.Text = FormatNumber((CDbl(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd), 2)
                        Dim Montodec4 As Decimal = Picardecimales(Txt_Usd.Text, 2)

                        Txt_Usd.Text = Montodec4

                        Dim MontoCOP As Decimal = Picardecimales(CDbl(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd, 4) * CDec(RemCurSymbol(Txt_tasaCOP.Text))
                        MontoCOP = Picardecimales(MontoCOP, 2)
                        Txt_MontoCOP.Text = FormatNumber(MontoCOP, 2)

                        Txt_Usd1.Text = FormatNumber((CDbl(Txt_Monto1.Text) / ConfigPOS.TasaCambio.TasaUsd), 2)
                        Dim Montodec5 As Decimal = Picardecimales(Txt_Usd1.Text, 2)
                        Txt_Usd1.Text = Montodec5

                        ' A remainder that rounds to 0 USD is treated as paid. Everything is
                        ' zeroed and Pagado shows TpagarIGTF. For example, Restan 0.10 at 36.5 is
                        ' 0.0027 USD, which rounds to 0.00.
                        If CDec(Txt_Usd.Text) = 0 Then
                            Txt_Restan.Text = FormatNumber(0, 2)
                            Txt_Monto.Text = FormatNumber(CDec(Txt_Restan.Text), 2)
                            Txt_MontoIGTF.Text = FormatNumber(0, 2)
                            Txt_TMontoIGTF.Text = Txt_Restan.Text
                            Txt_Pagado.Text = FormatNumber(CDec(Txt_TpagarIGTF.Text), 2)
                            Txt_RestanMasIGTF.Text = FormatNumber(0, 2)
                        End If

                        Txt_Monto.Enabled = True '09/02/2024
                    End If

                    ' The method, bank, reference and lot entries are cleared for the next
                    ' payment, and the USD box is disabled again.
                    Lbl_FormaPago.Text = "-"
                    Lbl_Banco.Text = "-"
                    Txt_NroTransaccion.Text = ""
                    Txt_Lote.Text = ""
                    Txt_Monto.Enabled = True
                    Btn_Efectivo.Focus()
                    Btn_TarjetaOM.Checked = False
                    Txt_Usd.Enabled = False

                    ' The amount box locks once Pagado reaches aPagar plus IGTF when IGTF is
                    ' active, or aPagar alone when it is not.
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


                    ' The proposed amounts are stored so the next card OM or coupon payment can
                    ' tell whether the cashier changed Txt_Usd.
                    MontoApagarBS = CDec(Txt_Monto.Text)
                    MontoApagarUSD = CDec(Txt_Usd.Text)

                    ' The last-selected method markers and the full-IGTF flags are reset, so the
                    ' next payment starts without them.
                    UltFPago_Seleccionada = ""
                    UltLbfp_Seleccionada = ""
                    PagoTotalIGTFTransf = False
                    Frm_EfectivoOM.PagoTotalIGTF = False
                Catch ex As Exception
                    FrmMensaje_SoloAceptar.Show(ex.ToString(), "Información de sistema")
                End Try

            End If
        End If
    End Sub

End Class
