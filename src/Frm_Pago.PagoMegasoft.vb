' Runs a payment through the Megasoft merchant terminal and turns its reply into the payment
' fields of Frm_Pago. ObtenerPagoMegasof reads the amounts from the form, may add IGTF to them
' after asking the user, and sends the terminal a request dictionary through ms.metodo. If the
' reply carries an approval code, it prints the vouchers, records the reply through Ws, converts
' the charged amount into bolivars and dollars, and works out change, the IGTF difference and the
' payment type. It then calls ObtenerInfoCuentaContableMegasof, which fills the accounting codes
' and the bank percentages. Results travel back through ByRef arguments and through form fields
' such as MontoUs, TasaUs, Posicion and TipoTarjetaMerchant.
Imports KLK_ComponentesVisuales.VisualesMetodosRJC
Imports DevComponents.DotNetBar
Imports InterconectadosLib
Imports System.Data.Odbc
Imports KLK_ComponentesVisuales
Imports Newtonsoft.Json.Linq

Partial Public Class Frm_Pago
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when the terminal answers with code "00" or "0". It returns False when
    ''' there is no reply, when any other code comes back, or when an exception is caught.
    ''' pagoIGTFCompletodiferencia is read on entry, where it is added to the bolivar amount sent,
    ''' and it may be overwritten on approval.
    ''' </summary>
    Private Function ObtenerPagoMegasof(ByRef TipoFPago As String, ByRef CobroBolivar As Decimal, ByRef MontoUsd As Decimal, ByRef MontoCambio As Decimal, ByRef pagoIGTFCompletodiferencia As Decimal, ByRef PorcITF As Decimal, ByRef ValorITF As Decimal, ByRef PorcISLR As Decimal, ByRef ValorISLR As Decimal, ByRef CodigoBanco As String, ByRef cuentaSAP As String, ByRef CodigoCuentaBancariaProfit As String, ByRef CodigoTarjetaProfit As String, ByRef CodigoBancoFPagoProfit As String, ByRef CodigoCajaProfit As String, ByRef FormaPagoProfit As String) As Boolean
        Try
            'Recuperar el Monto en Bs txt_monto y en Usd txt_usd
            Dim montoCobroBs As Decimal = CDec(Txt_Monto.Text)
            ' Starts equal to montoCobroBs, but only this copy is grossed up by IGTF. montoCobroBs
            ' keeps the typed amount for the comparison made after approval.
            Dim montoICGT_Bs As Decimal = CDec(Txt_Monto.Text)
            Dim montoCobroUsd As Decimal = CDec(Txt_Usd.Text)

            Dim porcentajeIGTF As Decimal = ConfigPOS.IGTF.PorcIGTF

            If ConfigPOS.IGTF.CobrarIGTFEnTransfOM Then
                ' Offers the IGTF gross-up only when the typed amount plus the carried difference
                ' covers the remaining balance plus IGTF. With Restan 100, IGTF 3 and an amount of
                ' 103, the test 103 < 103 is False, its negation is True, and the question is
                ' shown.
                If Not (montoICGT_Bs + pagoIGTFCompletodiferencia < (CDec(Txt_Restan.Text) + CDec(Txt_IGTF.Text))) Then

                    'que igualmente genere el monto completo
                    If (Btn_MegaSoft.Checked = True AndAlso ConfigEmpresa.IGTF = True AndAlso ConfigCaja.IGTFCaja = True AndAlso GeneraIgft = True AndAlso lblfp.Text <> "IGTF") Then


                        If (FrmMensaje_AceptarCancelar.Show("¿DESEA COBRAR EL MONTO TOTAL MAS EL IGTF A GENERAR?", "Información del Sistema", "Aceptar", "Cancelar") = DialogResult.OK) Then
                            ' With PorcIGTF 3, an amount of 100.00 becomes 103.00. FormatNumber
                            ' yields a string, which is converted back to Decimal on assignment.
                            montoCobroUsd = FormatNumber(montoCobroUsd * (1 + porcentajeIGTF / 100), 2)
                            montoICGT_Bs = FormatNumber(montoICGT_Bs * (1 + porcentajeIGTF / 100), 2)
                        End If
                    End If
                End If

            End If


            Dim arrayData As New Dictionary(Of String, Object)
            arrayData.Add("accion", "tarjeta")
            ' When the merchant is configured for USD transfers, the dollar amount is sent.
            ' Otherwise the bolivar amount plus the carried IGTF difference is sent.
            If (Btn_MegaSoft.Checked And ms.TrasfMerchantUsd = True) Then
                ' The amount goes out as digits only, with two implied decimals, because both
                ' separators are stripped. 1234.50 formats with separators and ends up as
                ' "123450".
                arrayData.Add("montoTransaccion", FormatNumber(montoCobroUsd, 2).Replace(",", "").Replace(".", ""))
            Else
                arrayData.Add("montoTransaccion", FormatNumber(montoICGT_Bs + pagoIGTFCompletodiferencia, 2).Replace(",", "").Replace(".", ""))
            End If

            ' Drops the first two characters of the customer ID text. A text shorter than two
            ' characters throws, and the outer Catch handles it.
            arrayData.Add("cedula", Frm_Main.txt_cedula.Text.Substring(2))

            ' Key preview is off while the terminal runs. This method turns it back on only in the
            ' declined and no-reply branches.
            Me.KeyPreview = False
            Try
                ' Any error from opening the virtual keyboard is swallowed, so it never stops the
                ' payment.
                If TecladoTactilManager.EsDispositivoTactilSinTeclado() Then
                    If Not ConfigCaja.SuprimirTecladoVirtual Then
                        TecladoTactilManager.AbrirTecladoGlobal("MONTO", False, False)
                    End If
                End If
            Catch

            End Try
            ' resultadoMerchant is a form-level field, and later steps read every reply key from
            ' it by name.
            resultadoMerchant = ms.metodo(arrayData)
            Me.Activate()

            ' A reply without "mensajeRespuesta" is handled as a failed connection with the
            ' merchant.
            If resultadoMerchant.ContainsKey("mensajeRespuesta") Then
                Dim mensajeRespuesta As String = resultadoMerchant.Item("mensajeRespuesta")
                ' The voucher name is used as a file path. The copy voucher is found by replacing
                ' its last four characters with "a.txt".
                Dim NombreVoucher As String = resultadoMerchant.Item("nombreVoucher")
                FrmMensaje_SoloAceptar2.LblMensaje.Text = $"Respuesta del merchant: ""{mensajeRespuesta}"""
                FrmMensaje_SoloAceptar2.Label2.Text = "Información del Sistema"
                FrmMensaje_SoloAceptar2.ShowDialog()
                Me.Activate()

                Dim TipoCuentaTarjeta As String = ""
                If (NombreVoucher <> "") Then
                    ImprimirVoucher(NombreVoucher, False) 'Imprimir
                End If


                Try
                    ' Recording the reply has its own Try. A failure here, such as a missing key,
                    ' is only logged, and the payment goes on.
                    Dim resCreaUpRespMerchant As String = Ws.CreateUpdateRespuestaMerchant(resultadoMerchant.Item("codRespuesta").ToString(),
                                                                                           resultadoMerchant.Item("mensajeRespuesta").ToString(),
                                                                                           resultadoMerchant.Item("numSeq").ToString(),
                                                                                           resultadoMerchant.Item("numeroTarjeta").ToString(),
                                                                                           resultadoMerchant.Item("cedula").ToString(),
                                                                                           resultadoMerchant.Item("montoTransaccion").ToString(),
                                                                                           resultadoMerchant.Item("tipoCuenta").ToString(),
                                                                                           resultadoMerchant.Item("tipoTarjeta").ToString(),
                                                                                           resultadoMerchant.Item("fechaTransaccion").ToString(),
                                                                                           resultadoMerchant.Item("horaTransaccion").ToString(),
                                                                                           resultadoMerchant.Item("terminalVirtual").ToString(),
                                                                                           resultadoMerchant.Item("tipoTransaccion").ToString(),
                                                                                           resultadoMerchant.Item("numeroAutorizacion").ToString(),
                                                                                           resultadoMerchant.Item("codigoAfiliacion").ToString(),
                                                                                           resultadoMerchant.Item("tid").ToString(),
                                                                                           resultadoMerchant.Item("numeroReferencia").ToString(),
                                                                                           resultadoMerchant.Item("nombreAutorizador").ToString(),
                                                                                           resultadoMerchant.Item("codigoAdquiriente").ToString(),
                                                                                           resultadoMerchant.Item("numeroLote").ToString(),
                                                                                           resultadoMerchant.Item("tipoProducto").ToString(),
                                                                                           resultadoMerchant.Item("tipoMoneda").ToString(),
                                                                                           resultadoMerchant.Item("descrMoneda").ToString(),
                                                                                           resultadoMerchant.Item("tipoCriptomoneda").ToString(),
                                                                                           resultadoMerchant.Item("descrCriptomoneda").ToString(),
                                                                                           resultadoMerchant.Item("montoCriptomoneda").ToString()
                                                           )
                Catch ex As Exception
                    ErrorLog($"Error registrando respuesta de megasoft {Date.Now.ToString("dd/MM/yyyy HH:mm:ss")}: {ex.Message}{vbCrLf}{vbCrLf}Detalles:{vbCrLf}{ex.ToString}{vbCrLf}--------------")
                End Try

                ' Only "00" or "0" counts as approved. Any other code returns False and restores
                ' key preview.
                If resultadoMerchant.Item("codRespuesta") = "00" Or resultadoMerchant.Item("codRespuesta") = "0" Then
                    ' existeCopiaVoucher is used as a Boolean. "voucher12.txt" gives the copy path
                    ' "voucher12a.txt".
                    If resultadoMerchant.Item("existeCopiaVoucher") Then
                        Dim rutaCopia As String = NombreVoucher.Substring(0, NombreVoucher.Length - 4) & "a.txt"
                        ImprimirVoucher(rutaCopia, False)
                    End If
                    Dim montoTransaccionAAA As String = resultadoMerchant.Item("montoTransaccion")
                    Dim numeroLote As String = resultadoMerchant.Item("numeroLote")
                    Dim numeroReferenciaAA As String = resultadoMerchant.Item("numeroReferencia")
                    Dim tipoProductoAA As String = resultadoMerchant.Item("tipoProducto")
                    Dim descrMonedaAA As String = ""

                    ' Crypto products report their currency in descrCriptomoneda. All other
                    ' products use descrMoneda.
                    If (tipoProductoAA = "CRIPTOMONEDA" Or tipoProductoAA = "PETRO") Then
                        'SE AGREGA PARA PAGOS POR CRIPTOMONEDA DE MANETRO
                        descrMonedaAA = resultadoMerchant.Item("descrCriptomoneda")
                    Else
                        descrMonedaAA = resultadoMerchant.Item("descrMoneda")
                    End If
                    Dim TrasnfrenciaTid As String = resultadoMerchant.Item("tid")
                    Dim tipoTarjetaAA As String = resultadoMerchant.Item("tipoTarjeta")
                    Dim fechaTransaccionAA As String = resultadoMerchant.Item("fechaTransaccion")
                    Dim horaTransaccionAA As String = resultadoMerchant.Item("horaTransaccion")
                    Dim codigoAfiliacionAA As String = resultadoMerchant.Item("codigoAfiliacion")
                    Dim codigoAdquirienteAA As String = resultadoMerchant.Item("codigoAdquiriente").ToString()
                    'Se limpion el formato del monto de la transaccion 
                    montoTransaccionAAA = montoTransaccionAAA.Replace(",", "").Replace(".", "")
                    ' The returned amount is treated like the amount sent: digits with two implied
                    ' decimals. "12340" splits into "123" and "40". A value shorter than two
                    ' characters throws.
                    Dim montoEnteroAA As String = montoTransaccionAAA.Substring(0, montoTransaccionAAA.Length - 2)
                    Dim montoDecimalesAA As String = montoTransaccionAAA.Substring(montoTransaccionAAA.Length - 2)

                    Dim MontoTotalaPagarUSD As Decimal = 0
                    Dim MontoporPagarUSD As Decimal = 0
                    If (Btn_MegaSoft.Checked AndAlso ms.TrasfMerchantUsd = True) Then
                        ' Joins the parts with a comma and converts the result to Decimal
                        ' implicitly. This relies on the current culture reading "," as the
                        ' decimal separator, so "123" & "," & "40" becomes 123.40.
                        MontoTotalaPagarUSD = montoEnteroAA & "," & montoDecimalesAA
                        MontoUsd = MontoTotalaPagarUSD
                        MontoUs = MontoTotalaPagarUSD
                        ' In USD mode the terminal amount is in dollars and is turned into
                        ' bolivars at TasaUsd. For example, 10.00 USD at a rate of 40 is 400 Bs.
                        ' With Restan at 350, Txt_Monto shows 350.00.
                        MontoTotalaPagarUSD = MontoTotalaPagarUSD * ConfigPOS.TasaCambio.TasaUsd
                        MontoporPagarUSD = Math.Min(MontoTotalaPagarUSD, CDec(Txt_Restan.Text))
                        Txt_Monto.Text = FormatNumber(MontoporPagarUSD, 2)
                    Else
                        MontoTotalaPagarUSD = montoEnteroAA & "," & montoDecimalesAA

                        ' In bolivar mode the charged amount is used directly. It is capped at the
                        ' remaining balance, and the dollar values come from dividing by the rate.
                        MontoporPagarUSD = Math.Min(MontoTotalaPagarUSD, CDec(Txt_Restan.Text))

                        MontoUsd = MontoTotalaPagarUSD / ConfigPOS.TasaCambio.TasaUsd
                        MontoUs = MontoTotalaPagarUSD / ConfigPOS.TasaCambio.TasaUsd
                        Txt_Monto.Text = FormatNumber(MontoporPagarUSD, 2)
                    End If
                    'Si usa Megasaft y además si debe generar Igtf (Genera_igft)
                    If (ConfigEmpresa.IGTF = True AndAlso ConfigCaja.IGTFCaja = True AndAlso GeneraIgft = True AndAlso lblfp.Text <> "IGTF") Then
                        ' IGTF applies only to USD or EUR payments that are not P2C or C2P and
                        ' that report no card type, meaning an empty or single-space value.
                        If (descrMonedaAA = "USD" Or descrMonedaAA = "EUR") AndAlso ((tipoProductoAA <> "P2C") And (tipoProductoAA <> "C2P")) AndAlso (tipoTarjetaAA = "" Or tipoTarjetaAA = " ") Then

                            '1- Se pone la flag merchantGeneraIGTF con la transacción que se acaba de completar
                            MerchantGeneraIGTF = True
                            ' IGTF is charged on the capped amount. 350 Bs at 3% gives 10.50 Bs.
                            Dim MontoPagoIGTF As Decimal = MontoporPagarUSD * ConfigPOS.IGTF.PorcIGTF / 100

                            NuevoMontoIGTFAPagar = MontoPagoIGTF

                            FrmMensaje_SoloAceptar.Show("Esta transacción genera un IGTF de: Bs. " & FormatNumber(MontoPagoIGTF), "Información del Sistema")


                            ' The difference is what was charged minus what remained. It is
                            ' negative when the terminal charged less than the remaining balance.
                            pagoIGTFCompletodiferencia = MontoTotalaPagarUSD - CDec(Txt_Restan.Text)
                        Else
                            ' Without IGTF, the difference is updated only when the charge exceeds
                            ' the amount originally typed.
                            If (MontoTotalaPagarUSD > montoCobroBs) Then
                                pagoIGTFCompletodiferencia = MontoTotalaPagarUSD - CDec(Txt_Restan.Text)

                            End If

                        End If
                    End If

                    MontoUsd = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                    MontoUs = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                    ' An overpayment caps the dollar amount at the remaining balance and turns what
                    ' the terminal charged over it, less what goes on to the IGTF, into change.
                    ' Remaining 300.00 with 365.00 charged gives change of 65.00.
                    If MontoTotalaPagarUSD - pagoIGTFCompletodiferencia > CDec(Txt_Restan.Text) Then
                        ' Converts the remaining balance into dollars, so the dollar amount never
                        ' exceeds what is owed.
                        MontoUsd = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                        MontoUs = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                        MontoCambio = MontoTotalaPagarUSD - pagoIGTFCompletodiferencia - CDec(Txt_Restan.Text)
                    Else
                        MontoUsd = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                        MontoUs = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                        MontoCambio = 0

                    End If
                    ' Any change below half a cent, including a negative value, becomes zero.
                    If MontoCambio < 0.005 Then
                        MontoCambio = 0
                    End If
                    MontoUsd = Picardecimales(MontoUsd, 2)
                    ' CobroBolivar is computed from MontoUs before MontoUs is replaced by the
                    ' Picardecimales value. With Restan 350 and a rate of 40, that gives 8.75 USD
                    ' and 350 Bs.
                    CobroBolivar = MontoUs * ConfigPOS.TasaCambio.TasaUsd
                    MontoUs = MontoUsd

                    TasaUs = ConfigPOS.TasaCambio.TasaUsd
                    ' The payment type is chosen only when this payment is not the IGTF payment
                    ' itself. Later checks overwrite earlier ones, so order matters: a card type
                    ' overrides the product, and tipoCuenta "Otros" with cedula "0" overrides
                    ' everything.
                    If lblfp.Text <> "IGTF" Then
                        Lbl_FormaPago.Text = tipoProductoAA
                        TipoFPago = Btn_MegaSoft.Text
                        If (tipoProductoAA = "PETRO" Or tipoProductoAA = "CRIPTOMONEDA") Then ComentarioUSD = descrMonedaAA

                        ' When no product is reported but a terminal id is present, the form label
                        ' shows the tid.
                        If (tipoProductoAA = "" And TrasnfrenciaTid <> "") Then
                            TipoFPago = Btn_MegaSoft.Text
                            Lbl_FormaPago.Text = TrasnfrenciaTid
                        End If

                        If (tipoProductoAA = "Ticket_Plaza") Then
                            TipoFPago = Btn_MegaSoft.Text
                            Lbl_FormaPago.Text = tipoProductoAA
                        End If
                        ' P2C and C2P payments are booked under the mobile-payment button.
                        If (tipoProductoAA = "P2C" Or tipoProductoAA = "C2P") Then TipoFPago = Btn_PagoMovil.Text
                        If (tipoProductoAA = "BioPago") Then
                            TipoFPago = Btn_BioPago.Text
                            Lbl_FormaPago.Text = tipoProductoAA
                        End If

                        ' Card types "", " " and "Z" are not treated as cards.
                        If (tipoTarjetaAA <> "" And tipoTarjetaAA <> " " And tipoTarjetaAA <> "Z") Then
                            '------ Verificación para botones de tarjeta ------
                            If Btn_TarjetaOM.Checked And ValidarPogoPorPasarelaDePago Then
                                TipoFPago = Btn_TarjetaOM.Text
                            Else
                                TipoFPago = Btn_Merchant.Text
                            End If
                            '-------------
                            If tipoTarjetaAA.Trim() <> "" Then
                                ' Any trimmed card type other than "D" is stored as "C". This
                                ' value then filters the account lookup in
                                ' ObtenerInfoCuentaContableMegasof. It is set here only when a
                                ' card type is present.
                                TipoTarjetaMerchant = If(tipoTarjetaAA.Trim() = "D", "D", "C")
                            End If
                        End If


                        If resultadoMerchant.Item("tipoCuenta") = "Otros" And resultadoMerchant.Item("cedula") = "0" Then
                            TipoFPago = Btn_Merchant.Text
                            Lbl_FormaPago.Text = tipoProductoAA
                        End If
                    End If

                    ' The crypto currency comment is kept only for PETRO and CRIPTOMONEDA outside
                    ' the IGTF payment. USD and EUR payments then replace it with a currency name.
                    If lblfp.Text = "IGTF" OrElse Not (tipoProductoAA = "PETRO" Or tipoProductoAA = "CRIPTOMONEDA") Then ComentarioUSD = ""
                    If descrMonedaAA = "USD" Then ComentarioUSD = "DOLARES"
                    If descrMonedaAA = "EUR" Then ComentarioUSD = "EUROS"

                    Txt_NroTransaccion.Text = numeroReferenciaAA
                    ' A reference of "0" is replaced by the transaction date followed by the time.
                    If numeroReferenciaAA = "0" Then
                        Txt_NroTransaccion.Text = fechaTransaccionAA & horaTransaccionAA
                    End If
                    ' For P2C, an empty reference is also replaced by date and time.
                    If tipoProductoAA = "P2C" And (numeroReferenciaAA = "0" Or numeroReferenciaAA = "") Then
                        Txt_NroTransaccion.Text = fechaTransaccionAA & horaTransaccionAA
                    End If
                    If (tipoProductoAA = "P2C") Then
                        ' For P2C, the RIF and phone are taken from the first row of the customer
                        ' data in Frm_Main. The code expects that row to exist.
                        RifTrasnferencia = Frm_Main.DatosCliente.Tables(0).Rows(0).Item("RifCliente")
                        TelefonoTrasnferencia = Frm_Main.DatosCliente.Tables(0).Rows(0).Item("Telefono")
                    End If

                    If (tipoProductoAA = "PETROAPP" Or tipoProductoAA = "CRIPTOMONEDA" Or tipoProductoAA = "PETRO") Then
                        'SE AGREGA PARA PAGOS POR CRIPTOMONEDA DE MANETRO
                        Dim longitudMaxima As Integer = 20
                        ' Keeps at most the last 20 characters. A 26-character reference starts at
                        ' index 6, while a shorter one is kept whole.
                        Dim inicio As Integer = Math.Max(0, numeroReferenciaAA.Length - longitudMaxima)
                        Txt_NroTransaccion.Text = numeroReferenciaAA.Substring(inicio)

                    End If

                    ' The bank code and label are cleared here so that they hold only what the
                    ' accounting lookup finds.
                    CodigoBanco = ""
                    Lbl_Banco.Text = ""
                    Txt_Lote.Text = numeroLote


                    BancoUs = ""
                    NtransaccionUSD = ""
                    ' For these products, the product name and reference are also stored in the
                    ' USD bank and transaction fields.
                    If tipoProductoAA = "PETROAPP" Or tipoProductoAA = "ZELLE" Or tipoProductoAA = "BANPLUS PAY" Or tipoProductoAA = "CRIPTOMONEDA" Or tipoProductoAA = "PETRO" Then
                        BancoUs = tipoProductoAA
                        NtransaccionUSD = numeroReferenciaAA
                    End If
                    ' Posicion becomes the index of the first payment-method row whose TipoFPago
                    ' matches. If no row matches, it keeps its previous value.
                    For i As Integer = 0 To DatosFormaPago.Tables(0).Rows.Count - 1
                        If DatosFormaPago.Tables(0).Rows(i).Item("TipoFPago") = TipoFPago Then
                            Posicion = i
                            Exit For
                        End If
                    Next

                    ' Runs last because it needs the final CobroBolivar and the
                    ' TipoTarjetaMerchant set above.
                    ObtenerInfoCuentaContableMegasof(codigoAfiliacionAA, codigoAdquirienteAA, CobroBolivar, PorcITF, ValorITF, PorcISLR, ValorISLR, CodigoBanco, cuentaSAP, CodigoCuentaBancariaProfit, CodigoTarjetaProfit, CodigoBancoFPagoProfit, CodigoCajaProfit, FormaPagoProfit)

                    Return True
                Else
                    Me.KeyPreview = True
                    Return False
                End If
            Else
                ' No usable reply: the user is told, and the form regains focus and key handling.
                FrmMensaje_SoloAceptar.Show("No se ha logrado conectar con el merchant", "Información del Sistema")
                Me.Activate()
                Me.KeyPreview = True
                Return False
            End If

        Catch ex As Exception
            ' The error is logged and shown to the user, and the payment is reported as not done.
            ErrorLog($"Error procesando respuesta de megasoft {Date.Now.ToString("dd/MM/yyyy HH:mm:ss")}: {ex.Message}{vbCrLf}Sitio del error: {ex.TargetSite.ToString}{vbCrLf}{vbCrLf}Pila de llamadas (StackTrace): {ex.StackTrace}{vbCrLf}{vbCrLf}Detalles:{vbCrLf}{ex.ToString}{vbCrLf}--------------")
            FrmMensaje_SoloAceptar.Show($"Error procesando respuesta de megasoft.{vbCrLf}{ex.ToString}", "Información de sistema")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Looks up the accounting rows for the affiliation code and narrows them by acquirer code, and
    ''' also by card type when TipoTarjetaMerchant is set. The first matching row supplies the
    ''' ledger account, bank code and name, and the Profit codes. Its percentages are applied to
    ''' CobroBolivar to give ValorITF and ValorISLR. When nothing matches, the user is warned, the
    ''' Profit codes and the ledger account are set to "-1", and FormaPagoProfit is set to empty.
    ''' The ITF and ISLR values are written only when their percentage is above zero; otherwise the
    ''' caller's values stay as they were.
    ''' </summary>
    Private Sub ObtenerInfoCuentaContableMegasof(codigoAfiliacion As String, codigoAdquiriente As String, CobroBolivar As Decimal, ByRef PorcITF As Decimal, ByRef ValorITF As Decimal, ByRef PorcISLR As Decimal, ByRef ValorISLR As Decimal, ByRef CodigoBanco As String, ByRef cuentaSAP As String, ByRef CodigoCuentaBancariaProfit As String, ByRef CodigoTarjetaProfit As String, ByRef CodigoBancoFPagoProfit As String, ByRef CodigoCajaProfit As String, ByRef FormaPagoProfit As String)
        Dim dsCtaCntxMgst As DataSet = Ws.GetBuscarCtaMerchant(codigoAfiliacion)

        If dsCtaCntxMgst.Tables(0).Rows.Count > 0 Then
            Dim rows() As DataRow
            If Me.TipoTarjetaMerchant <> "" Then
                ' This is a DataTable.Select expression built by string interpolation. All three
                ' columns must match.
                rows = dsCtaCntxMgst.Tables(0).Select($"CodAfiliacion = '{codigoAfiliacion}' and CodBancoAfiliado = '{codigoAdquiriente}' and TipoTarjeta = '{Me.TipoTarjetaMerchant}'")
            Else
                rows = dsCtaCntxMgst.Tables(0).Select($"CodAfiliacion = '{codigoAfiliacion}' and CodBancoAfiliado = '{codigoAdquiriente}'")
            End If
            If rows.Length > 0 Then
                cuentaSAP = rows.First()("CodCtaContable")
                CodigoBanco = rows.First()("CodBancoAfiliado")
                If Not String.IsNullOrWhiteSpace(CodigoBanco.Trim()) Then
                    ' Prefixes a single zero to any non-blank code shorter than four characters.
                    ' "102" becomes "0102", and "12" becomes "012".
                    If CodigoBanco.Trim().Length < 4 Then CodigoBanco = "0" + CodigoBanco.Trim()
                End If
                Lbl_Banco.Text = rows.First()("NombreBancoAfiliado").ToString()

                CodigoCuentaBancariaProfit = rows.First()("CodigoBancoProfit").ToString()
                CodigoTarjetaProfit = rows.First()("CodigoTarjetaProfit").ToString()
                CodigoBancoFPagoProfit = rows.First()("CodigoBancoFPagoProfit").ToString()
                CodigoCajaProfit = rows.First()("CodigoCajaProfit").ToString()
                FormaPagoProfit = rows.First()("FormaPagoProfit").ToString()
                PorcITF = rows.First()("PorcDebBanc")
                PorcISLR = rows.First()("PorcRetISLR")
                If PorcITF > 0 Then
                    ' For example, 1000 Bs with a PorcDebBanc of 2 gives an ITF of 20.
                    ValorITF = CobroBolivar * (PorcITF / 100)
                End If
                If PorcISLR > 0 Then
                    ValorISLR = CobroBolivar * (PorcISLR / 100)
                End If
            Else
                FrmMensaje_SoloAceptar.Show("No se ha encontrado cuenta contable asociada a esta transacción", "Información de sistema")
                ' "-1" marks codes for which no account was found.
                cuentaSAP = "-1"
                CodigoCuentaBancariaProfit = "-1"
                CodigoTarjetaProfit = "-1"
                CodigoBancoFPagoProfit = "-1"
                CodigoCajaProfit = "-1"
                FormaPagoProfit = ""
            End If
        Else
            ' The same fallback applies when the lookup for the affiliation code returns no rows
            ' at all.
            FrmMensaje_SoloAceptar.Show("No se ha encontrado cuenta contable asociada a esta transacción", "Información de sistema")
            cuentaSAP = "-1"
            CodigoCuentaBancariaProfit = "-1"
            CodigoTarjetaProfit = "-1"
            CodigoBancoFPagoProfit = "-1"
            CodigoCajaProfit = "-1"
            FormaPagoProfit = ""
        End If

    End Sub

End Class
