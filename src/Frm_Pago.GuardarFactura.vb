' Saves the current sale in a single web-service call and then runs the follow-up work for a saved
' invoice. GuardarFactura first stamps the collection number and invoice number onto the
' cash-denomination tables. When customer credit balances are enabled, it builds the advance
' (anticipo) rows in DatosAnticipo. It then derives the sale type, contingency and billing flags
' and sends copies of the invoice and payment datasets, together with the shared Globales tables,
' to CreateUpdateFacturaTrans. Only a "0" reply counts as success. On success it updates
' quotations, raffles, audits and credit notes, prints receipts and dispatch orders, deactivates
' RFID tags and resets the payment form's state. On any other reply it logs the error and
' re-enables saving.
Imports System.Security.Cryptography
Imports System.Threading
Imports BarcodeStandard
Imports SkiaSharp

Partial Public Class Frm_Pago
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when the web service answers "0" to the save. Tipo starts as "CONTADO" and
    ''' becomes "CREDITO" only when Btn_Credito is checked. It is forced back to "CONTADO" further
    ''' down if a partial amount was paid. An exception while building the advance rows returns
    ''' False before anything is sent. Exceptions from the save call itself are not caught here and
    ''' propagate to the caller. Errors in the post-save steps are mostly swallowed so they cannot
    ''' undo a saved invoice.
    ''' </summary>
    Private Function GuardarFactura() As Boolean
        Dim Tipo As String
        Dim Result As Boolean
        If Btn_Contado.Checked = True Then
            Tipo = "CONTADO"
        Else
            If Btn_Credito.Checked = True Then
                Tipo = "CREDITO"
            Else
                Tipo = "CONTADO"
            End If
        End If
        ' Commits pending edits so the invoice and payment rows are in the Unchanged state before
        ' they are copied and sent.
        Frm_Main.DatosFactura.AcceptChanges()
        Cobros.AcceptChanges()
        ' Each cash-denomination row received from the customer is tied to this sale by writing
        ' the current NroCobro and the invoice number shown on Frm_Main into it. The same is done
        ' for the change rows in the next block. An empty table set or a table with no rows is
        ' skipped.
        If Globales.DenominacionEfectivoOM.Tables.Count > 0 Then
            If Globales.DenominacionEfectivoOM.Tables(0).Rows.Count > 0 Then
                For Y As Integer = 0 To Globales.DenominacionEfectivoOM.Tables(0).Rows.Count - 1
                    Globales.DenominacionEfectivoOM.Tables(0).Rows(Y).Item("Ncobro") = NroCobro
                    Globales.DenominacionEfectivoOM.Tables(0).Rows(Y).Item("NFactura") = Frm_Main.Lbl_NroFactura.Text
                Next
            End If
            Globales.DenominacionEfectivoOM.AcceptChanges()
        End If
        If Globales.DenominacionEfectivoVueltosOM.Tables.Count > 0 Then
            If Globales.DenominacionEfectivoVueltosOM.Tables(0).Rows.Count > 0 Then
                For z As Integer = 0 To Globales.DenominacionEfectivoVueltosOM.Tables(0).Rows.Count - 1
                    Globales.DenominacionEfectivoVueltosOM.Tables(0).Rows(z).Item("Ncobro") = NroCobro
                    Globales.DenominacionEfectivoVueltosOM.Tables(0).Rows(z).Item("NFactura") = Frm_Main.Lbl_NroFactura.Text
                Next
            End If
            Globales.DenominacionEfectivoVueltosOM.AcceptChanges()
        End If
        Frm_Main.DatosFactura.AcceptChanges()
        ' A credit sale with some amount already paid is sent as "CONTADO". For example, credit
        ' with Txt_Pagado 0 stays "CREDITO", while credit with 10 paid becomes "CONTADO". The text
        ' is converted to a number for the comparison. The same test later decides whether a
        ' payment receipt is printed.
        If Btn_Credito.Checked = True And Txt_Pagado.Text > 0 Then
            Tipo = "CONTADO"
        End If

        ' DatosAnticipo is rebuilt from empty on every call, so rows from a previous attempt are
        ' never resent. Line numbering below relies on that.
        DatosAnticipo.Clear()
        If Globales.ConfigPOS.Modulos.ManejaSaldoAfavor Then
            ' Any exception in this block is shown and the invoice is not saved, so no HDR or HIST
            ' row is sent without its LINE row.
            Try
                Dim DataSaldo As New DataSet
                ' The customer's current balance is fetched on every save while the module is on.
                ' Its first row is read only when an advance is applied or generated. An empty
                ' result would throw inside this Try.
                DataSaldo = Globales.Ws.GetSaldoAFavorCliente(Frm_Main.DatosFactura.Tables("HDR").Rows(0).Item("CodCliente"))
                Dim SaldoAfavorUSD As Decimal = 0
                Dim NvoSaldoaFavorUSD As Decimal = 0
                Dim TotalAnticipoAplicadoUsd As Decimal = 0
                Dim TotalAnticipoAplicadoBs As Decimal = 0
                Dim CantidadAnticipoAplicado As Integer = 0

                ' Advance applied to this invoice: every payment line whose TipoCobro is "Anticipo
                ' Cliente" is counted and its Monto and MontoUsd are summed.
                If Cobros.Tables("LINE").Rows.Count > 0 Then
                    CantidadAnticipoAplicado = (From a In Cobros.Tables("LINE") Where a.Field(Of String)("TipoCobro") = "Anticipo Cliente").Count
                    TotalAnticipoAplicadoBs = (From a In Cobros.Tables("LINE") Where a.Field(Of String)("TipoCobro") = "Anticipo Cliente").Sum(Function(a) a.Field(Of Decimal)("Monto"))
                    TotalAnticipoAplicadoUsd = (From a In Cobros.Tables("LINE") Where a.Field(Of String)("TipoCobro") = "Anticipo Cliente").Sum(Function(a) a.Field(Of Decimal)("MontoUsd"))
                End If
                If CantidadAnticipoAplicado > 0 Then
                    ' The applied USD total is subtracted from the balance and written back into
                    ' DataSaldo. The generated-advance block below re-reads that reduced value. A
                    ' HIST movement with a negative amount and TipoDoc "FA" records the
                    ' consumption against the invoice number.
                    SaldoAfavorUSD = DataSaldo.Tables(0).Rows(0).Item("SaldoaFavorUSD")
                    NvoSaldoaFavorUSD = SaldoAfavorUSD - TotalAnticipoAplicadoUsd
                    DataSaldo.Tables(0).Rows(0).Item("SaldoaFavorUSD") = NvoSaldoaFavorUSD
                    Dim ANCliDrHist As DataRow = DatosAnticipo.Tables("HIST").NewRow
                    ANCliDrHist("CodCliente") = Frm_Main.DatosFactura.Tables("HDR").Rows(0).Item("CodCliente")
                    ANCliDrHist("NomCliente") = Frm_Main.DatosFactura.Tables("HDR").Rows(0).Item("NomCliente")
                    ANCliDrHist("Fecha") = Date.Now.Date
                    ANCliDrHist("Hora") = Date.Now.TimeOfDay
                    ANCliDrHist("NumDoc") = Frm_Main.DatosFactura.Tables("HDR").Rows(0).Item("NumFactura")
                    ANCliDrHist("TipoDoc") = "FA"
                    ANCliDrHist("CodApertura") = CodApertura
                    ANCliDrHist("CodCaja") = Globales.ConfigCaja.CodCaja
                    ANCliDrHist("MontoUSD") = TotalAnticipoAplicadoUsd * -1
                    ANCliDrHist("SaldoAnteriorUSD") = SaldoAfavorUSD
                    ANCliDrHist("SaldoUSD") = NvoSaldoaFavorUSD
                    ANCliDrHist("Tasa") = Globales.ConfigPOS.TasaCambio.TasaUsd
                    DatosAnticipo.Tables("HIST").Rows.Add(ANCliDrHist)
                End If
                ' Advance generated from excess payment is only considered when the change button
                ' is enabled.
                If Not Btn_vuelto.Enabled Then

                Else
                    Dim CantidadAnticipoGenerado As Decimal = 0
                    Dim TotalAnticipoGeneradoBs As Decimal = 0
                    Dim TotalAnticipoGeneradoUsd As Decimal = 0
                    ' Change entries in Globales.Vueltos whose TipoCobro is "Anticipo Cliente" are
                    ' change kept as customer credit instead of being handed back. MontoVuelto and
                    ' TotalUsd are summed over them.
                    CantidadAnticipoGenerado = (From a In Globales.Vueltos.Tables("HDR") Where a.Field(Of String)("TipoCobro") = "Anticipo Cliente").Count
                    TotalAnticipoGeneradoBs = (From a In Globales.Vueltos.Tables("HDR") Where a.Field(Of String)("TipoCobro") = "Anticipo Cliente").Sum(Function(a) a.Field(Of Decimal)("MontoVuelto"))
                    TotalAnticipoGeneradoUsd = (From a In Globales.Vueltos.Tables("HDR") Where a.Field(Of String)("TipoCobro") = "Anticipo Cliente").Sum(Function(a) a.Field(Of Decimal)("TotalUsd"))
                    If CantidadAnticipoGenerado > 0 Then
                        ' A new receipt number is requested only when such change exists. It
                        ' becomes NroDoc of the HDR, HIST and LINE rows. IDTrans is that number
                        ' concatenated with CodApertura.
                        Dim IdTrans = Globales.Ws.GetNextCorrelativoReciboAnticipoCliente(Globales.ConfigCaja.CodCaja)
                        SaldoAfavorUSD = DataSaldo.Tables(0).Rows(0).Item("SaldoaFavorUSD")
                        ' The generated credit is added to the balance as it stands after any
                        ' consumption above. For example, a balance of 50 with 20 applied leaves
                        ' 30. Then 5 generated gives SaldoAnteriorUSD 30 and SaldoUSD 35.
                        NvoSaldoaFavorUSD = SaldoAfavorUSD + TotalAnticipoGeneradoUsd
                        'aqui el anticipo cliente
                        Dim HDR_DataRow As DataRow = DatosAnticipo.Tables("HDR").NewRow
                        HDR_DataRow("NroDoc") = IdTrans
                        HDR_DataRow("CodCliente") = Frm_Main.DatosFactura.Tables("HDR").Rows(0).Item("CodCliente")
                        HDR_DataRow("Rif") = Frm_Main.DatosFactura.Tables("HDR").Rows(0).Item("Rif")
                        HDR_DataRow("NomCliente") = Frm_Main.DatosFactura.Tables("HDR").Rows(0).Item("NomCliente")
                        HDR_DataRow("Telefono") = Frm_Main.DatosFactura.Tables("HDR").Rows(0).Item("Telefono")
                        HDR_DataRow("Direccion") = Frm_Main.DatosFactura.Tables("HDR").Rows(0).Item("Direccion")
                        HDR_DataRow("CodApertura") = CodApertura
                        HDR_DataRow("CodCaja") = Globales.ConfigCaja.CodCaja
                        HDR_DataRow("NombreVendedorPOS") = NombreVendedorPOS
                        HDR_DataRow("CodigoVendedorPOS") = CodigoVendedorPOS
                        ' Bolivar amounts are derived as USD times TasaUsd. For example, 5 USD at
                        ' a rate of 40 gives Monto 200.
                        HDR_DataRow("SaldoAnterior") = SaldoAfavorUSD * Globales.ConfigPOS.TasaCambio.TasaUsd
                        HDR_DataRow("SaldoAnteriorUSD") = SaldoAfavorUSD
                        HDR_DataRow("Monto") = TotalAnticipoGeneradoUsd * Globales.ConfigPOS.TasaCambio.TasaUsd
                        HDR_DataRow("MontoUSD") = TotalAnticipoGeneradoUsd
                        HDR_DataRow("Comentario") = "Anticipo generado por sobrante en facturacion"
                        HDR_DataRow("Fecha") = Date.Now.Date
                        HDR_DataRow("Hora") = Date.Now.TimeOfDay
                        HDR_DataRow("TasaUSD") = Globales.ConfigPOS.TasaCambio.TasaUsd
                        HDR_DataRow("TasaEUR") = Globales.ConfigPOS.TasaCambio.TasaEuro
                        HDR_DataRow("TasaCOP") = Globales.ConfigPOS.TasaCambio.TasaPesos
                        HDR_DataRow("Anulado") = "N"
                        HDR_DataRow("FechaAnulacion") = DBNull.Value
                        HDR_DataRow("NumDocAfectado") = DBNull.Value
                        HDR_DataRow("IDTrans") = IdTrans & CodApertura
                        HDR_DataRow("IDTransDocAfec") = DBNull.Value
                        HDR_DataRow("NroTurno") = NroTurno
                        DatosAnticipo.Tables("HDR").Rows.Add(HDR_DataRow)
                        '----------------------------------------------------------
                        Dim dr_Hist As DataRow = DatosAnticipo.Tables("HIST").NewRow
                        dr_Hist("CodCliente") = Frm_Main.DatosFactura.Tables("HDR").Rows(0).Item("CodCliente")
                        dr_Hist("NomCliente") = Frm_Main.DatosFactura.Tables("HDR").Rows(0).Item("NomCliente")
                        dr_Hist("Fecha") = Date.Now.Date
                        dr_Hist("Hora") = Date.Now.TimeOfDay
                        dr_Hist("NumDoc") = IdTrans
                        dr_Hist("TipoDoc") = "FA-AC"
                        dr_Hist("CodApertura") = CodApertura
                        dr_Hist("CodCaja") = Globales.ConfigCaja.CodCaja
                        dr_Hist("MontoUSD") = TotalAnticipoGeneradoUsd
                        dr_Hist("SaldoAnteriorUSD") = SaldoAfavorUSD
                        dr_Hist("SaldoUSD") = NvoSaldoaFavorUSD
                        dr_Hist("Tasa") = Globales.ConfigPOS.TasaCambio.TasaUsd
                        DatosAnticipo.Tables("HIST").Rows.Add(dr_Hist)
                        '------------------------------------------------------------------------

                        Dim RowLine As DataRow = Cobros.Tables("LINE").Select("MontoCambio > 0", "MontoCambio DESC").First()
                        Dim dr_line As DataRow = DatosAnticipo.Tables("LINE").NewRow
                        dr_line("NroDoc") = IdTrans
                        dr_line("NroLinea") = DatosAnticipo.Tables("LINE").Rows.Count + 1
                        dr_line("Fecha") = Today.Date
                        dr_line("CodApertura") = CodApertura
                        dr_line("CodCaja") = Globales.ConfigCaja.CodCaja
                        dr_line("NomCaja") = Globales.ConfigCaja.NomCaja
                        dr_line("CodigoVendedorPOS") = CodigoVendedorPOS
                        dr_line("Usuario") = CodigoVendedorPOS
                        dr_line("NCorteZ") = Globales.ConfigCaja.TicketFiscal
                        dr_line("Anulado") = "N"
                        dr_line("Monto") = TotalAnticipoGeneradoUsd * Globales.ConfigPOS.TasaCambio.TasaUsd
                        dr_line("MontoUsd") = TotalAnticipoGeneradoUsd
                        dr_line("MontoOM") = TotalAnticipoGeneradoUsd
                        dr_line("MontoCambio") = 0
                        dr_line("MontoCambioUsd") = 0
                        dr_line("MontoCambioOM") = 0
                        dr_line("CodMoneda") = ""
                        dr_line("TasaUSD") = Globales.ConfigPOS.TasaCambio.TasaUsd
                        dr_line("TasaEUR") = Globales.ConfigPOS.TasaCambio.TasaEuro
                        dr_line("TasaCOP") = Globales.ConfigPOS.TasaCambio.TasaPesos
                        dr_line("TipoCobro") = RowLine("TipoCobro")
                        dr_line("CodFPago") = RowLine("CodFPago")
                        dr_line("FormadePago") = RowLine("FormadePago")
                        dr_line("CuentaSAP") = RowLine("CuentaSAP")
                        dr_line("NroLote") = RowLine("TarjetaCredito")
                        ' For "Transferencia OM" payments the transaction number is taken from
                        ' NTransaccionUSD, otherwise from NTransaccion.
                        dr_line("NroTransaccion") = If(RowLine("TipoCobro") = "Transferencia OM", RowLine("NTransaccionUSD"), RowLine("NTransaccion"))
                        dr_line("FechaTransferencia") = DBNull.Value
                        dr_line("CodigoBanco") = RowLine("CodigoBanco")
                        dr_line("NombreBanco") = RowLine("NombreBanco")
                        dr_line("TarjetaCredito") = 1
                        dr_line("IdFPagoSAP") = RowLine("IdFPagoSAP")
                        dr_line("PorcISLR") = RowLine("PorcISLR")
                        dr_line("MontoISLR") = RowLine("MontoISLR")
                        dr_line("PorcITF") = RowLine("PorcITF")
                        dr_line("MontoItf") = RowLine("MontoItf")
                        dr_line("IDpagoOM") = RowLine("IDpagoOM")
                        dr_line("TipoCobroIGTF") = DBNull.Value
                        dr_line("FormadePagoIGTF") = DBNull.Value
                        dr_line("CuentaSAPIGTF") = DBNull.Value
                        dr_line("CodFPagoIGTF") = DBNull.Value
                        dr_line("CodigoCuentaBancaria") = RowLine("CodigoCuentaBancaria")
                        dr_line("CodigoTarjeta") = RowLine("CodigoTarjeta")
                        dr_line("CodigoBancoFPago") = RowLine("CodigoBancoFPago")
                        dr_line("CodigoCajaERP") = RowLine("CodigoCajaERP")
                        dr_line("FormaPagoERP") = RowLine("FormaPagoERP")
                        dr_line("RifTrasnferencia") = ""
                        dr_line("TelefonoTrasnferencia") = ""
                        DatosAnticipo.Tables("LINE").Rows.Add(dr_line)
                    End If
                End If
            Catch ex As Exception
                FrmMensaje_SoloAceptar.Show($"Error al guardar factura.{vbCrLf}{ex.Message}", "Información del Sistema")
                Return False
            End Try

        End If
        ' Contingencia is True only when the contingency checkbox is unchecked and either
        ' Chk_NotaEntrega is checked or the printer model is "Ticket" or "PrinterX". The model
        ' comparison is case-insensitive.
        Dim Contingencia As Boolean = False
        If Frm_Main.chk_factcont.Checked = False Then
            If Frm_Main.Chk_NotaEntrega.Checked Or UCase(Globales.ConfigCaja.ModeloImpresora) = UCase("Ticket") Or UCase(Globales.ConfigCaja.ModeloImpresora) = UCase("PrinterX") Then
                Contingencia = True
            Else
                Contingencia = False
            End If
        Else
            Contingencia = False
        End If


        ' Facturar is False only when dispatch handling is on and the serialization model is
        ' neither "MIXTO" nor "FACTURACION". In every other case it is True.
        Dim Facturar As Boolean = False
        If Globales.ConfigPOS.ManejaDespacho Then
            If Globales.ConfigPOS.ModeloSerializacion = "MIXTO" Or Globales.ConfigPOS.ModeloSerializacion = "FACTURACION" Then
                Facturar = True
            Else
                Facturar = False
            End If
        Else
            Facturar = True
        End If
        ' The save call gets a 300000 ms timeout. It is set back to 100000 ms once the call
        ' returns.
        Globales.Ws.Timeout = 300000
        Dim DataFacturaGuardar As New DataSet
        ' Copies of the invoice and payment datasets are sent, with all their rows accepted. The
        ' forms' own DataSets are not passed to the service.
        DataFacturaGuardar = Frm_Main.DatosFactura.Copy
        DataFacturaGuardar.AcceptChanges()
        DataFacturaGuardar.GetChanges()

        Dim DataCobrosGuardar As New DataSet
        DataCobrosGuardar = Cobros.Copy
        DataCobrosGuardar.AcceptChanges()
        DataCobrosGuardar.GetChanges()

        Dim cadena As String
        ' The shared Globales tables are passed as they are. The manual flag is True when either
        ' the manual or the contingency checkbox is checked. The form-free flag is True when the
        ' printer model is "FormaLibre". The reply is a string in which "0" means success and
        ' anything else is an error text.
        cadena = Globales.Ws.CreateUpdateFacturaTrans(DataFacturaGuardar, DataCobrosGuardar, ReciboCobros,
                                                              Globales.DenominacionEfectivoOM, Globales.Vueltos,
                                                              Globales.DenominacionEfectivoVueltosOM, DatosAnticipo,
                                                              Globales.DatosReIntegro, Globales.EfectivoReIntegroOM,
                                                              Globales.DatosDocRecuperado, Tipo, Contingencia,
                                                              Frm_Main.Chk_FactManual.Checked Or Frm_Main.chk_factcont.Checked,
                                                              UCase(Globales.ConfigCaja.ModeloImpresora) = UCase("FormaLibre"),
                                                              Facturar, Frm_Main.ContabilizacionFechasAnteriores)


        Globales.Ws.Timeout = 100000
        If cadena = "0" Then
            ' From here on the invoice is saved. Each follow-up step below has its own error
            ' handling so a failure there does not turn the result into False.
            CasheaMerchantConfirmado = -1

            Try
                ' An invoice built from a quotation (DocumentoBase "CT") marks that quotation as
                ' processed. The reply and any exception are ignored.
                If Frm_Main.DatosFactura.Tables("HDR").Rows(0).Item("DocumentoBase") = "CT" Then
                    Dim Resp As String = Globales.Ws.UpdateCotizacionProcesada(Frm_Main.DatosFactura.Tables("HDR").Rows(0).Item("NCotizacion"), Frm_Main.DatosFactura.Tables("HDR").Rows(0).Item("CodCaja"), Frm_Main.DatosFactura.Tables("HDR").Rows(0).Item("Rif"), Frm_Main.DatosFactura.Tables("HDR").Rows(0).Item("CodApertura"))
                End If
            Catch ex As Exception

            End Try
            Try
                Dim GestSorteos As New Sorteos
                ' The amount paid is converted to USD at TasaUsd and formatted to 2 decimals
                ' before raffle rules are applied. For example, 400 paid at 40 gives "10.00".
                GestSorteos.BuscarSorteosAplicar(Frm_Main.DatosFactura, Cobros, FormatNumber(CDec(Txt_Pagado.Text) / Globales.ConfigPOS.TasaCambio.TasaUsd, 2), Me, Me)
            Catch ex As Exception

            End Try

            Try
                ' An audit entry is written for manual or contingency billing, naming the document
                ' number, customer and register.
                If Frm_Main.TipoFacturacion = "MANUAL" Then
                    Dim strObser As String = String.Format("Facturacion Manual: {0} {1} en Caja: {2}", Frm_Main.Lbl_NumFactFiscal.Text, Frm_Main.txt_nombre.Text, Globales.ConfigCaja.NomCaja)
                    CreateAuditoria(Usuario, "Factura de clientes", strObser, Date.Now, "Factura Manual", NombreAutorizado)
                End If
                If Frm_Main.TipoFacturacion = "CONTINGENCIA" Then
                    Dim strObser As String = String.Format("Facturacion Contingencia: {0} {1} en Caja: {2}", FacturaManual, Frm_Main.txt_nombre.Text, Globales.ConfigCaja.NomCaja)
                    CreateAuditoria(Usuario, "Factura de clientes", strObser, Date.Now, "Factura Contingencia", NombreAutorizado)
                End If
            Catch ex As Exception

            End Try

            ' Iterates the copy that was sent, so only the lines actually saved are checked. The
            ' form-of-payment name is compared case-insensitively.
            For Each row As DataRow In DataCobrosGuardar.Tables("LINE").Rows
                If row("FormadePago").ToString.ToUpper = "Pago Nota de crédito".ToUpper Then
                    Try
                        ' For credit note payments, the TarjetaCredito column holds the note number
                        ' matched against Item1. A note with no match throws; it, or an update
                        ' answering other than "0", is told to the cashier (the invoice is saved).
                        Dim valuenotacredito = ListNotaCredFormaPago.Where(Function(x) x.Item1 = row("TarjetaCredito")).First()
                        cadena = Globales.Ws.UpdateNCreditoAplicado(row("TarjetaCredito"), valuenotacredito.Item4, valuenotacredito.Item3)
                    Catch ex As Exception
                        cadena = ex.Message
                    End Try
                    If cadena <> "0" Then FrmMensaje_SoloAceptar.Show($"La nota de crédito {row("TarjetaCredito")} no pudo marcarse como aplicada.{vbCrLf}{cadena}", "Información del Sistema")
                End If
            Next

            ' A payment receipt is printed only for a credit sale with a partial payment, using a
            ' copy of ReciboCobros.
            If Btn_Credito.Checked = True And Txt_Pagado.Text > 0 Then
                Try
                    Try
                        ' The splash is closed before the report is shown. Any exception from
                        ' closing it is ignored here and at the other close points.
                        CerrarSplashRobusto()
                    Catch

                    End Try
                    ' Reporte and Data_Reporte are set before the ReportsLaunch form is created
                    ' and shown.
                    Data_Reporte = Nothing
                    Reporte = "ReciboCobro"
                    Dim frm As New ReportsLaunch
                    frm.TelefonoCliente = Frm_Main.txt_telefono.Text
                    frm.DireccionCliente = Frm_Main.txt_direccion.Text
                    Data_Reporte = ReciboCobros.Copy


                    If Not frm.Created Then
                        ' With automatic printing on, the report form is shown modeless and left
                        ' open. Otherwise it blocks until closed and is then disposed.
                        If Globales.ConfigPOS.ImprimirDocAuto = True Then
                            frm.Show()
                        Else

                            frm.ShowDialog()

                            frm.Dispose()
                            frm = Nothing
                        End If

                    Else
                        frm.Close()

                        If Globales.ConfigPOS.ImprimirDocAuto = True Then
                            frm.Show()
                        Else
                            frm.ShowDialog()
                            frm.Dispose()
                            frm = Nothing
                        End If


                    End If
                    Try
                        CerrarSplashRobusto()
                    Catch

                    End Try
                Catch ex As Exception

                End Try
            End If

            ' The advance receipt is printed only when the first table of DatosAnticipo received
            ' rows in this call. Any error while printing is ignored.
            If Globales.ConfigPOS.Modulos.ManejaSaldoAfavor Then
                Try
                    If DatosAnticipo.Tables.Count > 0 Then
                        If DatosAnticipo.Tables(0).Rows.Count > 0 Then
                            Data_Reporte = Nothing
                            Reporte = "ReciboAnticipo"

                            Data_Reporte = DatosAnticipo.Copy
                            Dim frm As New ReportsLaunch

                            If Not frm.Created Then
                                If Globales.ConfigPOS.ImprimirDocAuto = True Then
                                    frm.Show()
                                Else

                                    frm.ShowDialog()

                                    frm.Dispose()
                                    frm = Nothing
                                End If

                            Else
                                frm.Close()

                                If Globales.ConfigPOS.ImprimirDocAuto = True Then
                                    frm.Show()
                                Else
                                    frm.ShowDialog()
                                    frm.Dispose()
                                    frm = Nothing
                                End If


                            End If
                            Try
                                CerrarSplashRobusto()
                            Catch

                            End Try
                        End If
                    End If
                Catch ex As Exception

                End Try
            End If

            ' Dispatch order: type "T" prints on the ticket printer from the invoice dataset. Any
            ' other type loads the invoice by NumFactura, with errors ignored.
            If Globales.ConfigPOS.EmiteOrdenDespacho Then
                If Globales.ConfigPOS.TipoOrdenDespacho = "T" Then
                    ImprimirOrdenDespachoTickera(Frm_Main.DatosFactura)
                Else
                    Try
                        ImpresionOrdenDespacho.NumDoc = Frm_Main.DatosFactura.Tables("HDR").Rows(0).Item("NumFactura")
                        ImpresionOrdenDespacho.CargarDataFacturas()
                    Catch

                    End Try
                End If

            End If
            ' When configured, the RFID tags read for this sale are deactivated. A missing or
            ' empty EPC table is skipped.
            If Globales.ConfigPOS.RFID Then
                If Globales.ConfigPOS.ConfiguracionRFID.InactivarEtiqAlFact Then
                    If Frm_Main.EPCDictionary IsNot Nothing Then
                        If Frm_Main.EPCDictionary.Rows.Count > 0 Then
                            RFID_Gr.DesactivarEtiquetasRFID_GReader(Frm_Main.EPCDictionary)
                        End If
                    End If

                End If
            End If
            Try
                CerrarSplashRobusto()
            Catch

            End Try

            ' Resets authorization, IGTF credit-note values and the change table so the next sale
            ' starts clean. None of these are reset on the failure path except the save button and
            ' authorization.
            Btn_guardar.Enabled = True
            Autorizado = False
            AplicaIGTFNC = False
            BaseIGTFNC = 0
            Vueltos.Clear()
            Result = True
        Else ' error al guardar factura 
            Try
                CerrarSplashRobusto()
            Catch

            End Try
            ErrorLog($"Error Guardando Factura {DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss")}: Detalles: incidencia en web service{vbCrLf}{cadena}{vbCrLf}--------------")
            FrmMensaje_SoloAceptar.Show($"Error al guardar factura.{vbCrLf}{cadena}", "Información del Sistema")
            Btn_guardar.Enabled = True
            Autorizado = False
            Result = False
        End If

        Return Result
    End Function


End Class
