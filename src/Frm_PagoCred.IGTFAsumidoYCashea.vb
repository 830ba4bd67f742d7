' Records two kinds of extra payment on the credit-payment form: an IGTF line in the "LINE" table
' of Cobros, and Cashea financing orders sent through two gateways. AgregarIGTFasumido appends one
' IGTF line, with accounts taken from the IGTF and EFECTIVO rows of DatosFormaPago, and
' EliminarIGTFasumido removes every such line again. On the Megasoft side, ObtenerCasheaMegasoft
' creates an order, fills the amount and reference fields, and resolves accounts through
' ObtenerInfoCuentaContableCasheaMegasof; AnularCasheaMegasoft cancels an order and
' ConfirmarCasheaMegasoft confirms one. On the Sitef side, ConfirmarCasheaSitef links the invoice,
' confirms the initial payment and prints text built by CrearTicketCasheaSitef, while
' AnularCasheaSitef cancels. Each Megasoft call overwrites the shared resultadoMerchant field, so
' it always holds only the latest reply.
Imports DevComponents.DotNetBar
Imports System.Windows.Forms
Imports System.Web.Services
Imports QRCoder
Imports System.Drawing.Text
Imports System.IO.Ports

Partial Public Class Frm_PagoCred
    Inherits System.Windows.Forms.Form

    'Renglon que agregare -> cobro**************************

    'Nro de Cobro cobro**************************

    'Posicion forma de pago selecionada

    'Tasa de uss de la factura a credito


#Region "AplicarIGTF"
    ''' <summary>
    ''' Builds one IGTF line for Cobros "LINE" from Monto and MontoUsd. The line's own account and
    ''' payment code come from the first DatosFormaPago row whose TipoFPago is IGTF, and every
    ''' column ending in IGTF is filled from the first EFECTIVO row.
    ''' </summary>
    Private Sub AgregarIGTFasumido(ByVal Monto As Decimal, ByVal MontoUsd As Decimal)
        Dim Fila As DataRow
        Dim i As Integer

        ' The comparison is made on the upper-cased value, so "igtf" also matches. If no row
        ' matches, Posicion stays 0 and row 0's account and code are written instead. If the table
        ' is empty, the Rows(Posicion) reads further down throw.
        Posicion = 0
        'POSICION DE LA FORMA DE PAGO
        For i = 0 To DatosFormaPago.Tables(0).Rows.Count - 1
            If DatosFormaPago.Tables(0).Rows(i)("TipoFPago").ToString.ToUpper = "IGTF" Then
                Posicion = i
                Exit For
            End If
        Next

        ' Despite its name, PosicionIGTF holds the index of the cash (EFECTIVO) row. Like
        ' Posicion, it falls back to row 0 when no row matches.
        PosicionIGTF = 0
        'POSICION DE LA FORMA DE PAGO
        For i = 0 To DatosFormaPago.Tables(0).Rows.Count - 1
            If DatosFormaPago.Tables(0).Rows(i)("TipoFPago").ToString.ToUpper = "EFECTIVO" Then
                PosicionIGTF = i
                Exit For
            End If
        Next

        Fila = Cobros.Tables("LINE").NewRow

        Fila("NroCobro") = NroCobro
        Fila("NroLinea") = Cobros.Tables("LINE").Rows.Count + 1
        Fila("Fecha") = Today.Date
        Fila("NFactura") = Globales.NFacturaCredito
        Fila("Monto") = Monto
        ' FormadePago and TipoCobro must both stay "IGTF": EliminarIGTFasumido finds these lines
        ' by an exact match on TipoCobro.
        Fila("FormadePago") = "IGTF"
        Fila("CuentaSAP") = DatosFormaPago.Tables(0).Rows(Posicion)("CodCtaSAP")
        Fila("CodFPago") = DatosFormaPago.Tables(0).Rows(Posicion)("CodFPago")
        Fila("NCorteZ") = Globales.ConfigCaja.TicketFiscal
        Fila("CodCaja") = Globales.ConfigCaja.CodCaja
        Fila("NomCaja") = Globales.ConfigCaja.NomCaja
        Fila("Usuario") = Globales.CodigoVendedorPOS
        Fila("EnviadoASAP") = False
        Fila("TipoCobro") = "IGTF"
        Fila("NTransaccion") = ""
        Fila("CodigoBanco") = ""
        Fila("NombreBanco") = ""
        Fila("CodApertura") = Globales.CodApertura
        Fila("CodigoVendedorPOS") = Globales.CodigoVendedorPOS
        Fila("Orden") = Globales.Orden

        'Campos para guardar la información del pago con Tarjeta de Credito
        Fila("TarjetaCredito") = ""
        Fila("IdFPagoSAP") = ""
        Fila("PorcISLR") = 0
        Fila("MontoISLR") = 0
        Fila("PorcITF") = 0
        Fila("MontoItf") = 0
        'Campos para consevar el pago con tarjeta de credito USD en caso de que genere error con SAP


        Fila("Tasa") = TasaUs
        Fila("MontoUSD") = MontoUsd
        Fila("BancotransferenciaUSD") = ""
        Fila("NTransaccionUSD") = ""
        Fila("ComentarioUSD") = ""
        Fila("MontoCambio") = 0

        'Campos de las tasas
        Fila("TasaUSD") = Globales.ConfigPOS.TasaCambio.TasaUsd
        Fila("TasaEUR") = Globales.ConfigPOS.TasaCambio.TasaEuro
        Fila("TasaCOP") = Globales.ConfigPOS.TasaCambio.TasaPesos

        Fila("IDpagoOM") = IDPagoOM
        ' The type and form of payment for the IGTF part are fixed to EFECTIVO, and all seven
        ' account and ERP codes that follow are read from that same cash row.
        Fila("TipoCobroIGTF") = "EFECTIVO"
        Fila("FormadePagoIGTF") = "EFECTIVO"
        Fila("CuentaSAPIGTF") = DatosFormaPago.Tables(0).Rows(PosicionIGTF)("CodCtaSAP")
        Fila("CodFPagoIGTF") = DatosFormaPago.Tables(0).Rows(PosicionIGTF)("CodFPago")
        Fila("CodigoCuentaBancaria") = DatosFormaPago.Tables(0).Rows(PosicionIGTF)("CodigoCuentaBancaria")
        Fila("CodigoTarjeta") = DatosFormaPago.Tables(0).Rows(PosicionIGTF)("CodigoTarjeta")
        Fila("CodigoBancoFPago") = DatosFormaPago.Tables(0).Rows(PosicionIGTF)("CodigoBanco")
        Fila("CodigoCajaERP") = DatosFormaPago.Tables(0).Rows(PosicionIGTF)("CodigoCajaERP")
        Fila("FormaPagoERP") = DatosFormaPago.Tables(0).Rows(PosicionIGTF)("FormaPagoERP")

        Fila("CodCondicionDePago") = ""
        Fila("RifTrasnferencia") = ""
        Fila("TelefonoTrasnferencia") = ""

        ' NewRow only creates a detached row. It joins the table here, so every field has to be
        ' set before this call.
        Cobros.Tables("LINE").Rows.Add(Fila)
    End Sub

    ''' <summary>
    ''' Walks the table backwards so that RemoveAt never shifts a row that has not been visited yet.
    ''' If rows 1 and 2 are IGTF, row 2 is removed first, then row 1, and none is skipped. RemoveAt
    ''' takes the row out of the collection entirely rather than marking it Deleted.
    ''' </summary>
    Private Sub EliminarIGTFasumido()
        For i = Cobros.Tables("LINE").Rows.Count - 1 To 0 Step -1
            ' A row marked Deleted throws when one of its fields is read, so such rows are passed
            ' over before TipoCobro is checked.
            If Cobros.Tables("LINE").Rows(i).RowState <> DataRowState.Deleted Then
                If Cobros.Tables("LINE").Rows(i)("TipoCobro") = "IGTF" Then
                    Cobros.Tables("LINE").Rows.RemoveAt(i)
                End If
            End If
        Next
    End Sub

#End Region


#Region "CASHEA MEGASOFT"

    ''' <summary>
    ''' Sends a creation request for the amount in Txt_Monto and returns True only on an approved
    ''' reply. In that case the ByRef arguments hold MontoUsd and the account codes found by
    ''' ObtenerInfoCuentaContableCasheaMegasof, and Txt_Monto, Txt_Usd, Txt_Lote and
    ''' Txt_NroTransaccion are rewritten. A declined reply, no reply or an exception returns False.
    ''' </summary>
    Private Function ObtenerCasheaMegasoft(ByRef MontoUsd As Decimal, ByRef CodigoBanco As String, ByRef cuentaSAP As String, ByRef CodigoCuentaBancariaProfit As String, ByRef CodigoTarjetaProfit As String, ByRef CodigoBancoFPagoProfit As String, ByRef CodigoCajaProfit As String, ByRef FormaPagoProfit As String) As Boolean
        ' Stays empty until an approval is read. The Catch block uses it to decide whether an
        ' already approved order must be cancelled.
        Dim numSeqAprobada As String = ""
        Try

            Dim datos As New Dictionary(Of String, Object)
            datos.Add("accion", "creacionCashea")
            ' Formats to two decimals and strips both separators, so the gateway receives the
            ' amount in cents: 1.234,50 is sent as "123450". Text that is not numeric makes
            ' FormatNumber throw, which the Catch block handles.
            datos.Add("montoTransaccion", FormatNumber(Me.Txt_Monto.Text, 2).Replace(",", "").Replace(".", ""))
            ' Drops the first two characters of the customer code, so "AB123" is sent as "123". A
            ' code shorter than two characters throws and ends in the Catch block.
            datos.Add("cedula", Frm_CobroFactura.Txt_CodCliente.Text.Substring(2))


            ' This stops the form's key handlers from reacting while the gateway has the user's
            ' input. It is turned back on on the declined, no-connection and error paths, so after
            ' an approval it stays off.
            KeyPreview = False

            'verificamos si el dispositivo es una pade (dispositivos tactlis sin teclado)
            Try
                If (TecladoTactilManager.EsDispositivoTactilSinTeclado() AndAlso (Not Globales.ConfigCaja.SuprimirTecladoVirtual)) Then
                    TecladoTactilManager.AbrirTecladoGlobal("MONTO", False, False)
                End If
            Catch
                '' si existe error, entonces no se utiliza la pad    
            End Try

            ' The reply replaces whatever resultadoMerchant held before. A reply without
            ' "mensajeRespuesta" is handled as a failed connection. Activate brings this form back
            ' to the front after the gateway interaction.
            resultadoMerchant = Globales.ms.metodoCashea(datos)
            Me.Activate()
            If resultadoMerchant.ContainsKey("mensajeRespuesta") Then
                Dim respuesta As String = resultadoMerchant.Item("mensajeRespuesta")
                Dim nombreVoucher As String = resultadoMerchant.Item("nombreVoucher")
                FrmMensaje_SoloAceptar.Show(String.Format("Respuesta del merchant: ""{0}""", respuesta), "Información del Sistema")
                Me.Activate()
                Dim Msg As String = ""
                If nombreVoucher <> "" Then
                    ImprimirVoucher(nombreVoucher, False)
                End If
                ' Recording the reply through Ws is best effort: any exception, including a
                ' missing key, is swallowed so that the payment flow goes on. The returned value
                ' is not used.
                Try
                    Dim vouchers = Globales.Ws.CreateUpdateRespuestaMerchant(resultadoMerchant.Item("codRespuesta").ToString, resultadoMerchant.Item("mensajeRespuesta").ToString, resultadoMerchant.Item("numSeq").ToString, resultadoMerchant.Item("numeroTarjeta").ToString, resultadoMerchant.Item("cedula").ToString, resultadoMerchant.Item("montoTransaccion").ToString, resultadoMerchant.Item("tipoCuenta").ToString, resultadoMerchant.Item("tipoTarjeta").ToString, resultadoMerchant.Item("fechaTransaccion").ToString, resultadoMerchant.Item("horaTransaccion").ToString, resultadoMerchant.Item("terminalVirtual").ToString, resultadoMerchant.Item("tipoTransaccion").ToString, resultadoMerchant.Item("numeroAutorizacion").ToString, resultadoMerchant.Item("codigoAfiliacion").ToString, resultadoMerchant.Item("tid").ToString, resultadoMerchant.Item("numeroReferencia").ToString, resultadoMerchant.Item("nombreAutorizador").ToString, resultadoMerchant.Item("codigoAdquiriente").ToString, resultadoMerchant.Item("numeroLote").ToString, resultadoMerchant.Item("tipoProducto").ToString, resultadoMerchant.Item("tipoMoneda").ToString, resultadoMerchant.Item("descrMoneda").ToString, resultadoMerchant.Item("tipoCriptomoneda").ToString, resultadoMerchant.Item("descrCriptomoneda").ToString, resultadoMerchant.Item("montoCriptomoneda").ToString)
                Catch ex As Exception

                End Try
                ' Both "00" and "0" count as approval here, while ConfirmarCasheaMegasoft accepts
                ' only "00". Any other code re-enables the keys and returns False without
                ' cancelling, because nothing was approved.
                If resultadoMerchant.Item("codRespuesta") = "00" Or resultadoMerchant.Item("codRespuesta") = "0" Then
                    numSeqAprobada = resultadoMerchant.Item("numSeqOrden")
                    ' The copy voucher's name replaces the last four characters of the first name
                    ' with "a.txt", so "v123.txt" becomes "v123a.txt".
                    If resultadoMerchant.Item("existeCopiaVoucher") Then
                        Dim nombreVoucher2 = nombreVoucher.Substring(0, nombreVoucher.Length - 4) + "a.txt"
                        ImprimirVoucher(nombreVoucher2, False)
                    End If
                    Dim montoCuotaInicialString As String = resultadoMerchant.Item("montoTransaccion")
                    ' The amount arrives in cents, and a comma is inserted before the last two
                    ' digits: "123450" becomes "1234,50". CDec parses using the current culture,
                    ' so this reading depends on the comma being the decimal separator. A string
                    ' shorter than two characters throws, and because numSeqAprobada is already
                    ' set, the order is then cancelled.
                    Dim montoCuotaInicial = montoCuotaInicialString.Substring(0, montoCuotaInicialString.Length - 2) + "," + montoCuotaInicialString.Substring(montoCuotaInicialString.Length - 2)
                    Dim montoCuotaInicialNumeric As Decimal = CDec(montoCuotaInicial)
                    FrmMensaje_SoloAceptar.Show(String.Format("Monto de la cuota inicial: {0} ", FormatNumber(montoCuotaInicialNumeric, 2)), "Información del Sistema")
                    CuotaInicialMerchant = montoCuotaInicialNumeric

                    Dim montoFinaciadoString As String = resultadoMerchant.Item("montoFinanciado")
                    Dim secuencialOrden As String = resultadoMerchant.Item("numSeqOrden")
                    Dim idOrdenCashea As String = resultadoMerchant.Item("idOrden")
                    Dim descrMoneda As String = resultadoMerchant.Item("descrMoneda")

                    ' The financed amount goes through the same cents-to-decimal conversion as the
                    ' initial installment above.
                    Dim montoFinaciado = montoFinaciadoString.Substring(0, montoFinaciadoString.Length - 2) + "," + montoFinaciadoString.Substring(montoFinaciadoString.Length - 2)
                    Dim montoFinaciadoNumerico As Decimal = CDec(montoFinaciado)
                    ' The financed amount is capped by the amount still due: with 500,00 financed
                    ' and 300,00 in Txt_Restan, Txt_Monto shows 300,00 and Txt_Usd shows 300,00
                    ' divided by the rate.
                    Dim MontoUsd1 As Decimal = Math.Min(montoFinaciadoNumerico, CDec(Txt_Restan.Text))
                    ' MontoUsd and MontoUs receive the uncapped financed amount divided by the USD
                    ' rate passed through Picardecimales with 2. For example, 500,00 at a rate of
                    ' 50 gives 10. A zero rate throws, which cancels the approved order.
                    MontoUsd = montoFinaciadoNumerico / Globales.Picardecimales(Globales.ConfigPOS.TasaCambio.TasaUsd, 2)
                    MontoUs = montoFinaciadoNumerico / Globales.Picardecimales(Globales.ConfigPOS.TasaCambio.TasaUsd, 2)
                    Txt_Monto.Text = FormatNumber(MontoUsd1, 2)
                    Txt_Usd.Text = FormatNumber((MontoUsd1 / Globales.Picardecimales(Globales.ConfigPOS.TasaCambio.TasaUsd, 2)), 2)
                    ' The order's sequence number is kept in Txt_Lote and the order id in
                    ' Txt_NroTransaccion. These are the only places on the form where this method
                    ' leaves them.
                    Txt_Lote.Text = secuencialOrden
                    Txt_NroTransaccion.Text = idOrdenCashea
                    Dim codigoAfiliacion As String = resultadoMerchant.Item("codigoAfiliacion")
                    ' If no account matches, the ByRef codes come back as "-1", yet this method
                    ' still returns True.
                    ObtenerInfoCuentaContableCasheaMegasof(codigoAfiliacion, CodigoBanco, cuentaSAP, CodigoCuentaBancariaProfit, CodigoTarjetaProfit, CodigoBancoFPagoProfit, CodigoCajaProfit, FormaPagoProfit)

                    Return True
                Else
                    KeyPreview = True
                    Return False
                End If
            Else
                FrmMensaje_SoloAceptar.Show("No se ha logrado conectar con el merchant", "Información del Sistema")
                Me.Activate()
                KeyPreview = True
                Return False
            End If


        Catch ex As Exception
            ' An exception raised after approval cancels the order through AnularCasheaMegasoft.
            ' One raised before approval has nothing to cancel.
            FrmMensaje_SoloAceptar.Show(ex.Message, "Información del Sistema")
            If numSeqAprobada <> "" Then
                AnularCasheaMegasoft(numSeqAprobada)
            End If
            KeyPreview = True
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Asks Ws for the accounts tied to the affiliation code, then filters the result again on
    ''' CodAfiliacion before copying the first matching row into the ByRef arguments. Both no-result
    ''' cases show the same message, set the codes to "-1" and FormaPagoProfit to "", and leave
    ''' CodigoBanco as it was.
    ''' </summary>
    Private Sub ObtenerInfoCuentaContableCasheaMegasof(ByVal codigoAfiliacion As String, ByRef CodigoBanco As String, ByRef cuentaSAP As String, ByRef CodigoCuentaBancariaProfit As String, ByRef CodigoTarjetaProfit As String, ByRef CodigoBancoFPagoProfit As String, ByRef CodigoCajaProfit As String, ByRef FormaPagoProfit As String)

        Dim infoCuentaBancaria As DataSet = Globales.Ws.GetBuscarCtaMerchant(codigoAfiliacion)

        If infoCuentaBancaria.Tables(0).Rows.Count > 0 Then
            ' Nothing becomes "", and each apostrophe is doubled so that it cannot break the
            ' Select filter expression.
            Dim rowsCuentaBancariaEncontrada = infoCuentaBancaria.Tables(0).Select(String.Format("CodAfiliacion='{0}'", If(codigoAfiliacion, "").Replace("'", "''")))
            If rowsCuentaBancariaEncontrada.Length > 0 Then
                cuentaSAP = rowsCuentaBancariaEncontrada.First()("CodCtaContable")

                CodigoBanco = rowsCuentaBancariaEncontrada.First()("CodBancoAfiliado")
                If Not String.IsNullOrWhiteSpace(CodigoBanco.Trim) Then
                    ' Only one zero is ever prefixed: "102" becomes "0102", but "12" becomes only
                    ' "012". A code of four or more characters is kept untrimmed.
                    If CodigoBanco.Trim.Length < 4 Then
                        CodigoBanco = "0" + CodigoBanco.Trim
                    End If
                End If
                Lbl_Banco.Text = rowsCuentaBancariaEncontrada.First()("NombreBancoAfiliado")
                CodigoCuentaBancariaProfit = rowsCuentaBancariaEncontrada.First()("CodigoBancoProfit").ToString
                CodigoTarjetaProfit = rowsCuentaBancariaEncontrada.First()("CodigoTarjetaProfit").ToString
                CodigoBancoFPagoProfit = rowsCuentaBancariaEncontrada.First()("CodigoBancoFPagoProfit").ToString
                CodigoCajaProfit = rowsCuentaBancariaEncontrada.First()("CodigoCajaProfit").ToString
                FormaPagoProfit = rowsCuentaBancariaEncontrada.First()("FormaPagoProfit").ToString
            Else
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

    ''' <summary>
    ''' Cancels a Megasoft order by its sequence number. Errors are shown and no result is
    ''' returned.
    ''' </summary>
    Private Sub AnularCasheaMegasoft(ByVal numSeqOrden As String)
        Try

            Dim datos As New Dictionary(Of String, Object)
            datos.Add("accion", "cancelacionCashea")
            datos.Add("numSeqOrden", numSeqOrden)

            ' Replacing resultadoMerchant here means that, after a cancellation made from
            ' ObtenerCasheaMegasoft's Catch block, the creation reply is no longer available.
            resultadoMerchant = Globales.ms.metodoCashea(datos)
            If resultadoMerchant.ContainsKey("mensajeRespuesta") Then
                Dim respuesta As String = resultadoMerchant.Item("mensajeRespuesta")
                FrmMensaje_SoloAceptar.Show(String.Format("Cancelando orden Cashea. Respuesta: ""{0}""", respuesta), "Información del Sistema")
                Dim nombreVoucher As String = resultadoMerchant.Item("nombreVoucher")
                If nombreVoucher <> "" Then
                    ImprimirVoucher(nombreVoucher, False)
                End If
            Else
                FrmMensaje_SoloAceptar.Show("No se ha logrado conectar con el merchant", "Información del Sistema")
                Return
            End If
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(ex.Message, "Información del Sistema")
        End Try
    End Sub

    ''' <summary>
    ''' No As clause is given, so the Boolean result comes back as an Object. The value received as
    ''' numSeqOrden is sent under the "idOrden" key.
    ''' </summary>
    Private Function ConfirmarCasheaMegasoft(ByVal monto As Decimal, ByVal numSeqOrden As String)

        Try

            Dim datos As New Dictionary(Of String, Object)
            datos.Add("accion", "confirmacionCashea")
            ' Like the creation request, both separators are stripped, so 1234.5 goes out as
            ' "123450" whatever the culture.
            datos.Add("montoTransaccion", FormatNumber(monto, 2).Replace(",", "").Replace(".", ""))
            datos.Add("idOrden", numSeqOrden)

            resultadoMerchant = Globales.ms.metodoCashea(datos)
            If resultadoMerchant.ContainsKey("mensajeRespuesta") Then
                Dim respuesta As String = resultadoMerchant.Item("mensajeRespuesta")
                FrmMensaje_SoloAceptar.Show(String.Format("Confirmando orden Cashea. Respuesta: ""{0}""", respuesta), "Información del Sistema")
                Dim nombreVoucher As String = resultadoMerchant.Item("nombreVoucher")
                If nombreVoucher <> "" Then
                    ImprimirVoucher(nombreVoucher, False)
                End If
                ' Only "00" counts as confirmed. In that case a voucher has already been printed
                ' if the reply named one.
                Return resultadoMerchant.Item("codRespuesta") = "00"
            Else
                FrmMensaje_SoloAceptar.Show("No se ha logrado conectar con el merchant", "Información del Sistema")
                Return False
            End If


        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(ex.Message, "Información del Sistema")
            Return False
        End Try
    End Function


#End Region

#Region "CASHEA SITEF"

    ''' <summary>
    ''' Cancels a Sitef order. Success requires code 200, status "OK" and a data member. Any
    ''' exception is shown.
    ''' </summary>
    Private Sub AnularCasheaSitef(ByVal NumOrden As String, ByVal Cedula As String)
        Try
            Dim Datos As New Dictionary(Of String, Object)
            Datos.Add("username", stf.UsuarioSitef)
            Datos.Add("token", stf.TokenEncriptadoSitef)
            Datos.Add("idbranch", stf.CodigoSucursalSitef)
            Datos.Add("codestall", stf.CodigoCajaSitef)
            Datos.Add("action", "cancelar-orden")
            Datos.Add("uuid", NumOrden)

            ' The cancellation goes to the same endpoint as the confirmation; only the action and
            ' the uuid select the operation. The reply is read as a JSON object.
            Dim Respuesta As Newtonsoft.Json.Linq.JObject = stf.MetodoPagoElectronico("Auth/cashea-v2/procesar-completo", Newtonsoft.Json.JsonConvert.SerializeObject(Datos))

            If Respuesta.ContainsKey("code") AndAlso
               CInt(Respuesta.Item("code")) = 200 AndAlso
               Respuesta.Item("status") = "OK" AndAlso
               Respuesta.ContainsKey("data") Then
                FrmMensaje_SoloAceptar.Show("Orden Cashea cancelada correctamente.", "Información del Sistema")
            Else
                FrmMensaje_SoloAceptar.Show(String.Format("No se ha obtenido una respuesta satisfactoria de la API de Sitef.{0}Respuesta: {1}", vbNewLine, Respuesta.ToString), "Información del Sistema")
                Exit Sub
            End If
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(ex.Message, "Información del Sistema")
        End Try
    End Sub

    ''' <summary>
    ''' Sends two requests to the same endpoint. The first links NFacturaCredito to IdOrden; its
    ''' reply is not checked, and its failure is only shown. The second confirms MontoInicial. Only
    ''' when that second request succeeds does the method set CuotaInicialCasheaConfirmada, print
    ''' according to ImpresionVoucherSitef and return True. NumOrden appears only on the printed
    ''' ticket.
    ''' </summary>
    Private Function ConfirmarCasheaSitef(ByVal MontoInicial As Decimal, ByVal MontoFinanciado As Decimal, ByVal NumOrden As String, ByVal IdOrden As String) As Boolean
        Try

            Try
                Dim Datos1 As New Dictionary(Of String, Object)
                Datos1.Add("username", stf.UsuarioSitef)
                Datos1.Add("token", stf.TokenEncriptadoSitef)
                Datos1.Add("idBranch", stf.CodigoSucursalSitef)
                Datos1.Add("codeStall", stf.CodigoCajaSitef)
                Datos1.Add("action", "actualizar-factura")
                Datos1.Add("uuid", IdOrden)
                Datos1.Add("invoiceId", NFacturaCredito)
                Dim Respuesta1 As Newtonsoft.Json.Linq.JObject = stf.MetodoPagoElectronico("Auth/cashea-v2/procesar-completo", Newtonsoft.Json.JsonConvert.SerializeObject(Datos1))
            Catch ex As Exception
                FrmMensaje_SoloAceptar.Show(String.Format("Error Actualizando referencia en Oreden: {0}{1}", vbNewLine, ex.Message), "Información del Sistema")
            End Try


            Dim Datos As New Dictionary(Of String, Object)
            Datos.Add("username", stf.UsuarioSitef)
            Datos.Add("token", stf.TokenEncriptadoSitef)
            Datos.Add("idbranch", stf.CodigoSucursalSitef)
            Datos.Add("codestall", stf.CodigoCajaSitef)
            Datos.Add("action", "confirmar-pago")
            Datos.Add("uuid", IdOrden)
            ' Formats to two decimals, strips the separators and divides by 100, so 1234,5 goes
            ' out as the number 1234.5 whichever separators the culture uses.
            Datos.Add("amount", CDbl(FormatNumber(MontoInicial, 2).Replace(",", "").Replace(".", "")) / 100)
            Datos.Add("fees", 0)
            Dim Respuesta As Newtonsoft.Json.Linq.JObject = stf.MetodoPagoElectronico("Auth/cashea-v2/procesar-completo", Newtonsoft.Json.JsonConvert.SerializeObject(Datos))

            If Respuesta.ContainsKey("code") AndAlso
               CInt(Respuesta.Item("code")) = 200 AndAlso
               Respuesta.Item("status") = "OK" AndAlso
               Respuesta.ContainsKey("data") Then
                ' Set only after the code, status and data checks all pass, so a failed or thrown
                ' confirmation never marks the initial installment as paid.
                CuotaInicialCasheaConfirmada = True
                FrmMensaje_SoloAceptar.Show("Orden Cashea Confirmada correctamente.", "Información del Sistema")

                Dim TextoComprobante As String = CrearTicketCasheaSitef(False, NumOrden, MontoFinanciado, MontoInicial)

                ' "S" prints at once and then offers a copy. "P" asks before printing and then
                ' offers a copy. Any other value prints nothing. A dialog result of 1 is the one
                ' that prints.
                Select Case UCase(stf.ImpresionVoucherSitef)
                    Case "S"
                        ImprimirVoucherSitef(TextoComprobante)
                        If FrmMensaje_AceptarCancelar.Show("¿Desea imprimir una copia del comprobante?", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then
                            ' The copy is rebuilt with Copia set to True, which adds the COPIA
                            ' line; the first text is not reused.
                            TextoComprobante = CrearTicketCasheaSitef(True, NumOrden, MontoFinanciado, MontoInicial)
                            ImprimirVoucherSitef(TextoComprobante)
                        End If

                    Case "P"
                        If FrmMensaje_AceptarCancelar.Show("¿Desea imprimir el comprobante?", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then
                            ImprimirVoucherSitef(TextoComprobante)
                            If FrmMensaje_AceptarCancelar.Show("¿Desea imprimir una copia del comprobante?", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then
                                TextoComprobante = CrearTicketCasheaSitef(True, NumOrden, MontoFinanciado, MontoInicial)
                                ImprimirVoucherSitef(TextoComprobante)
                            End If
                        End If
                End Select

                Return True
            Else
                FrmMensaje_SoloAceptar.Show(String.Format("No se ha obtenido una respuesta satisfactoria de la API de Sitef.{0}Respuesta: {1}", vbNewLine, Respuesta.ToString), "Información del Sistema")
                Return False
            End If
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(ex.Message, "Información del Sistema")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds the receipt as a block of text, with spaces laid out for the printer. The amounts
    ''' arrive as strings, converted from the Decimal arguments, and FormatNumber formats them again
    ''' to two decimals. The date is today's short date in the current culture.
    ''' </summary>
    Private Function CrearTicketCasheaSitef(ByVal Copia As Boolean, ByVal NumOrden As String, ByVal Montofinaciado As String, ByVal MontoInicial As String) As String
        Dim Texto As String = ""

        If Copia = True Then
            ' The copy format has one more line than the original, so its placeholders run from
            ' {0} to {14} against {0} to {13}. Adding a line means renumbering the later
            ' placeholders and inserting the matching argument at the same position, otherwise
            ' String.Format throws or prints values out of order.
            Dim Format As String = "{0}        SITEF DE VENEZUELA, C.A{1}                COPIA{2}        Fecha: {3}{4}                    Cashea   {5}        Nro.Orden: {6} {7}        Monto Financiado USD: {8}{9}        Inicial a Pagar USD: {10}{11}                    Aprobado{12}{13}                        (SITEF){14}        "
            Texto = String.Format(Format, vbNewLine, vbNewLine, vbNewLine, Today.Date.ToShortDateString, vbNewLine, vbNewLine, NumOrden, vbNewLine _
                                  , FormatNumber(Montofinaciado, 2), vbNewLine, FormatNumber(MontoInicial, 2), vbNewLine, vbNewLine, vbNewLine, vbNewLine)
        Else
            Dim Format As String = "{0}        SITEF DE VENEZUELA, C.A{1}        Fecha: {2}{3}                    Cashea   {4}        Nro.Orden: {5} {6}        Monto Financiado USD: {7}{8}        Inicial a Pagar USD: {9}{10}                    Aprobado{11}{12}                        (SITEF){13}        "
            Texto = String.Format(Format, vbNewLine, vbNewLine, Today.Date.ToShortDateString, vbNewLine, vbNewLine, NumOrden, vbNewLine _
                                  , FormatNumber(Montofinaciado, 2), vbNewLine, FormatNumber(MontoInicial, 2), vbNewLine, vbNewLine, vbNewLine, vbNewLine)
        End If

        Return Texto
    End Function

#End Region

End Class
