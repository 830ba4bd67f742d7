' Converts a Megasoft merchant response into the values for a bolívar payment, and adds IGTF lines
' for credit-note payments to the payment table. CaluculosPagoIGTFMegasof reads fields from
' resultadoMerchant and caps the amount at what is still owed. It converts that amount to USD,
' chooses the payment type and form from the product and card fields, and fills the reference and
' lot boxes. It returns its results through ByRef parameters after handing them to
' ObtenerInfoCuentaContableMegasof. AgregaIGTFFPNC walks Globales.DatosCobroIGTF and adds an IGTF
' line for each fiscal number that has a credit-note payment but no IGTF line yet, then recomputes
' the form's paid, remaining and IGTF totals. Both methods read and write form fields and text
' boxes such as Cobros, Txt_Restan, Txt_Monto and MontoUs.
#Region "imports"
Imports DevComponents.DotNetBar
Imports Newtonsoft.Json.Linq
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports KLK_ComponentesVisuales
Imports Newtonsoft
Imports System.Net.Http
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#End Region
Partial Public Class Frm_Pago
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every parameter is ByRef, so the caller receives the type and form of payment, the amounts,
    ''' and whatever ObtenerInfoCuentaContableMegasof writes into the bank, tax and account outputs.
    ''' resultadoMerchant must already hold the merchant response before this is called.
    ''' </summary>
    Private Sub CaluculosPagoIGTFMegasof(ByRef TipoCobroIGTF As String, ByRef FormadePagoIGTF As String, ByRef CobroBolivar As Decimal, ByRef MontoUsd As Decimal, ByRef MontoCambio As Decimal, ByRef PorcITF As Decimal, ByRef ValorITF As Decimal, ByRef PorcISLR As Decimal, ByRef ValorISLR As Decimal, ByRef CodigoBanco As String, ByRef cuentaSAP As String, ByRef CodigoCuentaBancariaProfit As String, ByRef CodigoTarjetaProfit As String, ByRef CodigoBancoFPagoProfit As String, ByRef CodigoCajaProfit As String, ByRef FormaPagoProfit As String)

        Dim MontoITF As Decimal = 0
        TasaUs = Globales.ConfigPOS.TasaCambio.TasaUsd
        Dim numeroLote As String = resultadoMerchant("numeroLote") ' extrayend numero de lote 
        Dim numeroReferencia As String = resultadoMerchant("numeroReferencia") ' extrayend numero de Referencia 
        Dim tipoProducto As String = resultadoMerchant("tipoProducto")
        Dim descrCriptomoneda As String = ""
        ' Crypto and PETRO responses name their currency in descrCriptomoneda, while every other
        ' product uses descrMoneda. The chosen value later decides ComentarioUSD.
        If tipoProducto = "CRIPTOMONEDA" Or tipoProducto = "PETRO" Then
            descrCriptomoneda = resultadoMerchant("descrCriptomoneda")
        Else
            descrCriptomoneda = resultadoMerchant("descrMoneda")
        End If
        Dim tid As String = resultadoMerchant("tid") ' extrayend numero tarjeta
        Dim tipoTarjeta As String = resultadoMerchant("tipoTarjeta") ' extrayend nombre tarjeta
        Dim fechaTransaccion As String = resultadoMerchant("fechaTransaccion") ' extrayend fecha de transaccion 
        Dim HoraTransaccion As String = resultadoMerchant("horaTransaccion") ' extrayend hora de transaccion 
        Dim CodAfiliacion As String = resultadoMerchant("codigoAfiliacion")
        Dim CodAdquiriente = resultadoMerchant("codigoAdquiriente").ToString()

        ' The charge never exceeds what remains. With Txt_Monto 150, Txt_Restan 100 and TasaUsd
        ' 40, MontoUsd is 100 / 40 = 2.5. With Txt_Monto 80, it is 80 / 40 = 2.
        If CDec(Txt_Monto.Text) > CDec(Txt_Restan.Text) Then 'Si es mayor que restan colocamos solo el monto a pagar completo
            MontoUsd = CDec(Txt_Restan.Text) / Globales.ConfigPOS.TasaCambio.TasaUsd
            MontoUs = CDec(Txt_Restan.Text) / Globales.ConfigPOS.TasaCambio.TasaUsd
            MontoCambio = 0
        Else
            MontoUsd = CDec(Txt_Monto.Text) / Globales.ConfigPOS.TasaCambio.TasaUsd
            MontoUs = CDec(Txt_Monto.Text) / Globales.ConfigPOS.TasaCambio.TasaUsd
            MontoCambio = 0
        End If
        ' CobroBolivar is rebuilt from the USD figure, so it matches the capped bolívar amount
        ' (2.5 × 40 = 100), apart from decimal rounding in the division.
        CobroBolivar = MontoUsd * Globales.ConfigPOS.TasaCambio.TasaUsd
        MontoCambio = 0
        ' These are defaults, and each following If can overwrite them, so the last matching rule
        ' wins. The card check and the "Otros"/cedula "0" check come last and override the
        ' product-based choices made before them.
        FormadePagoIGTF = tipoProducto
        TipoCobroIGTF = Btn_MegaSoft.Text
        If tipoProducto = "PETRO" Or tipoProducto = "CRIPTOMONEDA" Then
            ComentarioUSD = descrCriptomoneda
        End If
        ' An empty product with a terminal id records the tid as the form of payment.
        If tipoProducto = "" And tid <> "" Then
            TipoCobroIGTF = Btn_MegaSoft.Text
            FormadePagoIGTF = tid
        End If
        If tipoProducto = "Ticket_Plaza" Then
            TipoCobroIGTF = Btn_MegaSoft.Text
            FormadePagoIGTF = tipoProducto
        End If
        If tipoProducto = "P2C" Or tipoProducto = "C2P" Then
            TipoCobroIGTF = Btn_PagoMovil.Text
        End If
        If tipoProducto = "BioPago" Then
            TipoCobroIGTF = Btn_BioPago.Text
            FormadePagoIGTF = tipoProducto
        End If
        ' Any tipoTarjeta other than a single space or "Z" counts as a card, including an empty
        ' string. The type is then the gateway button when that option is checked and enabled
        ' globally, otherwise the merchant button.
        If tipoTarjeta <> " " And tipoTarjeta <> "Z" Then
            If Btn_TarjetaOM.Checked And Globales.ValidarPogoPorPasarelaDePago Then
                TipoCobroIGTF = Btn_TarjetaOM.Text
            Else
                TipoCobroIGTF = Btn_Merchant.Text
            End If
        End If
        ' This runs after the card rule, so an "Otros" account with cedula "0" always ends up as a
        ' merchant payment with the product as its form.
        If resultadoMerchant("tipoCuenta") = "Otros" And resultadoMerchant("cedula") = "0" Then

            TipoCobroIGTF = Btn_Merchant.Text
            FormadePagoIGTF = tipoProducto
        End If
        ' ComentarioUSD ends up as DOLARES for USD, EUROS for EUR, and empty otherwise, whatever
        ' was assigned to it above.
        ComentarioUSD = ""
        If descrCriptomoneda = "USD" Then
            ComentarioUSD = "DOLARES"
        End If
        If descrCriptomoneda = "EUR" Then
            ComentarioUSD = "EUROS"
        End If
        Txt_NroTransaccion.Text = numeroReferencia
        ' A reference of "0" is replaced by the transaction date and time strings joined together,
        ' so the transaction box is not left holding "0".
        If numeroReferencia = "0" Then
            Txt_NroTransaccion.Text = fechaTransaccion & HoraTransaccion
        End If
        ' P2C also gets the date-and-time fallback when its reference is empty.
        If tipoProducto = "P2C" And (numeroReferencia = "0" Or numeroReferencia = "") Then
            Txt_NroTransaccion.Text = fechaTransaccion & HoraTransaccion
        End If
        If tipoProducto = "P2C" Then
            ' P2C takes the RIF and phone from the first row of the client data, so that row must
            ' exist or an exception is raised.
            RifTrasnferencia = Frm_Main.DatosCliente.Tables(0).Rows(0).Item("RifCliente")
            TelefonoTrasnferencia = Frm_Main.DatosCliente.Tables(0).Rows(0).Item("Telefono")
        End If

        If tipoProducto = "PETROAPP" Or tipoProducto = "CRIPTOMONEDA" Or tipoProducto = "PETRO" Then

            Dim maxLength As Integer = 20
            ' Keeps at most the last 20 characters. A 25-character reference gives startIndex 5
            ' and drops the first five, while a 12-character one gives startIndex 0 and is kept
            ' whole.
            Dim startIndex As Integer = Math.Max(0, numeroReferencia.Length - maxLength)
            ' Obtener los últimos 20 caracteres
            Txt_NroTransaccion.Text = numeroReferencia.Substring(startIndex)  ' numero de referencia 
        End If
        ' The bank fields are cleared before the call below so that values from a previous payment
        ' do not carry over.
        CodigoBanco = ""
        Lbl_Banco.Text = ""
        Txt_Lote.Text = numeroLote
        BancoUs = ""
        NtransaccionUSD = ""
        ' Only these three products carry a USD bank name and a USD transaction number, and for
        ' them the bank name is the product name itself.
        If tipoProducto = "PETROAPP" Or tipoProducto = "ZELLE" Or tipoProducto = "BANPLUS PAY" Then
            BancoUs = tipoProducto
            NtransaccionUSD = numeroReferencia
        End If
        ' Must come last, because it receives CobroBolivar and the other ByRef outputs after all
        ' the values above have been settled.
        ObtenerInfoCuentaContableMegasof(CodAfiliacion, CodAdquiriente, CobroBolivar, PorcITF, ValorITF, PorcISLR, ValorISLR, CodigoBanco, cuentaSAP, CodigoCuentaBancariaProfit, CodigoTarjetaProfit, CodigoBancoFPagoProfit, CodigoCajaProfit, FormaPagoProfit)

    End Sub
    Public Sub AgregaIGTFFPNC()
        ' Any error ends the loop and is shown, and lines already added stay.
        Try
            Dim Row_Pagos() As DataRow

            ' Rows marked as deleted still appear in the collection and are skipped, because
            ' reading their fields would fail.
            For x As Integer = 0 To Globales.DatosCobroIGTF.Tables(0).Rows.Count - 1
                If Globales.DatosCobroIGTF.Tables(0).Rows(x).RowState <> DataRowState.Deleted Then

                    ' The fiscal number is inserted between single quotes in a DataTable filter
                    ' expression, and it is matched against NTransaccion.
                    Row_Pagos = Cobros.Tables("LINE").Select(String.Format("TipoCobro = 'IGTF' AND NTransaccion = '{0}'", Globales.DatosCobroIGTF.Tables(0).Rows(x)("NumFactFiscal")))
                    ' An existing IGTF line for this fiscal number means it was already added, so
                    ' running the method again does not duplicate it.
                    If Row_Pagos.Count > 0 Then
                    Else
                        Row_Pagos = Cobros.Tables("LINE").Select(String.Format("TipoCobro = 'Pago Nota de crédito' AND NTransaccion = '{0}'", Globales.DatosCobroIGTF.Tables(0).Rows(x)("NumFactFiscal")))
                        ' An IGTF line is only added when a credit-note payment line exists for
                        ' the same fiscal number.
                        If Row_Pagos.Count = 0 Then
                        Else
                            Dim NewRow As DataRow = Cobros.Tables("LINE").NewRow()
                            NewRow("NroCobro") = NroCobro
                            ' Rows.Count also counts rows marked deleted, so line numbers keep
                            ' growing instead of reusing a deleted row's number.
                            NewRow("NroLinea") = Cobros.Tables("LINE").Rows.Count + 1
                            NewRow("Fecha") = Today.Date
                            NewRow("NFactura") = Frm_Main.Lbl_NroFactura.Text
                            NewRow("Monto") = Globales.DatosCobroIGTF.Tables(0).Rows(x)("Monto")
                            NewRow("FormadePago") = "IGTF"
                            NewRow("CuentaSAP") = Globales.DatosCobroIGTF.Tables(0).Rows(x)("CuentaSAP")
                            NewRow("CodFPago") = Globales.DatosCobroIGTF.Tables(0).Rows(x)("CodFPago")
                            NewRow("NCorteZ") = Globales.ConfigCaja.TicketFiscal
                            NewRow("CodCaja") = Globales.ConfigCaja.CodCaja
                            NewRow("NomCaja") = Globales.ConfigCaja.NomCaja
                            NewRow("Usuario") = Globales.CodigoVendedorPOS
                            NewRow("EnviadoASAP") = False
                            NewRow("TipoCobro") = Globales.DatosCobroIGTF.Tables(0).Rows(x)("TipoCobro")
                            NewRow("NTransaccion") = Globales.DatosCobroIGTF.Tables(0).Rows(x)("NumFactFiscal")
                            NewRow("CodigoBanco") = Globales.DatosCobroIGTF.Tables(0).Rows(x)("CodigoBanco")
                            NewRow("NombreBanco") = Globales.DatosCobroIGTF.Tables(0).Rows(x)("NombreBanco")
                            NewRow("CodApertura") = Globales.CodApertura
                            NewRow("CodigoVendedorPOS") = Globales.CodigoVendedorPOS
                            NewRow("Orden") = Globales.Orden
                            NewRow("TarjetaCredito") = Globales.DatosCobroIGTF.Tables(0).Rows(x)("TarjetaCredito")
                            NewRow("IdFPagoSAP") = Globales.DatosCobroIGTF.Tables(0).Rows(x)("IdFPagoSAP")


                            NewRow("PorcISLR") = Globales.DatosCobroIGTF.Tables(0).Rows(x)("PorcISLR")
                            NewRow("MontoISLR") = Globales.DatosCobroIGTF.Tables(0).Rows(x)("MontoISLR")
                            NewRow("PorcITF") = Globales.DatosCobroIGTF.Tables(0).Rows(x)("PorcITF")
                            NewRow("MontoItf") = Globales.DatosCobroIGTF.Tables(0).Rows(x)("MontoITF")
                            NewRow("Tasa") = Globales.DatosCobroIGTF.Tables(0).Rows(x)("Tasa")
                            NewRow("MontoUSD") = Globales.DatosCobroIGTF.Tables(0).Rows(x)("MontoUsd")
                            NewRow("BancotransferenciaUSD") = Globales.DatosCobroIGTF.Tables(0).Rows(x)("BancoTransferenciaUSD")
                            NewRow("NTransaccionUSD") = Globales.DatosCobroIGTF.Tables(0).Rows(x)("NTransaccionUSD")
                            NewRow("ComentarioUSD") = Globales.DatosCobroIGTF.Tables(0).Rows(x)("ComentarioUSD")
                            ' Credit-note IGTF lines give no change and have no gateway payment
                            ' id. The ERP code columns below are left empty as well.
                            NewRow("MontoCambio") = 0
                            NewRow("TasaUSD") = Globales.DatosCobroIGTF.Tables(0).Rows(x)("TasaUSD")
                            NewRow("TasaEUR") = Globales.DatosCobroIGTF.Tables(0).Rows(x)("TasaEUR")
                            NewRow("TasaCOP") = Globales.DatosCobroIGTF.Tables(0).Rows(x)("TasaCOP")
                            NewRow("IDpagoOM") = 0
                            NewRow("TipoCobroIGTF") = Globales.DatosCobroIGTF.Tables(0).Rows(x)("TipoCobroIGTF")
                            NewRow("FormadePagoIGTF") = Globales.DatosCobroIGTF.Tables(0).Rows(x)("FormadePagoIGTF")
                            NewRow("CuentaSAPIGTF") = Globales.DatosCobroIGTF.Tables(0).Rows(x)("CuentaSAPIGTF")
                            NewRow("CodFPagoIGTF") = Globales.DatosCobroIGTF.Tables(0).Rows(x)("CodFPagoIGTF")
                            NewRow("CodigoCuentaBancaria") = ""
                            NewRow("CodigoTarjeta") = ""
                            NewRow("CodigoBancoFPago") = ""
                            NewRow("CodigoCajaERP") = ""
                            NewRow("FormaPagoERP") = ""
                            NewRow("CodCondicionDePago") = ""
                            NewRow("RifTrasnferencia") = Globales.DatosCobroIGTF.Tables(0).Rows(x)("RifTrasnferencia")
                            NewRow("TelefonoTrasnferencia") = Globales.DatosCobroIGTF.Tables(0).Rows(x)("TelefonoTrasnferencia")

                            Cobros.Tables("LINE").Rows.Add(NewRow)
                            ' The paid total grows by the IGTF amount and is reformatted to two
                            ' decimals, because the comparisons below parse it back with CDec.
                            Txt_Pagado.Text = FormatNumber(CDec(Globales.DatosCobroIGTF.Tables(0).Rows(x)("Monto")) + CDec(Txt_Pagado.Text), 2)
                            Dim Montoigtf As Decimal
                            Montoigtf = 0

                            If Globales.ConfigEmpresa.IGTF = True Then
                                If Globales.ConfigCaja.IGTFCaja = True Then

                                    ' The sum covers every live IGTF line, including the one just
                                    ' added, so Montoigtf is the IGTF already covered.
                                    For igtf As Integer = 0 To Cobros.Tables("LINE").Rows.Count - 1
                                        If Cobros.Tables("LINE").Rows(igtf).RowState <> DataRowState.Deleted AndAlso Cobros.Tables("LINE").Rows(igtf)("TipoCobro") = "IGTF" Then
                                            Montoigtf = Montoigtf + Cobros.Tables("LINE").Rows(igtf)("Monto")
                                        End If
                                    Next

                                End If
                            End If
                            ' The totals are recomputed only when no change is owed, meaning
                            ' ValorCambio is at most 0.009.
                            If ValorCambio > 0.009D Then
                            Else
                                If Globales.ConfigEmpresa.IGTF = True Then

                                    If Globales.ConfigCaja.IGTFCaja = True Then

                                        If GeneraIgft = True Then

                                            ' This applies only once the base amount is fully paid
                                            ' and some IGTF is due.
                                            If CDec(Txt_Pagado.Text) >= CDec(Txt_aPagar.Text) And CDec(Txt_IGTF.Text) > 0 Then


                                                Txt_Restan.Text = CDec(Txt_TpagarIGTF.Text) - CDec(Txt_Pagado.Text)
                                                Dim Res As Decimal = CDec(Txt_TpagarIGTF.Text) - CDec(Txt_Pagado.Text)
                                                ' A remainder of 0.09 or less is treated as settled.
                                                ' With Txt_TpagarIGTF 104.00 and Txt_Pagado 103.95,
                                                ' Res is 0.05, so Restan shows 0.
                                                If CDec(Txt_Pagado.Text) >= CDec(Txt_TpagarIGTF.Text) Or Res <= 0.09 Then
                                                    Txt_Restan.Text = FormatNumber(0, -1)
                                                End If

                                                ' The IGTF still owed is the total IGTF minus what
                                                ' the IGTF lines already cover. For example, 3.00 −
                                                ' 3.00 leaves 0, which is also forced whenever the
                                                ' payment counts as settled.
                                                Txt_MontoIGTF.Text = FormatNumber(CDec(Txt_IGTF.Text) - Montoigtf, 2)
                                                If CDec(Txt_Pagado.Text) >= CDec(Txt_TpagarIGTF.Text) Or Res <= 0.09 Then
                                                    Txt_MontoIGTF.Text = FormatNumber(0, -1)
                                                End If
                                                If Montoigtf > 0 Then
                                                    Txt_Monto.Text = CDec(Txt_Restan.Text)
                                                Else
                                                    Txt_Monto.Text = CDec(Txt_Restan.Text)
                                                End If
                                                ' The USD view of the pending IGTF uses the same
                                                ' TasaUsd as the bolívar conversions.
                                                Txt_MontoIGTF_usd.Text = FormatNumber(CDec(Txt_MontoIGTF.Text) / Globales.ConfigPOS.TasaCambio.TasaUsd, 2)
                                                Txt_Monto1.Text = CDec(Txt_Restan.Text)

                                                ' Once the base amount is covered, the total shown
                                                ' is only the remainder. Otherwise the pending IGTF
                                                ' is added to it.
                                                If CDec(Txt_Pagado.Text) >= CDec(Txt_aPagar.Text) Then
                                                    Txt_TMontoIGTF.Text = CDec(Txt_Restan.Text)
                                                Else

                                                    Txt_TMontoIGTF.Text = CDec(Txt_Restan.Text) + CDec(Txt_MontoIGTF.Text)
                                                End If


                                            Else

                                            End If
                                        Else
                                        End If
                                    Else
                                    End If
                                Else
                                End If
                            End If
                            Try

                            Catch ex As Exception
                            End Try
                            ' With IGTF active for both the company and the till, the amount box
                            ' stays editable until the paid total reaches the base amount plus the
                            ' IGTF. Otherwise the base amount alone decides.
                            If Globales.ConfigEmpresa.IGTF = True Then
                                If Globales.ConfigCaja.IGTFCaja = True Then
                                    If CDec(Txt_Pagado.Text) < CDec(Txt_aPagar.Text) + CDec(Txt_IGTF.Text) Then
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
                            ' MontoApagarBS and MontoApagarUSD take the box values as they stand
                            ' after the recalculation above.
                            MontoApagarBS = CDec(Txt_Monto.Text)
                            MontoApagarUSD = CDec(Txt_Usd.Text)
                        End If
                    End If
                End If
            Next

        Catch ex As Exception
            ' The message is shown in a dialog, and the loop stops at the row that failed.
            FrmMensaje_SoloAceptar.Show(ex.Message, "Información del Sistema")
        End Try
    End Sub
#Disable Warning IDE1006 ' Estilos de nombres
End Class
#Enable Warning IDE1006 ' Estilos de nombres
