' Runs a card charge for the amount typed on the cashback form, turns the response into payment
' values, and deletes a payment line from the cashback grid. ObtenerPagoMegasof builds a request
' dictionary with the amount in cents and a trimmed client code, and passes it to
' Globales.ms.metodo. It shows and logs the response and prints any voucher. On approval it writes
' the charged amount, currency, reference and form-of-payment position back into form fields and
' its ByRef arguments. It then fills the accounting and bank codes through
' ObtenerInfoCuentaContableMegasof. ObtenerInfoCuentaContableSitef does the same lookup on the
' CodAfiliacionSitef column, and both filter on the form's TipoTarjetaMerchant when it is set.
' Btn_Eliminar_Click removes the selected row from DatosCashBack and renumbers the rest.
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports Newtonsoft.Json.Linq

Partial Public Class Frm_CashBackFidelizacion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when the response code is "00" or "0". Every ByRef argument is an output
    ''' the caller reads after a True result. False covers a declined charge, a response without
    ''' mensajeRespuesta, and any exception.
    ''' </summary>
    Private Function ObtenerPagoMegasof(ByRef TipoFPago As String, ByRef CobroBs As Decimal, ByRef CobroUsd As Decimal, ByRef CobroOM As Decimal, ByRef CodMoneda As String, ByRef PorcITF As Decimal, ByRef ValorITF As Decimal,
                                        ByRef PorcISLR As Decimal, ByRef ValorISLR As Decimal, ByRef CodigoBanco As String, ByRef cuentaSAP As String, ByRef CodigoCuentaBancariaProfit As String,
                                        ByRef CodigoTarjetaProfit As String, ByRef CodigoBancoFPagoProfit As String, ByRef CodigoCajaProfit As String, ByRef FormaPagoProfit As String) As Boolean
        Try
            Dim request As New Dictionary(Of String, Object)
            request.Add("accion", "tarjeta")
            ' Sends the amount as a digit string in cents: 1234.5 formats as "1,234.50" or
            ' "1.234,50" depending on culture, and stripping both separators gives "123450" in
            ' either case.
            request.Add("montoTransaccion", FormatNumber(CDec(Txt_MontoBs.Text), 2).Replace(",", "").Replace(".", ""))
            ' Drops the first two characters of CodCliente, so "AB123" is sent as "123". A code
            ' shorter than two characters throws and ends in the outer Catch.
            request.Add("cedula", DatosCliente.Tables(0).Rows(0).Item("CodCliente").ToString.Substring(2))

            ' Key preview stays off while the external call and dialogs run, so the form's own key
            ' handling does not react. Each False path turns it back on, but the approved path
            ' leaves it off.
            Me.KeyPreview = False

            Try

                ' Any failure opening the on-screen keyboard is swallowed so the charge still goes
                ' ahead.
                If TecladoTactilManager.EsDispositivoTactilSinTeclado AndAlso (Not Globales.ConfigCaja.SuprimirTecladoVirtual) Then TecladoTactilManager.AbrirTecladoGlobal("MONTO", False, False)
            Catch
            End Try

            ' resultadoMerchant is a form-level field, so the last response stays readable after
            ' this method returns. Everything below reads values from it by key.
            resultadoMerchant = Globales.ms.metodo(request)
            Me.Activate()

            ' A response without mensajeRespuesta is treated as a failed connection, not as a
            ' decline.
            If resultadoMerchant.ContainsKey("mensajeRespuesta") Then
                Dim mensaje As String = resultadoMerchant("mensajeRespuesta")
                Dim nombreVoucher As String = resultadoMerchant("nombreVoucher")

                FrmMensaje_SoloAceptar2.LblMensaje.Text = $"Respuesta del merchant: ""{mensaje}"""
                FrmMensaje_SoloAceptar2.Label2.Text = "Información del Sistema"
                FrmMensaje_SoloAceptar2.ShowDialog()

                Me.Activate()

                Dim NomRetiro As String = ""

                ' The voucher is printed before the response code is checked, so a declined charge
                ' still prints when a voucher name is given.
                If nombreVoucher <> "" Then
                    ImprimirVoucher(nombreVoucher, False)
                End If

                ' Saving the response record is best effort. Any exception is dropped so that
                ' printing and approval handling go on.
                Try
                    Globales.Ws.CreateUpdateRespuestaMerchant(
                            resultadoMerchant("codRespuesta").ToString,
                            resultadoMerchant("mensajeRespuesta").ToString,
                            resultadoMerchant("numSeq").ToString,
                            resultadoMerchant("numeroTarjeta").ToString,
                            resultadoMerchant("cedula").ToString,
                            resultadoMerchant("montoTransaccion").ToString,
                            resultadoMerchant("tipoCuenta").ToString,
                            resultadoMerchant("tipoTarjeta").ToString,
                            resultadoMerchant("fechaTransaccion").ToString,
                            resultadoMerchant("horaTransaccion").ToString,
                            resultadoMerchant("terminalVirtual").ToString,
                            resultadoMerchant("tipoTransaccion").ToString,
                            resultadoMerchant("numeroAutorizacion").ToString,
                            resultadoMerchant("codigoAfiliacion").ToString,
                            resultadoMerchant("tid").ToString,
                            resultadoMerchant("numeroReferencia").ToString,
                            resultadoMerchant("nombreAutorizador").ToString,
                            resultadoMerchant("codigoAdquiriente").ToString,
                            resultadoMerchant("numeroLote").ToString,
                            resultadoMerchant("tipoProducto").ToString,
                            resultadoMerchant("tipoMoneda").ToString,
                            resultadoMerchant("descrMoneda").ToString,
                            resultadoMerchant("tipoCriptomoneda").ToString,
                            resultadoMerchant("descrCriptomoneda").ToString,
                            resultadoMerchant("montoCriptomoneda").ToString
                        )
                Catch ex As Exception

                End Try

                ' Approved path; any other code restores key preview and returns False.
                If resultadoMerchant("codRespuesta") = "00" Or resultadoMerchant("codRespuesta") = "0" Then

                    ''Imprimir Copia del voucher con el indicativo de Titular si está indicado en la respuesta
                    If CType(resultadoMerchant("existeCopiaVoucher"), Boolean?).GetValueOrDefault() Then
                        ' Derives the copy voucher name by replacing the last four characters with
                        ' "a.txt", so "voucher.txt" becomes "vouchera.txt". A name shorter than
                        ' four characters throws.
                        Dim nombrecVoucher As String = nombreVoucher.Substring(0, nombreVoucher.Length - 4) & "a.txt"
                        ImprimirVoucher(nombrecVoucher, False)
                    End If

                    Dim monto As String = resultadoMerchant("montoTransaccion")

                    Dim numLote As String = resultadoMerchant("numeroLote")
                    Dim numReferencia As String = resultadoMerchant("numeroReferencia")
                    Dim tipoProducto As String = resultadoMerchant("tipoProducto")
                    Dim codMoneda2 As String = ""

                    If tipoProducto = "CRIPTOMONEDA" Or tipoProducto = "PETRO" Then
                        codMoneda2 = resultadoMerchant("descrCriptomoneda")
                    Else
                        codMoneda2 = resultadoMerchant("descrMoneda")
                    End If
                    Dim TID As String = resultadoMerchant("tid")
                    Dim tipoTarj As String = resultadoMerchant("tipoTarjeta")
                    Dim fechaTrans As String = resultadoMerchant("fechaTransaccion")
                    Dim horaTrans As String = resultadoMerchant("horaTransaccion")
                    Dim CodAfiliacion As String = resultadoMerchant("codigoAfiliacion")
                    Dim CodAdquiriente As String = resultadoMerchant("codigoAdquiriente").ToString

                    ' Rebuilds a decimal from the cent string: "123450" splits into "1234" and
                    ' "50", and becomes "1234,50". The String-to-Decimal conversion uses the
                    ' current culture, so this gives 1234.50 only where the comma is the decimal
                    ' separator. An amount with fewer than two digits throws.
                    monto = monto.Replace(",", "").Replace(".", "")
                    Dim p1 As String = monto.Substring(0, monto.Length - 2)
                    Dim p2 As String = monto.Substring(monto.Length - 2)

                    Dim Deci As Decimal = 0
                    Dim Mont As Decimal = 0

                    Deci = (p1 & "," & p2)
                    Mont = Deci

                    Txt_MontoBs.Text = FormatNumber(Mont, 2)
                    ' The USD field gets the unformatted quotient of Bs by the USD rate, for
                    ' example 1234.50 / 35 ≈ 35.2714. A zero rate throws DivideByZeroException
                    ' into the outer Catch.
                    Txt_MontoUsd.Text = Mont / ConfigPOS.TasaCambio.TasaUsd

                    ' All three amounts are read back from the text boxes, so CobroBs carries the
                    ' two-decimal rounding from the Bs field. CobroUsd and CobroOM get the same
                    ' USD value.
                    CobroBs = CDec(Txt_MontoBs.Text)
                    CobroUsd = CDec(Txt_MontoUsd.Text)
                    CobroOM = CDec(Txt_MontoUsd.Text)
                    Lbl_FormaPago.Text = tipoProducto
                    ' On the approved path TipoFPago always ends as the caption of Btn_PagoMovil,
                    ' whatever the product type. The form-of-payment lookup below matches on that
                    ' caption.
                    TipoFPago = Btn_PagoMovil.Text

                    If tipoProducto = "PETRO" Or tipoProducto = "CRIPTOMONEDA" Then CodMoneda = codMoneda2

                    If tipoProducto = "P2C" Or tipoProducto = "C2P" Then TipoFPago = Btn_PagoMovil.Text

                    ' Whatever the branch above set, CodMoneda ends as "USD", "EUR" or an empty
                    ' string, taken from the response currency description.
                    If codMoneda2 = "USD" Then
                        CodMoneda = "USD"
                    ElseIf codMoneda2 = "EUR" Then
                        CodMoneda = "EUR"
                    Else
                        CodMoneda = ""

                    End If

                    Txt_NroTransaccion.Text = numReferencia

                    ' A reference of "0" (or an empty one for P2C) is replaced by the transaction
                    ' date and time strings joined together.
                    If numReferencia = "0" Then
                        Txt_NroTransaccion.Text = fechaTrans & horaTrans

                    End If

                    If tipoProducto = "P2C" And (numReferencia = "0" Or numReferencia = "") Then
                        Txt_NroTransaccion.Text = fechaTrans & horaTrans
                    End If

                    ' For P2C the client's RIF and phone are copied into the form-level transfer
                    ' fields, and the caller reads them from there.
                    If tipoProducto = "P2C" Then
                        RifTrasnferencia = CStr(DatosCliente.Tables(0).Rows(0).Item("RifCliente"))
                        TelefonoTrasnferencia = CStr(DatosCliente.Tables(0).Rows(0).Item("Telefono"))
                    End If

                    ' Keeps only the last 20 characters of the reference: a 25-character reference
                    ' keeps characters 6 to 25, and a shorter one is kept whole.
                    If tipoProducto = "PETROAPP" Or tipoProducto = "CRIPTOMONEDA" Or tipoProducto = "PETRO" Then
                        Dim maxLength As Integer = 20
                        Dim startIndex As Integer = Math.Max(0, numReferencia.Length - maxLength)
                        Txt_NroTransaccion.Text = numReferencia.Substring(startIndex)
                    End If

                    ' The bank code and label are cleared here. The account lookup below fills
                    ' them again when it finds a matching row. For the listed product types the
                    ' label shows the product name unless the lookup replaces it.
                    CodigoBanco = ""
                    Lbl_Banco.Text = ""

                    If tipoProducto = "PETROAPP" Or tipoProducto = "ZELLE" Or tipoProducto = "BANPLUS PAY" Or tipoProducto = "CRIPTOMONEDA" Or tipoProducto = "PETRO" Then
                        Dim maxLength As Integer = 20
                        Dim startIndex As Integer = Math.Max(0, numReferencia.Length - maxLength)
                        Txt_NroTransaccion.Text = numReferencia.Substring(startIndex)

                        Lbl_Banco.Text = tipoProducto
                    End If

                    If tipoProducto = "P2C" Then
                        RifTrasnferencia = CStr(DatosCliente.Tables(0).Rows(0).Item("RifCliente"))
                        TelefonoTrasnferencia = CStr(DatosCliente.Tables(0).Rows(0).Item("Telefono"))
                    End If

                    ' The filter puts TipoFPago inside single quotes, so a caption containing a
                    ' quote makes Select throw. Posicion changes only on a match; otherwise it
                    ' keeps its previous value.
                    Dim Forma() = DatosFormaPago.Tables(0).Select(String.Format("TipoFPago = '{0}'", TipoFPago))

                    If Forma.Length > 0 Then
                        Posicion = DatosFormaPago.Tables(0).Rows.IndexOf(Forma.First())
                    End If

                    ' This acquirer text from the response is mapped to "102" before being matched
                    ' against CodBancoAfiliado in the account table.
                    If CodAdquiriente = "NO REGISTRADO P-VzlaCambio" Then CodAdquiriente = "102"
                    ObtenerInfoCuentaContableMegasof(CodAfiliacion, CodAdquiriente, CobroBs, PorcITF, ValorITF, PorcISLR, ValorISLR, CodigoBanco, cuentaSAP, CodigoCuentaBancariaProfit,
                                                                        CodigoTarjetaProfit, CodigoBancoFPagoProfit, CodigoCajaProfit, FormaPagoProfit)
                    Return True
                Else
                    Me.KeyPreview = True
                    Return False
                End If

            Else
                ' Reached when the response has no mensajeRespuesta key.
                FrmMensaje_SoloAceptar.Show("No se ha logrado conectar con el merchant",
                                               "Información del Sistema")

                Me.Activate()
                Me.KeyPreview = True
                Return False
            End If
        Catch ex As Exception
            ' Logs the time, failing method and full stack before showing the exception text to
            ' the user.
            ErrorLog($"Error procesando respuesta de megasoft {DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss")}: {ex.Message}{vbNewLine}Sitio del error: {ex.TargetSite.ToString()}{vbNewLine}{vbNewLine}Pila de llamadas (StackTrace): {ex.StackTrace}{vbNewLine}{vbNewLine}Detalles:{vbNewLine}{ex.ToString()}{vbNewLine}--------------")

            FrmMensaje_SoloAceptar.Show($"Error procesando respuesta de megasoft.{vbNewLine}{ex.ToString}",
   "Información de sistema")
            Me.KeyPreview = True
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Finds the account row for an affiliation code and acquirer. It copies its accounting, bank
    ''' and back-office codes into the ByRef arguments and sets the bank label. When no row matches,
    ''' the codes become "-1", FormaPagoProfit becomes empty, and CodigoBanco is left unchanged.
    ''' </summary>
    Private Sub ObtenerInfoCuentaContableMegasof(ByVal codigoAfiliacion As String, ByVal codigoAdquiriente As String, ByVal CobroBolivar As Decimal, ByRef PorcITF As Decimal, ByRef ValorITF As Decimal,
                                       ByRef PorcISLR As Decimal, ByRef ValorISLR As Decimal, ByRef CodigoBanco As String, ByRef cuentaSAP As String, ByRef CodigoCuentaBancariaProfit As String,
                                       ByRef CodigoTarjetaProfit As String, ByRef CodigoBancoFPagoProfit As String, ByRef CodigoCajaProfit As String, ByRef FormaPagoProfit As String)
        Dim CtasMerchant As DataSet = Globales.Ws.GetBuscarCtaMerchant(codigoAfiliacion)

        ' An empty result and a result with no matching row both show the same message and set the
        ' same sentinel values.
        If CtasMerchant.Tables(0).Rows.Count > 0 Then
            Dim CtaMerchant() As DataRow
            ' The card type filter is added only when TipoTarjetaMerchant is not empty. When
            ' several rows match, the first one is used.
            If TipoTarjetaMerchant <> "" Then
                CtaMerchant = CtasMerchant.Tables(0).Select(String.Format("CodAfiliacion = '{0}' and CodBancoAfiliado = '{1}' and TipoTarjeta = '{2}'", codigoAfiliacion, codigoAdquiriente, TipoTarjetaMerchant))
            Else
                CtaMerchant = CtasMerchant.Tables(0).Select(String.Format("CodAfiliacion = '{0}' and CodBancoAfiliado = '{1}'", codigoAfiliacion, codigoAdquiriente))
            End If

            If CtaMerchant.Length > 0 Then
                cuentaSAP = CtaMerchant.First.Item("CodCtaContable")
                CodigoBanco = CtaMerchant.First.Item("CodBancoAfiliado")

                If Not String.IsNullOrWhiteSpace(CodigoBanco.Trim) Then
                    ' Pads a short bank code with one leading zero: "102" becomes "0102", "5"
                    ' becomes "05", and four or more characters are left as they are.
                    If CodigoBanco.Trim.Length < 4 Then
                        CodigoBanco = "0" & CodigoBanco.Trim
                    End If
                End If

                Lbl_Banco.Text = CtaMerchant.First.Item("NombreBancoAfiliado").ToString
                CodigoCuentaBancariaProfit = CtaMerchant.First.Item("CodigoBancoProfit").ToString
                CodigoTarjetaProfit = CtaMerchant.First.Item("CodigoTarjetaProfit").ToString
                CodigoBancoFPagoProfit = CtaMerchant.First.Item("CodigoBancoFPagoProfit").ToString
                CodigoCajaProfit = CtaMerchant.First.Item("CodigoCajaProfit").ToString
                FormaPagoProfit = CtaMerchant.First.Item("FormaPagoProfit").ToString

                '---IMPUESTOS----
                PorcITF = 0
                ' Both rates are set to zero just before the checks, so neither tax branch runs.
                ' ValorITF and ValorISLR keep whatever the caller passed in.
                PorcISLR = 0
                If PorcITF > 0 Then
                    ValorITF = CobroBolivar * (PorcITF / 100)
                End If

                If PorcISLR > 0 Then
                    ValorISLR = CobroBolivar * (PorcISLR / 100)
                End If

            Else
                FrmMensaje_SoloAceptar.Show("No se ha encontrado cuenta contable asociada a esta transacción",
                                            "Información de sistema")
                ' "-1" marks a missing account in the code outputs, while FormaPagoProfit uses an
                ' empty string instead.
                cuentaSAP = "-1"
                CodigoCuentaBancariaProfit = "-1"
                CodigoTarjetaProfit = "-1"
                CodigoBancoFPagoProfit = "-1"
                CodigoCajaProfit = "-1"
                FormaPagoProfit = ""
            End If
        Else
            FrmMensaje_SoloAceptar.Show("No se ha encontrado cuenta contable asociada a esta transacción",
                "Información de sistema")
            cuentaSAP = "-1"
            CodigoCuentaBancariaProfit = "-1"
            CodigoTarjetaProfit = "-1"
            CodigoBancoFPagoProfit = "-1"
            CodigoCajaProfit = "-1"
            FormaPagoProfit = ""
        End If
    End Sub

    ''' <summary>
    ''' Same lookup as ObtenerInfoCuentaContableMegasof, but the affiliation code is matched against
    ''' the CodAfiliacionSitef column.
    ''' </summary>
    Private Sub ObtenerInfoCuentaContableSitef(ByVal CodigoAfiliacion As String, ByVal CodigoAdquiriente As String, ByVal CobroBolivar As Decimal, ByRef PorcITF As Decimal, ByRef ValorITF As Decimal,
                                       ByRef PorcISLR As Decimal, ByRef ValorISLR As Decimal, ByRef CodigoBanco As String, ByRef cuentaSAP As String, ByRef CodigoCuentaBancariaProfit As String,
                                       ByRef CodigoTarjetaProfit As String, ByRef CodigoBancoFPagoProfit As String, ByRef CodigoCajaProfit As String, ByRef FormaPagoProfit As String)
        Try
            ' Strips leading zeros from a numeric acquirer code by converting it to Integer and
            ' back into the String parameter, so "007" becomes "7". A non-numeric code throws, the
            ' exception is swallowed, and the text is kept as it was.
            CodigoAdquiriente = CInt(CodigoAdquiriente)
        Catch ex As Exception

        End Try

        Dim CtasMerchant As DataSet = Globales.Ws.GetBuscarCtaMerchant(CodigoAfiliacion)
        ' Every lookup result goes through the same branches and sentinel values as in
        ' ObtenerInfoCuentaContableMegasof.
        If CtasMerchant.Tables(0).Rows.Count > 0 Then
            Dim CtaMerchant() As DataRow
            If TipoTarjetaMerchant <> "" Then
                CtaMerchant = CtasMerchant.Tables(0).Select(String.Format("CodAfiliacionSitef = '{0}' and CodBancoAfiliado = '{1}' and TipoTarjeta = '{2}'", CodigoAfiliacion, CodigoAdquiriente, TipoTarjetaMerchant))
            Else
                CtaMerchant = CtasMerchant.Tables(0).Select(String.Format("CodAfiliacionSitef = '{0}' and CodBancoAfiliado = '{1}'", CodigoAfiliacion, CodigoAdquiriente))
            End If


            If CtaMerchant.Length > 0 Then
                cuentaSAP = CtaMerchant.First.Item("CodCtaContable")
                CodigoBanco = CtaMerchant.First.Item("CodBancoAfiliado")

                If Not String.IsNullOrWhiteSpace(CodigoBanco.Trim) Then
                    If CodigoBanco.Trim.Length < 4 Then
                        CodigoBanco = "0" & CodigoBanco.Trim
                    End If
                End If

                Lbl_Banco.Text = CtaMerchant.First.Item("NombreBancoAfiliado").ToString
                CodigoCuentaBancariaProfit = CtaMerchant.First.Item("CodigoBancoProfit").ToString
                CodigoTarjetaProfit = CtaMerchant.First.Item("CodigoTarjetaProfit").ToString
                CodigoBancoFPagoProfit = CtaMerchant.First.Item("CodigoBancoFPagoProfit").ToString
                CodigoCajaProfit = CtaMerchant.First.Item("CodigoCajaProfit").ToString
                FormaPagoProfit = CtaMerchant.First.Item("FormaPagoProfit").ToString

                '---IMPUESTOS----
                PorcITF = 0
                PorcISLR = 0
                If PorcITF > 0 Then
                    ValorITF = CobroBolivar * (PorcITF / 100)
                End If

                If PorcISLR > 0 Then
                    ValorISLR = CobroBolivar * (PorcISLR / 100)
                End If

            Else
                FrmMensaje_SoloAceptar.Show("No se ha encontrado cuenta contable asociada a esta transacción",
                                            "Información de sistema")
                cuentaSAP = "-1"
                CodigoCuentaBancariaProfit = "-1"
                CodigoTarjetaProfit = "-1"
                CodigoBancoFPagoProfit = "-1"
                CodigoCajaProfit = "-1"
                FormaPagoProfit = ""
            End If
        Else
            FrmMensaje_SoloAceptar.Show("No se ha encontrado cuenta contable asociada a esta transacción",
                                            "Información de sistema")
            cuentaSAP = "-1"
            CodigoCuentaBancariaProfit = "-1"
            CodigoTarjetaProfit = "-1"
            CodigoBancoFPagoProfit = "-1"
            CodigoCajaProfit = "-1"
            FormaPagoProfit = ""
        End If
    End Sub


    ''' <summary>
    ''' Deletes the grid's selected line from the LINE table of DatosCashBack. For merchant transfer
    ''' or pago móvil lines, the user must have the permission or pass Frm_Autorizacion while the
    ''' merchant flag is set.
    ''' </summary>
    Private Sub Btn_Eliminar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Eliminar.Click
        Try
            Me.KeyPreview = False

            Dim NroIDPagoOM As Integer
            Dim EliminarEfectivoOM As Boolean = False
            ' Walks the rows backwards so RemoveAt does not shift rows still to be visited.
            ' Handling stops at the first row whose NroLinea matches the selected grid row.
            For x = DatosCashBack.Tables("LINE").Rows.Count - 1 To 0 Step -1
                If Not DatosCashBack.Tables("LINE").Rows(x).RowState = DataRowState.Deleted Then
                    If DatosCashBack.Tables("LINE").Rows(x).Item("NroLinea") = Grd_CashBack.CurrentRow.Cells("NroLinea").Value Then
                        If ms.MerchantConectado Then
                            ' The permission check applies only to "Transferencia Merchant" and
                            ' "Pago móvil" lines while ms.MerchantConectado is True. Every other
                            ' line is deleted without it.
                            If (DatosCashBack.Tables("LINE").Rows(x).Item("TipoCobro") = "Transferencia Merchant" Or DatosCashBack.Tables("LINE").Rows(x).Item("TipoCobro") = "Pago móvil") And ms.MerchantConectado Then


                                Dim AutorizadoEliminarCobroMerchant As Boolean
                                AutorizadoEliminarCobroMerchant = Ws.HasAccessFRONT(Usuario, "FRONT_EliminarLineaCobroMerchant")

                                If Not AutorizadoEliminarCobroMerchant Then
                                    ' Autorizado is cleared before the authorization form is used,
                                    ' so only a value set during that step lets the deletion go
                                    ' on.
                                    Autorizado = False
                                    If Not Frm_Autorizacion.Created Then
                                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                                        Frm_Autorizacion.Caso = "ELIMINA COBRO MERCHANT"
                                        Frm_Autorizacion.lbl_Permiso.Text = "ELIMINA COBRO MERCHANT"
                                        Frm_Autorizacion.ShowDialog()
                                        Frm_Autorizacion.TopMost = True
                                    Else
                                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                                        Frm_Autorizacion.BringToFront()
                                        Frm_Autorizacion.Caso = "ELIMINA COBRO MERCHANT"
                                        Frm_Autorizacion.lbl_Permiso.Text = "ELIMINA COBRO MERCHANT"
                                        Frm_Autorizacion.TopMost = True
                                    End If

                                    If Not Autorizado Then
                                        Me.KeyPreview = True
                                        Exit Sub
                                    Else
                                        ' Clears the flag again after use so the next
                                        ' authorization check starts from False.
                                        Autorizado = False
                                    End If
                                Else
                                    ' With direct permission, the current user is recorded as the
                                    ' one who authorized.
                                    NombreAutorizado = Usuario
                                End If
                            End If
                        End If

                        ' The payment ID and type are read before RemoveAt, because the row is
                        ' gone after that call.
                        NroIDPagoOM = CInt(DatosCashBack.Tables("LINE").Rows(x).Item("IDpagoOM"))

                        If DatosCashBack.Tables("LINE").Rows(x).Item("TipoCobro") = "Efectivo OM" Then
                            EliminarEfectivoOM = True
                        End If


                        DatosCashBack.Tables("LINE").Rows.RemoveAt(x)

                        Dim NroLineaNumerada1 As Byte = 0
                        For y = 0 To DatosCashBack.Tables("LINE").Rows.Count - 1
                            If DatosCashBack.Tables("LINE").Rows(y).RowState <> DataRowState.Deleted Then
                                NroLineaNumerada1 += 1
                                DatosCashBack.Tables("LINE").Rows(y).Item("NroLinea") = NroLineaNumerada1
                            End If
                        Next

                        ' Deleting an "Efectivo OM" line also removes the denomination rows with
                        ' the same IDPagoOM, walking backwards for the same reason as above.
                        If EliminarEfectivoOM Then
                            For i = DenominacionEfectivoOM.Tables("LINE").Rows.Count - 1 To 0 Step -1
                                If Not DenominacionEfectivoOM.Tables("LINE").Rows(i).RowState = DataRowState.Deleted Then
                                    If CInt(DenominacionEfectivoOM.Tables("LINE").Rows(i).Item("IDPagoOM")) = NroIDPagoOM Then
                                        DenominacionEfectivoOM.Tables("LINE").Rows.RemoveAt(i)
                                        DenominacionEfectivoOM.GetChanges()
                                    End If
                                End If
                            Next
                        End If

                        ' Totals are summed again from the rows left after the removal, not
                        ' adjusted by the deleted amount.
                        Dim TotalBs As Decimal = 0
                        Dim TotalUsd As Decimal = 0
                        TotalBs = DatosCashBack.Tables("LINE").AsEnumerable.Sum(Function(rr) rr.Field(Of Decimal)("Monto"))
                        TotalUsd = DatosCashBack.Tables("LINE").AsEnumerable.Sum(Function(rr) rr.Field(Of Decimal)("MontoUsd"))
                        Txt_TotalBs.Text = FormatNumber(TotalBs, 2)
                        Txt_TotalUsd.Text = FormatNumber(TotalUsd, 2)
                        Me.KeyPreview = True
                        Exit Sub
                    End If
                End If
            Next
        Catch ex As Exception
            ' Any failure, such as no selected grid row or a null amount, is shown as a message.
            ' Key preview is still turned back on below.
            FrmMensaje_SoloAceptar.Show(Err.Description,
                               "Información de sistema")
        End Try

        Me.KeyPreview = True
    End Sub


End Class
