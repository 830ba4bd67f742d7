' Handles the payment form's pay-mode logic. It lays out the payment grid, switches between cash
' (contado) and credit modes, opens the on-screen keyboard, and loads an online-store order's
' waiting payments into the Cobros "LINE" table. The contado and credit handlers flip the same
' buttons in opposite directions and share the Profit credit-condition fields. The credit handler
' falls back to Btn_Contado.PerformClick whenever it refuses the switch, so contado is the
' recovery state. CobroEcommerce replaces the shared USD and EUR rates with the order's rates,
' adds one LINE row per JSON payment entry, then recomputes paid and remaining amounts. Save is
' enabled only when the remainder is exactly zero.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports KLK_ComponentesVisuales.Buttons

Partial Public Class Frm_Pago
    Inherits Form

    Private Sub Darformato()
        '' SECCION DONDE SE CARGAN LAS COLUMNAS EN EL GRID
        For col As Integer = 0 To Grd_Pagos.Columns.Count - 1
            ' Every column is hidden first, so any extra columns in the bound data stay out of
            ' view and only the eight named below are shown. Each named column must exist, or the
            ' property access below fails.
            Grd_Pagos.Columns(col).Visible = False
        Next

        Grd_Pagos.Columns.Item("NroLinea").Visible = True
        Grd_Pagos.Columns.Item("Monto").Visible = True
        Grd_Pagos.Columns.Item("NombreBanco").Visible = True
        Grd_Pagos.Columns.Item("FormadePago").Visible = True
        Grd_Pagos.Columns.Item("NTransaccion").Visible = True
        Grd_Pagos.Columns.Item("TarjetaCredito").Visible = True
        Grd_Pagos.Columns.Item("MontoUsd").Visible = True
        Grd_Pagos.Columns.Item("ComentarioUSD").Visible = True

        Grd_Pagos.Columns.Item("FormadePago").HeaderText = "Forma Pago"
        Grd_Pagos.Columns.Item("NroLinea").HeaderText = "Linea"
        Grd_Pagos.Columns.Item("NombreBanco").HeaderText = "Banco"
        Grd_Pagos.Columns.Item("NTransaccion").HeaderText = "N. Transacción"
        Grd_Pagos.Columns.Item("Monto").HeaderText = "Monto"
        Grd_Pagos.Columns.Item("TarjetaCredito").HeaderText = "Lote"
        Grd_Pagos.Columns.Item("MontoUsd").HeaderText = "Monto OM"
        Grd_Pagos.Columns.Item("ComentarioUSD").HeaderText = "Moneda"

        ' These indexes request the visual order Linea, Monto, Monto OM, Forma Pago, N.
        ' Transacción, Lote, Moneda, Banco; the column names in the data stay unchanged.
        Grd_Pagos.Columns.Item("NroLinea").DisplayIndex = 0
        Grd_Pagos.Columns.Item("Monto").DisplayIndex = 1
        Grd_Pagos.Columns.Item("MontoUsd").DisplayIndex = 2
        Grd_Pagos.Columns.Item("ComentarioUSD").DisplayIndex = 6
        Grd_Pagos.Columns.Item("FormadePago").DisplayIndex = 3
        Grd_Pagos.Columns.Item("NombreBanco").DisplayIndex = 7
        Grd_Pagos.Columns.Item("NTransaccion").DisplayIndex = 4
        Grd_Pagos.Columns.Item("TarjetaCredito").DisplayIndex = 5

        ' "N2" shows two decimals with group separators, so 1234.5 displays as 1,234.50 in a
        ' culture using comma grouping.
        Grd_Pagos.Columns.Item("Monto").DefaultCellStyle.Format = "N2"
        Grd_Pagos.Columns.Item("MontoUsd").DefaultCellStyle.Format = "N2"

        Grd_Pagos.Columns.Item("FormadePago").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        Grd_Pagos.Columns.Item("NroLinea").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        Grd_Pagos.Columns.Item("NombreBanco").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        Grd_Pagos.Columns.Item("Monto").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        Grd_Pagos.Columns.Item("TarjetaCredito").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

        Grd_Pagos.Columns.Item("NTransaccion").Width = 130
        Grd_Pagos.Columns.Item("FormadePago").Width = 200
        Grd_Pagos.Columns.Item("NroLinea").Width = 45
        Grd_Pagos.Columns.Item("NombreBanco").Width = 175
        Grd_Pagos.Columns.Item("Monto").Width = 120
        Grd_Pagos.Columns.Item("TarjetaCredito").Width = 90
        Grd_Pagos.Columns.Item("MontoUsd").Width = 100
        Grd_Pagos.Columns.Item("ComentarioUSD").Width = 100

        Grd_Pagos.Columns.Item("NroLinea").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_Pagos.Columns.Item("FormadePago").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_Pagos.Columns.Item("NombreBanco").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_Pagos.Columns.Item("NTransaccion").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_Pagos.Columns.Item("Monto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        Grd_Pagos.Columns.Item("MontoUsd").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        Grd_Pagos.Columns.Item("ComentarioUSD").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_Pagos.Columns.Item("TarjetaCredito").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight

        ' The save button's shortcut label follows the document type checked on the main form,
        ' tested in this priority: nota de entrega F9, then chk_factcont F11, then Chk_FactManual
        ' F12, otherwise F2. If several are checked, the first in this order wins.
        If Frm_Main.Chk_NotaEntrega.Checked Then
            Btn_guardar.ShortcutText = "F9"
        Else
            If Frm_Main.chk_factcont.Checked Then
                Btn_guardar.ShortcutText = "F11"
            Else
                If Frm_Main.Chk_FactManual.Checked Then
                    Btn_guardar.ShortcutText = "F12"
                Else
                    Btn_guardar.ShortcutText = "F2"
                End If
            End If
        End If
    End Sub

    Private Sub Btn_Contado_Click(sender As Object, e As EventArgs) Handles Btn_Contado.Click

        ' With a promotion code, a payment button stays enabled only if its text matches a
        ' TipoFPago allowed by the promotion. Without one, each button is decided by HabilitaFPago
        ' on its text.
        If CodPromocionFormaPago <> "" Then

            ' Promotion entries are payment codes (CodFPago), but buttons are matched by text, so
            ' the codes are mapped to their TipoFPago names from DatosFormaPago.
            Dim formasPagoPromocoes As List(Of String) = DatosFormaPago.Tables(0).AsEnumerable().Where(Function(row) GListaFormaPagoPromocion.Contains(row.Field(Of String)("CodFPago"))) _
                                                                                                .Select(Function(row) row.Field(Of String)("TipoFPago")).ToList()

            Dim btns As IEnumerable(Of RJButton) = Panel_FormaPago.Controls.OfType(Of RJButton)()
            For Each btn As RJButton In btns

                Dim texto As String = btn.Text
                ' The quick-pay OM button is checked under the OM cash button's text, so it is
                ' enabled exactly when OM cash is allowed by the promotion.
                If texto = Btn_PagoRapidoOM.Text Then
                    texto = Btn_EfectivoOM.Text
                End If

                If formasPagoPromocoes.Contains(texto) Then
                    btn.Enabled = True
                Else
                    btn.Enabled = False
                End If
            Next
        Else

            Dim btns As IEnumerable(Of RJButton) = Panel_FormaPago.Controls.OfType(Of RJButton)()
            For Each btnFormaPago As RJButton In btns
                If HabilitaFPago(btnFormaPago.Text) Then
                    btnFormaPago.Enabled = True
                Else
                    btnFormaPago.Enabled = False
                End If
            Next
        End If

        '''' SECCION QUE INHABILITA FORMAS DE PAGO 
        If ms.MerchantConectado = False Then
            Btn_Merchant.Enabled = False
            Btn_MegaSoft.Enabled = False
        End If

        ' Save starts disabled and is turned back on at the end only when nothing remains to pay.
        Btn_guardar.Enabled = False
        Btn_Eliminar.Enabled = True
        Btn_Agregar.Enabled = True
        Btn_Cancelar.Enabled = True
        Btn_Contado.Enabled = True
        Btn_Credito.Enabled = True
        Lbl_CondicionPagoProfit.Visible = False
        Txt_CondicionPagoProfit.Visible = False
        ' Returning to contado clears the Profit credit days and condition, so a condition chosen
        ' during an abandoned credit attempt is not kept.
        DiasCreditoProfit = 0
        CodCondicionDeCreditoProfit = ""

        ''VALIDAMOS SI SE ACTIVO LA OPCION PARA QUE EL CLIENTE NO PUEDA USAR CREDITO
        If ConfigCaja.FacturaCredito = "NO" Then
            Btn_Credito.Enabled = False
        End If

        Txt_Monto.Enabled = True
        Grd_Pagos.Enabled = True
        Btn_Contado.Checked = True
        Btn_Credito.Checked = False

        If ValorCambio > 0 Then
            Btn_vuelto.Enabled = True
        End If

        ' Existing payment lines keep the current amounts. With an empty grid, the main form's
        ' total is recomputed and used as amount to pay, remaining amount and default entry
        ' amount.
        If Grd_Pagos.RowCount > 0 Then

        Else
            Frm_Main.SumaFactura()
            Txt_aPagar.Text = FormatNumber(CDec(RemCurSymbol(Frm_Main.txt_total.Text)), 2)
            Txt_Restan.Text = FormatNumber(CDec(RemCurSymbol(Frm_Main.txt_total.Text)), 2)
            Txt_Monto.Text = FormatNumber(CDec(RemCurSymbol(Frm_Main.txt_total.Text)), 2)
        End If

        ' Restan is compared as a decimal, so a zero total (e.g. "0.00") enables save immediately.
        If CDec(Txt_Restan.Text) = 0 Then
            Btn_guardar.Enabled = True
        End If
    End Sub
    Private Sub Btn_Credito_Click(sender As Object, e As EventArgs) Handles Btn_Credito.Click
        ' Credit mode is available only to customers flagged for credit sales; others just get a
        ' message and the mode does not change.
        If ClienteVentaCredito Then
            Dim MontoIGTFCobrado As Decimal = 0

            '''' VERIFICANDO QUE NO SE GENERE UNA INCONSISTENCIA CON EL IGTF GENERADO, PORQUE SE SOLICITO SI SE HABILITAN FORMAS DE PAGO CASHEA PARA PAGAR IGTF
            If ConfigEmpresa.IGTF Then
                If ConfigCaja.IGTFCaja Then

                    ' Sums Monto over LINE rows whose TipoCobro is "IGTF" in any letter case. For
                    ' example, with Txt_IGTF 5.00 and 3.00 collected, the switch is refused and
                    ' the form returns to contado.
                    MontoIGTFCobrado = Cobros.Tables("LINE").AsEnumerable().Where(Function(c) UCase(c.Field(Of String)("TipoCobro")) = "IGTF").Sum(Function(c) c.Field(Of Decimal)("Monto"))

                    If CDec(Txt_IGTF.Text) > 0 And MontoIGTFCobrado < CDec(Txt_IGTF.Text) Then
                        FrmMensaje_SoloAceptar.Show("La Factura genero IGTF que no ha sido cobrado, debe completar el pago o procesar el pago por opciones de caja", "Información del Sistema")
                        Btn_Contado.PerformClick()
                        Exit Sub
                    End If

                End If
            End If

            TipoForm = "Credito"

            ' Obtener todos los controles dentro del Panel
            Dim btns As IEnumerable(Of RJButton) = Panel_FormaPago.Controls.OfType(Of RJButton)()
            ' Recorrer el conjunto de controles
            For Each pagos As RJButton In btns
                ' Establecer la propiedad Enabled en false para cada control
                pagos.Enabled = False
            Next

            ' In credit mode save is available at once, while add, delete, amount entry and the
            ' grid are locked, so payment lines cannot be changed.
            Btn_guardar.Enabled = True
            Btn_Eliminar.Enabled = False
            Btn_Agregar.Enabled = False
            Btn_Cancelar.Enabled = True
            Btn_Contado.Enabled = True
            Btn_Credito.Enabled = True

            ''VALIDAMOS SI SE ACTIVO LA OPCION PARA QUE EL CLIENTE NO PUEDA USAR CREDITO
            If ConfigCaja.FacturaCredito = "NO" Then
                Btn_Credito.Enabled = False
            End If

            Grd_Pagos.Enabled = False
            Txt_Monto.Enabled = False

            Txt_NroTransaccion.Enabled = False
            Txt_Lote.Enabled = False
            Btn_Contado.Checked = False
            Btn_Credito.Checked = True
            If ValorCambio > 0 Then
                Btn_vuelto.Enabled = True
            End If

            Txt_Lote.Text = ""
            Txt_NroTransaccion.Text = ""
            ' The entry fields show the full amounts owed in bolivars and USD, taken from
            ' MontoApagarBS and MontoApagarUSD.
            Txt_Monto.Text = MontoApagarBS

            Txt_Usd.Text = MontoApagarUSD


            ' Only for the Profit ERP must a credit condition be chosen through
            ' Frm_CondicionDeCredito. A result of 0 clears the condition and reverts to contado.
            Select Case ConfigPOS.TipoERP
                Case "PROFIT"
                    Lbl_CondicionPagoProfit.Visible = True
                    Txt_CondicionPagoProfit.Visible = True

                    Select Case Frm_CondicionDeCredito.Show("1")
                        Case 1

                        Case 0
                            CodCondicionDeCreditoProfit = ""
                            Btn_Contado.PerformClick()
                            Exit Sub
                    End Select
                    ' Any dialog result other than 0 reaches this check, which still requires a
                    ' non-empty CodCondicionDeCreditoProfit before staying in credit mode.
                    If Btn_Credito.Checked = True Then
                        If CodCondicionDeCreditoProfit = "" Then
                            FrmMensaje_SoloAceptar.Show("Debe seleccionar una Condición de Credito", "Información del Sistema")
                            Btn_Contado.PerformClick()
                            Exit Sub
                        End If
                    End If
                Case Else
                    Lbl_CondicionPagoProfit.Visible = False
                    Txt_CondicionPagoProfit.Visible = False
            End Select


        Else
            FrmMensaje_SoloAceptar.Show("La modalidad de facturas a crédito no se encuentra activa para este cliente", "Información del Sistema")
        End If

    End Sub

    Private Sub MenuTacladoEnPantalla_Click(sender As Object, e As EventArgs) Handles MenuTacladoEnPantalla.Click
        TecladoTactilManager.AbrirTecladoGlobal("DEFAULT", True, False)
    End Sub

    Private Sub CobroEcommerce()
        Dim dt As DataTable = Frm_Main.DatosFactura.Tables("HDR")

        Dim DatosPagosEcommerce As DataSet

        ' The lookup uses the Almacen of the invoice header's first row, so the header table must
        ' hold at least one row.
        DatosPagosEcommerce = Ws.GetPagosEsperaEcommerce(dt.Rows(0)("Almacen"))

        ' Only the first returned row is read, and its "linea" column is expected to hold a JSON
        ' array of payment objects, parsed below.
        Dim pagos As String = DatosPagosEcommerce.Tables(0).Rows(0)("linea").ToString
        Dim Monto As Decimal
        Dim MontoNeto As Decimal
        Dim UsdEcommerce As Decimal
        ' Every editing control and payment button is disabled, so the payments come only from the
        ' online order and cannot be altered here.
        Btn_Eliminar.Enabled = False
        Btn_Cancelar.Enabled = False
        Btn_vuelto.Enabled = False
        Btn_Agregar.Enabled = False
        Btn_Credito.Enabled = False
        Btn_Contado.Enabled = False

        ''SECCION DONDE SE DESABILITAN LAS FORMAS DE PAGO
        Dim btns As IEnumerable(Of RJButton) = Panel_FormaPago.Controls.OfType(Of RJButton)()
        Try
            ' Recorrer el conjunto de controles
            For Each control In btns
                ' Establecer la propiedad Enabled en false para cada control
                control.Enabled = False
            Next
        Catch ex As Exception

        End Try

        Txt_Monto.Enabled = False

        ' These overwrite the shared ConfigPOS exchange rates, so every later conversion uses the
        ' online-store rates. The order brings no peso rate, so TasaPesos stays the register's.
        ConfigPOS.TasaCambio.TasaUsd = DatosPagosEcommerce.Tables(0).Rows(0)("TasaUSD")
        ConfigPOS.TasaCambio.TasaEuro = DatosPagosEcommerce.Tables(0).Rows(0)("TasaEUR")

        ' Computed after the rate overwrite, so it uses the order's USD rate. Example: Txt_Monto
        ' 3,650.00 at TasaUSD 36.5 gives 100.
        UsdEcommerce = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd

        Dim PagosEnEspera As List(Of JObject) = JsonConvert.DeserializeObject(Of List(Of JObject))(pagos)

        For Each objetoPago As JObject In PagosEnEspera

            Dim megaSoft As String = objetoPago("megasoft").ToString()

            ' Each entry's "megasoft" property is itself a JSON string. "{}" means no
            ' card-processor data; otherwise the acquirer code is read and the affiliation code is
            ' used to look up a merchant account.
            Dim objMegasoft As JObject = JObject.Parse(megaSoft)
            Dim CodAdquiriente As String = ""
            Dim CuentaMerchant As String = ""
            Dim DatosCtaMerchant As DataSet
            If megaSoft <> "{}" Then
                CodAdquiriente = objMegasoft("CodigoAdquiriente").ToString()
                DatosCtaMerchant = Ws.GetBuscarCtaMerchant(objMegasoft("CodigoAfiliacion"))
            End If
            Dim CodigoBancoFPago As String = ""
            ' MontoNeto is the entry's amount divided by the order's USD rate and passed through
            ' Picardecimales with 2. For example, 730 at 36.5 gives 20, which is stored as
            ' MontoUSD.
            MontoNeto = Picardecimales(objetoPago("Monto") / DatosPagosEcommerce.Tables(0).Rows(0)("TasaUSD"), 2)
            Monto = Picardecimales(CDec(objetoPago("Monto")), 2)

            Dim dr As DataRow = Cobros.Tables("LINE").NewRow
            dr("NroCobro") = NroCobro
            ' Line numbers continue after the rows already in the table. With two existing
            ' payments, the first online entry gets 3.
            dr("NroLinea") = Cobros.Tables("LINE").Rows.Count + 1
            dr("Fecha") = Today.Date
            dr("NFactura") = Frm_Main.Lbl_NroFactura.Text
            dr("Monto") = Monto

            dr("FormadePago") = objetoPago("FormadePago")
            dr("CuentaSAP") = objetoPago("CuentaSAP")
            ' CodFPago and IdFPagoSAP come from the DatosFormaPago row at Posicion, not from the
            ' JSON entry, so every online entry in this call gets the same values.
            dr("CodFPago") = DatosFormaPago.Tables(0).Rows(Posicion)("CodFPago")
            dr("NCorteZ") = ConfigCaja.TicketFiscal
            dr("CodCaja") = ConfigCaja.CodCaja
            dr("NomCaja") = ConfigCaja.NomCaja
            dr("Usuario") = CodigoVendedorPOS
            dr("EnviadoASAP") = False
            dr("TipoCobro") = objetoPago("TipoCobro")
            dr("NTransaccion") = objetoPago("NTransaccion")
            dr("CodigoBanco") = objetoPago("CodigoBanco")
            ' The bank name depends on the form's current payment-type label, not on the entry,
            ' and is blank for cash or meal-ticket types.
            dr("NombreBanco") = IIf(Lbl_FormaPago.Text = "Efectivo" Or Lbl_FormaPago.Text = "Ticket alimentación", "", Lbl_Banco.Text)
            dr("CodApertura") = CodApertura
            dr("CodigoVendedorPOS") = CodigoVendedorPOS
            dr("Orden") = Orden
            dr("TarjetaCredito") = objetoPago("TarjetaCredito")
            dr("IdFPagoSAP") = DatosFormaPago.Tables(0).Rows(Posicion)("IdFPagoSAP")
            dr("PorcISLR") = 0
            dr("MontoISLR") = 0
            dr("PorcITF") = 0
            dr("MontoItf") = 0
            ' Tasa and TasaUSD record the order's rate, while TasaCOP keeps the register's peso
            ' rate.
            dr("Tasa") = DatosPagosEcommerce.Tables(0).Rows(0)("TasaUSD")
            dr("MontoUSD") = MontoNeto
            dr("BancotransferenciaUSD") = objetoPago("BancotransferenciaUSD")
            dr("NTransaccionUSD") = objetoPago("NTransaccionUSD")
            dr("ComentarioUSD") = ""
            dr("MontoCambio") = 0
            dr("TasaUSD") = DatosPagosEcommerce.Tables(0).Rows(0)("TasaUSD")
            dr("TasaEUR") = DatosPagosEcommerce.Tables(0).Rows(0)("TasaEUR")
            dr("TasaCOP") = ConfigPOS.TasaCambio.TasaPesos
            dr("IDpagoOM") = 0
            dr("TipoCobroIGTF") = ""
            dr("FormadePagoIGTF") = ""
            dr("CuentaSAPIGTF") = ""
            dr("CodFPagoIGTF") = ""
            dr("CodigoTarjeta") = ""
            dr("CodigoBancoFPago") = ""
            dr("CodigoCajaERP") = ""
            dr("FormaPagoERP") = ""
            ' Every online entry is tagged with the Cashea payment condition code and the transfer
            ' RIF and phone held by the form.
            dr("CodCondicionDePago") = CodCondicionDePagoCashea
            dr("RifTrasnferencia") = RifTrasnferencia
            dr("TelefonoTrasnferencia") = TelefonoTrasnferencia

            Cobros.Tables("LINE").Rows.Add(dr)

        Next

        ' Pagado grows by UsdEcommerce times the same rate, which is Txt_Monto again in bolivars,
        ' not the sum of the added rows. With 100 USD at 36.5, that adds 3,650.00.
        Txt_Pagado.Text = FormatNumber(((UsdEcommerce * ConfigPOS.TasaCambio.TasaUsd) + CDec(Txt_Pagado.Text)), 2)

        ' Restan is amount to pay minus paid. Save is enabled only when it is exactly zero, so
        ' both an overpayment and an underpayment leave save disabled.
        Txt_Restan.Text = FormatNumber(CDec(Txt_aPagar.Text) - CDec(Txt_Pagado.Text), 2)

        If CDec(Txt_Restan.Text) = 0 Then
            Btn_guardar.Enabled = True
        Else
            Btn_guardar.Enabled = False
        End If

    End Sub

End Class
