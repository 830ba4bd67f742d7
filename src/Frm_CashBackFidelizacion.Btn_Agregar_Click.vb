' Adds one payment line to the cash-back document held in DatosCashBack. It first checks that a
' payment form is chosen and that the USD amount fits the available balance. It then finds the
' matching row in DatosFormaPago, recording its index in the shared Posicion, and works out the
' bolivar, USD and tendered-currency amounts from the chosen payment button and the ConfigPOS
' exchange rates. Transfers and mobile payments may pull account data from the Sitef or Megasof
' helpers when ValidarPogoPorPasarelaDePago is set. A cash payment of a type, and for
' other-currency cash a currency, that already has a line is added onto that line; any other
' payment appends a new LINE row. Totals are then recomputed and the inputs reset for the next
' payment.
Imports KLK_ComponentesVisuales

Partial Public Class Frm_CashBackFidelizacion
    Inherits System.Windows.Forms.Form

    Private Sub Btn_Agregar_Click(sender As Object, e As EventArgs) Handles Btn_Agregar.Click

        ' Form key preview stays off while the payment is processed; every early Exit Sub below
        ' and the final line turn it back on.
        KeyPreview = False
        Dim CodigoBanco As String = ""
        Dim FP As String = ""
        Dim PorcITF As Decimal = 0
        Dim PorcISLR As Decimal = 0
        Dim MontoITF As Decimal = 0
        Dim MontoISLR As Decimal = 0
        Dim FieldValorFormaPago As Decimal = 0
        Dim FieldValorFormaPago2 As Decimal = 0
        Dim MontoOtraMoneda As Decimal = 0
        Dim CodigoMoneda As String = ""

        ' These account fields stay empty unless a gateway helper fills them; an empty value later
        ' makes the new row take the column from DatosFormaPago row Posicion instead.
        Dim CuentaSAP As String = ""

        Dim CodigoCuentaBancaria As String = ""

        Dim CodigoTarjeta As String = ""

        Dim CodigoBancoFPago As String = ""

        Dim CodigoCajaERP As String = ""

        Dim FormaPagoERP As String = ""

        ' The merchant card type is cleared so IdFPagoSAP is written empty unless something sets
        ' it during this click; it is cleared again once the line is added.
        TipoTarjetaMerchant = ""

        Try

            ' At least one RJButton in the payment panel must be checked; if the panel holds no
            ' RJButtons at all, All returns True and the message is shown as well.
            If Panel_FormaPago.Controls.OfType(Of Buttons.RJButton)().All(Function(Btn) Not Btn.Checked) Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar una forma de pago", "Información del Sistema")
                KeyPreview = True
                Exit Sub
            End If

            ' "-" is the placeholder the label is reset to after each added line, so it means no
            ' payment form has been chosen yet.
            If Lbl_FormaPago.Text = "-" Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar una forma de pago", "Información del Sistema")
                KeyPreview = True
                Exit Sub
            End If

            ' A non-numeric amount is replaced with a formatted zero and focus goes back to the
            ' field, so the user can retype it.
            If Not IsNumeric(Txt_MontoUsd.Text) Then
                FrmMensaje_SoloAceptar.Show("Debe colocar un monto válido", "Información del Sistema")
                Txt_MontoUsd.Text = FormatNumber(0, 2)
                Txt_MontoUsd.Focus()
                KeyPreview = True
                Exit Sub
            End If

            ' The new amount plus what is already paid may equal the balance but not exceed it;
            ' e.g. 10 + 45 against a balance of 50 gives 55 and is rejected.
            If CDec(Txt_MontoUsd.Text) + CDec(Txt_TotalUsd.Text) > CDec(Txt_SaldoUSD.Text) Then
                FrmMensaje_SoloAceptar.Show("El monto del pago no puede ser mayor al saldo disponible", "Información del Sistema")
                Txt_MontoUsd.Focus()
                KeyPreview = True
                Exit Sub
            End If

            ' With no bank chosen, or with the bank button disabled, the line carries an empty
            ' bank code; a bank name with no match in DatosBancos also leaves it empty.
            If Lbl_Banco.Text = "-" Or Not Btn_Banco.Enabled Then
                CodigoBanco = ""
            Else

                Dim selectedRows2() As DataRow = DatosBancos.Tables(0).Select(String.Format("NombreBanco = '{0}'", Lbl_Banco.Text))
                If selectedRows2.Length > 0 Then
                    CodigoBanco = selectedRows2.First()("CodigoBanco")
                End If

            End If

            ' Without any payment-form table the payment cannot be mapped to a CodFPago, so the
            ' click stops here.
            If DatosFormaPago.Tables.Count > 0 Then

                ' Local cash is matched by the fixed type "Efectivo"; other-currency cash takes
                ' its type from lblfp and copies it into the visible label as well.
                If Btn_Efectivo.Checked Or Btn_EfectivoOM.Checked Then

                    If Btn_Efectivo.Checked Then
                        FP = "Efectivo"
                    Else
                        FP = lblfp.Text
                        Lbl_FormaPago.Text = lblfp.Text
                    End If

                    If Btn_EfectivoOM.Checked Then

                        Dim Moneda As String = ""

                        If Btn_EfectivoOM.Checked Then
                            ' The currency comes from the other-currency cash dialog; with none of
                            ' its three buttons checked it falls back to USD, the same fallback
                            ' used when the amounts are computed below.
                            If Frm_CashBackFidelEfectivoOM.Btn_DolarM.Checked Then
                                Moneda = "USD"
                            ElseIf Frm_CashBackFidelEfectivoOM.Btn_EuroM.Checked Then
                                Moneda = "EUR"
                            ElseIf Frm_CashBackFidelEfectivoOM.Btn_PesoM.Checked Then
                                Moneda = "COP"
                            Else
                                Moneda = "USD"
                            End If
                        End If

                        ' Posicion is set to the table index of the first matching row; with no
                        ' match it keeps the value it already had.
                        Dim selectedRows() As DataRow = DatosFormaPago.Tables(0).Select(String.Format("TipoFPago = '{0}' and Moneda = '{1}'", FP, Moneda))

                        If selectedRows.Length > 0 Then
                            Posicion = DatosFormaPago.Tables(0).Rows.IndexOf(selectedRows.First())
                        End If
                    Else
                        Dim selectedRows() As DataRow = DatosFormaPago.Tables(0).Select(String.Format("TipoFPago = '{0}'", FP))

                        If selectedRows.Length > 0 Then
                            Posicion = DatosFormaPago.Tables(0).Rows.IndexOf(selectedRows.First())
                        End If
                    End If

                Else

                    ' Non-cash forms are matched on both type and description. Only here are
                    ' PorcITF and PorcISLR read from the PorcDebBanc and PorcRetISLR columns; the
                    ' cash branches leave both at zero.
                    Dim selectedRows() As DataRow = DatosFormaPago.Tables(0).Select(String.Format("TipoFPago = '{0}' and Descripcion ='{1}'", lblfp.Text, Lbl_FormaPago.Text))
                    If selectedRows.Length > 0 Then

                        FP = selectedRows.First()("TipoFPago")
                        PorcITF = selectedRows.First()("PorcDebBanc")
                        PorcISLR = selectedRows.First()("PorcRetISLR")

                        Posicion = DatosFormaPago.Tables(0).Rows.IndexOf(selectedRows.First())
                    End If

                End If

            Else
                FrmMensaje_SoloAceptar.Show("La caja no tiene metodos de pago asignado", "Información de sistema")
                KeyPreview = True
                Exit Sub
            End If

            ' Both charges are percentages of the bolivar amount; e.g. 1000 Bs at a PorcITF of 2
            ' gives a MontoITF of 20.
            If PorcITF > 0 Then
                MontoITF = (CDec(Txt_MontoBs.Text) * (PorcITF / 100))
            End If

            If PorcISLR > 0 Then
                MontoISLR = (CDec(Txt_MontoBs.Text) * (PorcISLR / 100))
            End If

            ' FieldValorFormaPago feeds the Monto column (bolivars), FieldValorFormaPago2 feeds
            ' MontoUsd, and MontoOtraMoneda feeds MontoOM in the tendered currency. For local cash
            ' all three come straight from the input boxes.
            If Btn_Efectivo.Checked Then

                CodigoMoneda = ""
                FieldValorFormaPago = CDec(Txt_MontoBs.Text)
                FieldValorFormaPago2 = CDec(Txt_MontoUsd.Text)
                MontoOtraMoneda = CDec(Txt_MontoUsd.Text)
            ElseIf Btn_EfectivoOM.Checked Then

                ' Dollars are also taken when neither euro nor peso is checked. Example: 20 paid
                ' at a TasaUsd of 36 gives 720 Bs and 20 USD.
                If Frm_CashBackFidelEfectivoOM.Btn_DolarM.Checked Or Not (Frm_CashBackFidelEfectivoOM.Btn_EuroM.Checked Or Frm_CashBackFidelEfectivoOM.Btn_PesoM.Checked) Then
                    CodigoMoneda = "USD"
                    FieldValorFormaPago2 = CDec(Frm_CashBackFidelEfectivoOM.txt_Pagado.Text)
                    FieldValorFormaPago = FieldValorFormaPago2 * ConfigPOS.TasaCambio.TasaUsd
                    MontoOtraMoneda = CDec(Frm_CashBackFidelEfectivoOM.txt_Pagado.Text)

                ElseIf Frm_CashBackFidelEfectivoOM.Btn_EuroM.Checked Then
                    ' Euros become bolivars through TasaEuro and then USD through TasaUsd; e.g. 10
                    ' EUR at 40 and 36 gives 400 Bs and about 11.11 USD.
                    CodigoMoneda = "EUR"
                    Dim MontoEUR As Decimal = CDec(Frm_CashBackFidelEfectivoOM.txt_Pagado.Text)
                    FieldValorFormaPago = MontoEUR * ConfigPOS.TasaCambio.TasaEuro
                    FieldValorFormaPago2 = FieldValorFormaPago / ConfigPOS.TasaCambio.TasaUsd
                    MontoOtraMoneda = CDec(Frm_CashBackFidelEfectivoOM.txt_Pagado.Text)

                ElseIf Frm_CashBackFidelEfectivoOM.Btn_PesoM.Checked Then
                    ' Pesos are divided by TasaPesos and multiplied by TasaUsd; e.g. 40000 COP
                    ' with TasaUsd 36 and TasaPesos 4000 gives 360 Bs and 10 USD.
                    CodigoMoneda = "COP"
                    Dim MontoCOP As Decimal = CDec(Frm_CashBackFidelEfectivoOM.txt_Pagado.Text)
                    FieldValorFormaPago = MontoCOP * ConfigPOS.TasaCambio.TasaUsd / ConfigPOS.TasaCambio.TasaPesos
                    FieldValorFormaPago2 = FieldValorFormaPago / ConfigPOS.TasaCambio.TasaUsd
                    MontoOtraMoneda = CDec(Frm_CashBackFidelEfectivoOM.txt_Pagado.Text)

                End If

            ElseIf Btn_Transferencia.Checked Then

                CodigoMoneda = ""
                FieldValorFormaPago = CDec(Txt_MontoBs.Text)
                FieldValorFormaPago2 = CDec(Txt_MontoUsd.Text)
                MontoOtraMoneda = CDec(Txt_MontoUsd.Text)

                If ValidarPogoPorPasarelaDePago Then

                    ' Only gateway type "S" does anything for transfers; "M" and "I" keep the
                    ' plain amounts set above.
                    Select Case ConfigCaja.TipoPasarelaPago.ToUpper
                        Case "M"

                        Case "S"

                            ' The search key joins "TRFNAC-" with the acquiring bank taken from
                            ' the Sitef transfer form.
                            Dim MetodoBusqueda As String = String.Format("TRFNAC-{0}", Frm_VueltoTransferenciaSitef.BancoAdquiriente)
                            Dim BancoBusuqueda As String = Frm_VueltoTransferenciaSitef.BancoAdquiriente

                            Dim TipoFPago As String = ""

                            TipoFPago = Btn_Transferencia.Text
                            ' Posicion and FP come from the first row whose type equals the button
                            ' text, compared without regard to case.
                            For j As Integer = 0 To DatosFormaPago.Tables(0).Rows.Count - 1
                                If DatosFormaPago.Tables(0).Rows(j).Item("TipoFPago").ToString.ToUpper = TipoFPago.ToUpper Then

                                    Posicion = j
                                    FP = DatosFormaPago.Tables(0).Rows(j).Item("TipoFPago")

                                    Exit For

                                End If
                            Next

                            ObtenerInfoCuentaContableSitef(MetodoBusqueda, BancoBusuqueda, FieldValorFormaPago, PorcITF, MontoITF, PorcISLR, MontoISLR, CodigoBanco, CuentaSAP, CodigoCuentaBancaria, CodigoTarjeta, CodigoBancoFPago, CodigoCajaERP, FormaPagoERP)

                            ' For Sitef transfers the stored payment-form label becomes the
                            ' upper-cased bank name.
                            Lbl_FormaPago.Text = String.Format("{0}", Lbl_Banco.Text.ToUpper)

                        Case "I"
                    End Select

                End If

            ElseIf Btn_TransferenciaOM.Checked Then

                ' Foreign-currency transfers are always recorded as USD, and their transaction
                ' number is copied from the other-currency transfer form.
                CodigoMoneda = "USD"
                FieldValorFormaPago = CDec(Txt_MontoBs.Text)
                FieldValorFormaPago2 = CDec(Txt_MontoUsd.Text)
                MontoOtraMoneda = CDec(Txt_MontoUsd.Text)

                Txt_NroTransaccion.Text = Frm_VueltoTransferenciaOM.Txt_NtransaccionUSD.Text

            ElseIf Btn_PagoMovil.Checked Then

                CodigoMoneda = ""
                FieldValorFormaPago = CDec(Txt_MontoBs.Text)
                FieldValorFormaPago2 = CDec(Txt_MontoUsd.Text)
                MontoOtraMoneda = CDec(Txt_MontoUsd.Text)

                If ValidarPogoPorPasarelaDePago Then

                    Select Case ConfigCaja.TipoPasarelaPago.ToUpper
                        Case "M"
                            FP = Btn_PagoMovil.Text
                            Lbl_FormaPago.Text = Btn_PagoMovil.Text

                            ' When the Megasof lookup returns False the click ends without adding
                            ' a line.
                            If Not ObtenerPagoMegasof(FP, FieldValorFormaPago, FieldValorFormaPago2, MontoOtraMoneda, CodigoMoneda, PorcITF, MontoITF, PorcISLR, MontoISLR, CodigoBanco, CuentaSAP, CodigoCuentaBancaria,
                                            CodigoTarjeta, CodigoBancoFPago, CodigoCajaERP, FormaPagoERP) Then
                                KeyPreview = True
                                Exit Sub
                            End If

                        Case "S"

                            ' Same lookup as the Sitef transfer case, using the "P2C-" prefix with
                            ' the acquiring bank from the Sitef mobile-payment form.
                            Dim MetodoBusqueda As String = String.Format("P2C-{0}", Frm_VueltoPagoMovilSitef.BancoAdquiriente)
                            Dim BancoBusuqueda As String = Frm_VueltoPagoMovilSitef.BancoAdquiriente

                            Dim TipoFPago As String = ""

                            TipoFPago = Btn_PagoMovil.Text
                            For j As Integer = 0 To DatosFormaPago.Tables(0).Rows.Count - 1
                                If DatosFormaPago.Tables(0).Rows(j).Item("TipoFPago").ToString.ToUpper = TipoFPago.ToUpper Then

                                    Posicion = j
                                    FP = DatosFormaPago.Tables(0).Rows(j).Item("TipoFPago")

                                    Exit For

                                End If
                            Next

                            ObtenerInfoCuentaContableSitef(MetodoBusqueda, BancoBusuqueda, FieldValorFormaPago, PorcITF, MontoITF, PorcISLR, MontoISLR, CodigoBanco, CuentaSAP, CodigoCuentaBancaria, CodigoTarjeta, CodigoBancoFPago, CodigoCajaERP, FormaPagoERP)

                            ' The stored label becomes "PAGO MOVIL" followed by the upper-cased
                            ' bank name.
                            Lbl_FormaPago.Text = String.Format("PAGO MOVIL {0}", Lbl_Banco.Text.ToUpper)

                        Case "I"
                    End Select

                End If

            End If

            ' Errors while building or adding the row are shown here, and the inputs are then left
            ' as they were.
            Try
                Dim selectedRows() As DataRow

                ' Cash lines merge instead of repeating: local cash matches on type alone,
                ' other-currency cash also on currency code. Example: an existing Efectivo line of
                ' 500 Bs plus a new 200 Bs becomes 700 Bs.
                If UCase(FP) = "EFECTIVO" Or UCase(FP) = UCase("Efectivo OM") Then

                    If UCase(FP) = UCase("Efectivo OM") Then
                        selectedRows = DatosCashBack.Tables("LINE").Select(String.Format("TipoCobro = '{0}' and CodMoneda = '{1}'", FP, CodigoMoneda))
                    Else
                        selectedRows = DatosCashBack.Tables("LINE").Select(String.Format("TipoCobro = '{0}'", FP))
                    End If
                    If selectedRows.Length > 0 Then

                        selectedRows.First().Item("Monto") += FieldValorFormaPago
                        selectedRows.First().Item("MontoUsd") += FieldValorFormaPago2
                        selectedRows.First().Item("MontoOM") += MontoOtraMoneda

                        DatosCashBack.AcceptChanges()
                        ' The jump skips row creation and the IDPagoOM increment and goes straight
                        ' to the total refresh.
                        GoTo Desplegar
                    End If

                End If

                Dim NuevaFila As DataRow = DatosCashBack.Tables("LINE").NewRow

                With NuevaFila

                    .Item("NroDoc") = Lbl_NumDoc.Text
                    ' Line numbers continue from the current row count, so with 3 rows the new
                    ' line is number 4.
                    .Item("NroLinea") = DatosCashBack.Tables("LINE").Rows.Count + 1

                    .Item("Fecha") = Today.Date
                    .Item("CodApertura") = CodApertura
                    .Item("CodCaja") = ConfigCaja.CodCaja
                    .Item("CodigoVendedorPOS") = CodigoVendedorPOS
                    .Item("Usuario") = CodigoVendedorPOS

                    .Item("NCorteZ") = ConfigCaja.TicketFiscal
                    .Item("Anulado") = "N"

                    .Item("Monto") = FieldValorFormaPago
                    .Item("MontoUsd") = FieldValorFormaPago2
                    .Item("MontoOM") = MontoOtraMoneda

                    .Item("CodMoneda") = CodigoMoneda

                    .Item("TasaUSD") = ConfigPOS.TasaCambio.TasaUsd

                    .Item("TasaEUR") = ConfigPOS.TasaCambio.TasaEuro
                    .Item("TasaCOP") = ConfigPOS.TasaCambio.TasaPesos

                    .Item("TipoCobro") = FP
                    ' CodFPago comes from the DatosFormaPago row chosen earlier through Posicion.
                    .Item("CodFPago") = DatosFormaPago.Tables(0).Rows(Posicion)("CodFPago")

                    .Item("FormadePago") = Lbl_FormaPago.Text

                    ' A gateway-supplied account wins; otherwise the payment form's CodCtaSAP is
                    ' used.
                    .Item("CuentaSAP") = If(CuentaSAP <> "", CuentaSAP, DatosFormaPago.Tables(0).Rows(Posicion)("CodCtaSAP"))

                    .Item("NroLote") = ""
                    ' Cash and "Ticket alimentación" store no transaction number or bank name.
                    ' These tests compare FP exactly, unlike the upper-cased tests used for
                    ' merging.
                    .Item("NroTransaccion") = If(FP = "Efectivo" Or FP = "Ticket alimentación", "", Txt_NroTransaccion.Text)
                    ' CObj makes both branches of If Object-typed, so DBNull can be returned for
                    ' anything other than "Transferencia".
                    .Item("FechaTransferencia") = If(FP = "Transferencia", CObj(FechaTransferencia.Value), DBNull.Value)
                    .Item("CodigoBanco") = CodigoBanco
                    .Item("NombreBanco") = If(FP = "Efectivo" Or FP = "Ticket alimentación", "", Lbl_Banco.Text)
                    .Item("TarjetaCredito") = 1
                    .Item("IdFPagoSAP") = TipoTarjetaMerchant

                    .Item("PorcISLR") = PorcISLR
                    .Item("MontoISLR") = MontoISLR
                    .Item("PorcITF") = PorcITF
                    .Item("MontoItf") = MontoITF
                    .Item("IDpagoOM") = IDPagoOM

                    ' All IGTF columns are written as null on every line.
                    .Item("TipoCobroIGTF") = DBNull.Value
                    .Item("FormadePagoIGTF") = DBNull.Value
                    .Item("CuentaSAPIGTF") = DBNull.Value
                    .Item("CodFPagoIGTF") = DBNull.Value

                    ' Each of these five columns prefers the gateway value when it is not empty
                    ' and otherwise copies the matching column from row Posicion.
                    .Item("CodigoCuentaBancaria") = If(Not String.IsNullOrEmpty(CodigoCuentaBancaria), CodigoCuentaBancaria, DatosFormaPago.Tables(0).Rows(Posicion)("CodigoCuentaBancaria"))
                    .Item("CodigoTarjeta") = If(Not String.IsNullOrEmpty(CodigoTarjeta), CodigoTarjeta, DatosFormaPago.Tables(0).Rows(Posicion)("CodigoTarjeta"))
                    .Item("CodigoBancoFPago") = If(Not String.IsNullOrEmpty(CodigoBancoFPago), CodigoBancoFPago, DatosFormaPago.Tables(0).Rows(Posicion)("CodigoBanco"))
                    .Item("CodigoCajaERP") = If(Not String.IsNullOrEmpty(CodigoCajaERP), CodigoCajaERP, DatosFormaPago.Tables(0).Rows(Posicion)("CodigoCajaERP"))
                    .Item("FormaPagoERP") = If(Not String.IsNullOrEmpty(FormaPagoERP), FormaPagoERP, DatosFormaPago.Tables(0).Rows(Posicion)("FormaPagoERP"))

                    .Item("RifTrasnferencia") = RifTrasnferencia
                    .Item("TelefonoTrasnferencia") = TelefonoTrasnferencia

                    .Item("NroTurno") = NroTurno

                End With

                DatosCashBack.Tables("LINE").Rows.Add(NuevaFila)

                ' IDPagoOM advances only after a new other-currency cash row, so the next such row
                ' gets the next id; merged payments leave it unchanged.
                If Btn_EfectivoOM.Checked Then
                    IDPagoOM += 1
                End If

' Totals are summed over every LINE row, merged or new; Field(Of Decimal) expects Monto and
' MontoUsd to hold decimal values in each row.
Desplegar:

                Dim SumaBolivares As Decimal = 0
                Dim SumaDolares As Decimal = 0
                SumaBolivares = DatosCashBack.Tables("LINE").AsEnumerable().Sum(Function(c) c.Field(Of Decimal)("Monto"))
                SumaDolares = DatosCashBack.Tables("LINE").AsEnumerable().Sum(Function(c) c.Field(Of Decimal)("MontoUsd"))

                Txt_TotalBs.Text = FormatNumber(SumaBolivares, 2)
                Txt_TotalUsd.Text = FormatNumber(SumaDolares, 2)

                ' The working amounts are cleared and written back to the inputs through
                ' FormatNumber, ready for the next payment.
                MontoBS = Nothing
                MontoUSD = Nothing

                Txt_MontoBs.Text = FormatNumber(MontoBS, 2)
                Txt_MontoUsd.Text = FormatNumber(MontoUSD, 2)

                ' Labels go back to the "-" placeholder that the checks at the top treat as
                ' nothing selected.
                Lbl_FormaPago.Text = "-"
                Lbl_Banco.Text = "-"
                Txt_NroTransaccion.Text = ""

                ' The remembered last selections are cleared along with the labels.
                UltFPago_Seleccionada = ""
                UltLbfp_Seleccionada = ""

                TipoTarjetaMerchant = ""

                DeseleccionarBtnsFPago()

            Catch ex As Exception
                ' Only this handler restores key preview before the final line; the outer handler
                ' relies on the final line to do so.
                FrmMensaje_SoloAceptar.Show(ex.Message, "Información de sistema")
                KeyPreview = True
            End Try

        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(ex.Message, "Información de sistema")
        End Try

        ' Reached after a successful add and after either handler, so key preview is always
        ' restored when the method ends this way.
        KeyPreview = True

    End Sub

End Class
