' Checks the payment entered on the advance form and turns it into a row in the LINE table of
' DatosAnticipo. It first validates the selection and the required fields, then finds the matching
' row of DatosFormaPago and stores its index in the form field Posicion. Next it works out the Bs,
' USD and OM amounts and any ITF or ISLR charge. For gateway payments, the letter in
' ConfigCaja.TipoPasarelaPago picks which companion form supplies the acquirer, and a helper gets
' the account and code locals. Cash-like methods are merged into an existing line, while all
' others add a new numbered line. The totals are then summed again and the inputs are reset.
Imports DevComponents.DotNetBar
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Image
Imports KLK_ComponentesVisuales.Buttons
Imports EVSAZA.Clases
Imports EVSAZA.Clases.EVSAZA_API
Imports EVSAZA.Clases.NORVALOR_PROMOCIONES_CS
Imports Newtonsoft.Json
Imports System.Management
Imports System.Net.NetworkInformation
Imports BarcodeStandard
Imports System.Drawing.Drawing2D

Partial Public Class Frm_CargarAnticipo
    Inherits Form

    Private Sub Btn_Agregar_Click(sender As Object, e As EventArgs) Handles Btn_Agregar.Click
        ' Form-level key handling stays off while the click is processed. Every Exit Sub below and
        ' the final line set KeyPreview back to True, so any new early return must do the same.
        Me.KeyPreview = False
        Dim codbanco As String = ""
        Dim nomfpago As String = ""
        ' The ITF and ISLR percentages are filled only from the matched DatosFormaPago row in the
        ' non-cash branch. While they stay zero, no charge is computed and the line stores zero
        ' percentages and amounts.
        Dim porcitf As Decimal = 0.00
        Dim montoitf As Decimal = 0.00
        Dim porcislr As Decimal = 0.00
        Dim montoislr As Decimal = 0.00

        Dim MontoUsdPago As Decimal = 0.00
        Dim MontoBsPago As Decimal = 0.00
        Dim MontoOM As Decimal = 0.00

        Dim MontoCambio As Decimal = 0.00
        Dim MontoCambioUsd As Decimal = 0.00
        Dim MontoCambioOM As Decimal = 0.00

        Dim CodMoneda As String = ""
        Dim CuentaSap As String = ""

        ' Each gateway helper gets these accounting locals. When the new line is built, any of
        ' them that is still empty is replaced by the matching column of the DatosFormaPago row at
        ' Posicion.
        Dim CodigoCuentaBancaria As String = ""
        Dim CodigoTarjeta As String = ""
        Dim CodigoBanco As String = ""
        Dim CodigoCaja As String = ""
        Dim FormadePago As String = ""

        ' TipoTarjetaMerchant is a form field that is cleared here and again after a line is
        ' added. It ends up "C" for credit cards, "D" for other cards, a value taken from a
        ' gateway form, or empty, and it is stored in IdFPagoSAP.
        TipoTarjetaMerchant = ""

        Try
            ' If no RJButton in the panel is checked, the selection is rejected. This includes a
            ' panel with no RJButtons at all, because All returns True on an empty sequence.
            If Panel_FormaPago.Controls.OfType(Of RJButton).All(Function(b) Not b.Checked) Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar una forma de pago", "Información del Sistema")
                Me.KeyPreview = True
                Exit Sub
            End If
            ' A "-" label is the same placeholder this handler writes after adding a line. So a
            ' second click without picking a method again is rejected here.
            If Lbl_FormaPago.Text = "-" Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar una forma de pago", "Información del Sistema")
                Me.KeyPreview = True
                Exit Sub
            End If

            ' Only the USD box is checked as numeric at this point. A bad value in Txt_MontoBs
            ' fails later in CDec and is caught by the outer handler, which shows the exception
            ' message.
            If Not IsNumeric(Txt_MontoUsd.Text) Then
                FrmMensaje_SoloAceptar.Show("Debe colocar un monto válido", "Información del Sistema")
                ' The invalid text is replaced with 0 formatted to two decimals before focus
                ' returns to the box.
                Txt_MontoUsd.Text = FormatNumber(0, 2)

                Txt_MontoUsd.Focus()
                Me.KeyPreview = True
                Exit Sub
            End If

            ' This group of checks needs a bank, a transaction number and, for non-transfer
            ' methods, a lot number. The BioPago button joins the group only when gateway
            ' validation is off or the gateway type is not "M". TarjetaOM joins only when gateway
            ' validation is off.
            If Btn_TarjetaDebito.Checked _
            OrElse Btn_TarjetaCredito.Checked _
            OrElse Btn_TarjAlimentacion.Checked _
            OrElse (Btn_BioPago.Checked And (Not ValidarPogoPorPasarelaDePago OrElse ConfigCaja.TipoPasarelaPago.ToUpper() <> "M")) _
            OrElse (Btn_TarjetaOM.Checked And Not ValidarPogoPorPasarelaDePago) _
            Then
                ' The bank may be skipped only for debit, credit or BioPago when
                ' ConfigPOS.NoRequerirBancoTarjeta is True. For example, a debit payment with that
                ' flag set passes without a bank, but a food card always needs one.
                If Not (Btn_TarjetaDebito.Checked Or Btn_TarjetaCredito.Checked Or Btn_BioPago.Checked) OrElse Not ConfigPOS.NoRequerirBancoTarjeta Then
                    If Lbl_Banco.Text = "-" Then
                        FrmMensaje_SoloAceptar.Show("Debe seleccionar un banco", "Información del Sistema")
                        Me.KeyPreview = True
                        Exit Sub
                    End If
                End If

                ' Trim means a number made only of spaces counts as missing.
                If Txt_NroTransaccion.Text.Trim = "" Then
                    FrmMensaje_SoloAceptar.Show("Debe colocar un número de transacción", "Información del Sistema")
                    Me.KeyPreview = True
                    Txt_NroTransaccion.Focus()
                    Exit Sub
                Else
                    If (Btn_Transferencia.Checked OrElse Btn_PagoMovil.Checked) Then
                        ' The minimum length applies only when ConfigPOS.ValidarLongNroTranf is
                        ' on. For example, with LongNroTranf 6, a reference of "1234" is rejected
                        ' and focus goes back to the box.
                        If ConfigPOS.ValidarLongNroTranf AndAlso Txt_NroTransaccion.Text.Trim.Length < ConfigPOS.LongNroTranf Then
                            FrmMensaje_SoloAceptar.Show($"El número de transacción debe contener minimo {ConfigPOS.LongNroTranf} digitos", "Información del Sistema")
                            Me.KeyPreview = True
                            Txt_NroTransaccion.Focus()
                            Exit Sub
                        End If
                    End If
                End If

                ' A lot number is required for every method in this group except Transferencia,
                ' TransferenciaOM and PagoMovil.
                If Not Btn_Transferencia.Checked AndAlso Not Btn_TransferenciaOM.Checked AndAlso Not Btn_PagoMovil.Checked Then
                    If txt_lote.Text.Trim = "" Then
                        FrmMensaje_SoloAceptar.Show("Debe colocar un número de lote", "Información del Sistema")
                        Me.KeyPreview = True
                        txt_lote.Focus()
                        Exit Sub
                    End If
                End If
            End If

            ' The bank code stays empty when the label shows the placeholder or when Btn_Banco is
            ' disabled. It also stays empty when no row of DatosBancos has that NombreBanco.
            If Lbl_Banco.Text = "-" Or Not Btn_Banco.Enabled = True Then
                codbanco = ""
            Else
                Dim fpfilteredRows = DatosBancos.Tables(0).Select($"NombreBanco = '{Lbl_Banco.Text}'")
                If fpfilteredRows.Length > 0 Then
                    ' When several banks share the same name, the first matching row supplies the
                    ' code.
                    codbanco = fpfilteredRows.First.Item("CodigoBanco")
                End If
            End If

            ' With no payment-method table loaded for the cash register, nothing can be matched,
            ' so the handler stops with a message.
            If DatosFormaPago.Tables.Count > 0 Then
                ' Cash branch. National cash is looked up by the fixed name "Efectivo". Quick OM
                ' cash uses "Efectivo OM", and foreign cash uses lblfp.Text. Both OM variants also
                ' rewrite Lbl_FormaPago, so the new line's FormadePago carries that name.
                If Btn_Efectivo.Checked Or Btn_EfectivoOM.Checked Or Btn_PagoRapidoOM.Checked Then
                    If Btn_Efectivo.Checked Then
                        nomfpago = "Efectivo"
                    Else
                        If Btn_PagoRapidoOM.Checked Then
                            nomfpago = "Efectivo OM"
                            Lbl_FormaPago.Text = "Efectivo OM"
                        Else
                            nomfpago = lblfp.Text
                            Lbl_FormaPago.Text = lblfp.Text
                        End If
                    End If
                    If Btn_EfectivoOM.Checked Or Btn_PagoRapidoOM.Checked Then
                        Dim monedaefe As String = ""
                        ' The currency comes from whichever currency button is checked on the
                        ' companion form. If none is checked, the lookup falls back to USD.
                        If Btn_EfectivoOM.Checked Then
                            If Frm_EfectivoOM_Anticipo.Btn_DolarM.Checked Then
                                monedaefe = "USD"
                            ElseIf Frm_EfectivoOM_Anticipo.Btn_EuroM.Checked Then
                                monedaefe = "EUR"
                            ElseIf Frm_EfectivoOM_Anticipo.Btn_PesoM.Checked Then
                                monedaefe = "COP"
                            Else
                                monedaefe = "USD"
                            End If
                        Else
                            If Btn_PagoRapidoOM.Checked Then
                                If Frm_PagoRapidoOM.Btn_DolarM.Checked Then
                                    monedaefe = "USD"
                                ElseIf Frm_PagoRapidoOM.Btn_EuroM.Checked Then
                                    monedaefe = "EUR"
                                ElseIf Frm_PagoRapidoOM.Btn_PesoM.Checked Then
                                    monedaefe = "COP"
                                Else
                                    monedaefe = "USD"
                                End If
                            End If
                        End If
                        ' Foreign cash needs both the method name and the currency to pick the
                        ' row, because each currency has its own DatosFormaPago row. Posicion
                        ' keeps its earlier value when nothing matches.
                        Dim fpfilteredRows = DatosFormaPago.Tables(0).Select($"TipoFPago = '{nomfpago}' and Moneda = '{monedaefe}'")
                        If fpfilteredRows.Length > 0 Then
                            ' Posicion is the row's index in Rows. CodFPago, CodCtaSAP and the ERP
                            ' fallback codes are read from that index later.
                            Posicion = DatosFormaPago.Tables(0).Rows.IndexOf(fpfilteredRows.First)
                        End If
                    Else 'es efectivo nacional
                        ' National cash is matched by name only. The first row named like that
                        ' wins.
                        Dim fpfilteredRows = DatosFormaPago.Tables(0).Select($"TipoFPago = '{nomfpago}'")
                        If fpfilteredRows.Length > 0 Then
                            Posicion = DatosFormaPago.Tables(0).Rows.IndexOf(fpfilteredRows.First)
                        End If
                    End If


                Else
                    ' Non-cash methods are matched by both lblfp.Text and the description shown in
                    ' Lbl_FormaPago. The charge percentages are read from this row's PorcDebBanc
                    ' and PorcRetISLR columns.
                    Dim fpfilteredRows = DatosFormaPago.Tables(0).Select($"TipoFPago = '{lblfp.Text}' and Descripcion ='{Lbl_FormaPago.Text}'")
                    If fpfilteredRows.Length > 0 Then
                        Dim clienteItem As DataRow = fpfilteredRows.First
                        nomfpago = clienteItem("TipoFPago")
                        porcitf = clienteItem("PorcDebBanc")
                        porcislr = clienteItem("PorcRetISLR")
                        Posicion = DatosFormaPago.Tables(0).Rows.IndexOf(fpfilteredRows.First)
                    End If
                End If

                ' An empty name means no row matched. Only debit or credit without gateway
                ' validation is stopped here: the checked card button is clicked again and the
                ' handler returns. Other methods go on with an empty name and the previous
                ' Posicion.
                If nomfpago = "" Then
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

            'Calculando montos de itf y islr

            If porcitf > 0 Then montoitf = CDec(Txt_MontoBs.Text) * (porcitf / 100)
            ' Both charges are based on the Bs amount as typed. For example, 1,000.00 Bs with
            ' PorcDebBanc 2 gives montoitf 20, and ISLR works the same way. They are computed
            ' before any gateway helper runs, and the helpers receive these values.
            If porcislr > 0 Then montoislr = CDec(Txt_MontoBs.Text) * (porcislr / 100)

            ' This group uses the typed amounts as they are. CodMoneda stays empty, which is what
            ' marks a national-currency line. MontoOM simply repeats the USD amount.
            If Btn_Efectivo.Checked Or Btn_TarjetaDebito.Checked Or Btn_TarjetaCredito.Checked Or Btn_TarjAlimentacion.Checked Or Btn_TckAlimentacion.Checked Then

                If (Btn_TarjetaDebito.Checked Or Btn_TarjetaCredito.Checked Or Btn_TarjAlimentacion.Checked) Then
                    ' Credit gives "C". Debit and the food card both give "D".
                    TipoTarjetaMerchant = If(Btn_TarjetaCredito.Checked, "C", "D")
                End If

                CodMoneda = ""
                MontoBsPago = CDec(Txt_MontoBs.Text)
                MontoUsdPago = CDec(Txt_MontoUsd.Text)
                MontoOM = CDec(Txt_MontoUsd.Text)

            Else
                ' Foreign cash takes the paid amount from Frm_EfectivoOM_Anticipo rather than from
                ' this form's boxes, and converts it with the current ConfigPOS rates. MontoOM
                ' always keeps the amount in its original currency.
                If Btn_EfectivoOM.Checked Then
                    If Frm_EfectivoOM_Anticipo.Btn_DolarM.Checked Then
                        CodMoneda = "USD"
                        MontoUsdPago = CDec(Frm_EfectivoOM_Anticipo.txt_Pagado.Text)
                        ' Dollars convert directly. For example, 10 USD at TasaUsd 36 gives 360
                        ' Bs.
                        MontoBsPago = MontoUsdPago * ConfigPOS.TasaCambio.TasaUsd
                        MontoOM = CDec(Frm_EfectivoOM_Anticipo.txt_Pagado.Text)
                    ElseIf Frm_EfectivoOM_Anticipo.Btn_EuroM.Checked Then
                        CodMoneda = "EUR"
                        Dim mts As Decimal = CDec(Frm_EfectivoOM_Anticipo.txt_Pagado.Text)
                        ' Euros go to Bs through TasaEuro and then to USD through TasaUsd. For
                        ' example, 10 EUR at TasaEuro 40 gives 400 Bs, and at TasaUsd 36 that is
                        ' about 11.11 USD.
                        MontoBsPago = mts * ConfigPOS.TasaCambio.TasaEuro
                        MontoUsdPago = MontoBsPago / ConfigPOS.TasaCambio.TasaUsd
                        MontoOM = CDec(Frm_EfectivoOM_Anticipo.txt_Pagado.Text)
                    ElseIf Frm_EfectivoOM_Anticipo.Btn_PesoM.Checked Then
                        CodMoneda = "COP"
                        Dim mts As Decimal = CDec(Frm_EfectivoOM_Anticipo.txt_Pagado.Text)
                        ' This formula reads TasaPesos as pesos per dollar. For example, 40,000
                        ' COP at TasaPesos 4,000 and TasaUsd 36 gives 360 Bs and 10 USD. A zero
                        ' rate throws DivideByZeroException, which the outer Catch shows.
                        MontoBsPago = (mts * ConfigPOS.TasaCambio.TasaUsd) / ConfigPOS.TasaCambio.TasaPesos
                        MontoUsdPago = MontoBsPago / ConfigPOS.TasaCambio.TasaUsd
                        MontoOM = CDec(Frm_EfectivoOM_Anticipo.txt_Pagado.Text)
                    End If
                Else
                    If Btn_PagoRapidoOM.Checked Then
                        If Frm_PagoRapidoOM.Btn_DolarM.Checked Then
                            CodMoneda = "USD"
                            ' Quick OM cash uses the same three conversions but reads the amount
                            ' from Frm_PagoRapidoOM.Txt_Monto.
                            MontoUsdPago = CDec(Frm_PagoRapidoOM.Txt_Monto.Text)
                            MontoBsPago = MontoUsdPago * ConfigPOS.TasaCambio.TasaUsd
                            MontoOM = CDec(Frm_PagoRapidoOM.Txt_Monto.Text)
                        ElseIf Frm_PagoRapidoOM.Btn_EuroM.Checked Then
                            CodMoneda = "EUR"
                            Dim mts As Decimal = CDec(Frm_PagoRapidoOM.Txt_Monto.Text)
                            MontoBsPago = mts * ConfigPOS.TasaCambio.TasaEuro
                            MontoUsdPago = MontoBsPago / ConfigPOS.TasaCambio.TasaUsd
                            MontoOM = CDec(Frm_PagoRapidoOM.Txt_Monto.Text)
                        ElseIf Frm_PagoRapidoOM.Btn_PesoM.Checked Then
                            CodMoneda = "COP"
                            Dim mts As Decimal = CDec(Frm_PagoRapidoOM.Txt_Monto.Text)
                            MontoBsPago = (mts * ConfigPOS.TasaCambio.TasaUsd) / ConfigPOS.TasaCambio.TasaPesos
                            MontoUsdPago = MontoBsPago / ConfigPOS.TasaCambio.TasaUsd
                            MontoOM = CDec(Frm_PagoRapidoOM.Txt_Monto.Text)
                        End If
                    Else
                        If Btn_TarjetaDebito.Checked Or Btn_TarjetaCredito.Checked Or Btn_TarjAlimentacion.Checked Then
                            TipoTarjetaMerchant = If(Btn_TarjetaCredito.Checked, "C", "D")
                            CodMoneda = ""
                            MontoBsPago = CDec(Txt_MontoBs.Text)
                            MontoUsdPago = CDec(Txt_MontoUsd.Text)
                            MontoOM = CDec(Txt_MontoUsd.Text)

                            ' Gateway validation replaces the earlier row lookup. The row is found
                            ' again by the button text, and the accounting codes come from the
                            ' helper.
                            If ValidarPogoPorPasarelaDePago Then
                                Select Case ConfigCaja.TipoPasarelaPago.ToUpper()
                                    Case "M"

                                    Case "S"
                                        ' The card type is taken from the gateway form, so it
                                        ' overrides the "C" or "D" set just above.
                                        TipoTarjetaMerchant = Frm_TarjetaSitef.TipoTarjetaMerchant

                                        Dim codAdquiriente As String = ""
                                        Try
                                            ' CInt drops leading zeros from a numeric acquirer.
                                            ' For example, "0102" becomes "TNAC-102". A value that
                                            ' is not numeric makes CInt throw, and the Catch uses
                                            ' the raw text instead.
                                            codAdquiriente = $"TNAC-{CInt(Frm_TarjetaSitef.BancoAdquiriente)}"
                                        Catch ex As Exception
                                            codAdquiriente = $"TNAC-{Frm_TarjetaSitef.BancoAdquiriente}"
                                        End Try

                                        Dim nombAdquiriente As String = Frm_TarjetaSitef.BancoAdquiriente

                                        Dim nombFormaPago As String = ""
                                        ' The row is chosen by the text of the debit or credit
                                        ' button, according to the card type.
                                        If TipoTarjetaMerchant = "D" Then
                                            nombFormaPago = Btn_TarjetaDebito.Text
                                        Else
                                            nombFormaPago = Btn_TarjetaCredito.Text
                                        End If

                                        For i As Integer = 0 To DatosFormaPago.Tables(0).Rows.Count - 1
                                            ' The match ignores letter case, and the first
                                            ' matching row wins. When nothing matches, Posicion
                                            ' and nomfpago keep the values from the earlier
                                            ' lookup.
                                            If DatosFormaPago.Tables(0).Rows(i).Item("TipoFPago").ToString.ToUpper = nombFormaPago.ToUpper Then
                                                Me.Posicion = i
                                                nomfpago = DatosFormaPago.Tables(0).Rows(i).Item("TipoFPago")
                                                Exit For
                                            End If
                                        Next

                                        ' The helper receives the acquirer code and name, the Bs
                                        ' amount, the charges, the bank code and the accounting
                                        ' locals. Any locals left non-empty afterwards override
                                        ' the DatosFormaPago defaults when the line is built.
                                        Call ObtenerInfoCuentaContableSitef(codAdquiriente, nombAdquiriente, MontoBsPago, porcitf, montoitf, porcislr, montoislr, codbanco, CuentaSap, CodigoCuentaBancaria, CodigoTarjeta, CodigoBanco, CodigoCaja, FormadePago)
                                        If TipoTarjetaMerchant = "D" Then
                                            ' The label is rebuilt with the card type and the
                                            ' upper-cased bank name, because this text is what
                                            ' goes into the line's FormadePago column.
                                            Lbl_FormaPago.Text = $"DÉBITO {Lbl_Banco.Text.ToUpper}"
                                        Else
                                            Lbl_FormaPago.Text = $"CRÉDITO {Lbl_Banco.Text.ToUpper}"
                                        End If
                                    Case "I"
                                        ' Gateway type "I" follows the same steps as "S", but
                                        ' reads the card type and acquirer from
                                        ' Frm_TarjetaInstaPago.
                                        TipoTarjetaMerchant = Frm_TarjetaInstaPago.TipoTarjetaMerchant

                                        Dim codAdquiriente As String = ""
                                        Try
                                            codAdquiriente = $"TNAC-{CInt(Frm_TarjetaInstaPago.BancoAdquiriente)}"
                                        Catch ex As Exception
                                            codAdquiriente = $"TNAC-{Frm_TarjetaInstaPago.BancoAdquiriente}"
                                        End Try

                                        Dim nombAdquiriente As String = Frm_TarjetaInstaPago.BancoAdquiriente

                                        Dim nombFormaPago As String = ""
                                        If TipoTarjetaMerchant = "D" Then
                                            nombFormaPago = Btn_TarjetaDebito.Text
                                        Else
                                            nombFormaPago = Btn_TarjetaCredito.Text
                                        End If

                                        For i As Integer = 0 To DatosFormaPago.Tables(0).Rows.Count - 1
                                            If DatosFormaPago.Tables(0).Rows(i).Item("TipoFPago").ToString.ToUpper = nombFormaPago.ToUpper Then
                                                Me.Posicion = i
                                                nomfpago = DatosFormaPago.Tables(0).Rows(i).Item("TipoFPago")
                                                Exit For
                                            End If
                                        Next

                                        Call ObtenerInfoCuentaContableSitef(codAdquiriente, nombAdquiriente, MontoBsPago, porcitf, montoitf, porcislr, montoislr, codbanco, CuentaSap, CodigoCuentaBancaria, CodigoTarjeta, CodigoBanco, CodigoCaja, FormadePago)
                                        If TipoTarjetaMerchant = "D" Then
                                            Lbl_FormaPago.Text = $"DÉBITO {Lbl_Banco.Text.ToUpper}"
                                        Else
                                            Lbl_FormaPago.Text = $"CRÉDITO {Lbl_Banco.Text.ToUpper}"
                                        End If
                                End Select
                            End If

                        Else
                            If Btn_TarjetaOM.Checked Then
                                ' TarjetaOM is always stored as "D" with currency USD, and its
                                ' amounts are taken from the typed boxes.
                                TipoTarjetaMerchant = "D"
                                CodMoneda = "USD"
                                MontoBsPago = CDec(Txt_MontoBs.Text)
                                MontoUsdPago = CDec(Txt_MontoUsd.Text)
                                MontoOM = CDec(Txt_MontoUsd.Text)

                                If ValidarPogoPorPasarelaDePago Then
                                    Select Case ConfigCaja.TipoPasarelaPago.ToUpper()
                                        Case "M"
                                            ' ObtenerPagoMegasof returns False to cancel. In that
                                            ' case no line is added and key handling is turned
                                            ' back on before returning.
                                            If Not ObtenerPagoMegasof(nomfpago, MontoBsPago, MontoUsdPago, MontoOM, CodMoneda, porcitf, montoitf, porcislr, montoislr, codbanco, CuentaSap, CodigoCuentaBancaria, CodigoTarjeta, CodigoBanco, CodigoCaja, FormadePago) Then Me.KeyPreview = True : Exit Sub
                                        Case "S"
                                            ' This acquirer code has the prefix "TINT-" with the
                                            ' raw acquirer text, with no numeric normalisation.
                                            ' The acquirer is read from Frm_BioPagoSitef.
                                            Dim codAdquiriente As String = $"TINT-{Frm_BioPagoSitef.BancoAdquiriente}"
                                            Dim nombAdquiriente As String = Frm_BioPagoSitef.BancoAdquiriente
                                            Dim nombFormaPago As String = ""
                                            nombFormaPago = Btn_TarjetaOM.Text
                                            For i As Integer = 0 To DatosFormaPago.Tables(0).Rows.Count - 1
                                                If DatosFormaPago.Tables(0).Rows(i).Item("TipoFPago").ToString.ToUpper = nombFormaPago.ToUpper Then
                                                    Me.Posicion = i
                                                    nomfpago = DatosFormaPago.Tables(0).Rows(i).Item("TipoFPago")
                                                    Exit For
                                                End If
                                            Next

                                            Call ObtenerInfoCuentaContableSitef(codAdquiriente, nombAdquiriente, MontoBsPago, porcitf, montoitf, porcislr, montoislr, codbanco, CuentaSap, CodigoCuentaBancaria, CodigoTarjeta, CodigoBanco, CodigoCaja, FormadePago)
                                            Lbl_FormaPago.Text = $"TARJETA OM {Lbl_Banco.Text.ToUpper}"
                                        Case "I"

                                    End Select
                                End If

                            Else
                                ' A national transfer keeps an empty CodMoneda. With gateway type
                                ' "S" or "I", its label becomes just the upper-cased bank name.
                                If Btn_Transferencia.Checked Then
                                    CodMoneda = ""
                                    MontoBsPago = CDec(Txt_MontoBs.Text)
                                    MontoUsdPago = CDec(Txt_MontoUsd.Text)
                                    MontoOM = CDec(Txt_MontoUsd.Text)

                                    If ValidarPogoPorPasarelaDePago Then
                                        Select Case ConfigCaja.TipoPasarelaPago.ToUpper()
                                            Case "M"

                                            Case "S"
                                                ' The transfer acquirer code uses the prefix
                                                ' "TRFNAC-". The row is matched by the text of the
                                                ' Transferencia button.
                                                Dim codAdquiriente As String = $"TRFNAC-{Frm_TranferenciaSitef.BancoAdquiriente}"
                                                Dim nombAdquiriente As String = Frm_TranferenciaSitef.BancoAdquiriente
                                                Dim nombFormaPago As String = ""
                                                nombFormaPago = Btn_Transferencia.Text
                                                For i As Integer = 0 To DatosFormaPago.Tables(0).Rows.Count - 1
                                                    If DatosFormaPago.Tables(0).Rows(i).Item("TipoFPago").ToString.ToUpper = nombFormaPago.ToUpper Then
                                                        Me.Posicion = i
                                                        nomfpago = DatosFormaPago.Tables(0).Rows(i).Item("TipoFPago")
                                                        Exit For
                                                    End If
                                                Next

                                                Call ObtenerInfoCuentaContableSitef(codAdquiriente, nombAdquiriente, MontoBsPago, porcitf, montoitf, porcislr, montoislr, codbanco, CuentaSap, CodigoCuentaBancaria, CodigoTarjeta, CodigoBanco, CodigoCaja, FormadePago)
                                                Lbl_FormaPago.Text = $"{Lbl_Banco.Text.ToUpper}"

                                            Case "I"

                                                Dim codAdquiriente As String = $"TRFNAC-{Frm_TranferenciaInstaPago.BancoAdquiriente}"
                                                Dim nombAdquiriente As String = Frm_TranferenciaInstaPago.BancoAdquiriente
                                                Dim nombFormaPago As String = ""
                                                nombFormaPago = Btn_Transferencia.Text
                                                For i As Integer = 0 To DatosFormaPago.Tables(0).Rows.Count - 1
                                                    If DatosFormaPago.Tables(0).Rows(i).Item("TipoFPago").ToString.ToUpper = nombFormaPago.ToUpper Then
                                                        Me.Posicion = i
                                                        nomfpago = DatosFormaPago.Tables(0).Rows(i).Item("TipoFPago")
                                                        Exit For
                                                    End If
                                                Next

                                                Call ObtenerInfoCuentaContableSitef(codAdquiriente, nombAdquiriente, MontoBsPago, porcitf, montoitf, porcislr, montoislr, codbanco, CuentaSap, CodigoCuentaBancaria, CodigoTarjeta, CodigoBanco, CodigoCaja, FormadePago)
                                                Lbl_FormaPago.Text = $"{Lbl_Banco.Text.ToUpper}"
                                        End Select
                                    End If

                                Else
                                    ' TransferenciaOM is stored in USD. Its transaction number is
                                    ' replaced with the reference from whichever form captured it:
                                    ' the gateway form with gateway validation, or
                                    ' Frm_TransferenciaOM without it.
                                    If Btn_TransferenciaOM.Checked Then
                                        CodMoneda = "USD"
                                        MontoBsPago = CDec(Txt_MontoBs.Text)
                                        MontoUsdPago = CDec(Txt_MontoUsd.Text)
                                        MontoOM = CDec(Txt_MontoUsd.Text)

                                        If ValidarPogoPorPasarelaDePago Then
                                            Select Case ConfigCaja.TipoPasarelaPago.ToUpper()
                                                Case "M"

                                                Case "S"
                                                    ' The prefix "TRFINT-" marks this acquirer code, and
                                                    ' the label is built with the ZELLE prefix.
                                                    Dim codAdquiriente As String = $"TRFINT-{Frm_ZelleSitef.BancoAdquiriente}"
                                                    Dim nombAdquiriente As String = Frm_ZelleSitef.BancoAdquiriente
                                                    Dim nombFormaPago As String = ""
                                                    nombFormaPago = Btn_TransferenciaOM.Text
                                                    For i As Integer = 0 To DatosFormaPago.Tables(0).Rows.Count - 1
                                                        If DatosFormaPago.Tables(0).Rows(i).Item("TipoFPago").ToString.ToUpper = nombFormaPago.ToUpper Then
                                                            Me.Posicion = i
                                                            nomfpago = DatosFormaPago.Tables(0).Rows(i).Item("TipoFPago")
                                                            Exit For
                                                        End If
                                                    Next

                                                    Call ObtenerInfoCuentaContableSitef(codAdquiriente, nombAdquiriente, MontoBsPago, porcitf, montoitf, porcislr, montoislr, codbanco, CuentaSap, CodigoCuentaBancaria, CodigoTarjeta, CodigoBanco, CodigoCaja, FormadePago)
                                                    Lbl_FormaPago.Text = $"ZELLE {Lbl_Banco.Text.ToUpper}"
                                                    Txt_NroTransaccion.Text = Frm_ZelleSitef.Txt_Referencia.Text
                                                Case "I"

                                                    Dim codAdquiriente As String = $"TRFINT-{Frm_ZelleInstaPago.BancoAdquiriente}"
                                                    Dim nombAdquiriente As String = Frm_ZelleInstaPago.BancoAdquiriente
                                                    Dim nombFormaPago As String = ""
                                                    nombFormaPago = Btn_TransferenciaOM.Text
                                                    For i As Integer = 0 To DatosFormaPago.Tables(0).Rows.Count - 1
                                                        If DatosFormaPago.Tables(0).Rows(i).Item("TipoFPago").ToString.ToUpper = nombFormaPago.ToUpper Then
                                                            Me.Posicion = i
                                                            nomfpago = DatosFormaPago.Tables(0).Rows(i).Item("TipoFPago")
                                                            Exit For
                                                        End If
                                                    Next

                                                    Call ObtenerInfoCuentaContableSitef(codAdquiriente, nombAdquiriente, MontoBsPago, porcitf, montoitf, porcislr, montoislr, codbanco, CuentaSap, CodigoCuentaBancaria, CodigoTarjeta, CodigoBanco, CodigoCaja, FormadePago)
                                                    Lbl_FormaPago.Text = $"ZELLE {Lbl_Banco.Text.ToUpper}"
                                                    Txt_NroTransaccion.Text = Frm_ZelleInstaPago.Txt_Referencia.Text
                                            End Select
                                        Else
                                            Txt_NroTransaccion.Text = Frm_TransferenciaOM.Txt_NtransaccionUSD.Text
                                        End If

                                    Else
                                        ' This path runs only when ms.MerchantConectado is true
                                        ' and the Merchant or MegaSoft button is checked. All
                                        ' codes and amounts then come from ObtenerPagoMegasof, and
                                        ' a False result cancels the click.
                                        If ms.MerchantConectado AndAlso (Btn_Merchant.Checked Or Btn_MegaSoft.Checked) Then
                                            If Not ObtenerPagoMegasof(nomfpago, MontoBsPago, MontoUsdPago, MontoOM, CodMoneda, porcitf, montoitf, porcislr, montoislr, codbanco, CuentaSap, CodigoCuentaBancaria, CodigoTarjeta, CodigoBanco, CodigoCaja, FormadePago) Then Me.KeyPreview = True : Exit Sub
                                        Else
                                            If Btn_PagoMovil.Checked Then
                                                ' Pago móvil is stored in national currency with the
                                                ' typed amounts. Under gateways "S" and "I" the
                                                ' acquirer code has the prefix "P2C-".
                                                CodMoneda = ""
                                                MontoBsPago = CDec(Txt_MontoBs.Text)
                                                MontoUsdPago = CDec(Txt_MontoUsd.Text)
                                                MontoOM = CDec(Txt_MontoUsd.Text)

                                                If ValidarPogoPorPasarelaDePago Then
                                                    Select Case ConfigCaja.TipoPasarelaPago.ToUpper()
                                                        Case "M"
                                                            If Not ObtenerPagoMegasof(nomfpago, MontoBsPago, MontoUsdPago, MontoOM, CodMoneda, porcitf, montoitf, porcislr, montoislr, codbanco, CuentaSap, CodigoCuentaBancaria, CodigoTarjeta, CodigoBanco, CodigoCaja, FormadePago) Then Me.KeyPreview = True : Exit Sub
                                                        Case "S"
                                                            Dim codAdquiriente As String = $"P2C-{Frm_PagoMovilSitef.BancoAdquiriente}"
                                                            Dim nombAdquiriente As String = Frm_PagoMovilSitef.BancoAdquiriente
                                                            Dim nombFormaPago As String = ""
                                                            nombFormaPago = Btn_PagoMovil.Text
                                                            For i As Integer = 0 To DatosFormaPago.Tables(0).Rows.Count - 1
                                                                If DatosFormaPago.Tables(0).Rows(i).Item("TipoFPago").ToString.ToUpper = nombFormaPago.ToUpper Then
                                                                    Me.Posicion = i
                                                                    nomfpago = DatosFormaPago.Tables(0).Rows(i).Item("TipoFPago")
                                                                    Exit For
                                                                End If
                                                            Next

                                                            Call ObtenerInfoCuentaContableSitef(codAdquiriente, nombAdquiriente, MontoBsPago, porcitf, montoitf, porcislr, montoislr, codbanco, CuentaSap, CodigoCuentaBancaria, CodigoTarjeta, CodigoBanco, CodigoCaja, FormadePago)
                                                            Lbl_FormaPago.Text = $"PAGO MOVIL {Lbl_Banco.Text.ToUpper}"

                                                        Case "I"
                                                            Dim codAdquiriente As String = $"P2C-{Frm_PagoMovilInstaPago.BancoAdquiriente}"
                                                            Dim nombAdquiriente As String = Frm_PagoMovilInstaPago.BancoAdquiriente
                                                            Dim nombFormaPago As String = ""
                                                            nombFormaPago = Btn_PagoMovil.Text
                                                            For i As Integer = 0 To DatosFormaPago.Tables(0).Rows.Count - 1
                                                                If DatosFormaPago.Tables(0).Rows(i).Item("TipoFPago").ToString.ToUpper = nombFormaPago.ToUpper Then
                                                                    Me.Posicion = i
                                                                    nomfpago = DatosFormaPago.Tables(0).Rows(i).Item("TipoFPago")
                                                                    Exit For
                                                                End If
                                                            Next

                                                            Call ObtenerInfoCuentaContableSitef(codAdquiriente, nombAdquiriente, MontoBsPago, porcitf, montoitf, porcislr, montoislr, codbanco, CuentaSap, CodigoCuentaBancaria, CodigoTarjeta, CodigoBanco, CodigoCaja, FormadePago)
                                                            Lbl_FormaPago.Text = $"PAGO MOVIL {Lbl_Banco.Text.ToUpper}"
                                                    End Select
                                                End If
                                            Else
                                                'validar pago
                                                If Btn_BioPago.Checked Then
                                                    ' BioPago follows the same pattern as pago móvil.
                                                    ' Gateway "M" uses ObtenerPagoMegasof, and gateway
                                                    ' "S" builds a "BIO-" acquirer code.
                                                    CodMoneda = ""
                                                    MontoBsPago = CDec(Txt_MontoBs.Text)
                                                    MontoUsdPago = CDec(Txt_MontoUsd.Text)
                                                    MontoOM = CDec(Txt_MontoUsd.Text)


                                                    If ValidarPogoPorPasarelaDePago Then
                                                        Select Case ConfigCaja.TipoPasarelaPago.ToUpper()
                                                            Case "M"
                                                                If Not ObtenerPagoMegasof(nomfpago, MontoBsPago, MontoUsdPago, MontoOM, CodMoneda, porcitf, montoitf, porcislr, montoislr, codbanco, CuentaSap, CodigoCuentaBancaria, CodigoTarjeta, CodigoBanco, CodigoCaja, FormadePago) Then Me.KeyPreview = True : Exit Sub
                                                            Case "S"
                                                                Dim codAdquiriente As String = $"BIO-{Frm_BioPagoSitef.BancoAdquiriente}"
                                                                Dim nombAdquiriente As String = Frm_BioPagoSitef.BancoAdquiriente
                                                                Dim nombFormaPago As String = ""
                                                                nombFormaPago = Btn_BioPago.Text
                                                                For i As Integer = 0 To DatosFormaPago.Tables(0).Rows.Count - 1
                                                                    If DatosFormaPago.Tables(0).Rows(i).Item("TipoFPago").ToString.ToUpper = nombFormaPago.ToUpper Then
                                                                        Me.Posicion = i
                                                                        nomfpago = DatosFormaPago.Tables(0).Rows(i).Item("TipoFPago")
                                                                        Exit For
                                                                    End If
                                                                Next

                                                                Call ObtenerInfoCuentaContableSitef(codAdquiriente, nombAdquiriente, MontoBsPago, porcitf, montoitf, porcislr, montoislr, codbanco, CuentaSap, CodigoCuentaBancaria, CodigoTarjeta, CodigoBanco, CodigoCaja, FormadePago)
                                                                Lbl_FormaPago.Text = $"BIOPAGO {Lbl_Banco.Text.ToUpper}"

                                                            Case "I"

                                                        End Select
                                                    End If
                                                Else

                                                End If
                                            End If
                                        End If
                                    End If
                                End If

                            End If

                        End If

                    End If

                End If

            End If

            'Calculando adelanto con cargos 
#Region "Calculando Adelanto"
            ' Errors while building or merging the line are shown here and end the handler. Key
            ' handling is turned back on before returning.
            Try

                ' These methods are merged into one running line instead of adding a new row. Gift
                ' Card lines are keyed by transaction number, Wallet by lot number, Efectivo OM by
                ' currency and national cash by name only. For example, two USD cash payments of
                ' 10 and 5 end up as one line with MontoOM 15.
                If UCase(nomfpago) = "EFECTIVO" Or UCase(nomfpago) = UCase("Efectivo OM") Or UCase(nomfpago) = UCase("Gift Card") Or UCase(nomfpago) = UCase("Wallet") Then
                    Dim fpfilteredRowss As DataRow()
                    If (UCase(nomfpago) = UCase("Gift Card")) Then
                        fpfilteredRowss = DatosAnticipo.Tables("LINE").Select($"TipoCobro = '{nomfpago}' and NroTransaccion = '{Txt_NroTransaccion.Text}'")
                    Else
                        If UCase(nomfpago) = UCase("Wallet") Then
                            fpfilteredRowss = DatosAnticipo.Tables("LINE").Select($"TipoCobro = '{nomfpago}' and NroLote = '{txt_lote.Text}'")
                        Else
                            If UCase(nomfpago) = UCase("Efectivo OM") Then
                                fpfilteredRowss = DatosAnticipo.Tables("LINE").Select($"TipoCobro = '{nomfpago}' and CodMoneda = '{CodMoneda}'")
                            Else
                                fpfilteredRowss = DatosAnticipo.Tables("LINE").Select($"TipoCobro = '{nomfpago}'")
                            End If
                        End If
                    End If
                    If fpfilteredRowss.Length > 0 Then
                        With fpfilteredRowss.First
                            ' Every amount column of the existing line grows by the new payment.
                            ' Other columns, such as the rates or the label, keep the values from
                            ' when the line was first created.
                            .Item("Monto") += MontoBsPago
                            .Item("MontoUsd") += (MontoUsdPago)
                            .Item("MontoOM") += (MontoOM)
                            .Item("MontoCambio") += MontoCambio
                            .Item("MontoCambioUsd") += MontoCambioUsd
                            .Item("MontoCambioOM") += MontoCambioOM
                        End With

                        ' AcceptChanges runs on the whole DataSet, so every pending row change in
                        ' DatosAnticipo is marked as unchanged, not only this row's.
                        DatosAnticipo.AcceptChanges()
                    Else
                        ' When no line matches, control jumps to the new-line code in the Else
                        ' block, so a first cash payment is added like any other method.
                        GoTo nuevo
                    End If
                Else
nuevo:
                    Dim nuevaLinea As DataRow = DatosAnticipo.Tables("LINE").NewRow
                    With nuevaLinea
                        .Item("NroDoc") = Lbl_AnticipoCliente.Text
                        ' The line number is the row count before this row is added. For example,
                        ' with two lines already present, the new one gets 3. Merged payments
                        ' never use a number.
                        .Item("NroLinea") = DatosAnticipo.Tables("LINE").Rows.Count + 1
                        .Item("Fecha") = Today.Date
                        .Item("CodApertura") = CodApertura
                        .Item("CodCaja") = ConfigCaja.CodCaja
                        .Item("NomCaja") = ConfigCaja.NomCaja
                        .Item("CodigoVendedorPOS") = CodigoVendedorPOS
                        .Item("Usuario") = CodigoVendedorPOS
                        ' NCorteZ is copied from ConfigCaja.TicketFiscal at the moment the line is
                        ' created.
                        .Item("NCorteZ") = ConfigCaja.TicketFiscal
                        .Item("Anulado") = "N"
                        .Item("Monto") = MontoBsPago
                        .Item("MontoUsd") = MontoUsdPago
                        .Item("MontoOM") = MontoOM
                        .Item("MontoCambio") = MontoCambio
                        .Item("MontoCambioUsd") = MontoCambioUsd
                        .Item("MontoCambioOM") = MontoCambioOM
                        .Item("CodMoneda") = CodMoneda
                        ' All three rates in use right now are stored on the line, whatever its
                        ' currency.
                        .Item("TasaUSD") = ConfigPOS.TasaCambio.TasaUsd
                        .Item("TasaEUR") = ConfigPOS.TasaCambio.TasaEuro
                        .Item("TasaCOP") = ConfigPOS.TasaCambio.TasaPesos
                        .Item("TipoCobro") = nomfpago
                        ' CodFPago is read from the row at Posicion, so it depends on the lookups
                        ' above. If none of them matched, the index left by an earlier payment is
                        ' used.
                        .Item("CodFPago") = DatosFormaPago.Tables(0).Rows(Posicion).Item("CodFPago") 'CodFPago
                        .Item("FormadePago") = Lbl_FormaPago.Text 'Nombre de Banco + Nombre de metodo de pago (inluso tipo moneda)
                        ' An account returned by a gateway helper takes priority over the payment
                        ' method's default CodCtaSAP.
                        .Item("CuentaSAP") = If(CuentaSap <> "", CuentaSap, DatosFormaPago.Tables(0).Rows(Posicion).Item("CodCtaSAP"))
                        .Item("NroLote") = txt_lote.Text
                        ' The transaction number and bank name are blanked only when the name is
                        ' exactly "Efectivo" or "Ticket alimentación".
                        .Item("NroTransaccion") = If(nomfpago = "Efectivo" Or nomfpago = "Ticket alimentación", "", Txt_NroTransaccion.Text)
                        ' Only lines named "Transferencia" keep the picker's date. All others
                        ' store DBNull.
                        .Item("FechaTransferencia") = If(nomfpago = "Transferencia", FechaTransferencia.Value, DBNull.Value)
                        .Item("CodigoBanco") = codbanco
                        .Item("NombreBanco") = If(nomfpago = "Efectivo" Or nomfpago = "Ticket alimentación", "", Lbl_Banco.Text)
                        ' TarjetaCredito is written as 1 on every new line, whatever the method.
                        .Item("TarjetaCredito") = 1
                        .Item("IdFPagoSAP") = TipoTarjetaMerchant
                        .Item("PorcISLR") = porcislr
                        .Item("MontoISLR") = montoislr
                        .Item("PorcITF") = porcitf
                        .Item("MontoItf") = montoitf
                        ' IDPagoOM is a form-level counter. It goes up only after a new
                        ' foreign-cash line is added, so merged payments share the id of the line
                        ' they join.
                        .Item("IDpagoOM") = IDPagoOM
                        ' The IGTF columns start as null on every line created here.
                        .Item("TipoCobroIGTF") = DBNull.Value
                        .Item("FormadePagoIGTF") = DBNull.Value
                        .Item("CuentaSAPIGTF") = DBNull.Value
                        .Item("CodFPagoIGTF") = DBNull.Value

                        ' Each ERP code uses the helper's value when it is non-empty. Otherwise it
                        ' falls back to the same-named column of the DatosFormaPago row at
                        ' Posicion, or to CodigoBanco for CodigoBancoFPago.
                        .Item("CodigoCuentaBancaria") = If(Not String.IsNullOrEmpty(CodigoCuentaBancaria), CodigoCuentaBancaria, DatosFormaPago.Tables(0).Rows(Posicion).Item("CodigoCuentaBancaria"))
                        .Item("CodigoTarjeta") = If(Not String.IsNullOrEmpty(CodigoTarjeta), CodigoTarjeta, DatosFormaPago.Tables(0).Rows(Posicion).Item("CodigoTarjeta"))
                        .Item("CodigoBancoFPago") = If(Not String.IsNullOrEmpty(CodigoBanco), CodigoBanco, DatosFormaPago.Tables(0).Rows(Posicion).Item("CodigoBanco"))
                        .Item("CodigoCajaERP") = If(Not String.IsNullOrEmpty(CodigoCaja), CodigoCaja, DatosFormaPago.Tables(0).Rows(Posicion).Item("CodigoCajaERP"))
                        .Item("FormaPagoERP") = If(Not String.IsNullOrEmpty(FormadePago), FormadePago, DatosFormaPago.Tables(0).Rows(Posicion).Item("FormaPagoERP"))
                        ' The RIF and phone values come from form fields that this handler never
                        ' sets.
                        .Item("RifTrasnferencia") = RifTrasnferencia
                        .Item("TelefonoTrasnferencia") = TelefonoTrasnferencia
                    End With

                    ' The row joins the table only after every column is filled, so the totals
                    ' below already include it.
                    DatosAnticipo.Tables("LINE").Rows.Add(nuevaLinea)

                    If Btn_EfectivoOM.Checked Then
                        IDPagoOM += 1
                    End If

                End If

                Dim SubTotal As Decimal = 0.00
                Dim subUsd As Decimal = 0.00

                ' Both totals are summed over every line, not kept as running values. So merged
                ' and new payments are counted the same way.
                SubTotal = DatosAnticipo.Tables("LINE").AsEnumerable().Sum(Function(c) c.Field(Of Decimal)("Monto"))
                subUsd = DatosAnticipo.Tables("LINE").AsEnumerable().Sum(Function(c) c.Field(Of Decimal)("MontoUsd"))

                Txt_TotalBs.Text = FormatNumber(SubTotal, 2)
                Txt_TotalUsd.Text = FormatNumber(subUsd, 2)

                ' The form-level pending amounts and their boxes go back to zero, ready for the
                ' next payment.
                MontoBS = 0.00
                MontoUSD = 0.00

                Txt_MontoBs.Text = FormatNumber(MontoBS, 2)
                Txt_MontoUsd.Text = FormatNumber(MontoUSD, 2)
                ' Putting the "-" placeholders back makes the validations at the top of this
                ' handler reject another click until a new method and bank are chosen.
                Lbl_FormaPago.Text = "-"
                Lbl_Banco.Text = "-"
                Txt_NroTransaccion.Text = ""
                txt_lote.Text = ""

                ' The remembered last selections and the card type are cleared, so the next
                ' payment starts with no state from this one.
                UltFPago_Seleccionada = ""
                UltLbfp_Seleccionada = ""

                TipoTarjetaMerchant = ""

                DeseleccionarBtnsFPago()

            Catch ex As Exception
                ' The exception text is shown as it is.
                FrmMensaje_SoloAceptar.Show(ex.Message, "Información de sistema")
                Me.KeyPreview = True
                Exit Sub
            End Try
#End Region
        Catch ex As Exception
            ' Any exception from the validation or amount steps is shown here. Common causes are
            ' CDec on a non-numeric Bs box and a zero exchange rate. Execution then falls through
            ' to turn key handling back on.
            FrmMensaje_SoloAceptar.Show(ex.Message, "Información de sistema")
        End Try

        ' This line runs after a successful add and after the outer Catch.
        Me.KeyPreview = True

    End Sub

End Class
