' Records an assumed IGTF charge as an extra line in the Cobros "LINE" table, and runs Cashea
' financed orders through two channels: ms.metodoCashea for the Megasoft methods and
' stf.MetodoPagoElectronico for the Sitef methods. On the Megasoft path, ObtenerCasheaMegasoft
' creates the order and fills the amount boxes. It then calls
' ObtenerInfoCuentaContableCasheaMegasof to return accounting codes through ByRef arguments.
' ConfirmarCasheaMegasoft or AnularCasheaMegasoft later confirms or cancels the order by its
' sequence number. The Sitef path confirms in two requests, first the invoice reference and then
' the payment, and cancels by uuid. Form-level fields such as resultadoMerchant,
' CuotaInicialMerchant and CuotaInicialCasheaConfirmada carry results between these calls.
Imports System.Management
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports EVSAZA.Globales
Imports EVSAZA.GSync
Imports Microsoft.PointOfService
Imports EVSAZA.My.Resources
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Bson
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json.Schema
Imports UHFReader188CSharp

Partial Public Class Frm_Pago
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds one IGTF charge line and appends it to Cobros "LINE". The main account and payment
    ''' code come from the first payment-method row typed IGTF. The secondary *IGTF columns come
    ''' from the first row typed EFECTIVO. Monto and MontoUsd are stored as given, with no rate
    ''' conversion.
    ''' </summary>
    Private Sub AgregarIGTFasumido(ByVal Monto As Decimal, ByVal MontoUsd As Decimal)
        Dim NewRowIGTF As DataRow

        ' Posicion is a form-level field that this overwrites. When no row matches, it stays 0, so
        ' the first payment-method row supplies the codes. With an empty table, the row lookups
        ' below throw.
        Posicion = 0
        For I = 0 To DatosFormaPago.Tables(0).Rows.Count - 1
            If DatosFormaPago.Tables(0).Rows(I).Item("TipoFPago").ToString.ToUpper = "IGTF" Then
                Posicion = I
                Exit For
            End If
        Next

        ' Same fallback as above: with no EFECTIVO row, the first payment-method row supplies the
        ' secondary account and ERP codes.
        PosicionIGTF = 0
        For I = 0 To DatosFormaPago.Tables(0).Rows.Count - 1
            If DatosFormaPago.Tables(0).Rows(I).Item("TipoFPago").ToString.ToUpper = "EFECTIVO" Then 'Colocado para que busque por efectivo para colocar la cuenta de efectivo si existe, en lugar del IGTF
                PosicionIGTF = I
                Exit For
            End If
        Next

        NewRowIGTF = Cobros.Tables("LINE").NewRow

        NewRowIGTF("NroCobro") = NroCobro
        ' Rows.Count includes every row still in the collection, so a table holding three lines
        ' gives this one the number 4.
        NewRowIGTF("NroLinea") = Cobros.Tables("LINE").Rows.Count + 1
        NewRowIGTF("Fecha") = Today.Date
        NewRowIGTF("NFactura") = Frm_Main.Lbl_NroFactura.Text
        NewRowIGTF("Monto") = Monto
        NewRowIGTF("FormadePago") = "IGTF"
        NewRowIGTF("CuentaSAP") = DatosFormaPago.Tables(0).Rows(Posicion).Item("CodCtaSAP")
        NewRowIGTF("CodFPago") = DatosFormaPago.Tables(0).Rows(Posicion).Item("CodFPago")
        NewRowIGTF("NCorteZ") = ConfigCaja.TicketFiscal
        NewRowIGTF("CodCaja") = ConfigCaja.CodCaja
        NewRowIGTF("NomCaja") = ConfigCaja.NomCaja
        NewRowIGTF("Usuario") = CodigoVendedorPOS
        NewRowIGTF("EnviadoASAP") = False
        NewRowIGTF("TipoCobro") = "IGTF"
        NewRowIGTF("NTransaccion") = ""
        NewRowIGTF("CodigoBanco") = ""
        NewRowIGTF("NombreBanco") = ""
        NewRowIGTF("CodApertura") = CodApertura
        NewRowIGTF("CodigoVendedorPOS") = CodigoVendedorPOS
        NewRowIGTF("Orden") = Orden
        NewRowIGTF("TarjetaCredito") = ""
        NewRowIGTF("IdFPagoSAP") = ""
        NewRowIGTF("PorcISLR") = 0
        NewRowIGTF("MontoISLR") = 0
        NewRowIGTF("PorcITF") = 0
        NewRowIGTF("MontoItf") = 0
        ' Tasa takes the form's TasaUs field, while TasaUSD, TasaEUR and TasaCOP come from the
        ' configured exchange rates. Both kinds of rate are stored on the line.
        NewRowIGTF("Tasa") = TasaUs
        NewRowIGTF("MontoUSD") = MontoUsd
        NewRowIGTF("BancotransferenciaUSD") = ""
        NewRowIGTF("NTransaccionUSD") = ""
        NewRowIGTF("ComentarioUSD") = ""
        NewRowIGTF("MontoCambio") = 0
        NewRowIGTF("TasaUSD") = ConfigPOS.TasaCambio.TasaUsd
        NewRowIGTF("TasaEUR") = ConfigPOS.TasaCambio.TasaEuro
        NewRowIGTF("TasaCOP") = ConfigPOS.TasaCambio.TasaPesos
        NewRowIGTF("IDpagoOM") = IDPagoOM
        ' These fixed EFECTIVO labels match the row found by the second loop, whose account, bank,
        ' card, cash-box and ERP codes fill the columns that follow.
        NewRowIGTF("TipoCobroIGTF") = "EFECTIVO"
        NewRowIGTF("FormadePagoIGTF") = "EFECTIVO"
        NewRowIGTF("CuentaSAPIGTF") = DatosFormaPago.Tables(0).Rows(PosicionIGTF).Item("CodCtaSAP")
        NewRowIGTF("CodFPagoIGTF") = DatosFormaPago.Tables(0).Rows(PosicionIGTF).Item("CodFPago")

        NewRowIGTF("CodigoCuentaBancaria") = DatosFormaPago.Tables(0).Rows(PosicionIGTF).Item("CodigoCuentaBancaria")
        NewRowIGTF("CodigoTarjeta") = DatosFormaPago.Tables(0).Rows(PosicionIGTF).Item("CodigoTarjeta")
        NewRowIGTF("CodigoBancoFPago") = DatosFormaPago.Tables(0).Rows(PosicionIGTF).Item("CodigoBanco")
        NewRowIGTF("CodigoCajaERP") = DatosFormaPago.Tables(0).Rows(PosicionIGTF).Item("CodigoCajaERP")
        NewRowIGTF("FormaPagoERP") = DatosFormaPago.Tables(0).Rows(PosicionIGTF).Item("FormaPagoERP")

        NewRowIGTF("CodCondicionDePago") = ""
        NewRowIGTF("RifTrasnferencia") = ""
        NewRowIGTF("TelefonoTrasnferencia") = ""

        ' The row joins the table only after every column is set, so an exception in any lookup
        ' above leaves the table unchanged.
        Cobros.Tables("LINE").Rows.Add(NewRowIGTF)
    End Sub

    ''' <summary>
    ''' Removes every line whose TipoCobro is "IGTF", not just the first, so the charge can be
    ''' rebuilt from scratch by AgregarIGTFasumido.
    ''' </summary>
    Private Sub EliminarIGTFasumido()
        ' The loop walks backwards so that RemoveAt does not shift rows that have not been visited
        ' yet.
        For I = Cobros.Tables("LINE").Rows.Count - 1 To 0 Step -1
            ' Rows marked Deleted are skipped because reading Item on them throws
            ' DeletedRowInaccessibleException.
            If Cobros.Tables("LINE").Rows(I).RowState <> DataRowState.Deleted Then
                If Cobros.Tables("LINE").Rows(I).Item("TipoCobro") = "IGTF" Then
                    Cobros.Tables("LINE").Rows.RemoveAt(I)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Shows the total with IGTF added, only when the company has IGTF enabled. For example,
    ''' TotalUSD 100 and PorcIGTF 3 give 103 USD, and at a COP rate of 4000 that gives 412,000.00
    ''' COP.
    ''' </summary>
    Private Sub Label19_Click(sender As Object, e As EventArgs) Handles Label19.Click

        If ConfigEmpresa.IGTF Then
            Dim MontoUsdMasIgtf As Decimal
            Dim MontoTotalConIgtf As Decimal

            MontoUsdMasIgtf = CDbl(Frm_Main.Txt_TotalUSD.Text) + (CDec(Frm_Main.Txt_TotalUSD.Text) * ConfigPOS.IGTF.PorcIGTF / 100)
            ' The USD figure is formatted and its symbol stripped before being multiplied by the
            ' COP rate from Txt_tasaCOP. The product is then passed through Picardecimales with 2.
            MontoTotalConIgtf = (CDec(RemCurSymbol(FormatNumber(MontoUsdMasIgtf, , , , ))) * (CDec(RemCurSymbol(Txt_tasaCOP.Text))))
            MontoTotalConIgtf = Picardecimales(MontoTotalConIgtf, 2)
            Format$(MontoTotalConIgtf, "###,###,##0.00")

            ' The COP line is added to the message only when VisibleCOP is on. Otherwise only the
            ' USD amount is shown.
            If ConfigPOS.Interfaces.VisibleCOP Then
                FrmMensaje_SoloAceptar.Show(String.Format("El monto a pagar mas el IGTF es: {0}USD: {1}{0}COP: {2}", vbCrLf, FormatNumber(MontoUsdMasIgtf, , , , ), Format$(MontoTotalConIgtf, "###,###,##0.00")), "Mensaje del sistema")
            Else
                FrmMensaje_SoloAceptar.Show(String.Format("El monto a pagar mas el IGTF es: {0}USD: {1}", vbCrLf, FormatNumber(MontoUsdMasIgtf, , , , )), "Mensaje del sistema")
            End If
        End If
    End Sub


    ''' <summary>
    ''' Creates a Cashea order through ms.metodoCashea and returns True only when codRespuesta is
    ''' "00" or "0". On success it sets MontoUsd, the form's amount boxes and the accounting codes
    ''' through the ByRef arguments. Every exit path turns KeyPreview back on.
    ''' </summary>
    Private Function ObtenerCasheaMegasoft(ByRef MontoUsd As Decimal, ByRef CodigoBanco As String, ByRef cuentaSAP As String, ByRef CodigoCuentaBancariaProfit As String, ByRef CodigoTarjetaProfit As String, ByRef CodigoBancoFPagoProfit As String, ByRef CodigoCajaProfit As String, ByRef FormaPagoProfit As String) As Boolean
        Dim ordenCreada As String = Nothing
        Try
            Dim datosCasheaMerchant As New Dictionary(Of String, Object)
            datosCasheaMerchant.Add("accion", "creacionCashea")
            ' Txt_Monto loses both separators, so "1,234.50" is sent as "123450", an amount in
            ' hundredths.
            datosCasheaMerchant.Add("montoTransaccion", FormatNumber(Txt_Monto.Text, 2, , , ).Replace(",", "").Replace(".", ""))
            ' The first two characters of the customer ID are dropped. Text shorter than two
            ' characters throws, and the outer catch handles it.
            datosCasheaMerchant.Add("cedula", Frm_Main.txt_cedula.Text.Substring(2))

            ' Key preview stays off during the terminal call and is turned back on before the
            ' function returns.
            Me.KeyPreview = False
            ' The touch keyboard is opened only on touch devices without a keyboard when it is not
            ' suppressed. Any failure is ignored so that the payment can go on.
            Try
                If TecladoTactilManager.EsDispositivoTactilSinTeclado() AndAlso Not ConfigCaja.SuprimirTecladoVirtual Then
                    TecladoTactilManager.AbrirTecladoGlobal("MONTO", False, False)
                End If
            Catch
            End Try
            ' Ejecutar la llamada API y guardar la respuesta
            resultadoMerchant = ms.metodoCashea(datosCasheaMerchant)

            ' Verificar si la respuesta contiene ciertas claves
            Me.Activate()
            ' A reply without mensajeRespuesta is treated as no connection, and the method returns
            ' False.
            If resultadoMerchant.ContainsKey("mensajeRespuesta") Then
                Dim mensajeRespuesta As String = resultadoMerchant("mensajeRespuesta")
                Dim nombreVoucher As String = resultadoMerchant("nombreVoucher")

                FrmMensaje_SoloAceptar.Show($"Respuesta del merchant: ""{mensajeRespuesta}""", "Información del Sistema")
                Me.Activate()

                Dim NombreVoucherCopia As String = ""

                If nombreVoucher <> "" Then
                    ImprimirVoucher(nombreVoucher, False)
                End If
                ' The reply is also sent to Ws.CreateUpdateRespuestaMerchant. Any error there,
                ' including a missing key, is ignored so that it cannot block the sale.
                Try
                    Dim respuestaCrideCrud As String = ""

                    respuestaCrideCrud = Ws.CreateUpdateRespuestaMerchant(resultadoMerchant("codRespuesta").ToString(), resultadoMerchant("mensajeRespuesta").ToString(), resultadoMerchant("numSeq").ToString(), resultadoMerchant("numeroTarjeta").ToString(), resultadoMerchant("cedula").ToString(), resultadoMerchant("montoTransaccion").ToString(), resultadoMerchant("tipoCuenta").ToString(), resultadoMerchant("tipoTarjeta").ToString(), resultadoMerchant("fechaTransaccion").ToString(), resultadoMerchant("horaTransaccion").ToString(), resultadoMerchant("terminalVirtual").ToString(), resultadoMerchant("tipoTransaccion").ToString(), resultadoMerchant("numeroAutorizacion").ToString(), resultadoMerchant("codigoAfiliacion").ToString(), resultadoMerchant("tid").ToString(), resultadoMerchant("numeroReferencia").ToString(), resultadoMerchant("nombreAutorizador").ToString(), resultadoMerchant("codigoAdquiriente").ToString(), resultadoMerchant("numeroLote").ToString(), resultadoMerchant("tipoProducto").ToString(), resultadoMerchant("tipoMoneda").ToString(), resultadoMerchant("descrMoneda").ToString(), resultadoMerchant("tipoCriptomoneda").ToString(), resultadoMerchant("descrCriptomoneda").ToString(), resultadoMerchant("montoCriptomoneda").ToString())
                Catch ex As Exception
                End Try

                If resultadoMerchant("codRespuesta") = "00" Or resultadoMerchant("codRespuesta") = "0" Then
                    ' From here on, an exception reaching the outer catch cancels this order
                    ' through AnularCasheaMegasoft, so a created order is not left open when later
                    ' steps fail.
                    ordenCreada = resultadoMerchant("numSeqOrden")
                    'Imprimiendo Copia
                    If resultadoMerchant("existeCopiaVoucher") Then
                        ' The copy voucher name is the original with its last four characters
                        ' replaced by "a.txt", so "voucher.txt" becomes "vouchera.txt".
                        Dim CopiaVoucher = nombreVoucher.Substring(0, nombreVoucher.Length - 4) & "a.txt"
                        ImprimirVoucher(CopiaVoucher, False)
                    End If
                    Dim minicial As String = resultadoMerchant("montoTransaccion")
                    ' The amount comes back in hundredths. "12345" splits into "123" and "45", and
                    ' "123,45" is converted to 123.45. That conversion relies on the current
                    ' culture using a comma as its decimal separator.
                    Dim entero = minicial.Substring(0, minicial.Length - 2)
                    Dim decimales = minicial.Substring(minicial.Length - 2)
                    Dim CuotaInicial As Decimal = entero & "," & decimales
                    FrmMensaje_SoloAceptar.Show($"Monto de la cuota inicial: {FormatNumber(CuotaInicial, 2)} ", "Información del Sistema")
                    CuotaInicialMerchant = CuotaInicial
                    Dim mFinanciado As String = resultadoMerchant("montoFinanciado")
                    Dim nSequenceOrden As String = resultadoMerchant("numSeqOrden")
                    Dim idOrden As String = resultadoMerchant("idOrden")
                    Dim descrMoneda As String = resultadoMerchant("descrMoneda")
                    Dim MontoFinanciado As String = mFinanciado
                    Dim entero2 = MontoFinanciado.Substring(0, MontoFinanciado.Length - 2)
                    Dim decimales2 = MontoFinanciado.Substring(MontoFinanciado.Length - 2)
                    Dim MontoFinanciadoTrans As Decimal = entero2 & "," & decimales2
                    'Verificar Montos
                    Dim MontoMaximouSN As Decimal = Math.Min(MontoFinanciadoTrans, CDec(Txt_Restan.Text))
                    ' MontoUsd and the form field MontoUs both take the full, uncapped financed
                    ' amount divided by the USD rate after Picardecimales with 2. For example, 300
                    ' at a rate of 40 gives 7.5.
                    MontoUsd = MontoFinanciadoTrans / Picardecimales(ConfigPOS.TasaCambio.TasaUsd, 2)
                    MontoUs = MontoFinanciadoTrans / Picardecimales(ConfigPOS.TasaCambio.TasaUsd, 2)
                    Txt_Monto.Text = FormatNumber(MontoMaximouSN, 2, , , )
                    Txt_Usd.Text = FormatNumber(MontoMaximouSN / Picardecimales(ConfigPOS.TasaCambio.TasaUsd, 2), 2, , , )
                    ' The order sequence number goes into Txt_Lote and the order id into
                    ' Txt_NroTransaccion.
                    Txt_Lote.Text = nSequenceOrden
                    Txt_NroTransaccion.Text = idOrden
                    Dim codigoAfiliacion As String = resultadoMerchant("codigoAfiliacion")
                    ' The affiliation code from the reply selects the accounting codes. When none
                    ' are found, the ByRef outputs come back as "-1".
                    ObtenerInfoCuentaContableCasheaMegasof(codigoAfiliacion, CodigoBanco, cuentaSAP, CodigoCuentaBancariaProfit, CodigoTarjetaProfit, CodigoBancoFPagoProfit, CodigoCajaProfit, FormaPagoProfit)
                    Me.KeyPreview = True
                    Return True
                Else
                    Me.KeyPreview = True
                    Return False
                End If

            Else
                FrmMensaje_SoloAceptar.Show($"No se ha logrado conectar con el merchant", "Información del Sistema")
                Me.Activate()
                Me.KeyPreview = True
                Return False
            End If
        Catch ex As Exception
            Me.KeyPreview = True
            FrmMensaje_SoloAceptar.Show(ex.Message, "Información del Sistema")
            If ordenCreada IsNot Nothing Then
                AnularCasheaMegasoft(ordenCreada)
            End If
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Looks up the accounting codes for a merchant affiliation through Ws.GetBuscarCtaMerchant. It
    ''' returns them through ByRef arguments and also shows the bank name in Lbl_Banco.
    ''' </summary>
    Private Sub ObtenerInfoCuentaContableCasheaMegasof(codigoAfiliacion As String, ByRef CodigoBanco As String, ByRef cuentaSAP As String, ByRef CodigoCuentaBancariaProfit As String, ByRef CodigoTarjetaProfit As String, ByRef CodigoBancoFPagoProfit As String, ByRef CodigoCajaProfit As String, ByRef FormaPagoProfit As String)
        Dim dtCtasContablesMerchant = Ws.GetBuscarCtaMerchant(codigoAfiliacion)
        If dtCtasContablesMerchant.Tables(0).Rows.Count > 0 Then
            ' The returned table is filtered again by CodAfiliacion, and only the first matching
            ' row is used.
            Dim rowCta = dtCtasContablesMerchant.Tables(0).Select($"CodAfiliacion='{codigoAfiliacion}'")
            If rowCta.Length > 0 Then
                cuentaSAP = rowCta.First()("CodCtaContable")
                CodigoBanco = rowCta.First()("CodBancoAfiliado")
                If Not String.IsNullOrWhiteSpace(CodigoBanco.Trim()) Then
                    ' Bank codes shorter than four characters get a single leading zero, so "102"
                    ' becomes "0102" but "12" becomes only "012".
                    If CodigoBanco.Trim.Length < 4 Then
                        CodigoBanco = "0" & CodigoBanco.Trim
                    End If
                End If

                Lbl_Banco.Text = rowCta.First()("NombreBancoAfiliado")
                CodigoCuentaBancariaProfit = rowCta.First()("CodigoBancoProfit").ToString
                CodigoTarjetaProfit = rowCta.First()("CodigoTarjetaProfit").ToString
                CodigoBancoFPagoProfit = rowCta.First()("CodigoBancoFPagoProfit").ToString
                CodigoCajaProfit = rowCta.First()("CodigoCajaProfit").ToString
                FormaPagoProfit = rowCta.First()("FormaPagoProfit").ToString
            Else
                FrmMensaje_SoloAceptar.Show($"No se ha encontrado cuenta contable asociada a esta transacción", "Información de sistema")
                ' When no account is found, both branches set the same values: "-1" for the codes
                ' and an empty FormaPagoProfit. CodigoBanco keeps whatever the caller passed in.
                cuentaSAP = "-1"
                CodigoCuentaBancariaProfit = "-1"
                CodigoTarjetaProfit = "-1"
                CodigoBancoFPagoProfit = "-1"
                CodigoCajaProfit = "-1"
                FormaPagoProfit = ""
            End If
        Else
            FrmMensaje_SoloAceptar.Show($"No se ha encontrado cuenta contable asociada a esta transacción", "Información de sistema")
            cuentaSAP = "-1"
            CodigoCuentaBancariaProfit = "-1"
            CodigoTarjetaProfit = "-1"
            CodigoBancoFPagoProfit = "-1"
            CodigoCajaProfit = "-1"
            FormaPagoProfit = ""
        End If
    End Sub

    ''' <summary>
    ''' This cancels a Megasoft Cashea order by its sequence number. Exceptions are shown to the cashier.
    ''' </summary>
    Private Sub AnularCasheaMegasoft(numSeqOrden As String)
        Try
            ' The reply replaces the form-level resultadoMerchant, so when this runs from the
            ' creation catch, the creation reply is overwritten.
            Dim datosCasheaMerchant As New Dictionary(Of String, Object)
            datosCasheaMerchant.Add("accion", "cancelacionCashea")
            datosCasheaMerchant.Add("numSeqOrden", numSeqOrden)

            ' Ejecutar la llamada API y guardar la respuesta
            resultadoMerchant = ms.metodoCashea(datosCasheaMerchant)

            ' Verificar si la respuesta contiene ciertas claves
            If resultadoMerchant.ContainsKey("mensajeRespuesta") Then
                Dim mensajeRespuesta As String = resultadoMerchant("mensajeRespuesta")

                FrmMensaje_SoloAceptar.Show($"Cancelando orden Cashea. Respuesta: ""{mensajeRespuesta}""", "Información del Sistema")
                Dim nombreVoucher As String = resultadoMerchant("nombreVoucher")
                If nombreVoucher <> "" Then
                    ImprimirVoucher(nombreVoucher, False)
                End If
            Else
                FrmMensaje_SoloAceptar.Show($"No se ha logrado conectar con el merchant", "Información del Sistema")
                Exit Sub
            End If
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show($"Error cancelando orden Cashea: {vbCrLf}{ex.Message}", "Información del Sistema")
        End Try
    End Sub

    ''' <summary>
    ''' Confirms a Cashea order through ms.metodoCashea and sends the sequence number under the key
    ''' idOrden. For example, 150.75 is sent as "15075". It yields True only when codRespuesta is
    ''' exactly "00", unlike creation, which also accepts "0".
    ''' </summary>
    Private Function ConfirmarCasheaMegasoft(monto As Decimal, numSeqOrden As String)
        Try
            Dim datosCasheaMerchant As New Dictionary(Of String, Object)
            datosCasheaMerchant.Add("accion", "confirmacionCashea")
            ' Both separators are stripped, as at creation, so the amount is sent as hundredths.
            datosCasheaMerchant.Add("montoTransaccion", FormatNumber(monto, 2, , , ).Replace(",", "").Replace(".", ""))
            datosCasheaMerchant.Add("idOrden", numSeqOrden)

            ' Ejecutar la llamada API y guardar la respuesta
            resultadoMerchant = ms.metodoCashea(datosCasheaMerchant)

            ' Verificar si la respuesta contiene ciertas claves
            If resultadoMerchant.ContainsKey("mensajeRespuesta") Then
                Dim mensajeRespuesta As String = resultadoMerchant("mensajeRespuesta")

                FrmMensaje_SoloAceptar.Show($"Confirmando orden Cashea. Respuesta: ""{mensajeRespuesta}""", "Información del Sistema")
                Dim nombreVoucher As String = resultadoMerchant("nombreVoucher")
                If nombreVoucher <> "" Then
                    ImprimirVoucher(nombreVoucher, False)
                End If

                Return resultadoMerchant("codRespuesta") = "00"
            Else
                FrmMensaje_SoloAceptar.Show($"No se ha logrado conectar con el merchant", "Información del Sistema")
                Return False
            End If
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(ex.Message, "Información del Sistema")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' This cancels a Sitef Cashea order by uuid. Every error is shown, including a non-numeric
    ''' branch code that makes CInt throw.
    ''' </summary>
    Private Sub AnularCasheaSitef(NumOrden As String, Cedula As String)
        Try
            Dim parametrosCuotaInicial As New Dictionary(Of String, Object)
            parametrosCuotaInicial.Add("username", stf.UsuarioSitef)
            parametrosCuotaInicial.Add("token", stf.TokenEncriptadoSitef)
            parametrosCuotaInicial.Add("idBranch", CInt(stf.CodigoSucursalSitef.Trim()))
            parametrosCuotaInicial.Add("codeStall", stf.CodigoCajaSitef)
            parametrosCuotaInicial.Add("action", "cancelar-orden")
            parametrosCuotaInicial.Add("uuid", NumOrden)
            ' A separate copy of the parameters, with the token masked, is what gets logged. The
            ' request itself is sent with the real token.
            Dim parametrosLog As New Dictionary(Of String, Object)(parametrosCuotaInicial)
            parametrosLog("token") = "***"
            ErrorLog(JsonConvert.SerializeObject(parametrosLog))
            Dim resultadoCancelacionCasheaMerchant = stf.MetodoPagoElectronico("Auth/cashea-v2/procesar-completo", JsonConvert.SerializeObject(parametrosCuotaInicial))

            ' Success needs code 200, status "OK" and a data key. Anything else shows the whole
            ' reply and ends the method.
            If resultadoCancelacionCasheaMerchant.ContainsKey("code") AndAlso CInt(resultadoCancelacionCasheaMerchant("code")) = 200 AndAlso resultadoCancelacionCasheaMerchant("status") = "OK" AndAlso resultadoCancelacionCasheaMerchant.ContainsKey("data") Then
                FrmMensaje_SoloAceptar.Show($"Orden Cashea cancelada correctamente.", "Información del Sistema")
            Else
                FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de Sitef.{vbCrLf}Respuesta: {resultadoCancelacionCasheaMerchant.ToString()}", "Información del Sistema")
                Exit Sub
            End If
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show($"Error cancelando orden Cashea: {vbCrLf}{ex.Message}", "Información del Sistema")
        End Try
    End Sub

    ''' <summary>
    ''' Confirms a Sitef Cashea order in two requests, both using IdOrden as the uuid. The first
    ''' links the invoice number from Lbl_NroFactura, and the second confirms the initial payment.
    ''' NumOrden and the amounts are used only on the printed ticket.
    ''' </summary>
    Private Function ConfirmarCasheaSitef(MontoInicial As Decimal, MontoFinanciado As Decimal, NumOrden As String, IdOrden As String) As Boolean
        Try
            Dim bearerTokenSitef As String = stf.BearerTokenSitef
            ' Only whether the bearer token is present is logged, never its value.
            ErrorLog(If(String.IsNullOrEmpty(bearerTokenSitef), "BearerTokenSitef vacío", "BearerTokenSitef presente"))
            ' A failure while linking the invoice is shown to the cashier but does not stop the
            ' payment confirmation. The reply to that request is not checked.
            Try
                Dim actualizarFacturaReferencia As New Dictionary(Of String, Object)
                actualizarFacturaReferencia.Add("username", stf.UsuarioSitef)
                actualizarFacturaReferencia.Add("token", stf.TokenEncriptadoSitef)
                actualizarFacturaReferencia.Add("idBranch", CInt(stf.CodigoSucursalSitef.Trim()))
                actualizarFacturaReferencia.Add("codeStall", stf.CodigoCajaSitef)
                actualizarFacturaReferencia.Add("action", "actualizar-factura")
                actualizarFacturaReferencia.Add("uuid", IdOrden)
                actualizarFacturaReferencia.Add("invoiceId", Frm_Main.Lbl_NroFactura.Text)
                Dim resultadoEditarCasheaMerchant = stf.MetodoPagoElectronico("Auth/cashea-v2/procesar-completo", JsonConvert.SerializeObject(actualizarFacturaReferencia))
            Catch ex As Exception
                FrmMensaje_SoloAceptar.Show($"Error Actualizando referencia en Oreden: {vbCrLf}{ex.Message}", "Información del Sistema")
            End Try

            Dim parametrosCuotaInicial As New Dictionary(Of String, Object)
            parametrosCuotaInicial.Add("username", stf.UsuarioSitef)
            parametrosCuotaInicial.Add("token", stf.TokenEncriptadoSitef)
            parametrosCuotaInicial.Add("idBranch", CInt(stf.CodigoSucursalSitef.Trim()))
            parametrosCuotaInicial.Add("codeStall", stf.CodigoCajaSitef)
            parametrosCuotaInicial.Add("action", "confirmar-pago")
            parametrosCuotaInicial.Add("uuid", IdOrden)
            ' The initial amount is rounded to two decimals before it is sent, so 12.3456 is sent
            ' as 12.35. Fees are always sent as 0.
            parametrosCuotaInicial.Add("amount", CDec(FormatNumber(MontoInicial, 2, , , )))
            parametrosCuotaInicial.Add("fees", 0)

            Dim resultadoConfirmarCasheaMerchant = stf.MetodoPagoElectronico("Auth/cashea-v2/procesar-completo", JsonConvert.SerializeObject(parametrosCuotaInicial))

            If resultadoConfirmarCasheaMerchant.ContainsKey("code") AndAlso CInt(resultadoConfirmarCasheaMerchant("code")) = 200 AndAlso resultadoConfirmarCasheaMerchant("status") = "OK" AndAlso resultadoConfirmarCasheaMerchant.ContainsKey("data") Then
                ' The flag is set before any ticket is printed. A failed print is shown and still
                ' gives True, as the order is already confirmed.
                CuotaInicialCasheaConfirmada = True
                FrmMensaje_SoloAceptar.Show($"Orden Cashea Confirmada correctamente.", "Información del Sistema")
                Try

                Dim TextoCasheaTicket = CrearTicketCasheaSitef(False, NumOrden, MontoFinanciado, MontoInicial)
                ' With "S", the ticket prints at once and a copy is offered. With "P", the cashier
                ' is asked before either one prints. Any other setting prints nothing.
                Select Case UCase(stf.ImpresionVoucherSitef)
                    Case "S"
                        ImprimirVoucherSitef(TextoCasheaTicket)

                        ' A return of 1 from the dialog means Aceptar. The copy is built with the
                        ' first argument True.
                        If FrmMensaje_AceptarCancelar.Show("¿Desea imprimir una copia del comprobante?", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then
                            TextoCasheaTicket = CrearTicketCasheaSitef(True, NumOrden, MontoFinanciado, MontoInicial)
                            ImprimirVoucherSitef(TextoCasheaTicket)
                        End If
                    Case "P"
                        If FrmMensaje_AceptarCancelar.Show("¿Desea imprimir el comprobante?", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then
                            ImprimirVoucherSitef(TextoCasheaTicket)

                            If FrmMensaje_AceptarCancelar.Show("¿Desea imprimir una copia del comprobante?", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then
                                TextoCasheaTicket = CrearTicketCasheaSitef(True, NumOrden, MontoFinanciado, MontoInicial)
                                ImprimirVoucherSitef(TextoCasheaTicket)
                            End If
                        End If
                End Select
                Catch exImp As Exception
                    FrmMensaje_SoloAceptar.Show(exImp.Message, "Información del Sistema")
                End Try
                Return True
            Else
                FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de Sitef.{vbCrLf}Respuesta: {resultadoConfirmarCasheaMerchant.ToString()}", "Información del Sistema")
                Return False
            End If
        Catch ex As Exception
            ' This also catches a non-numeric branch code, which makes CInt throw before any
            ' request is sent.
            FrmMensaje_SoloAceptar.Show(ex.Message, "Información del Sistema")
            Return False
        End Try
    End Function

End Class
