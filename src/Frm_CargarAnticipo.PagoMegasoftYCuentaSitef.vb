' Runs a card or merchant charge from the advance-payment form and turns the terminal's answer
' into form values and accounting codes. ObtenerPagoMegasof sends the amount through ms.metodo and
' keeps the reply in the form-level resultadoMerchant. It shows the reply, prints the vouchers and
' records the reply through Ws. On approval it fills the amount, reference, lot and bank controls,
' picks the payment type and its row Posicion, and then calls ObtenerInfoCuentaContableMegasof for
' ledger codes and withholdings. ObtenerInfoCuentaContableSitef does the same lookup by a
' different affiliation column. Both lookups filter on the form-level TipoTarjetaMerchant, which
' only the approval path sets.
Imports Newtonsoft.Json
Imports InterconectadosLib

Imports MailKit
Imports MimeKit
Imports Newtonsoft.Json.Linq


Partial Public Class Frm_CargarAnticipo
    Inherits System.Windows.Forms.Form





#Region " Métodos "

    ''' <summary>
    ''' Returns True only when the terminal approves the charge. In that case every ByRef output
    ''' holds the approved amounts, currency, payment type and accounting codes. It returns False on
    ''' a decline, on a missing reply or on any exception. Outputs are written only on approval, so
    ''' after a False result they keep whatever the caller passed in.
    ''' </summary>
    Private Function ObtenerPagoMegasof(ByRef TipoFPago As String, ByRef CobroBs As Decimal, ByRef CobroUsd As Decimal,
                                    ByRef CobroOM As Decimal, ByRef CodMoneda As String,
                                    ByRef PorcITF As Decimal, ByRef ValorITF As Decimal,
                                    ByRef PorcISLR As Decimal, ByRef ValorISLR As Decimal,
                                    ByRef CodigoBanco As String, ByRef cuentaSAP As String,
                                    ByRef CodigoCuentaBancariaProfit As String, ByRef CodigoTarjetaProfit As String,
                                    ByRef CodigoBancoFPagoProfit As String, ByRef CodigoCajaProfit As String,
                                    ByRef FormaPagoProfit As String) As Boolean

        ' Any exception raised inside this block, such as a reply key that cannot be read or a
        ' malformed amount, lands in the outer Catch. That handler logs it and returns False.
        Try
            Dim requestData As New Dictionary(Of String, Object)

            requestData.Add("accion", "tarjeta")

            ' The amount is sent in dollars only when the Megasoft button is checked and the
            ' terminal accepts dollar charges; otherwise the bolivar amount is sent.
            If Btn_MegaSoft.Checked And ms.TrasfMerchantUsd = True Then 'si el punto acepta Pagos Merchant con Paridad
                ' The amount is sent in cents with no separators. For example, 1234.5 is formatted
                ' to two decimals and both comma and dot are stripped, giving "123450" whichever
                ' separator the culture uses.
                requestData.Add("montoTransaccion", FormatNumber(CDec(Txt_MontoUsd.Text), 2).Replace(",", "").Replace(".", ""))

            Else

                requestData.Add("montoTransaccion", FormatNumber(CDec(Txt_MontoBs.Text), 2).Replace(",", "").Replace(".", ""))
            End If


            ' The first two characters of CodCliente are skipped. For example, "AB123" is sent as
            ' "123". A code shorter than two characters throws and ends in the outer Catch.
            requestData.Add("cedula", DatosCliente.Tables(0).Rows(0).Item("CodCliente").ToString.Substring(2))

            ' Key preview is turned off while the terminal handles the charge. Every non-approved
            ' exit turns it back on.
            Me.KeyPreview = 0
            Try
                ' A failure to open the on-screen keyboard is swallowed so it cannot stop the
                ' charge.
                If TecladoTactilManager.EsDispositivoTactilSinTeclado = True AndAlso ConfigCaja.SuprimirTecladoVirtual = False Then
                    TecladoTactilManager.AbrirTecladoGlobal("MONTO", False, False)
                End If
            Catch
            End Try

            ' The reply is kept in the form-level resultadoMerchant, and every later step reads it
            ' by key.
            resultadoMerchant = ms.metodo(requestData)
            ' Este foco sirve para que el usuairo regrese a esta ventana primero
            Me.Activate()

            ' A reply without mensajeRespuesta is treated as no connection to the terminal. The
            ' user is told, and the method returns False.
            If resultadoMerchant.ContainsKey("mensajeRespuesta") Then
                Dim mensajeRespuesta As String = resultadoMerchant("mensajeRespuesta")
                ' Manejo de la respuesta del merchant
                Dim rutaArchivoVoucher As String = resultadoMerchant("nombreVoucher")

                ' The terminal's message is shown modally for every reply, approved or not, before
                ' any voucher is printed.
                FrmMensaje_SoloAceptar2.LblMensaje.Text = String.Format("Respuesta del merchant: ""{0}""", mensajeRespuesta)
                FrmMensaje_SoloAceptar2.Label2.Text = "Información del Sistema"
                FrmMensaje_SoloAceptar2.ShowDialog()

                ' Este foco sirve para que el usuairo regrese a esta ventana primero
                Me.Activate()
                Dim mensajeAprobacion As String = ""
                'Imprimimos el voucher
                If rutaArchivoVoucher <> "" Then
                    ' An empty voucher path skips printing. The copy-voucher step further down
                    ' still builds its path from this value.
                    ImprimirVoucher(rutaArchivoVoucher, False)
                End If

                'insertamos a la tabla TblRespuestaMerchant el resultado que obtuvimos del merchant
                Try
                    ' Every reply is stored, including declines. Any failure here, such as a
                    ' missing key, is ignored so the payment flow goes on.
                    Dim resu As String = Ws.CreateUpdateRespuestaMerchant(resultadoMerchant("codRespuesta").ToString, resultadoMerchant("mensajeRespuesta").ToString, resultadoMerchant("numSeq").ToString, resultadoMerchant("numeroTarjeta").ToString, resultadoMerchant("cedula").ToString, resultadoMerchant("montoTransaccion").ToString, resultadoMerchant("tipoCuenta").ToString, resultadoMerchant("tipoTarjeta").ToString, resultadoMerchant("fechaTransaccion").ToString, resultadoMerchant("horaTransaccion").ToString, resultadoMerchant("terminalVirtual").ToString, resultadoMerchant("tipoTransaccion").ToString, resultadoMerchant("numeroAutorizacion").ToString, resultadoMerchant("codigoAfiliacion").ToString, resultadoMerchant("tid").ToString, resultadoMerchant("numeroReferencia").ToString, resultadoMerchant("nombreAutorizador").ToString, resultadoMerchant("codigoAdquiriente").ToString, resultadoMerchant("numeroLote").ToString, resultadoMerchant("tipoProducto").ToString, resultadoMerchant("tipoMoneda").ToString, resultadoMerchant("descrMoneda").ToString, resultadoMerchant("tipoCriptomoneda").ToString, resultadoMerchant("descrCriptomoneda").ToString, resultadoMerchant("montoCriptomoneda").ToString)
                Catch ex As Exception
                End Try


                ' Both "00" and "0" count as approved. Any other code falls through to the decline
                ' exit with key preview restored.
                If resultadoMerchant("codRespuesta") = "00" Or resultadoMerchant("codRespuesta") = "0" Then  'aqui se agrega "0" porque antes, desde otros lsitios antes de aca se renombra el "0" a "00"
                    ' si el pago está recibiendote debe obtener confirmado el merchant
                    Dim montoTransaccion, numeroLote, numeroReferencia, tipoProducto, nombreMoneda, tid, tipoTarjeta, fechaTransaccion, horaTransaccion As String
                    ' These start empty so that later comparisons such as tipoProducto = "" behave
                    ' predictably.
                    montoTransaccion = ""
                    numeroLote = ""
                    numeroReferencia = ""
                    tipoProducto = ""
                    nombreMoneda = ""
                    tid = ""
                    tipoTarjeta = ""
                    fechaTransaccion = ""
                    horaTransaccion = ""
                    Dim codigoAfiliacion As String = ""
                    Dim codigoAdquiriente As String = ""

                    ' si el voucher posee una ruta como copia del voucher, entonces lo vamos a imprimir
                    If CBool(resultadoMerchant("existeCopiaVoucher")) = True Then 'Tiene copia la imprimimos
                        Dim rutaArchivoCopiaVoucher As String
                        ' The copy path drops the last four characters, meaning the extension, and
                        ' appends "a.txt". For example, "voucher.txt" becomes "vouchera.txt".
                        rutaArchivoCopiaVoucher = rutaArchivoVoucher.Substring(0, rutaArchivoVoucher.Length - 4) & "a.txt"
                        ImprimirVoucher(rutaArchivoCopiaVoucher, False)
                    End If

                    ' obtenemos la información necesaria para la tabla TblCobroAnticipo
                    montoTransaccion = resultadoMerchant("montoTransaccion")
                    numeroLote = resultadoMerchant("numeroLote")
                    numeroReferencia = resultadoMerchant("numeroReferencia")
                    tipoProducto = resultadoMerchant("tipoProducto")

                    ' obtenemos el tipo de producto (criptomoneda) o (moneda) según el resultado de la operación se muestra un valor para codMonedaPago
                    Dim descripcionCodMonedaPago As String = ""
                    ' Crypto products take their currency description from descrCriptomoneda and
                    ' all others from descrMoneda. That description later decides CodMoneda.
                    If tipoProducto = "CRIPTOMONEDA" Or tipoProducto = "PETRO" Then
                        descripcionCodMonedaPago = resultadoMerchant("descrCriptomoneda")
                    Else
                        descripcionCodMonedaPago = resultadoMerchant("descrMoneda")
                    End If
                    tid = resultadoMerchant("tid") 'esta es la que aparece como Banco/tarjeta
                    tipoTarjeta = resultadoMerchant("tipoTarjeta")
                    fechaTransaccion = resultadoMerchant("fechaTransaccion")
                    horaTransaccion = resultadoMerchant("horaTransaccion")
                    codigoAfiliacion = resultadoMerchant("codigoAfiliacion")
                    codigoAdquiriente = resultadoMerchant("codigoAdquiriente").ToString

                    ' Obtenemos el valor del Pago
                    montoTransaccion = montoTransaccion.Replace(",", "").Replace(".", "")
                    ' The returned amount is read as cents. After the separators are stripped,
                    ' "123450" splits into "1234" and "50". An amount shorter than two digits
                    ' makes Substring throw and ends in the outer Catch.
                    Dim aux1 As String
                    aux1 = montoTransaccion.Substring(0, montoTransaccion.Length - 2)
                    Dim aux2 As String
                    aux2 = montoTransaccion.Substring(montoTransaccion.Length - 2) ' Se necesita quitar los últimos  2 digitos
                    Dim montoValidar As Decimal
                    montoValidar = 0
                    Dim bsConvertido As Decimal
                    bsConvertido = 0


                    Dim bsCalculado As Decimal
                    bsCalculado = 0  ' En este va si es usd lo convertido a bs
                    ' The same check as the request decides whether the returned amount is dollars
                    ' or bolivars, so both sides read the amount in the same currency.
                    If Btn_MegaSoft.Checked = True AndAlso ms.TrasfMerchantUsd = True Then
                        ' The amount is rebuilt as "1234,50" and converted. Dollars are then
                        ' turned into bolivars at TasaUsd; for example, 12.50 at a rate of 36
                        ' gives 450.00.
                        montoValidar = CDec(aux1 & "," & aux2)
                        bsCalculado = montoValidar * ConfigPOS.TasaCambio.TasaUsd
                        Txt_MontoUsd.Text = montoValidar
                        Txt_MontoBs.Text = FormatNumber(bsCalculado, 2)
                    Else

                        ' Bolivars are kept as returned, and the dollar box gets them divided by
                        ' TasaUsd. For example, 450.00 at a rate of 36 gives 12.5.
                        montoValidar = CDec(aux1 & "," & aux2)
                        bsConvertido = montoValidar    ' Se guarda el monto para transpasar decimales a la conversion
                        bsCalculado = bsConvertido     ' Se convierte el monto y se pasa de decimales
                        Txt_MontoBs.Text = FormatNumber(bsCalculado, 2)
                        Txt_MontoUsd.Text = bsCalculado / ConfigPOS.TasaCambio.TasaUsd

                    End If

                    ' formateamos bien los valores a setear en los textbox
                    '************************
                    CobroBs = CDec(Txt_MontoBs.Text)
                    ' CobroOM is given the same dollar figure as CobroUsd.
                    CobroUsd = CDec(Txt_MontoUsd.Text)
                    CobroOM = CDec(Txt_MontoUsd.Text)
                    Lbl_FormaPago.Text = tipoProducto

                    ' The payment type starts as the Megasoft button. The checks below overwrite
                    ' it in order, so the last matching rule wins.
                    TipoFPago = Btn_MegaSoft.Text
                    ' **********************  Se agrega 2022-06-10 para los pagos en euros
                    If tipoProducto = "PETRO" Or tipoProducto = "CRIPTOMONEDA" Then

                        CodMoneda = descripcionCodMonedaPago
                    End If

                    ' With no product but a terminal id, the id is shown as the payment label.
                    If tipoProducto = "" And tid <> "" Then
                        TipoFPago = Btn_MegaSoft.Text
                        Lbl_FormaPago.Text = tid
                    End If
                    If tipoProducto = "Ticket_Plaza" Then
                        TipoFPago = Btn_MegaSoft.Text
                        Lbl_FormaPago.Text = tipoProducto
                    End If
                    ' Mobile-payment products map to the Pago Móvil button text. The card rule
                    ' below can still override this.
                    If tipoProducto = "P2C" Or tipoProducto = "C2P" Then
                        TipoFPago = Btn_PagoMovil.Text
                    End If
                    If tipoProducto = "BioPago" Then
                        TipoFPago = Btn_BioPago.Text
                        Lbl_FormaPago.Text = tipoProducto
                    End If


                    ' Only a single space and "Z" are excluded. An empty tipoTarjeta also enters
                    ' this branch and sets a card payment type.
                    If tipoTarjeta <> " " And tipoTarjeta <> "Z" Then
                        'Si es dedito o crédito hay q diferenciar si es omni o no
                        If Btn_TarjetaOM.Checked = True And ValidarPogoPorPasarelaDePago = True Then
                            TipoFPago = Btn_TarjetaOM.Text
                        Else
                            TipoFPago = Btn_Merchant.Text
                        End If

                        If tipoTarjeta.Trim <> "" Then
                            ' Any card type other than "D" is stored as "C". A blank type leaves
                            ' TipoTarjetaMerchant with its earlier value. The account lookup uses
                            ' this value as a filter.
                            TipoTarjetaMerchant = If(tipoTarjeta.Trim = "D", "D", "C")
                        End If

                    End If

                    ' A reply with account type "Otros" and cedula "0" is forced to the merchant
                    ' payment type. This is the final rule on TipoFPago.
                    If resultadoMerchant("tipoCuenta") = "Otros" And resultadoMerchant("cedula") = "0" Then
                        TipoFPago = Btn_Merchant.Text
                        Lbl_FormaPago.Text = tipoProducto
                    End If

                    ' The result here replaces the crypto description set earlier, so CodMoneda
                    ' always ends as "USD", "EUR" or empty.
                    If descripcionCodMonedaPago = "USD" Then
                        CodMoneda = "USD"
                    ElseIf descripcionCodMonedaPago = "EUR" Then
                        CodMoneda = "EUR"
                    Else
                        CodMoneda = ""
                    End If

                    Txt_NroTransaccion.Text = numeroReferencia
                    ' A reference of "0" is replaced by date and time joined together. For P2C, an
                    ' empty reference gets the same treatment.
                    If numeroReferencia = "0" Then
                        Txt_NroTransaccion.Text = fechaTransaccion & horaTransaccion
                    End If
                    If tipoProducto = "P2C" And (numeroReferencia = "0" Or numeroReferencia = "") Then
                        Txt_NroTransaccion.Text = fechaTransaccion & horaTransaccion
                    End If

                    If tipoProducto = "P2C" Then
                        ' For P2C the sender's RIF and phone come from the main form's client
                        ' data. The block further down sets them again from this form's
                        ' DatosCliente, and that second value is the one kept.
                        RifTrasnferencia = Frm_Main.DatosCliente.Tables(0).Rows(0)("RifCliente")
                        TelefonoTrasnferencia = Frm_Main.DatosCliente.Tables(0).Rows(0)("Telefono")
                    End If

                    If tipoProducto = "PETROAPP" Or tipoProducto = "CRIPTOMONEDA" Or tipoProducto = "PETRO" Then
                        Dim maxLength As Integer
                        maxLength = 20
                        Dim startIndex As Integer
                        ' Only the last 20 characters are kept. For example, a 25-character
                        ' reference gives startIndex 5, while a 12-character one gives 0 and stays
                        ' whole.
                        startIndex = Math.Max(0, numeroReferencia.Length - maxLength) ' Para asegurarse de que el inicio del substring sea mayor o igual a 0
                        Txt_NroTransaccion.Text = numeroReferencia.Substring(startIndex) ' Almacenamos la referencia sin importar cuando posea numeros al inicio, esto puede ser sustituido por tid que sea realmente un banco.
                    End If

                    '' *************** 16-07-2022 Para Pagos en Bolivares a traves de punto de pago  **** C2P idealmente

                    CodigoBanco = ""
                    ' The bank label is cleared first and is then filled either by the product
                    ' name below or by the account lookup.
                    Lbl_Banco.Text = ""
                    If tipoProducto = "PETROAPP" Or tipoProducto = "ZELLE" Or tipoProducto = "BANPLUS PAY" Or tipoProducto = "CRIPTOMONEDA" Or tipoProducto = "PETRO" Then
                        Dim maxLength As Integer
                        maxLength = 20
                        Dim startIndex As Integer
                        startIndex = Math.Max(0, numeroReferencia.Length - maxLength) ' Para asegurarse de que el inicio del substring sea mayor o igual a 0

                        Txt_NroTransaccion.Text = numeroReferencia.Substring(startIndex) ' Almacenamos la referencia sin importar cuando posea numeros al inicio, esto puede ser sustituido por tid que sea realmente un banco.
                        ' These products show their own name as the bank. The account lookup can
                        ' still replace it when it finds a match.
                        Lbl_Banco.Text = tipoProducto

                    End If

                    ' *************** 24-01-2024 Para que no lance el ultimo campo PAgoMovilProPay que construye App con el rif + " * " + telefono 
                    If tipoProducto = "P2C" Then
                        RifTrasnferencia = DatosCliente.Tables(0).Rows(0)("RifCliente")
                        TelefonoTrasnferencia = DatosCliente.Tables(0).Rows(0)("Telefono")

                    End If
                    ' ************************

                    txt_lote.Text = numeroLote

                    ' nos ubicamos sobre el puntero de la forma de pago obtenido
                    Dim filasFormaPago As DataRow()
                    ' The payment-type row is located by its TipoFPago text. Posicion keeps its
                    ' previous value when no row matches.
                    filasFormaPago = DatosFormaPago.Tables(0).Select(String.Format("TipoFPago = '{0}'", TipoFPago))
                    If filasFormaPago.Length > 0 Then
                        ' The account lookup that follows gets the final CobroBs, so the ITF and
                        ' ISLR values are computed on the approved bolivar amount.
                        Posicion = DatosFormaPago.Tables(0).Rows.IndexOf(filasFormaPago.First())
                    End If

                    ' obtenemos la información de la información contable de la forma de pago procesado
                    ObtenerInfoCuentaContableMegasof(codigoAfiliacion, codigoAdquiriente, CobroBs, PorcITF, ValorITF, PorcISLR, ValorISLR, CodigoBanco, cuentaSAP, CodigoCuentaBancariaProfit, CodigoTarjetaProfit, CodigoBancoFPagoProfit, CodigoCajaProfit, FormaPagoProfit)

                    ' Key preview is left as it is on this path.
                    Return True
                End If

                ' Declined reply: keys are handed back to the form and failure is reported.
                Me.KeyPreview = 1


                Return False
            Else
                ' This path covers a reply without a response message, which means the terminal
                ' could not be reached.
                FrmMensaje_SoloAceptar.Show("No se ha logrado conectar con el merchant", "Información del Sistema")
                ' Este foco sirve para que el usuairo regrese a esta ventana primero
                Me.Activate()
                Me.KeyPreview = 1
                Return False
            End If

        Catch ex As Exception

            ' The log entry holds a timestamp, the message, the failing method, the stack trace
            ' and the full exception text.
            ErrorLog(String.Format("Error procesando respuesta de megasoft {0}: {1}" & vbCrLf & "Sitio del error: {2}{3}" & vbCrLf & "Pila de llamadas (StackTrace): {4}{5}" & vbCrLf & "Detalles:{6}{7}{8}--------------",
                                                                       Date.Now.ToString("dd/MM/yyyy HH:mm:ss"),
                                                                       ex.Message,
                                                                       ex.TargetSite.ToString(),
                                                                       vbCrLf,
                                                                       ex.StackTrace,
                                                                       vbCrLf,
                                                                       vbCrLf,
                                                                       ex.ToString(),
                                                                       vbCrLf))
            ' The full exception text is also shown to the user before returning False.
            FrmMensaje_SoloAceptar.Show(String.Format("Error procesando respuesta de megasoft.{0}{1}", vbCrLf, ex.ToString), "Información de sistema")
            Me.KeyPreview = 1
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Looks up the ledger account for a Megasoft charge by affiliation and acquirer code. When the
    ''' card type is known it also filters by TipoTarjetaMerchant. The first matching row fills the
    ''' bank, the Profit codes and the withholdings. If nothing matches, a message is shown and
    ''' sentinel codes are set instead.
    ''' </summary>
    Private Sub ObtenerInfoCuentaContableMegasof(ByVal codigoAfiliacion As String, ByVal codigoAdquiriente As String, ByVal CobroBolivar As Decimal,
                                              ByRef PorcITF As Decimal, ByRef ValorITF As Decimal,
                                              ByRef PorcISLR As Decimal, ByRef ValorISLR As Decimal,
                                              ByRef CodigoBanco As String, ByRef cuentaSAP As String, ByRef CodigoCuentaBancariaProfit As String,
                                              ByRef CodigoTarjetaProfit As String, ByRef CodigoBancoFPagoProfit As String,
                                              ByRef CodigoCajaProfit As String, ByRef FormaPagoProfit As String)

        ' obtenemos la información de la cuenta contable asociada al merchant y a la caja
        Dim retorno As DataSet = Ws.GetBuscarCtaMerchant(codigoAfiliacion)
        ' An empty result set is handled like a missing match, with the same message and
        ' sentinels.
        If retorno.Tables(0).Rows.Count > 0 Then
            Dim filasEncontradas As DataRow()
            ' The card-type filter is used only after the approval path has set
            ' TipoTarjetaMerchant; otherwise any card type matches.
            If TipoTarjetaMerchant <> "" Then
                filasEncontradas = retorno.Tables(0).Select(String.Format("CodAfiliacion = '{0}' and CodBancoAfiliado = '{1}' and TipoTarjeta = '{2}'", codigoAfiliacion, codigoAdquiriente, TipoTarjetaMerchant))
            Else
                filasEncontradas = retorno.Tables(0).Select(String.Format("CodAfiliacion = '{0}' and CodBancoAfiliado = '{1}'", codigoAfiliacion, codigoAdquiriente))
            End If


            ' When several rows match, only the first is used.
            If filasEncontradas.Length > 0 Then
                cuentaSAP = filasEncontradas.First()("CodCtaContable")
                CodigoBanco = filasEncontradas.First()("CodBancoAfiliado")
                ' Short codes get exactly one leading zero. For example, "102" becomes "0102", but
                ' "12" becomes only "012".
                If Not String.IsNullOrWhiteSpace(CodigoBanco.Trim()) Then
                    If CodigoBanco.Trim().Length < 4 Then
                        CodigoBanco = "0" & CodigoBanco.Trim()
                    End If
                End If

                Lbl_Banco.Text = filasEncontradas.First()("NombreBancoAfiliado").ToString()
                CodigoCuentaBancariaProfit = filasEncontradas.First()("CodigoBancoProfit").ToString
                CodigoTarjetaProfit = filasEncontradas.First()("CodigoTarjetaProfit").ToString
                CodigoBancoFPagoProfit = filasEncontradas.First()("CodigoBancoFPagoProfit").ToString
                CodigoCajaProfit = filasEncontradas.First()("CodigoCajaProfit").ToString
                FormaPagoProfit = filasEncontradas.First()("FormaPagoProfit").ToString

                ' The percentages are read from the row, and each amount is computed only when its
                ' percentage is positive. For example, 1000 Bs at 2 gives an ITF of 20.
                PorcITF = filasEncontradas.First()("PorcDebBanc")
                PorcISLR = filasEncontradas.First()("PorcRetISLR")
                ' With a zero percentage, ValorITF or ValorISLR keeps the caller's value.
                If PorcITF > 0 Then
                    ValorITF = CobroBolivar * (PorcITF / 100)
                End If
                If PorcISLR > 0 Then
                    ValorISLR = CobroBolivar * (PorcISLR / 100)
                End If
            Else
                ' No match sets the codes to "-1" and FormaPagoProfit to empty. The percentages
                ' and amounts are left untouched.
                FrmMensaje_SoloAceptar.Show("No se ha encontrado cuenta contable asociada a esta transacción", "Información de sistema")
                cuentaSAP = "-1"
                CodigoCuentaBancariaProfit = "-1"
                CodigoTarjetaProfit = "-1"
                CodigoBancoFPagoProfit = "-1"
                CodigoCajaProfit = "-1"
                FormaPagoProfit = ""
            End If
        Else
            ' Same sentinels as the no-match case, so callers can check for "-1" whichever way the
            ' lookup failed.
            FrmMensaje_SoloAceptar.Show("No se ha encontrado cuenta contable asociada a esta transacción", "Información de sistema")
            cuentaSAP = "-1"
            CodigoCuentaBancariaProfit = "-1"
            CodigoTarjetaProfit = "-1"
            CodigoBancoFPagoProfit = "-1"
            CodigoCajaProfit = "-1"
            FormaPagoProfit = ""
        End If

    End Sub

    ''' <summary>
    ''' Works like the Megasoft lookup, but matches on CodAfiliacionSitef and first normalizes the
    ''' acquirer code to a number.
    ''' </summary>
    Private Sub ObtenerInfoCuentaContableSitef(ByVal CodigoAfiliacion As String, ByVal CodigoAdquiriente As String, ByVal CobroBolivar As Decimal,
                                               ByRef PorcITF As Decimal, ByRef ValorITF As Decimal,
                                               ByRef PorcISLR As Decimal, ByRef ValorISLR As Decimal,
                                               ByRef CodigoBanco As String, ByRef cuentaSAP As String, ByRef CodigoCuentaBancariaProfit As String,
                                               ByRef CodigoTarjetaProfit As String, ByRef CodigoBancoFPagoProfit As String,
                                               ByRef CodigoCajaProfit As String, ByRef FormaPagoProfit As String)

        ' Leading zeros are removed by the integer round trip. For example, "0105" becomes "105".
        ' A non-numeric code keeps its original text.
        Try
            CodigoAdquiriente = CInt(CodigoAdquiriente)
        Catch ex1 As Exception
        End Try


        ' obtenemos la información de la cuenta contable asociada al merchant y a la caja
        Dim retorno As DataSet = Ws.GetBuscarCtaMerchant(CodigoAfiliacion)
        ' An empty result set shows the same message and sentinels as a failed match.
        If retorno.Tables(0).Rows.Count > 0 Then
            Dim filasEncontradas As DataRow()
            If TipoTarjetaMerchant <> "" Then
                ' The filter uses the Sitef affiliation column with the acquirer code already
                ' normalized, and adds the card type only when it is known.
                filasEncontradas = retorno.Tables(0).Select(String.Format("CodAfiliacionSitef = '{0}' and CodBancoAfiliado = '{1}' and TipoTarjeta = '{2}'", CodigoAfiliacion, CodigoAdquiriente, TipoTarjetaMerchant))
            Else
                filasEncontradas = retorno.Tables(0).Select(String.Format("CodAfiliacionSitef = '{0}' and CodBancoAfiliado = '{1}'", CodigoAfiliacion, CodigoAdquiriente))
            End If

            ' When several rows match, the first one supplies all values.
            If filasEncontradas.Length > 0 Then
                cuentaSAP = filasEncontradas.First()("CodCtaContable")
                CodigoBanco = filasEncontradas.First()("CodBancoAfiliado")


                ' The padding step adds back one zero, so an acquirer "0105" looked up as "105" is
                ' stored as "0105".
                If Not String.IsNullOrWhiteSpace(CodigoBanco.Trim()) Then
                    If CodigoBanco.Trim().Length < 4 Then
                        CodigoBanco = "0" & CodigoBanco.Trim()
                    End If
                End If

                Lbl_Banco.Text = filasEncontradas.First()("NombreBancoAfiliado").ToString()
                CodigoCuentaBancariaProfit = filasEncontradas.First()("CodigoBancoProfit").ToString
                CodigoTarjetaProfit = filasEncontradas.First()("CodigoTarjetaProfit").ToString
                CodigoBancoFPagoProfit = filasEncontradas.First()("CodigoBancoFPagoProfit").ToString
                CodigoCajaProfit = filasEncontradas.First()("CodigoCajaProfit").ToString
                FormaPagoProfit = filasEncontradas.First()("FormaPagoProfit").ToString
                ' Positive percentages apply to the bolivar amount, as in the Megasoft lookup.
                ' Zero ones leave the caller's amounts unchanged.
                PorcITF = filasEncontradas.First()("PorcDebBanc")
                PorcISLR = filasEncontradas.First()("PorcRetISLR")
                If PorcITF > 0 Then
                    ValorITF = CobroBolivar * (PorcITF / 100)
                End If
                If PorcISLR > 0 Then
                    ValorISLR = CobroBolivar * (PorcISLR / 100)
                End If

            Else
                ' No matching row sets "-1" codes and an empty FormaPagoProfit.
                FrmMensaje_SoloAceptar.Show("No se ha encontrado cuenta contable asociada a esta transacción", "Información de sistema")
                cuentaSAP = "-1"
                CodigoCuentaBancariaProfit = "-1"
                CodigoTarjetaProfit = "-1"
                CodigoBancoFPagoProfit = "-1"
                CodigoCajaProfit = "-1"
                FormaPagoProfit = ""
            End If
        Else
            ' These are the same sentinels, used here for an empty result set.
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
