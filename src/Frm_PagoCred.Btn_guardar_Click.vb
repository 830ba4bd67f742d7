' Saves a credit-invoice payment when its button is clicked. It first checks that the payment is
' complete, with no remaining balance and at least one payment line, or with any change already
' registered. It then fills the collection header and lines in Cobros and builds the receipt in
' ReciboCobros, spreading the amount due in USD over the selected documents of DocumentosACobrar
' in row order, along with IGTF, exchange differences and loyalty points. When the customer-credit
' module is on, it also records use of and additions to the customer's USD balance in
' DatosAnticipo. All datasets go to the web service in a single CreateUpdateCobroTrans call. A
' result of "0" marks credit notes applied, prints the receipts and closes the form with OK; any
' other result is shown as an error and the button is re-enabled.
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient


Partial Public Class Frm_PagoCred
    Inherits Form


    ''' <summary>
    ''' Every failure before the service call, whether a thrown exception or a failed validation,
    ''' leaves the form open so the cashier can retry; Cobros keeps its rows between attempts, while
    ''' ReciboCobros and DatosAnticipo are cleared and rebuilt on each click.
    ''' </summary>
    Private Sub Btn_guardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_guardar.Click
        ' Key previewing is switched off for the whole save, so form-level key handling cannot act
        ' while dialogs and the service call run; each validation exit below turns it back on
        ' before leaving.
        KeyPreview = False
        Try
            ' Txt_Restan shows either the amount still owed or the change due, depending on
            ' whether Label10 reads "Restan" or "Cambio". A zero balance is accepted only if the
            ' payment grid holds at least one row, so an empty grid with nothing owed is rejected.
            If CDec(Txt_Restan.Text) = 0 Then
                If Grd_Pagos.RowCount = 0 Then
                    FrmMensaje_SoloAceptar.Show("Debe agregar una forma de pago", "Información del Sistema")
                    KeyPreview = True
                    Exit Sub
                End If
            Else
                ' A positive figure counts as unpaid only when the label is not "Cambio". For
                ' example, 150 with "Restan" stops the save, while 150 with "Cambio" is change
                ' owed to the customer and passes to the next check.
                If Txt_Restan.Text > 0 And Label10.Text <> "Cambio" Then
                    FrmMensaje_SoloAceptar.Show("Debe completar el pago", "Información del Sistema")
                    Btn_guardar.Enabled = True
                    KeyPreview = True
                    Exit Sub
                End If

            End If

            ' Change is pending while the change button is still enabled; the change step disables
            ' it. The save is refused until that step has run, because the change rows in
            ' Globales.Vueltos are read further down.
            If Btn_vuelto.Enabled = True And CDec(Txt_Restan.Text) > 0 And Label10.Text = "Cambio" Then

                FrmMensaje_SoloAceptar.Show("Debe registrar el vuelto", "Información de sistema")
                KeyPreview = True
                Exit Sub

            End If

            ' Without the customer-credit module, the VerificarReintegro check must pass; a False
            ' result ends the save with nothing built or sent.
            If Globales.ConfigPOS.Modulos.ManejaSaldoAfavor = False Then

                'Verificamos si se dió cambio a USD.
                If Not VerificarReintegro() Then
                    KeyPreview = True
                    Exit Sub
                End If

            End If


            ' The progress splash opens and the button is disabled here, so a second click cannot
            ' start a parallel save. Every exit below this point closes the splash and re-enables
            ' the button.
            Globales.Show_Progress(Globales.msg_processing, 30)
            Btn_guardar.Enabled = False

            'Creamos el HDR Y LINE del cobro
            For ll As Integer = 0 To Cobros.Tables("LINE").Rows.Count - 1
                ' Each payment line is stamped with the collection number and the credit invoice
                ' number. This runs before the header is built and on every attempt, so the lines
                ' always match the current numbers.
                Cobros.Tables("LINE").Rows(ll)("NroCobro") = NroCobro
                Cobros.Tables("LINE").Rows(ll)("NFactura") = Globales.NFacturaCredito
            Next

            ' The collection seller's name and code are recorded only when the POS is configured
            ' to track a seller per collection; otherwise both are empty strings.
            Dim NomVendPOS As String = If(Globales.ConfigPOS.ManejaVendedorCobro, NombreVendedorPOS, "")
            Dim CodVendPOS As String = If(Globales.ConfigPOS.ManejaVendedorCobro, CodigoVendedorPOS, "")


            ' Only one header row is ever kept. If one already exists, only its collection number,
            ' invoice number and fiscal invoice number are refreshed, so repeated clicks never add
            ' a second header.
            If Cobros.Tables("HDR").Rows.Count = 0 Then
                Dim DrHDR As DataRow = Cobros.Tables("HDR").NewRow
                DrHDR("NroCobro") = NroCobro
                ' The posting date is the chosen earlier accounting date when the collection form
                ' allows back-dated posting; otherwise it is today. The receipt header and lines
                ' use the same rule.
                DrHDR("Fecha") = If(Frm_CobroFactura.ContabilizacionFechasAnteriores, G_FechaContabilizacion, Date.Today)
                DrHDR("Rif") = Frm_CobroFactura.Txt_CodCliente.Text
                DrHDR("CodCliente") = Frm_CobroFactura.lbl_idcliente.Text
                DrHDR("Cliente") = Frm_CobroFactura.Lbl_nombrecliente.Text
                ' The collected amount is the paid total in local currency, read from the text
                ' box; CDec throws on text that is not numeric, which ends in the outer catch.
                DrHDR("MontoCobro") = CDec(Txt_Pagado.Text)
                DrHDR("NFactura") = Globales.NFacturaCredito
                DrHDR("NCorteZ") = Globales.ConfigCaja.TicketFiscal
                DrHDR("CodCaja") = Globales.ConfigCaja.CodCaja
                DrHDR("NomCaja") = Globales.ConfigCaja.NomCaja
                DrHDR("EnviadoASAP") = False
                DrHDR("CodApertura") = Globales.CodApertura
                DrHDR("CodigoVendedorPOS") = Globales.CodigoVendedorPOS
                DrHDR("Orden") = Globales.Orden
                DrHDR("NumCobroConsPOS") = 0
                DrHDR("Contado") = True
                DrHDR("Error") = ""
                DrHDR("FechaCreacion") = Today.Date
                DrHDR("FechaModificacion") = Today.Date
                DrHDR("Usuario") = Globales.CodigoVendedorPOS
                DrHDR("TasaUSD") = Globales.ConfigPOS.TasaCambio.TasaUsd
                DrHDR("TasaEUR") = Globales.ConfigPOS.TasaCambio.TasaEuro
                DrHDR("TasaCOP") = Globales.ConfigPOS.TasaCambio.TasaPesos
                DrHDR("NumFactFiscal") = Globales.NFacturaCreditoFiscal
                DrHDR("NomVendedorCobroPOS") = NomVendPOS
                DrHDR("CodVendedorCobroPOS") = CodVendPOS
                DrHDR("NroTurno") = Globales.NroTurno
                Cobros.Tables("HDR").Rows.Add(DrHDR)
            Else
                Cobros.Tables("HDR").Rows(0)("NroCobro") = NroCobro
                Cobros.Tables("HDR").Rows(0)("NFactura") = Globales.NFacturaCredito
                Cobros.Tables("HDR").Rows(0)("NumFactFiscal") = Globales.NFacturaCreditoFiscal
            End If

            ' A new receipt number is requested from the service for this cash register on every
            ' attempt. The receipt dataset is cleared so that lines from an earlier failed attempt
            ' are not sent again.
            NroReciboCobro = Globales.Ws.GetNextCorrelativoReciboCobro(Globales.ConfigCaja.CodCaja)
            ReciboCobros.Clear()
            Dim TodoPagado As Boolean
            If CDec(Txt_Restan.Text) > 0 And Label10.Text <> "Cambio" Then
                TodoPagado = False
            Else
                TodoPagado = True
            End If

            ' These variables drive the allocation loop. NuevoMonto is the USD still to be spread,
            ' SaldoAplicar is what a document still owes after its share, AplicadoPorAbonar is the
            ' USD applied to it, and AplicadoTotalDeuda marks whether the document was settled.
            Dim AplicadoTotalDeuda As Boolean = False
            Dim SaldoAplicar As Decimal = 0
            Dim DiferenciaPorAplicar As Decimal = 0
            Dim AplicadoPorAbonar As Decimal = 0
            Dim MontoSinAplicarUSD As Decimal = 0

            ' NuevoMonto starts as the amount due converted to USD. For example, 4000 due at a
            ' rate of 40 gives 100 USD.
            Dim NuevoMonto As Decimal = 0
            ' SaldoAfavor becomes the USD total of foreign-currency payments: "Efectivo OM" lines,
            ' plus, when IGTF is charged on OM transfers, "Transferencia OM" lines and
            ' "Transferencia Merchant" lines that carry a USD comment. This pool is the IGTF base
            ' that gets spread over the documents.
            Dim SaldoAfavor As Decimal = 0


            ''PREPAGO

            NuevoMonto = Txt_aPagar.Text / Globales.ConfigPOS.TasaCambio.TasaUsd


            'post: SOLO SE RESTA SI SE ESTÁ PAGANDO EN USD
            SaldoAfavor = (From Fila In Cobros.Tables("LINE")
                           Where Fila.Field(Of String)("TipoCobro") = "Efectivo OM" _
                            OrElse
                           (Globales.ConfigPOS.IGTF.CobrarIGTFEnTransfOM = True AndAlso (Fila.Field(Of String)("TipoCobro") = "Transferencia OM" OrElse (Fila.Field(Of String)("TipoCobro") = "Transferencia Merchant" AndAlso Not String.IsNullOrEmpty(Fila.Field(Of String)("ComentarioUSD"))))
                           )
                           Select Fila.Field(Of Decimal)("MontoUSD")).Sum

            ' Selected documents are handled in row order, so earlier rows are paid first. Once
            ' NuevoMonto reaches zero, later selected documents get nothing applied and no receipt
            ' line.
            For l As Integer = 0 To DocumentosACobrar.Rows.Count - 1
                'Cargamos los objetos de las facturas que desea cancelar
                If CBool(DocumentosACobrar.Rows(l)("Sel")) Then
                    ' The difference is what remains after covering this document's unapplied USD
                    ' balance. A negative value means the remaining money falls short of the
                    ' balance.
                    DiferenciaPorAplicar = (NuevoMonto) - CDec(DocumentosACobrar.Rows(l)("MontoSinAplicarUSD"))
                    If DiferenciaPorAplicar < 0 Then
                        ' The difference equals minus the balance only when nothing is left to
                        ' apply. In that case the whole balance stays open and AplicadoPorAbonar
                        ' is zero.
                        If (DiferenciaPorAplicar * -1) = CDec(DocumentosACobrar.Rows(l)("MontoSinAplicarUSD")) Then
                            AplicadoPorAbonar = 0
                            SaldoAplicar = DiferenciaPorAplicar * -1
                        Else
                            ' In a partial payment, everything remaining is applied. For example,
                            ' 30 USD left against a 50 USD balance gives a difference of -20,
                            ' applies 30 and leaves 20 owing.
                            AplicadoPorAbonar = CDec(DocumentosACobrar.Rows(l)("MontoSinAplicarUSD")) - (DiferenciaPorAplicar * -1)
                            SaldoAplicar = CDec(DocumentosACobrar.Rows(l)("MontoSinAplicarUSD")) - AplicadoPorAbonar
                        End If

                        ' A residue under one cent is treated as settled, so rounding leftovers do
                        ' not keep a document open.
                        If SaldoAplicar < 0.01 Then
                            SaldoAplicar = 0
                            AplicadoTotalDeuda = True
                        Else
                            AplicadoTotalDeuda = False
                        End If
                        MontoSinAplicarUSD = SaldoAplicar * Globales.ConfigPOS.TasaCambio.TasaUsd
                        ' The remaining money is spent on this document, so every later selected
                        ' document gets zero.
                        NuevoMonto = 0
                    Else
                        AplicadoPorAbonar = (NuevoMonto) - (DiferenciaPorAplicar)
                        SaldoAplicar = CDec(DocumentosACobrar.Rows(l)("MontoSinAplicarUSD")) - AplicadoPorAbonar
                        If SaldoAplicar < 0.01 Then
                            SaldoAplicar = 0
                        End If
                        MontoSinAplicarUSD = SaldoAplicar * Globales.ConfigPOS.TasaCambio.TasaUsd
                        AplicadoTotalDeuda = True
                        NuevoMonto = DiferenciaPorAplicar
                    End If
                    ' Only documents that actually receive money get a receipt line; documents
                    ' left with zero applied are skipped.
                    If AplicadoPorAbonar > 0 Then

                        ' The IGTF base for this document is taken from the foreign-currency pool,
                        ' capped by what was applied. For example, with a pool of 40, a first
                        ' document receiving 30 takes a base of 30 and leaves 10; a second
                        ' receiving 20 takes the last 10.
                        Dim MontoBaseIGTFUsd As Decimal = 0D
                        If SaldoAfavor > 0 Then
                            If SaldoAfavor >= AplicadoPorAbonar Then
                                MontoBaseIGTFUsd = AplicadoPorAbonar
                                SaldoAfavor = SaldoAfavor - AplicadoPorAbonar
                            Else
                                MontoBaseIGTFUsd = SaldoAfavor
                                SaldoAfavor = 0
                            End If
                        End If

                        Dim DrLine As DataRow = ReciboCobros.Tables("LINE").NewRow
                        DrLine("NroRecibo") = NroReciboCobro
                        DrLine("NFactura") = DocumentosACobrar.Rows(l).Item("NumDoc")
                        DrLine("NroCobro") = NroCobro
                        DrLine("RefFactCredito") = DocumentosACobrar.Rows(l).Item("NumRefCredito")
                        ' The debt is the document's unapplied USD balance converted at today's
                        ' rate, not at the rate the document was issued at.
                        DrLine("TotalDeuda") = CDec(DocumentosACobrar.Rows(l)("MontoSinAplicarUSD")) * Globales.ConfigPOS.TasaCambio.TasaUsd
                        ' If the document stays partly open, the abonado is the applied USD at
                        ' today's rate. If it is settled, the abonado is its full balance at
                        ' today's rate.
                        DrLine("TotalAbonado") = If(SaldoAplicar > 0, If(AplicadoPorAbonar > 0, AplicadoPorAbonar * Globales.ConfigPOS.TasaCambio.TasaUsd, FormatNumber(0, 2)), CDec(DocumentosACobrar.Rows(l)("MontoSinAplicarUSD")) * Globales.ConfigPOS.TasaCambio.TasaUsd)
                        DrLine("MontoSinAplicar") = SaldoAplicar * Globales.ConfigPOS.TasaCambio.TasaUsd
                        DrLine("TotalDeudaUSD") = CDec(DocumentosACobrar.Rows(l)("MontoSinAplicarUSD"))
                        DrLine("TotalAbonadoUSD") = If(AplicadoPorAbonar > 0, AplicadoPorAbonar, FormatNumber(0, 2))
                        DrLine("MontoSinAplicarUSD") = SaldoAplicar
                        DrLine("Fecha") = If(Frm_CobroFactura.ContabilizacionFechasAnteriores, G_FechaContabilizacion, Date.Today)
                        DrLine("CodCaja") = Globales.ConfigCaja.CodCaja
                        DrLine("NomCaja") = Globales.ConfigCaja.NomCaja
                        DrLine("CodApertura") = Globales.CodApertura
                        DrLine("FechaFactura") = DocumentosACobrar.Rows(l).Item("FechaDoc")
                        DrLine("CodCajaFactura") = DocumentosACobrar.Rows(l).Item("CodCaja")
                        DrLine("CodAperturaFactura") = DocumentosACobrar.Rows(l).Item("CodApertura")
                        DrLine("CodigoVendedorPOS") = CodigoVendedorPOS
                        DrLine("Anulado") = False
                        DrLine("TasaUsd") = Globales.ConfigPOS.TasaCambio.TasaUsd
                        DrLine("TasaEUR") = Globales.ConfigPOS.TasaCambio.TasaEuro
                        DrLine("TasaCOP") = Globales.ConfigPOS.TasaCambio.TasaPesos
                        DrLine("FechaCreacion") = Today.Date
                        DrLine("FechaModificacion") = Today.Date
                        DrLine("NumFactFiscal") = DocumentosACobrar.Rows(l).Item("NumTicketFiscal")
                        DrLine("TipoDoc") = DocumentosACobrar.Rows(l).Item("TipoDoc")

                        ' The exchange difference compares the abonado at today's rate with the
                        ' same USD at the document's own rate. For example, 10 USD at 40 today
                        ' against 36 at issue gives 400 - 360 = 40.
                        DrLine("MontoDifCambiaria") = DrLine("TotalAbonado") - (DrLine("TotalAbonadoUSD") * DocumentosACobrar.Rows(l)("TasaUSD"))
                        DrLine("TasaUSDDocBase") = DocumentosACobrar.Rows(l)("TasaUSD")
                        DrLine("TasaEURDocBase") = DocumentosACobrar.Rows(l)("TasaEUR")
                        DrLine("TasaCOPDocBase") = DocumentosACobrar.Rows(l)("TasaCOP")

                        DrLine("BaseIGTF") = MontoBaseIGTFUsd * Globales.ConfigPOS.TasaCambio.TasaUsd
                        ' IGTF is the base times the configured percentage, in both currencies.
                        ' For example, a 10 USD base at 3% gives 0.30 USD, or 12 at a rate of 40.
                        DrLine("MontoIGTF") = MontoBaseIGTFUsd * (Globales.ConfigPOS.IGTF.PorcIGTF / 100) * Globales.ConfigPOS.TasaCambio.TasaUsd
                        DrLine("BaseIGTF_Usd") = MontoBaseIGTFUsd
                        DrLine("MontoIGTF_Usd") = MontoBaseIGTFUsd * (Globales.ConfigPOS.IGTF.PorcIGTF / 100)

                        ' Points start at zero on every line. The loyalty step below receives this
                        ' whole table and may change these values.
                        DrLine("PuntosFidelizacionGanados") = 0
                        DrLine("PuntosFidelizacionGastados") = 0
                        ReciboCobros.Tables("LINE").Rows.Add(DrLine)
                    End If
                End If
            Next

            Dim PuntosFidelizacionGanados As Decimal = 0.0
            Dim PuntosFidelizacionMontoDRporPuntos As Decimal = 0.0
            Dim MontoPagarPuntosFidelizacion As Decimal = 0.0

            ' Loyalty applies only when the client data has a row flagged Fidelizacion. If
            ' CalcularPuntosFidelizacion returns False, the save stops after the receipt is built
            ' but before anything is sent.
            If Frm_CobroFactura.DatosCliente.Tables.Count > 0 AndAlso Frm_CobroFactura.DatosCliente.Tables(0).Rows.Count > 0 Then
                If Frm_CobroFactura.DatosCliente.Tables(0).Rows(0).Item("Fidelizacion") = True Then
                    If CalcularPuntosFidelizacion(PuntosFidelizacionGanados, PuntosFidelizacionMontoDRporPuntos) = False Then
                        Try
                            Globales.CerrarSplashRobusto()
                        Catch
                        End Try
                        Btn_guardar.Enabled = True
                        KeyPreview = True
                        Exit Sub
                    End If
                End If

            End If


            ' When points were used as a payment method, their USD amount is the sum of payment
            ' lines whose TipoCobro matches the points button caption, ignoring case.
            If PuntosFidelidadFormaPago > 0 Then

                'post: OBTIENE EL MONTO TOTAL DE LA FP PUNTOS

                MontoPagarPuntosFidelizacion = (From c In Cobros.Tables("LINE")
                                                Where ((UCase(c.Field(Of String)("TipoCobro"))) = (UCase(Btn_PuntosFidelidad.Text)))
                                                Select
                                         c.Field(Of Decimal)("MontoUSD")
                                         ).Sum

            End If

            ' Points are spread across the receipt lines only when points were spent or earned;
            ' otherwise the lines keep the zeros set above.
            If PuntosFidelidadFormaPago > 0 OrElse PuntosFidelizacionGanados > 0 Then

                CalcularPuntosPorDocumento(ReciboCobros.Tables("LINE"), PuntosFidelidadFormaPago, MontoPagarPuntosFidelizacion, PuntosFidelizacionGanados, PuntosFidelizacionMontoDRporPuntos)

            End If

            ' The receipt header totals come from the text boxes rather than the lines. The
            ' unapplied amount is filled only when the label reads "Restan"; in the change case it
            ' is zero. For example, 4000 due at 40 gives a TotalDeudaUSD of 100.
            If ReciboCobros.Tables("HDR").Rows.Count = 0 Then
                Dim DrHDR As DataRow = ReciboCobros.Tables("HDR").NewRow
                DrHDR("NroRecibo") = NroReciboCobro
                DrHDR("CodCliente") = Frm_CobroFactura.lbl_idcliente.Text
                DrHDR("NomCliente") = Frm_CobroFactura.Lbl_nombrecliente.Text
                DrHDR("TotalDeuda") = CDec(Txt_aPagar.Text)
                DrHDR("TotalAbonado") = CDec(Txt_Pagado.Text)
                DrHDR("MontoSinAplicar") = If(Label10.Text = "Restan", CDec(Txt_Restan.Text), FormatNumber(0, 2))
                DrHDR("TotalDeudaUSD") = CDec(Txt_aPagar.Text) / Globales.ConfigPOS.TasaCambio.TasaUsd
                DrHDR("TotalAbonadoUSD") = CDec(Txt_Pagado.Text) / Globales.ConfigPOS.TasaCambio.TasaUsd
                DrHDR("MontoSinAplicarUSD") = If(Label10.Text = "Restan", CDec(Txt_Restan.Text) / Globales.ConfigPOS.TasaCambio.TasaUsd, FormatNumber(0, 2))
                DrHDR("Fecha") = If(Frm_CobroFactura.ContabilizacionFechasAnteriores, G_FechaContabilizacion, Date.Today)
                DrHDR("CodCaja") = Globales.ConfigCaja.CodCaja
                DrHDR("NomCaja") = Globales.ConfigCaja.NomCaja
                DrHDR("EnviadoASAP") = False
                DrHDR("CodApertura") = Globales.CodApertura
                DrHDR("NomVendedorPOS") = Globales.NombreVendedorPOS
                DrHDR("CodigoVendedorPOS") = Globales.CodigoVendedorPOS
                DrHDR("Anulado") = False
                DrHDR("TasaUsd") = Globales.ConfigPOS.TasaCambio.TasaUsd
                DrHDR("TasaEUR") = Globales.ConfigPOS.TasaCambio.TasaEuro
                DrHDR("TasaCOP") = Globales.ConfigPOS.TasaCambio.TasaPesos
                DrHDR("FechaCreacion") = Today.Date
                DrHDR("FechaModificacion") = Today.Date
                ReciboCobros.Tables("HDR").Rows.Add(DrHDR)
            End If

            ' When debit notes are managed, the exchange differences of all lines are summed. A
            ' total that rounds to at least half a cent only warns the cashier to issue a debit
            ' note; a negative total gives no warning, and the save goes on either way.
            If Globales.ConfigPOS.Modulos.ManejaNDebito Then

                Dim TotalDifCambiario As Decimal

                TotalDifCambiario = (From s In ReciboCobros.Tables("LINE") Select s.Field(Of Decimal)("MontoDifCambiaria")).Sum

                If Math.Round(TotalDifCambiario, 3) >= 0.005 Then
                    FrmMensaje_SoloAceptar.Show($"Se ha generado un diferencial cambiario de: Bs.{ FormatNumber(TotalDifCambiario, 2)}, debe generar una nota de debito", "Información del Sistema")

                End If

            End If


            ' The advance dataset is emptied on every attempt, so it holds only what this save
            ' produces and is sent empty when the customer-credit module is off.
            DatosAnticipo.Clear()
            If Globales.ConfigPOS.Modulos.ManejaSaldoAfavor Then

                ' Any failure in this block stops the save before anything is sent to the
                ' service.
                Try
                    'Generar recibo de anticipo de clientes por cambio vuelto en USD
                    Dim DsSaldoFavor As New DataSet
                    ' The customer's current USD balance is read from the service before any
                    ' entries are built; both entries below start from its first row.
                    DsSaldoFavor = Globales.Ws.GetSaldoAFavorCliente(Frm_CobroFactura.lbl_idcliente.Text)
                    Dim SaldoAnteriorUSD As Decimal = 0
                    Dim SaldoNuevoUSD As Decimal = 0
                    Dim IngresoSaldoFavorCliente As Decimal = 0
                    Dim IgtfTransaccion As Decimal = 0

                    Dim CantidadRegVuelto As Integer = 0

                    If Cobros.Tables("LINE").Rows.Count > 0 Then

                        ' "Anticipo Cliente" payment lines are counted and summed in local
                        ' currency and in USD. The USD sum is the amount taken from the customer's
                        ' balance.
                        CantidadRegVuelto = (From a In Cobros.Tables("LINE")
                                             Where a.Field(Of String)("TipoCobro") = "Anticipo Cliente").Count
                        'Generar recibo de anticipo por cambio en USD
                        IngresoSaldoFavorCliente = (From a In Cobros.Tables("LINE")
                                                    Where a.Field(Of String)("TipoCobro") = "Anticipo Cliente").Sum(Function(a As DataRow) a.Field(Of Decimal)("Monto"))

                        IgtfTransaccion = (From a In Cobros.Tables("LINE")
                                           Where a.Field(Of String)("TipoCobro") = "Anticipo Cliente").Sum(Function(a As DataRow) a.Field(Of Decimal)("MontoUsd"))

                    End If

                    'Obtener saldo disponible en anticipo 
                    'de no existir registro cambio el saldo es cero.
                    If CantidadRegVuelto > 0 Then

                        ' The service must return at least one balance row, or this throws and
                        ' the save stops. The balance is updated in place so that a credit
                        ' receipt created later starts from the reduced figure.
                        SaldoAnteriorUSD = DsSaldoFavor.Tables(0).Rows(0)("SaldoaFavorUSD")
                        ' A balance use is logged as a negative history movement of type "FA"
                        ' against the credit invoice. For example, a balance of 50 with 20 used
                        ' leaves 30 and logs -20.
                        SaldoNuevoUSD = SaldoAnteriorUSD - IgtfTransaccion
                        DsSaldoFavor.Tables(0).Rows(0)("SaldoaFavorUSD") = SaldoNuevoUSD

                        Dim DrHIST As DataRow = DatosAnticipo.Tables("HIST").NewRow
                        DrHIST("CodCliente") = Frm_CobroFactura.lbl_idcliente.Text
                        DrHIST("NomCliente") = Frm_CobroFactura.Lbl_nombrecliente.Text
                        DrHIST("Fecha") = Date.Today
                        DrHIST("Hora") = Date.Now.TimeOfDay
                        DrHIST("NumDoc") = Globales.NFacturaCredito
                        DrHIST("TipoDoc") = "FA"
                        DrHIST("CodApertura") = Globales.CodApertura
                        DrHIST("CodCaja") = Globales.ConfigCaja.CodCaja
                        DrHIST("MontoUSD") = IgtfTransaccion * -1
                        DrHIST("SaldoAnteriorUSD") = SaldoAnteriorUSD
                        DrHIST("SaldoUSD") = SaldoNuevoUSD
                        DrHIST("Tasa") = Globales.ConfigPOS.TasaCambio.TasaUsd
                        DatosAnticipo.Tables("HIST").Rows.Add(DrHIST)

                    End If

                    'SI NO PASÓ POR VUELTO NO SE GENERA RECIBO
                    If Btn_vuelto.Enabled = False Then

                        ' The disabled change button shows that the change step ran. The change
                        ' rows of type "Anticipo Cliente" in Globales.Vueltos are the change kept
                        ' on the customer's account, and their USD total is added to the balance.
                        Dim MontoVuelto As Decimal = 0
                        Dim MontoTotalUSD As Decimal = 0
                        Dim CantReg As Decimal = 0

                        'Creamos el HDR Y LINE DE RECIBO POR ANTICIPO DE SALDO DISPONIBLE USD
                        CantReg = (From a In Globales.Vueltos.Tables("HDR")
                                   Where a.Field(Of String)("TipoCobro") = "Anticipo Cliente").Count

                        MontoVuelto = (From a In Globales.Vueltos.Tables("HDR")
                                       Where a.Field(Of String)("TipoCobro") = "Anticipo Cliente").Sum(Function(a As DataRow) a.Field(Of Decimal)("MontoVuelto"))

                        MontoTotalUSD = (From a In Globales.Vueltos.Tables("HDR")
                                         Where a.Field(Of String)("TipoCobro") = "Anticipo Cliente").Sum(Function(a As DataRow) a.Field(Of Decimal)("TotalUsd"))

                        ' An advance receipt is created only when such change rows exist. Its
                        ' previous balance is the figure already reduced above. For example, 30
                        ' left after use plus 5 of kept change gives a new balance of 35.
                        If CantReg > 0 Then


                            Dim NroReciboPorAnticipoCliente = Globales.Ws.GetNextCorrelativoReciboAnticipoCliente(Globales.ConfigCaja.CodCaja)
                            SaldoAnteriorUSD = DsSaldoFavor.Tables(0).Rows(0)("SaldoaFavorUSD")
                            SaldoNuevoUSD = SaldoAnteriorUSD + MontoTotalUSD
                            Dim DrHDRA As DataRow = DatosAnticipo.Tables("HDR").NewRow
                            DrHDRA("NroDoc") = NroReciboPorAnticipoCliente
                            DrHDRA("CodCliente") = Frm_CobroFactura.lbl_idcliente.Text
                            DrHDRA("Rif") = Frm_CobroFactura.Txt_CodCliente.Text
                            DrHDRA("NomCliente") = Frm_CobroFactura.Lbl_nombrecliente.Text
                            ' Phone and address become empty strings when null. This line needs a
                            ' client row in DatosCliente, and a missing row throws into the
                            ' rethrow below.
                            DrHDRA("Telefono") = If(IsDBNull(Frm_CobroFactura.DatosCliente.Tables(0).Rows(0)("Telefono")), "", Frm_CobroFactura.DatosCliente.Tables(0).Rows(0)("Telefono"))
                            DrHDRA("Direccion") = If(IsDBNull(Frm_CobroFactura.DatosCliente.Tables(0).Rows(0)("Direccion")), "", Frm_CobroFactura.DatosCliente.Tables(0).Rows(0)("Direccion"))
                            DrHDRA("CodApertura") = Globales.CodApertura
                            DrHDRA("CodCaja") = Globales.ConfigCaja.CodCaja
                            DrHDRA("NombreVendedorPOS") = Globales.NombreVendedorPOS
                            DrHDRA("CodigoVendedorPOS") = Globales.CodigoVendedorPOS
                            DrHDRA("SaldoAnterior") = SaldoAnteriorUSD * Globales.ConfigPOS.TasaCambio.TasaUsd
                            DrHDRA("SaldoAnteriorUSD") = SaldoAnteriorUSD
                            DrHDRA("Monto") = MontoTotalUSD * Globales.ConfigPOS.TasaCambio.TasaUsd
                            DrHDRA("MontoUSD") = MontoTotalUSD
                            DrHDRA("Comentario") = "Anticipo generado por sobrante en facturacion"
                            DrHDRA("Fecha") = Date.Today
                            DrHDRA("Hora") = Date.Now.TimeOfDay
                            DrHDRA("TasaUSD") = Globales.ConfigPOS.TasaCambio.TasaUsd
                            DrHDRA("TasaEUR") = Globales.ConfigPOS.TasaCambio.TasaEuro
                            DrHDRA("TasaCOP") = Globales.ConfigPOS.TasaCambio.TasaPesos
                            DrHDRA("Anulado") = "N"
                            DrHDRA("FechaAnulacion") = DBNull.Value
                            DrHDRA("NumDocAfectado") = DBNull.Value
                            ' The transaction id is the advance receipt number followed by the
                            ' opening code, both as text.
                            DrHDRA("IDTrans") = NroReciboPorAnticipoCliente & Globales.CodApertura
                            DrHDRA("IDTransDocAfec") = DBNull.Value

                            DrHDRA("NroTurno") = Globales.NroTurno

                            DatosAnticipo.Tables("HDR").Rows.Add(DrHDRA)


                            ' The matching history movement is positive, of type "FA-AC", and
                            ' points to the advance receipt instead of the invoice.
                            Dim DrHIST2 As DataRow = DatosAnticipo.Tables("HIST").NewRow
                            DrHIST2("CodCliente") = Frm_CobroFactura.lbl_idcliente.Text
                            DrHIST2("NomCliente") = Frm_CobroFactura.Lbl_nombrecliente.Text
                            DrHIST2("Fecha") = Date.Today
                            DrHIST2("Hora") = Date.Now.TimeOfDay
                            DrHIST2("NumDoc") = NroReciboPorAnticipoCliente
                            DrHIST2("TipoDoc") = "FA-AC"
                            DrHIST2("CodApertura") = Globales.CodApertura
                            DrHIST2("CodCaja") = Globales.ConfigCaja.CodCaja
                            DrHIST2("MontoUSD") = MontoTotalUSD
                            DrHIST2("SaldoAnteriorUSD") = SaldoAnteriorUSD
                            DrHIST2("SaldoUSD") = SaldoNuevoUSD
                            DrHIST2("Tasa") = Globales.ConfigPOS.TasaCambio.TasaUsd
                            DatosAnticipo.Tables("HIST").Rows.Add(DrHIST2)

                            'Agregado detalle de anticipo ******************************************************************************
                            Dim ultimaVuelto As DataRow = Cobros.Tables("LINE").Select("MontoCambio > 0", "MontoCambio DESC").First()

                            ' The detail line copies its payment-method data from the payment line
                            ' with the largest MontoCambio. First throws when no line has change
                            ' above zero, which stops the save. Because the table was cleared, the
                            ' line number starts at 1.
                            Dim tmp As DataRow = DatosAnticipo.Tables("LINE").NewRow
                            tmp("NroDoc") = NroReciboPorAnticipoCliente
                            tmp("NroLinea") = DatosAnticipo.Tables("LINE").Rows.Count + 1
                            tmp("Fecha") = Today.Date
                            tmp("CodApertura") = Globales.CodApertura
                            tmp("CodCaja") = Globales.ConfigCaja.CodCaja
                            tmp("NomCaja") = Globales.ConfigCaja.NomCaja
                            tmp("CodigoVendedorPOS") = Globales.CodigoVendedorPOS
                            tmp("Usuario") = Globales.CodigoVendedorPOS
                            tmp("NCorteZ") = Globales.ConfigCaja.TicketFiscal
                            tmp("Anulado") = "N"
                            tmp("Monto") = MontoTotalUSD * Globales.ConfigPOS.TasaCambio.TasaUsd
                            tmp("MontoUsd") = MontoTotalUSD
                            tmp("MontoOM") = MontoTotalUSD
                            tmp("MontoCambio") = 0
                            tmp("MontoCambioUsd") = 0
                            tmp("MontoCambioOM") = 0
                            tmp("CodMoneda") = ""
                            tmp("TasaUSD") = Globales.ConfigPOS.TasaCambio.TasaUsd
                            tmp("TasaEUR") = Globales.ConfigPOS.TasaCambio.TasaEuro
                            tmp("TasaCOP") = Globales.ConfigPOS.TasaCambio.TasaPesos
                            tmp("TipoCobro") = ultimaVuelto("TipoCobro")
                            tmp("CodFPago") = ultimaVuelto("CodFPago")
                            tmp("FormadePago") = ultimaVuelto("FormadePago")
                            tmp("CuentaSAP") = ultimaVuelto("CuentaSAP")
                            tmp("NroLote") = ultimaVuelto("TarjetaCredito")  'Numero de Lote
                            ' OM transfers keep their reference in the USD transaction field, and
                            ' every other method keeps it in NTransaccion.
                            tmp("NroTransaccion") = If(ultimaVuelto("TipoCobro") = "Transferencia OM", ultimaVuelto("NTransaccionUSD"), ultimaVuelto("NTransaccion"))
                            tmp("FechaTransferencia") = ultimaVuelto("FechaTransferencia")
                            tmp("CodigoBanco") = ultimaVuelto("CodigoBanco")
                            tmp("NombreBanco") = ultimaVuelto("NombreBanco")
                            tmp("TarjetaCredito") = 1
                            tmp("IdFPagoSAP") = ultimaVuelto("IdFPagoSAP")
                            tmp("PorcISLR") = ultimaVuelto("PorcISLR")
                            tmp("MontoISLR") = ultimaVuelto("MontoISLR")
                            tmp("PorcITF") = ultimaVuelto("PorcITF")
                            tmp("MontoItf") = ultimaVuelto("MontoItf")
                            tmp("IDpagoOM") = ultimaVuelto("IDpagoOM")
                            tmp("TipoCobroIGTF") = DBNull.Value
                            tmp("FormadePagoIGTF") = DBNull.Value
                            tmp("CuentaSAPIGTF") = DBNull.Value
                            tmp("CodFPagoIGTF") = DBNull.Value
                            tmp("CodigoCuentaBancaria") = ultimaVuelto("CodigoCuentaBancaria")
                            tmp("CodigoTarjeta") = ultimaVuelto("CodigoTarjeta")
                            tmp("CodigoBancoFPago") = ultimaVuelto("CodigoBancoFPago")
                            tmp("CodigoCajaERP") = ultimaVuelto("CodigoCajaERP")
                            tmp("FormaPagoERP") = ultimaVuelto("FormaPagoERP")
                            tmp("RifTrasnferencia") = ""
                            tmp("TelefonoTrasnferencia") = ""

                            DatosAnticipo.Tables("LINE").Rows.Add(tmp)
                        End If
                    End If
                Catch ex As Exception
                    ' A bare Throw passes the original exception and its stack trace to the outer
                    ' handler, which shows the full text to the cashier.
                    Throw
                End Try

            End If


            ' The cash-denomination rows get the collection number, and the receipt number is
            ' placed in their NFactura column. AcceptChanges then leaves every row Unchanged
            ' before the set is passed to the service.
            If Globales.DenominacionEfectivoOM.Tables.Count > 0 Then
                If Globales.DenominacionEfectivoOM.Tables(0).Rows.Count > 0 Then
                    For ll As Integer = 0 To Globales.DenominacionEfectivoOM.Tables(0).Rows.Count - 1
                        Globales.DenominacionEfectivoOM.Tables(0).Rows(ll)("Ncobro") = NroCobro
                        Globales.DenominacionEfectivoOM.Tables(0).Rows(ll)("NFactura") = NroReciboCobro
                    Next
                End If
                Globales.DenominacionEfectivoOM.AcceptChanges()
            End If


            ' The change-denomination rows get the same numbering and are committed the same way.
            If Globales.DenominacionEfectivoVueltosOM.Tables.Count > 0 Then
                If Globales.DenominacionEfectivoVueltosOM.Tables(0).Rows.Count > 0 Then
                    For ll As Integer = 0 To Globales.DenominacionEfectivoVueltosOM.Tables(0).Rows.Count - 1
                        Globales.DenominacionEfectivoVueltosOM.Tables(0).Rows(ll)("Ncobro") = NroCobro
                        Globales.DenominacionEfectivoVueltosOM.Tables(0).Rows(ll)("NFactura") = NroReciboCobro
                    Next
                End If
                Globales.DenominacionEfectivoVueltosOM.AcceptChanges()
            End If

            Dim Devolucion As String

            ' Collection, receipt, denominations, change, advance and refund data, plus the
            ' back-dating flag, go to the service in a single call. Only the string "0" counts as
            ' success; any other result is shown to the cashier as the error.
            Devolucion = Globales.Ws.CreateUpdateCobroTrans(Cobros, ReciboCobros, Globales.DenominacionEfectivoOM, Globales.Vueltos, Globales.DenominacionEfectivoVueltosOM, DatosAnticipo,
                                    Globales.DatosReIntegro, Globales.EfectivoReIntegroOM, Frm_CobroFactura.ContabilizacionFechasAnteriores)


            ' Everything after this point runs only once the service has saved the collection.
            ' Later failures are reported or swallowed but never undo the save.
            If Devolucion = "0" Then

                'Actualizamos la Nota de creditos aplicados por el cobro
                For Each fila As DataRow In Cobros.Tables("LINE").Rows
                    ' For credit-note payments, TarjetaCredito holds the note number, which is
                    ' matched to Item1. A note with no match throws; it, or an update answering
                    ' other than "0", is told to the cashier (the collection is saved).
                    If fila("FormadePago").ToString().ToUpper() = "Pago Nota de crédito".ToUpper() Then
                        Try
                            Dim nota = (From c In ListNotaCredFormaPago Where c.Item1 = CStr(fila("TarjetaCredito"))).First()
                            Devolucion = Globales.Ws.UpdateNCreditoAplicado(CStr(fila("TarjetaCredito")), nota.Item4, nota.Item3)
                        Catch ex As Exception
                            Devolucion = ex.Message
                        End Try
                        ' The failure is only reported; the loop moves on to the remaining
                        ' credit-note lines.
                        If Devolucion <> "0" Then FrmMensaje_SoloAceptar.Show($"La nota de crédito {fila("TarjetaCredito")} no pudo marcarse como aplicada.{vbCrLf}{Devolucion}", "Información del Sistema")
                    End If
                Next

                'Imprimo el Recibo de Cobro
                Try
                    Try
                        ' The splash is closed before any report window opens, so it cannot sit
                        ' over a modal dialog.
                        Globales.CerrarSplashRobusto()
                    Catch
                    End Try
                    ' The report name and a copy of the receipt data are placed in the shared
                    ' globals before the report form is created, so it picks up this receipt and
                    ' not an earlier one.
                    Globales.Data_Reporte = Nothing
                    Globales.Reporte = "ReciboCobro"
                    Globales.Data_Reporte = ReciboCobros.Copy()
                    Dim Rep_ReciboCobro As New ReportsLaunch
                    ' These lines read the first client row, and a missing row throws. The catch
                    ' around printing swallows any such error, so a printing failure never stops
                    ' the form from closing.
                    Rep_ReciboCobro.TelefonoCliente = If(IsDBNull(Frm_CobroFactura.DatosCliente.Tables(0).Rows(0)("Telefono")), "", Frm_CobroFactura.DatosCliente.Tables(0).Rows(0)("Telefono"))
                    Rep_ReciboCobro.DireccionCliente = If(IsDBNull(Frm_CobroFactura.DatosCliente.Tables(0).Rows(0)("Direccion")), "", Frm_CobroFactura.DatosCliente.Tables(0).Rows(0)("Direccion"))

                    ' With automatic printing the report opens without blocking; otherwise it is
                    ' shown modally and disposed when closed.
                    If Not Rep_ReciboCobro.Created Then
                        If Globales.ConfigPOS.ImprimirDocAuto Then
                            Rep_ReciboCobro.Show()
                        Else
                            Rep_ReciboCobro.ShowDialog()
                            Rep_ReciboCobro.Dispose()
                            Rep_ReciboCobro = Nothing
                        End If
                    Else
                        Rep_ReciboCobro.Close()

                        If Globales.ConfigPOS.ImprimirDocAuto Then
                            Rep_ReciboCobro.Show()

                        Else
                            Rep_ReciboCobro.ShowDialog()
                            Rep_ReciboCobro.Dispose()
                            Rep_ReciboCobro = Nothing
                        End If

                    End If

                    Try
                        Globales.CerrarSplashRobusto()
                    Catch
                    End Try

                Catch ex As Exception

                End Try

                ' An advance receipt is printed only when the advance dataset's first table has
                ' rows. Errors here are swallowed in the same way as for the collection receipt.
                If Globales.ConfigPOS.Modulos.ManejaSaldoAfavor Then
                    ' Valida si genera Anticipo para mostrar*******
                    Try
                        'Imprimo el Recibo de Anticipo de clientes aunque no genera cambio en USD no genera el recibo
                        If DatosAnticipo.Tables.Count > 0 Then
                            If DatosAnticipo.Tables(0).Rows.Count > 0 Then
                                Globales.Data_Reporte = Nothing
                                Globales.Reporte = "ReciboAnticipo"
                                Globales.Data_Reporte = DatosAnticipo.Copy()
                                Dim Rep_Anticipo As New ReportsLaunch
                                If Not Rep_Anticipo.Created Then
                                    If Globales.ConfigPOS.ImprimirDocAuto Then
                                        Rep_Anticipo.Show()
                                    Else
                                        Rep_Anticipo.ShowDialog()
                                        Rep_Anticipo.Dispose()
                                        Rep_Anticipo = Nothing
                                    End If
                                Else
                                    Rep_Anticipo.Close()
                                    If Globales.ConfigPOS.ImprimirDocAuto Then
                                        Rep_Anticipo.Show()
                                    Else
                                        Rep_Anticipo.ShowDialog()
                                        Rep_Anticipo.Dispose()
                                        Rep_Anticipo = Nothing
                                    End If
                                End If
                                Try
                                    Globales.CerrarSplashRobusto()
                                Catch
                                End Try
                            End If
                        End If
                    Catch ex As Exception

                    End Try
                End If
                ' The splash is closed once more whichever printing paths ran, and any error is
                ' ignored.
                Try
                    Globales.CerrarSplashRobusto()
                Catch
                End Try

                ' After success, this form closes, the main screen resets and the collection form,
                ' told by the OK result, closes once this dialog has (under Mono a modal form
                ' disposed while another one's loop runs never leaves its own loop).
                Btn_guardar.Enabled = True
                DialogResult = DialogResult.OK
                Me.Close()
                MyBase.Dispose()
                Frm_Main.Reiniciar()

            Else
                ' When the service reports an error, the form stays open with its data. The next
                ' click requests a new receipt number and rebuilds the receipt and advance data.
                Try
                    Globales.CerrarSplashRobusto()
                Catch
                End Try
                FrmMensaje_SoloAceptar.Show("Error al guardar el pago." & vbCrLf & Devolucion, "Información del Sistema")
                Btn_guardar.Enabled = True

            End If

        Catch ex As Exception

            ' Any exception not handled above, including failed conversions, service faults and
            ' the rethrown advance error, closes the splash, shows the full exception text and
            ' re-enables the button.
            Try
                Globales.CerrarSplashRobusto()
            Catch
            End Try
            FrmMensaje_SoloAceptar.Show(ex.ToString, "Información del Sistema")
            Btn_guardar.Enabled = True
        End Try
    End Sub


End Class
