' Runs a payment through the merchant object `ms`, shows and records its reply, and turns an
' approved reply into amounts, payment-type labels and accounting codes for the credit-payment
' form. `ObtenerPagoMegasof` builds the request from `Txt_Monto` and `Txt_Usd`. It can raise the
' amount by the IGTF percentage once the user confirms, then calls `ms.metodo` and logs the reply
' through `Ws.CreateUpdateRespuestaMerchant`. On approval it fills its ByRef outputs and several
' form fields, then calls `ObtenerInfoCuentaContableMegasof` as its last step. That lookup reads
' `TipoTarjetaMerchant`, set just before, to pick the matching merchant account row. Form-level
' fields such as `resultadoMerchant`, `MontoUs`, `TasaUs`, `Posicion` and `ComentarioUSD` carry
' the results to the rest of the form.
Imports Newtonsoft.Json.Linq
Imports TfhkaNet.IF
Imports VmaxComVe
Imports System.Data.SqlClient
Imports System.IO.Ports
Imports InterconectadosLib.Messages
Imports Newtonsoft.Json
Imports System.Net.Http
Imports KLK_ComponentesVisuales
Imports System.Management
Imports MailKit.Security


Partial Public Class Frm_PagoCred
    Inherits System.Windows.Forms.Form

#Region "Procesar Pago Megasoft"

    ''' <summary>
    ''' Returns True only when the merchant replies with `codRespuesta` "00" or "0". The ByRef
    ''' parameters are outputs, except `pagoIGTFCompletodiferencia`, which is read (it is added to
    ''' the amount sent) and may be rewritten. Any exception, such as non-numeric text in the amount
    ''' boxes or a missing reply key, is logged and shown, and the function returns False.
    ''' </summary>
    Private Function ObtenerPagoMegasof(ByRef TipoFPago As String, ByRef CobroBolivar As Decimal,
        ByRef MontoUsd As Decimal, ByRef MontoCambio As Decimal, ByRef pagoIGTFCompletodiferencia As Decimal,
        ByRef PorcITF As Decimal, ByRef ValorITF As Decimal, ByRef PorcISLR As Decimal, ByRef ValorISLR As Decimal,
        ByRef CodigoBanco As String, ByRef cuentaSAP As String,
        ByRef CodigoCuentaBancariaProfit As String, ByRef CodigoTarjetaProfit As String, ByRef CodigoBancoFPagoProfit As String,
        ByRef CodigoCajaProfit As String, ByRef FormaPagoProfit As String) As Boolean

        Try
            ' `montoAPagar` keeps the amount as typed for the overpayment test further down, while
            ' `montoTransaccion` may be raised by the IGTF.
            Dim montoAPagar As Decimal = CDec(Txt_Monto.Text)
            Dim montoTransaccion As Decimal = CDec(Txt_Monto.Text)
            Dim montoUsdTotal As Decimal = CDec(Txt_Usd.Text)
            Dim porcentajeIGTF As Decimal = ConfigPOS.IGTF.PorcIGTF

            ' The IGTF offer only appears when the amount, plus any earlier difference, covers at
            ' least the balance plus the IGTF shown. Example: Restan 100.00, IGTF 3.00, Monto
            ' 103.00, difference 0 gives 103 >= 103, so the prompt appears.
            If (ConfigPOS.IGTF.CobrarIGTFEnTransfOM AndAlso ((montoTransaccion + pagoIGTFCompletodiferencia) >= (CDec(Txt_Restan.Text) + CDec(Txt_IGTF.Text)))) Then
                If (Btn_MegaSoft.Checked = True) AndAlso
                   ConfigEmpresa.IGTF AndAlso
                   ConfigCaja.IGTFCaja AndAlso
                   GeneraIgft AndAlso
                   lblfp.Text <> "IGTF" Then

                    ' `Btn1` is the "Aceptar" button. With PorcIGTF 3, a 10.00 USD amount becomes
                    ' 10.30 and 365.00 Bs becomes 375.95, each rounded to two decimals.
                    Dim resp = FrmMensaje_AceptarCancelar.Show("¿DESEA COBRAR EL MONTO TOTAL MAS EL IGTF A GENERAR?",
                                                               "Información del Sistema",
                                                               "Aceptar",
                                                               "Cancelar")

                    'Si selecciona aceptar que serana el primer boton
                    If resp = FrmMensaje_AceptarCancelar.Botones.Btn1 Then
                        'monto en dolares con igtf
                        montoUsdTotal = FormatNumber(montoUsdTotal * (1 + (porcentajeIGTF / 100)), 2)
                        'monto en bolivares con igtf
                        montoTransaccion = FormatNumber(montoTransaccion * (1 + (porcentajeIGTF / 100)), 2)
                    End If
                End If
            End If

            ' The terminal expects the amount as plain digits with two implied decimals. Both
            ' separators are stripped, so 375.95 is sent as "37595" and 1,234.50 as "123450",
            ' whatever the current culture's separators are.
            Dim dicionario As New Dictionary(Of String, Object)
            dicionario.Add("accion", "tarjeta")
            ' When the merchant works in USD the dollar total is sent; otherwise the Bs amount
            ' plus the earlier IGTF difference is sent.
            If ((Btn_MegaSoft.Checked = True) And ms.TrasfMerchantUsd) Then
                dicionario.Add("montoTransaccion", FormatNumber(montoUsdTotal, 2).Replace(",", "").Replace(".", ""))
            Else
                dicionario.Add("montoTransaccion", FormatNumber(montoTransaccion + pagoIGTFCompletodiferencia, 2).Replace(",", "").Replace(".", ""))
            End If

            ' The first two characters of the client code are dropped. A code shorter than two
            ' characters throws and ends in the outer Catch.
            dicionario.Add("cedula", Frm_CobroFactura.Txt_CodCliente.Text.Substring(2))
            ' Form-level key handling is off during the merchant call; each path that returns
            ' False sets it back to True.
            KeyPreview = False

            ' Failing to open the on-screen keyboard is ignored so that it cannot stop the
            ' payment.
            Try
                If TecladoTactilManager.EsDispositivoTactilSinTeclado() AndAlso Not ConfigCaja.SuprimirTecladoVirtual Then
                    TecladoTactilManager.AbrirTecladoGlobal("MONTO", False, False)
                End If
            Catch
            End Try

            ' The reply is kept in the form field `resultadoMerchant`, and the form is brought
            ' back to the front after the terminal interaction.
            resultadoMerchant = ms.metodo(dicionario)
            Activate()

            ' A reply without `mensajeRespuesta` is treated as no connection to the merchant,
            ' which is handled by the Else branch below.
            If resultadoMerchant.ContainsKey("mensajeRespuesta") Then
                Dim respuestaMerchant As String = resultadoMerchant.Item("mensajeRespuesta")
                Dim nombreVoucher As String = resultadoMerchant.Item("nombreVoucher")

                'Imprime mensaje de respuesta del merchant
                FrmMensaje_SoloAceptar2.LblMensaje.Text = String.Format("Respuesta del merchant: ""{0}""", respuestaMerchant)
                FrmMensaje_SoloAceptar2.Label2.Text = "Información del Sistema"
                FrmMensaje_SoloAceptar2.ShowDialog()
                Activate()

                Dim MsgRef As String = ""
                'Imprime un voucher
                If nombreVoucher <> "" Then ImprimirVoucher(nombreVoucher, False)

                ' Recording the reply is best-effort: any exception, including a key missing from
                ' the dictionary, is swallowed, so the payment result does not depend on it.
                Try
                    Dim Resultado As String = Ws.CreateUpdateRespuestaMerchant(resultadoMerchant.Item("codRespuesta").ToString,
                                                                      resultadoMerchant.Item("mensajeRespuesta").ToString,
                                                                      resultadoMerchant.Item("numSeq").ToString,
                                                                      resultadoMerchant.Item("numeroTarjeta").ToString,
                                                                      resultadoMerchant.Item("cedula").ToString,
                                                                      resultadoMerchant.Item("montoTransaccion").ToString,
                                                                      resultadoMerchant.Item("tipoCuenta").ToString,
                                                                      resultadoMerchant.Item("tipoTarjeta").ToString,
                                                                      resultadoMerchant.Item("fechaTransaccion").ToString,
                                                                      resultadoMerchant.Item("horaTransaccion").ToString,
                                                                      resultadoMerchant.Item("terminalVirtual").ToString,
                                                                      resultadoMerchant.Item("tipoTransaccion").ToString,
                                                                      resultadoMerchant.Item("numeroAutorizacion").ToString,
                                                                      resultadoMerchant.Item("codigoAfiliacion").ToString,
                                                                      resultadoMerchant.Item("tid").ToString,
                                                                      resultadoMerchant.Item("numeroReferencia").ToString,
                                                                      resultadoMerchant.Item("nombreAutorizador").ToString,
                                                                      resultadoMerchant.Item("codigoAdquiriente").ToString,
                                                                      resultadoMerchant.Item("numeroLote").ToString,
                                                                      resultadoMerchant.Item("tipoProducto").ToString,
                                                                      resultadoMerchant.Item("tipoMoneda").ToString,
                                                                      resultadoMerchant.Item("descrMoneda").ToString,
                                                                      resultadoMerchant.Item("tipoCriptomoneda").ToString,
                                                                      resultadoMerchant.Item("descrCriptomoneda").ToString,
                                                                      resultadoMerchant.Item("montoCriptomoneda").ToString)
                Catch ex As Exception
                End Try

                'Si el pago fué exitoso
                If resultadoMerchant.Item("codRespuesta") = "00" Or resultadoMerchant.Item("codRespuesta") = "0" Then

                    'Imprime la copia del voucher a la afiliación 
                    If resultadoMerchant.Item("existeCopiaVoucher") Then
                        ' The copy's file name replaces the last four characters (the extension)
                        ' with "a.txt", so "V123.txt" becomes "V123a.txt".
                        Dim nombreCopiaVoucher As String
                        nombreCopiaVoucher = nombreVoucher.Substring(0, nombreVoucher.Length - 4) + "a.txt"
                        ImprimirVoucher(nombreCopiaVoucher, False)
                    End If

                    Dim montoTotalTran As String = resultadoMerchant.Item("montoTransaccion")
                    Dim lote As String = resultadoMerchant.Item("numeroLote")
                    Dim numeroRefeTran As String = resultadoMerchant.Item("numeroReferencia")
                    Dim tipoProducto As String = resultadoMerchant.Item("tipoProducto")
                    Dim tipoMoneda As String = ""

                    ' Crypto products report their currency in `descrCriptomoneda` rather than
                    ' `descrMoneda`. That value drives the IGTF check and `ComentarioUSD` below.
                    If (tipoProducto = "CRIPTOMONEDA" Or tipoProducto = "PETRO") Then
                        tipoMoneda = resultadoMerchant.Item("descrCriptomoneda")
                    Else
                        tipoMoneda = resultadoMerchant.Item("descrMoneda")
                    End If

                    Dim tid As String = resultadoMerchant.Item("tid")
                    Dim tipoTarjeta As String = resultadoMerchant.Item("tipoTarjeta")
                    Dim fechaTransaccion As String = resultadoMerchant.Item("fechaTransaccion")
                    Dim horaTransaccion As String = resultadoMerchant.Item("horaTransaccion")
                    Dim codigoAfiliacion As String = resultadoMerchant.Item("codigoAfiliacion")
                    Dim codigoAdquiriente As String = resultadoMerchant.Item("codigoAdquiriente").ToString

                    ' The charged amount is rebuilt from its digits, with the last two as cents:
                    ' "37595" gives "375" and "95", which is read as 375.95. A value with fewer
                    ' than two digits throws here.
                    montoTotalTran = montoTotalTran.Replace(",", "").Replace(".", "")
                    Dim montoTotalConcadenar As String = montoTotalTran.Substring(0, montoTotalTran.Length - 2)
                    Dim PrecioDecimal As String = montoTotalTran.Substring(montoTotalTran.Length() - 2)


                    Dim montoTransaccionCobro As Decimal = 0
                    Dim montoTransaccionCobroOriginal As Decimal = 0

                    ' In USD mode the charged amount is dollars and is converted to Bs at
                    ' `TasaUsd`. Example: 10.30 at a rate of 36.5 gives 375.95 Bs. `Txt_Monto` is
                    ' then capped at the remaining balance.
                    If ((Btn_MegaSoft.Checked = True) AndAlso ms.TrasfMerchantUsd) Then
                        ' The text "15.50" is parsed with the invariant culture, so the dot is
                        ' always read as the decimal separator.
                        montoTransaccionCobro = Decimal.Parse(montoTotalConcadenar & "." & PrecioDecimal, System.Globalization.CultureInfo.InvariantCulture)
                        MontoUsd = montoTransaccionCobro
                        MontoUs = montoTransaccionCobro
                        montoTransaccionCobro = montoTransaccionCobro * ConfigPOS.TasaCambio.TasaUsd
                        montoTransaccionCobroOriginal = Math.Min(montoTransaccionCobro, CDec(Txt_Restan.Text))
                        Txt_Monto.Text = FormatNumber(montoTransaccionCobroOriginal, 2)
                    Else
                        ' In Bs mode the charged amount is already bolívares, and the USD figures
                        ' come from dividing by the rate.
                        montoTransaccionCobro = Decimal.Parse(montoTotalConcadenar & "." & PrecioDecimal, System.Globalization.CultureInfo.InvariantCulture)
                        montoTransaccionCobroOriginal = Math.Min(montoTransaccionCobro, CDec(Txt_Restan.Text))
                        MontoUsd = montoTransaccionCobro / ConfigPOS.TasaCambio.TasaUsd
                        MontoUs = montoTransaccionCobro / ConfigPOS.TasaCambio.TasaUsd
                        Txt_Monto.Text = FormatNumber(montoTransaccionCobroOriginal, 2)
                    End If

                    'Calcula el IGTF para las transacciones en USD
                    If ConfigEmpresa.IGTF _
                      AndAlso ConfigCaja.IGTFCaja _
                      AndAlso GeneraIgft _
                      AndAlso lblfp.Text <> "IGTF" Then

                        ' IGTF is generated only for USD or EUR payments that are not P2C/C2P and
                        ' carry a blank card type, which leaves out debit and credit cards.
                        If (tipoMoneda = "USD" Or tipoMoneda = "EUR") AndAlso
                            (tipoProducto <> "P2C" And tipoProducto <> "C2P") AndAlso
                            (tipoTarjeta = "" Or tipoTarjeta = " ") Then
                            MerchantGeneraIGTF = True

                            ' The tax is taken on the amount capped at the balance. Example:
                            ' 375.95 charged, Restan 365.00, 3% gives 10.95 of IGTF, and the
                            ' difference below is also 10.95.
                            Dim IGTFCalculado As Decimal = montoTransaccionCobroOriginal * ConfigPOS.IGTF.PorcIGTF / 100
                            NuevoMontoIGTFAPagar = IGTFCalculado

                            FrmMensaje_SoloAceptar.Show("Esta transacción genera un IGTF de: " &
                                            "Bs. " & FormatNumber(IGTFCalculado), "Información del Sistema")

                            ' What was charged over the balance is stored as the part already paid
                            ' toward the IGTF.
                            pagoIGTFCompletodiferencia = montoTransaccionCobro - CDec(Txt_Restan.Text)
                        Else
                            ' Outside the IGTF case, an overpayment is detected against the typed
                            ' amount, but the difference is measured from the balance.
                            If montoTransaccionCobro > montoAPagar Then
                                pagoIGTFCompletodiferencia = (montoTransaccionCobro - CDec(Txt_Restan.Text))
                            End If


                        End If
                    End If

                    ' The USD figures are recomputed from `Txt_Monto`, which now holds the capped
                    ' amount. The branch below may replace them again.
                    MontoUsd = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                    MontoUs = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd

                    ' What the terminal charged over the remaining balance, less what goes on to the
                    ' IGTF, is change.
                    If montoTransaccionCobro - pagoIGTFCompletodiferencia > CDec(Txt_Restan.Text) Then
                        MontoUsd = (CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd)
                        MontoUs = (CDec(Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd)
                        ' Example: 400.00 charged, 10.95 kept for IGTF and Restan 365.00 leave
                        ' 24.05 of change.
                        MontoCambio = montoTransaccionCobro - pagoIGTFCompletodiferencia - CDec(Txt_Restan.Text)
                    Else
                        MontoUsd = (CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd)
                        MontoUs = (CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd)
                        MontoCambio = 0
                    End If
                    ' Amounts under half a cent, and any negative result, are dropped to zero.
                    If MontoCambio < 0.005 Then MontoCambio = 0
                    MontoUsd = Picardecimales(MontoUsd, 2)
                    ' `CobroBolivar` is taken from the unrounded USD value, so it matches the Bs
                    ' amount up to the division's precision. `MontoUs` only takes the rounded
                    ' value afterwards.
                    CobroBolivar = MontoUs * ConfigPOS.TasaCambio.TasaUsd
                    MontoUs = MontoUsd
                    TasaUs = ConfigPOS.TasaCambio.TasaUsd

                    ' The labels and payment type are left untouched when the current line is the
                    ' IGTF payment itself.
                    If Not (lblfp.Text = "IGTF") Then

                        Lbl_FormaPago.Text = tipoProducto
                        TipoFPago = Btn_MegaSoft.Text

                        If (tipoProducto = "PETRO" Or tipoProducto = "CRIPTOMONEDA") Then
                            ComentarioUSD = tipoMoneda
                        End If

                        If tipoProducto = "" And tid <> "" Then
                            TipoFPago = Btn_MegaSoft.Text
                            Lbl_FormaPago.Text = tid
                        End If

                        If tipoProducto = "Ticket_Plaza" Then
                            TipoFPago = Btn_MegaSoft.Text
                            Lbl_FormaPago.Text = tipoProducto
                        End If

                        If (tipoProducto = "P2C" Or tipoProducto = "C2P") Then
                            TipoFPago = Btn_PagoMovil.Text
                        End If

                        If tipoProducto = "BioPago" Then
                            TipoFPago = Btn_BioPago.Text
                            Lbl_FormaPago.Text = tipoProducto
                        End If

                        ' An empty card type also passes this test, since it differs from both " "
                        ' and "Z". In that case the type becomes Merchant (or TarjetaOM), but
                        ' `TipoTarjetaMerchant` is left as it was.
                        If tipoTarjeta <> " " And tipoTarjeta <> "Z" Then

                            If (Btn_TarjetaOM.Checked And ValidarPogoPorPasarelaDePago) Then
                                TipoFPago = Btn_TarjetaOM.Text
                            Else
                                TipoFPago = Btn_Merchant.Text
                            End If

                            If tipoTarjeta.Trim <> "" Then
                                ' Any card type other than "D" is recorded as "C".
                                ' `ObtenerInfoCuentaContableMegasof` uses this value to filter the
                                ' account rows.
                                TipoTarjetaMerchant = If(tipoTarjeta.Trim = "D", "D", "C")
                            End If
                        End If

                        If resultadoMerchant.Item("tipoCuenta") = "Otros" And resultadoMerchant.Item("cedula") = "0" Then
                            TipoFPago = Btn_Merchant.Text
                            Lbl_FormaPago.Text = tipoProducto
                        End If

                    End If

                    ' `ComentarioUSD` ends up as "DOLARES", "EUROS" or empty, depending only on
                    ' the reply's currency.
                    ComentarioUSD = ""
                    If tipoMoneda = "USD" Then
                        ComentarioUSD = "DOLARES"
                    End If
                    If tipoMoneda = "EUR" Then
                        ComentarioUSD = "EUROS"
                    End If

                    ' A reference of "0" is replaced by the concatenated transaction date and
                    ' time. For P2C an empty reference is replaced the same way.
                    Txt_NroTransaccion.Text = numeroRefeTran
                    If (numeroRefeTran = "0") Then
                        Txt_NroTransaccion.Text = fechaTransaccion + horaTransaccion
                    End If
                    If (tipoProducto = "P2C" And (numeroRefeTran = "0" Or numeroRefeTran = "")) Then
                        Txt_NroTransaccion.Text = fechaTransaccion + horaTransaccion
                    End If

                    If (tipoProducto = "P2C") Then
                        ' For P2C the RIF and phone come from the first client row on
                        ' `Frm_CobroFactura`; this throws if that table has no rows.
                        RifTrasnferencia = Frm_CobroFactura.DatosCliente.Tables(0).Rows(0)("RifCliente")
                        TelefonoTrasnferencia = Frm_CobroFactura.DatosCliente.Tables(0).Rows(0)("Telefono")
                    End If

                    If (tipoProducto = "PETROAPP" Or tipoProducto = "CRIPTOMONEDA" Or tipoProducto = "PETRO") Then
                        Dim maxLen As Integer = 20 ' Longitud máxima deseada
                        ' Calcula la posición de inicio para recortar, asegurándote de que sea al menos 0
                        Dim startIndex As Integer = Math.Max(0, numeroRefeTran.Length - maxLen)
                        ' Toma los últimos 20 caracteres o la cadena completa si es más corta que 20
                        Dim trimmedText As String = numeroRefeTran.Substring(startIndex)
                        ' Asigna el texto acortado al TextBox
                        Txt_NroTransaccion.Text = trimmedText
                    End If

                    ' The bank code and label are cleared first, so a failed account lookup below
                    ' leaves them empty rather than holding a previous payment's values.
                    CodigoBanco = ""
                    Lbl_Banco.Text = ""

                    Txt_Lote.Text = lote

                    BancoUs = ""
                    NtransaccionUSD = ""

                    ' For these products the product name serves as the USD bank and the merchant
                    ' reference as the USD transaction number.
                    If (tipoProducto = "PETROAPP" Or tipoProducto = "ZELLE" Or tipoProducto = "BANPLUS PAY" Or tipoProducto = "CRIPTOMONEDA" Or tipoProducto = "PETRO") Then
                        BancoUs = tipoProducto
                        NtransaccionUSD = numeroRefeTran
                    End If


                    ' `Posicion` becomes the first payment-method row whose `TipoFPago` matches;
                    ' if none match, it keeps its previous value.
                    For i As Integer = 0 To DatosFormaPago.Tables(0).Rows.Count - 1
                        If DatosFormaPago.Tables(0).Rows(i).Item("TipoFPago") = TipoFPago Then
                            Posicion = i
                            Exit For
                        End If
                    Next

                    ' The lookup runs last because it needs `TipoTarjetaMerchant` and
                    ' `CobroBolivar`, both set above.
                    ObtenerInfoCuentaContableMegasof(codigoAfiliacion, codigoAdquiriente, CobroBolivar, PorcITF, ValorITF, PorcISLR, ValorISLR,
                                                  CodigoBanco, cuentaSAP, CodigoCuentaBancariaProfit, CodigoTarjetaProfit, CodigoBancoFPagoProfit,
                                                                                                     CodigoCajaProfit, FormaPagoProfit)
                    Return True
                End If

                KeyPreview = True
                Return False

            Else
                FrmMensaje_SoloAceptar.Show("No se ha logrado conectar con el merchant", "Información del Sistema")
                Activate()
                KeyPreview = True
                Return False
            End If

        Catch ex As Exception
            KeyPreview = True
            ErrorLog(String.Format("Error procesando respuesta de megasoft {0}: {1}" & vbNewLine & "Sitio del error: {2}{3}" & vbNewLine & "Pila de llamadas (StackTrace): {4}{5}" & vbNewLine & "Detalles:{6}{7}{8}--------------", DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss"), ex.Message, ex.TargetSite.ToString, vbNewLine, ex.StackTrace, vbNewLine, vbNewLine, ex.ToString, vbNewLine))
            FrmMensaje_SoloAceptar.Show(String.Format("Error procesando respuesta de megasoft.{1}{0}", ex.ToString, vbNewLine), "Información de sistema")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Finds the merchant account row for the affiliation and acquirer codes and copies its ledger,
    ''' bank and Profit codes, its name into `Lbl_Banco`, and its ITF and ISLR rates into the ByRef
    ''' outputs. When no row matches, it shows a message, sets the codes to "-1" and
    ''' `FormaPagoProfit` to empty, and leaves the rates and amounts as they were. `CobroBolivar` is
    ''' passed by value and only feeds the ITF and ISLR amounts.
    ''' </summary>
    Private Sub ObtenerInfoCuentaContableMegasof(codigoAfiliacion As String, codigoAdquiriente As String, CobroBolivar As Decimal, ByRef PorcITF As Decimal, ByRef ValorITF As Decimal, ByRef PorcISLR As Decimal, ByRef ValorISLR As Decimal, ByRef CodigoBanco As String, ByRef cuentaSAP As String, ByRef CodigoCuentaBancariaProfit As String, ByRef CodigoTarjetaProfit As String, ByRef CodigoBancoFPagoProfit As String, ByRef CodigoCajaProfit As String, ByRef FormaPagoProfit As String)

        Dim dsCtaMerchant As DataSet
        dsCtaMerchant = Ws.GetBuscarCtaMerchant(codigoAfiliacion)
        Dim foundRows() As DataRow

        If dsCtaMerchant.Tables(0).Rows.Count > 0 Then

            If TipoTarjetaMerchant <> "" Then
                ' When a card type is known, the filter adds it, so debit and credit can map to
                ' different accounts for the same affiliation. The codes are placed inside quoted
                ' text in the `Select` expression.
                foundRows = dsCtaMerchant.Tables(0).Select(String.Format("CodAfiliacion = '{0}' and CodBancoAfiliado = '{1}' and TipoTarjeta = '{2}'", codigoAfiliacion, codigoAdquiriente, TipoTarjetaMerchant))
            Else
                foundRows = dsCtaMerchant.Tables(0).Select(String.Format("CodAfiliacion = '{0}' and CodBancoAfiliado = '{1}'", codigoAfiliacion, codigoAdquiriente))
            End If

            If foundRows.Length > 0 Then
                ' If several rows match, the first one is used.
                cuentaSAP = foundRows.First.Item("CodCtaContable")
                CodigoBanco = foundRows.First.Item("CodBancoAfiliado")
                If Not String.IsNullOrWhiteSpace(CodigoBanco.Trim) Then
                    ' A code shorter than four characters gets one leading zero: "105" becomes
                    ' "0105", while "5" only becomes "05".
                    If CodigoBanco.Trim.Length < 4 Then CodigoBanco = "0" + CodigoBanco.Trim
                End If

                Lbl_Banco.Text = foundRows.First.Item("NombreBancoAfiliado").ToString
                CodigoCuentaBancariaProfit = foundRows.First.Item("CodigoBancoProfit").ToString
                CodigoTarjetaProfit = foundRows.First.Item("CodigoTarjetaProfit").ToString
                CodigoBancoFPagoProfit = foundRows.First.Item("CodigoBancoFPagoProfit").ToString
                CodigoCajaProfit = foundRows.First.Item("CodigoCajaProfit").ToString
                FormaPagoProfit = foundRows.First.Item("FormaPagoProfit").ToString
                PorcITF = CDec(foundRows.First.Item("PorcDebBanc"))
                PorcISLR = CDec(foundRows.First.Item("PorcRetISLR"))
                ' `ValorITF` and `ValorISLR` are assigned only when their rates are positive;
                ' otherwise they keep the caller's values. Example: 365.00 Bs at 2% ITF gives
                ' 7.30.
                If PorcITF > 0 Then
                    ValorITF = CobroBolivar * (PorcITF / 100)
                End If
                If PorcISLR > 0 Then
                    ValorISLR = CobroBolivar * (PorcISLR / 100)
                End If
            Else
                ' These are the same "-1" fallback values used when the service returns no rows at
                ' all.
                FrmMensaje_SoloAceptar.Show("No se ha encontrado cuenta contable asociada a esta transacción", "Información de sistema")
                cuentaSAP = "-1"
                CodigoCuentaBancariaProfit = "-1"
                CodigoTarjetaProfit = "-1"
                CodigoBancoFPagoProfit = "-1"
                CodigoCajaProfit = "-1"
                FormaPagoProfit = ""
            End If
        Else
            FrmMensaje_SoloAceptar.Show("No se ha encontrado cuenta contable asociada a esta transacción", "Información de sistema")
            cuentaSAP = "-1"
            CodigoCuentaBancariaProfit = "-1"
            CodigoTarjetaProfit = "-1"
            CodigoBancoFPagoProfit = "-1"
            CodigoCajaProfit = "-1"
            FormaPagoProfit = ""
        End If

    End Sub

#End Region
End Class
