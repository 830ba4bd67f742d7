' Turns a payment result held in resultadoMerchant into the amounts, labels and reference numbers
' for one IGTF payment line, and adds IGTF lines to Cobros for credit-note payments.
' CaluculosPagoIGTFMegasof reads resultadoMerchant and the form's amount boxes, so both must be
' filled before it runs. It writes its results into its ByRef arguments and shared fields such as
' TasaUs, MontoUs, ComentarioUSD, BancoUs and NtransaccionUSD, then passes them on to
' ObtenerInfoCuentaContableMegasof for the accounting codes. AgregaIGTFFPNC copies rows from
' DatosCobroIGTF into the LINE table of Cobros and then recomputes the paid, remaining and IGTF
' boxes that the next payment starts from.
Imports System.Net.Http
Imports EVSAZA.XMLPedidoComFactura
Imports Newtonsoft
Imports Newtonsoft.Json.Linq

Partial Public Class Frm_PagoCred
    Inherits System.Windows.Forms.Form

#Region "Pago IGTF Megasoft"
    'Pago IGTF Megasoft
    Private Sub CaluculosPagoIGTFMegasof(ByRef TipoCobroIGTF As String, ByRef FormadePagoIGTF As String, ByRef CobroBolivar As Decimal, ByRef MontoUsd As Decimal, ByRef MontoCambio As Decimal, ByRef PorcITF As Decimal, ByRef ValorITF As Decimal, ByRef PorcISLR As Decimal, ByRef ValorISLR As Decimal, ByRef CodigoBanco As String, ByRef cuentaSAP As String, ByRef CodigoCuentaBancariaProfit As String, ByRef CodigoTarjetaProfit As String, ByRef CodigoBancoFPagoProfit As String, ByRef CodigoCajaProfit As String, ByRef FormaPagoProfit As String)
        Dim n As Decimal
        n = 0
        ' The shared TasaUs field is refreshed with the current USD rate, which is also the
        ' divisor below; Decimal division throws if that rate is zero.
        TasaUs = ConfigPOS.TasaCambio.TasaUsd
        Dim txtNumeroLoteApp As String = resultadoMerchant("numeroLote")
        Dim txtNumeroReferencia As String = resultadoMerchant("numeroReferencia")

        Dim txtPagoMonedaLocalPinpad As String = resultadoMerchant("tipoProducto")

        Dim descrMoneda As String = ""

        ' Crypto and PETRO products carry their currency name in descrCriptomoneda, while other
        ' products use descrMoneda.
        If txtPagoMonedaLocalPinpad = "CRIPTOMONEDA" Or txtPagoMonedaLocalPinpad = "PETRO" Then
            descrMoneda = resultadoMerchant("descrCriptomoneda")
        Else
            descrMoneda = resultadoMerchant("descrMoneda")
        End If

        Dim Terminalp As String = resultadoMerchant("tid")
        Dim TipoTarjeta As String = resultadoMerchant("tipoTarjeta")
        Dim txtFechaTransaccionApp As String = resultadoMerchant("fechaTransaccion")
        Dim txtHoraTransaccionApp As String = resultadoMerchant("horaTransaccion")

        Dim Codigo_afiliacion As String = resultadoMerchant("codigoAfiliacion")
        Dim Codigo_entidad As String = resultadoMerchant("codigoAdquiriente").ToString()

        ' The entered amount is capped at the remaining balance. Example: Txt_Monto 150,
        ' Txt_Restan 100 and a rate of 40 give MontoUsd 2.5, and CobroBolivar below becomes 2.5 ×
        ' 40 = 100.
        If CDec(Txt_Monto.Text) > CDec(Txt_Restan.Text) Then
            MontoUsd = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
            MontoUs = CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
            MontoCambio = 0
        Else
            MontoUsd = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
            MontoUs = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
            MontoCambio = 0
        End If
        ' CobroBolivar is rebuilt from the USD amount, so it can differ from the typed bolivar
        ' amount by Decimal rounding of the division.
        CobroBolivar = MontoUsd * ConfigPOS.TasaCambio.TasaUsd

        MontoCambio = 0
        ' These defaults take the product type as the form of payment and the MegaSoft button as
        ' the charge type. Each later If can override them, so the last matching rule wins.
        FormadePagoIGTF = txtPagoMonedaLocalPinpad
        TipoCobroIGTF = Btn_MegaSoft.Text

        If txtPagoMonedaLocalPinpad = "PETRO" Or txtPagoMonedaLocalPinpad = "CRIPTOMONEDA" Then
            ComentarioUSD = descrMoneda
        End If

        ' When there is no product type but a terminal id exists, the terminal id becomes the form
        ' of payment.
        If txtPagoMonedaLocalPinpad = "" And Terminalp <> "" Then
            TipoCobroIGTF = Btn_MegaSoft.Text
            FormadePagoIGTF = Terminalp
        End If

        If txtPagoMonedaLocalPinpad = "Ticket_Plaza" Then
            TipoCobroIGTF = Btn_MegaSoft.Text
            FormadePagoIGTF = txtPagoMonedaLocalPinpad
        End If

        ' For P2C and C2P only the charge type changes; the form of payment stays the product
        ' type.
        If txtPagoMonedaLocalPinpad = "P2C" Or txtPagoMonedaLocalPinpad = "C2P" Then
            TipoCobroIGTF = Btn_PagoMovil.Text
        End If

        If txtPagoMonedaLocalPinpad = "BioPago" Then
            TipoCobroIGTF = Btn_BioPago.Text
            FormadePagoIGTF = txtPagoMonedaLocalPinpad
        End If

        ' A card type of a single space or "Z" keeps the charge type chosen above. Any other card
        ' type overrides it, including the P2C, C2P and BioPago labels.
        If TipoTarjeta = " " Or TipoTarjeta = "Z" Then

        Else
            If Btn_TarjetaOM.Checked = True And ValidarPogoPorPasarelaDePago = True Then
                TipoCobroIGTF = Btn_TarjetaOM.Text
            Else
                TipoCobroIGTF = Btn_Merchant.Text
            End If

        End If

        ' An "Otros" account with cedula "0" forces the Merchant label and puts the product type
        ' back as the form of payment.
        If resultadoMerchant("tipoCuenta") = "Otros" And resultadoMerchant("cedula") = "0" Then
            TipoCobroIGTF = Btn_Merchant.Text
            FormadePagoIGTF = txtPagoMonedaLocalPinpad
        End If

        ' This reset overwrites the crypto description assigned earlier, so only USD and EUR leave
        ' a comment here.
        ComentarioUSD = ""
        If descrMoneda = "USD" Then
            ComentarioUSD = "DOLARES"
        End If
        If descrMoneda = "EUR" Then
            ComentarioUSD = "EUROS"
        End If


        ' The merchant reference is the default transaction number. A reference of "0" is replaced
        ' by the transaction date text followed by the time text.
        Txt_NroTransaccion.Text = txtNumeroReferencia
        If txtNumeroReferencia = "0" Then
            Txt_NroTransaccion.Text = txtFechaTransaccionApp & txtHoraTransaccionApp
        End If
        ' P2C also falls back to date plus time when the reference is empty, which the check above
        ' does not cover.
        If txtPagoMonedaLocalPinpad = "P2C" And (txtNumeroReferencia = "0" Or txtNumeroReferencia = "") Then
            Txt_NroTransaccion.Text = txtFechaTransaccionApp & txtHoraTransaccionApp
        End If

        If txtPagoMonedaLocalPinpad = "P2C" Then
            ' P2C takes the RIF and phone from the first customer row of Frm_CobroFactura, so that
            ' table must hold at least one row.
            RifTrasnferencia = Frm_CobroFactura.DatosCliente.Tables(0).Rows(0).Item("RifCliente")
            TelefonoTrasnferencia = Frm_CobroFactura.DatosCliente.Tables(0).Rows(0).Item("Telefono")
        End If
        If txtPagoMonedaLocalPinpad = "PETROAPP" Or txtPagoMonedaLocalPinpad = "CRIPTOMONEDA" Or txtPagoMonedaLocalPinpad = "PETRO" Then
            Dim MAX_REFNUM_SIZE As Integer = 20

            'solo toma los ultimos 20 caracteres del numerito de referencia de petroapp por que en el caso de los pagos petro envia muchos digitos.
            Dim desde As Integer = Math.Max(0, txtNumeroReferencia.Length - MAX_REFNUM_SIZE)
            ' Example: a 25-character reference gives desde = 5 and keeps the last 20 characters;
            ' a 12-character reference gives desde = 0 and keeps all of it.
            Txt_NroTransaccion.Text = txtNumeroReferencia.Substring(desde)

        End If


        ' Bank code, bank label and the USD bank and reference fields are cleared. Only PETROAPP,
        ' ZELLE and BANPLUS PAY fill the USD bank and reference again.
        CodigoBanco = ""
        Lbl_Banco.Text = ""

        Txt_Lote.Text = txtNumeroLoteApp
        BancoUs = ""
        NtransaccionUSD = ""

        If txtPagoMonedaLocalPinpad = "PETROAPP" Or txtPagoMonedaLocalPinpad = "ZELLE" Or txtPagoMonedaLocalPinpad = "BANPLUS PAY" Then
            BancoUs = txtPagoMonedaLocalPinpad
            NtransaccionUSD = txtNumeroReferencia
        End If

        ' The ByRef outputs are handed on unchanged so that the accounting lookup can fill the tax
        ' and account values, using the affiliation, acquirer code and bolivar amount worked out
        ' above.
        ObtenerInfoCuentaContableMegasof(Codigo_afiliacion, Codigo_entidad, CobroBolivar, PorcITF, ValorITF, PorcISLR, ValorISLR, CodigoBanco, cuentaSAP, CodigoCuentaBancariaProfit, CodigoTarjetaProfit, CodigoBancoFPagoProfit, CodigoCajaProfit, FormaPagoProfit)


    End Sub

    Public Sub AgregaIGTFFPNC()
        Try
            ' Each row of DatosCobroIGTF yields at most one new IGTF line, and only if its
            ' NumFactFiscal matches a credit-note payment line. Rows marked Deleted are skipped.
            For i As Integer = 0 To DatosCobroIGTF.Tables(0).Rows.Count - 1
                With DatosCobroIGTF.Tables(0)
                    Dim dr0() As DataRow
                    If .Rows(i).RowState = DataRowState.Deleted Then Continue For

                    ' An IGTF line that already has this NTransaccion means the row was added
                    ' before, so running the method again adds no duplicate.
                    dr0 = Cobros.Tables("LINE").Select(String.Format("TipoCobro = 'IGTF' AND NTransaccion = '{0}'", .Rows(i).Item("NumFactFiscal")))

                    If dr0.Count() > 0 Then
                        Continue For

                    End If

                    ' Without a "Pago Nota de crédito" line for the same fiscal number, the row is
                    ' not applied.
                    dr0 = Cobros.Tables("LINE").Select(String.Format("TipoCobro = 'Pago Nota de crédito' AND NTransaccion = '{0}'", .Rows(i).Item("NumFactFiscal")))

                    If dr0.Count() = 0 Then Continue For

                    Dim fila As DataRow = Cobros.Tables("LINE").NewRow()

                    fila("NroCobro") = NroCobro
                    ' The line number is the row count plus one, taken before the Add. Rows marked
                    ' deleted but still in the collection are counted.
                    fila("NroLinea") = Cobros.Tables("LINE").Rows.Count + 1
                    fila("Fecha") = Today.Date
                    fila("NFactura") = NFacturaCredito
                    fila("Monto") = .Rows(i).Item("Monto")
                    ' FormadePago is always "IGTF" here, but TipoCobro is copied from the source
                    ' row. The duplicate check above looks at TipoCobro, so it only finds lines
                    ' whose TipoCobro is IGTF.
                    fila("FormadePago") = "IGTF"
                    fila("CuentaSAP") = .Rows(i).Item("CuentaSAP")
                    fila("CodFPago") = .Rows(i).Item("CodFPago")
                    fila("NCorteZ") = ConfigCaja.TicketFiscal
                    fila("CodCaja") = ConfigCaja.CodCaja
                    fila("NomCaja") = ConfigCaja.NomCaja
                    fila("Usuario") = CodigoVendedorPOS
                    fila("EnviadoASAP") = False
                    fila("TipoCobro") = .Rows(i).Item("TipoCobro")
                    fila("NTransaccion") = .Rows(i).Item("NumFactFiscal")
                    fila("CodigoBanco") = .Rows(i).Item("CodigoBanco")
                    fila("NombreBanco") = .Rows(i).Item("NombreBanco")
                    fila("CodApertura") = CodApertura
                    fila("CodigoVendedorPOS") = CodigoVendedorPOS
                    fila("Orden") = Orden
                    fila("TarjetaCredito") = .Rows(i).Item("TarjetaCredito")
                    fila("IdFPagoSAP") = .Rows(i).Item("IdFPagoSAP")
                    fila("PorcISLR") = .Rows(i).Item("PorcISLR")
                    fila("MontoISLR") = .Rows(i).Item("MontoISLR")
                    fila("PorcITF") = .Rows(i).Item("PorcITF")
                    fila("MontoItf") = .Rows(i).Item("MontoITF")
                    fila("Tasa") = .Rows(i).Item("Tasa")
                    fila("MontoUSD") = .Rows(i).Item("MontoUsd")
                    fila("BancotransferenciaUSD") = .Rows(i).Item("BancoTransferenciaUSD")
                    fila("NTransaccionUSD") = .Rows(i).Item("NTransaccionUSD")
                    fila("ComentarioUSD") = .Rows(i).Item("ComentarioUSD")
                    ' No change amount and no OM payment id apply to these lines, and the Profit
                    ' ERP codes are left empty.
                    fila("MontoCambio") = 0
                    fila("TasaUSD") = .Rows(i).Item("TasaUSD")
                    fila("TasaEUR") = .Rows(i).Item("TasaEUR")
                    fila("TasaCOP") = .Rows(i).Item("TasaCOP")
                    fila("IDpagoOM") = 0
                    fila("TipoCobroIGTF") = .Rows(i).Item("TipoCobroIGTF")
                    fila("FormadePagoIGTF") = .Rows(i).Item("FormadePagoIGTF")
                    fila("CuentaSAPIGTF") = .Rows(i).Item("CuentaSAPIGTF")
                    fila("CodFPagoIGTF") = .Rows(i).Item("CodFPagoIGTF")

                    'profit
                    fila("CodigoCuentaBancaria") = ""
                    fila("CodigoTarjeta") = ""
                    fila("CodigoBancoFPago") = ""
                    fila("CodigoCajaERP") = ""
                    fila("FormaPagoERP") = ""
                    fila("CodCondicionDePago") = ""

                    fila("RifTrasnferencia") = .Rows(i).Item("RifTrasnferencia")
                    fila("TelefonoTrasnferencia") = .Rows(i).Item("TelefonoTrasnferencia")

                    Cobros.Tables("LINE").Rows.Add(fila)

                    ' The paid box accumulates each added amount and is reformatted to two
                    ' decimals.
                    Txt_Pagado.Text = FormatNumber(CDec(Globales.DatosCobroIGTF.Tables(0).Rows(i).Item("Monto")) + CDec(Txt_Pagado.Text), 2)

                    Dim ImportIGTF As Decimal = 0

                    '-verifica si ya existe igtf en el datagrid y si existe agrega el monto del igtf
                    If ConfigEmpresa.IGTF Then
                        If ConfigCaja.IGTFCaja Then
                            For z As Integer = 0 To Cobros.Tables("LINE").Rows.Count - 1
                                If (Cobros.Tables("LINE").Rows(z)!TipoCobro = "IGTF") Then
                                    ImportIGTF += Cobros.Tables("LINE").Rows(z)!Monto
                                End If
                            Next
                        End If
                    End If

                    ' While ValorCambio exceeds 0.009, meaning change is still pending, the
                    ' remaining and IGTF boxes are left untouched.
                    If ValorCambio > 0.009D Then
                    Else


                        If ConfigEmpresa.IGTF AndAlso ConfigCaja.IGTFCaja AndAlso GeneraIgft = True Then
                            ' The recalculation runs only once the base amount is covered and an
                            ' IGTF amount exists. Example: TpagarIGTF 104.05 and Pagado 104.00
                            ' give test 0.05, which is at most 0.09, so both Restan and MontoIGTF
                            ' become 0.
                            If CDec(Txt_Pagado.Text) >= CDec(Txt_aPagar.Text) And (CDec(Txt_IGTF.Text) > 0) Then

                                Txt_Restan.Text = CDec(Txt_TpagarIGTF.Text) - CDec(Txt_Pagado.Text)

                                Dim test As Decimal = CDec(Txt_TpagarIGTF.Text) - CDec(Txt_Pagado.Text)

                                If CDec(Txt_Pagado.Text) >= CDec(Txt_TpagarIGTF.Text) Or test <= 0.09 Then
                                    Txt_Restan.Text = FormatNumber(0, -1)
                                End If

                                ' The IGTF still owed is the total IGTF minus the IGTF lines
                                ' already recorded.
                                Txt_MontoIGTF.Text = FormatNumber(CDec(Txt_IGTF.Text) - ImportIGTF, 2)

                                If CDec(Txt_Pagado.Text) >= CDec(Txt_TpagarIGTF.Text) Or test <= 0.09 Then
                                    Txt_MontoIGTF.Text = FormatNumber(0, -1)
                                End If

                                If ImportIGTF > 0 Then
                                    Txt_Monto.Text = CDec(Txt_Restan.Text)
                                Else
                                    Txt_Monto.Text = CDec(Txt_Restan.Text)
                                End If

                                ' The USD view of the pending IGTF divides by the same USD rate
                                ' used for payments.
                                Txt_MontoIGTF_usd.Text = FormatNumber(CDec(Txt_MontoIGTF.Text) / ConfigPOS.TasaCambio.TasaUsd, 2)
                                Txt_Monto1.Text = CDec(Txt_Restan.Text)
                                ' Inside this block Pagado already covers Txt_aPagar, so
                                ' TMontoIGTF takes the remaining amount alone.
                                If CDec(Txt_Pagado.Text) < CDec(Txt_aPagar.Text) Then
                                    Txt_TMontoIGTF.Text = CDec(Txt_Restan.Text) + CDec(Txt_MontoIGTF.Text)
                                Else
                                    Txt_TMontoIGTF.Text = CDec(Txt_Restan.Text)
                                End If
                            Else
                            End If
                        End If
                    End If
                    Try
                    Catch ex As Exception

                    End Try
                    ' The amount box stays editable while Pagado is below the target. With IGTF on
                    ' for both company and till the target is aPagar plus IGTF; otherwise it is
                    ' aPagar alone. Example: aPagar 100, IGTF 3 and Pagado 100 keep it enabled.
                    If ConfigEmpresa.IGTF Then
                        If ConfigCaja.IGTFCaja Then
                            If CDec(Txt_Pagado.Text) < CDec(CDec(Txt_aPagar.Text) + CDec(Txt_IGTF.Text)) Then
                                Txt_Monto.Enabled = True
                            Else
                                Txt_Monto.Enabled = False
                            End If
                        Else
                            If CDec(Txt_Pagado.Text) < CDec(Txt_aPagar.Text) Then
                                Txt_Monto.Enabled = True
                            Else
                                Txt_Monto.Enabled = False
                            End If
                        End If
                    Else
                        If CDec(Txt_Pagado.Text) < CDec(Txt_aPagar.Text) Then
                            Txt_Monto.Enabled = True
                        Else
                            Txt_Monto.Enabled = False
                        End If
                    End If
                    ' The shared amounts to pay are taken from the boxes after each row, so the
                    ' last row processed decides them.
                    MontoApagarBS = Txt_Monto.Text
                    MontoApagarUSD = Txt_Usd.Text
                End With
            Next
        Catch ex As Exception
            ' An exception stops the remaining rows, and lines already added to Cobros stay in
            ' place.
            FrmMensaje_SoloAceptar.Show(ex.Message, "Información del Sistema")
        End Try
    End Sub

#End Region

End Class
