' Saves a credit note through the web service `Ws` and, when the customer has an amount in favor
' and the balance module is on, records it as an advance receipt. `GuardarNotaCredito` first sets
' flags on the first `HDR` row of `DatosNotaCredito`. It then builds the receipt rows, sends the
' note, invoice, refund data and receipt in one `CreateUpdateNotaCreditoTrans` call, and on
' success prints the receipt and dispatch order. `ImprimirArticulos` shows the ticket print dialog
' for the same note data. `ValidarLotes` and `ValidarUbicaciones` check that each flagged line's
' quantity is fully assigned before saving. All of them share the form-level datasets
' `DatosNotaCredito` and `DatosFactura`, and the save toggles `Ws.Timeout` and the form buttons.
Partial Public Class Frm_NotaCredito
    Inherits System.Windows.Forms.Form

#Region "Funciones"
    ''' <summary>
    ''' Returns True only when the service answers "0". `MontoAFavorUSD` decides whether an advance
    ''' receipt is built. `MontoAFavor` is not read here. `Anulado` is passed straight to the
    ''' service.
    ''' </summary>
    Private Function GuardarNotaCredito(MontoAFavorUSD As Decimal, MontoAFavor As Decimal, ByVal Anulado As Boolean) As Boolean
        ' The save call may take up to 300000 ms (5 minutes). Every exit path puts it back to
        ' 100000.
        Ws.Timeout = 300000
        Dim Respuesta As New DataSet
        If MontoAFavorUSD > 0 Then
            ' When the note is marked returned, it stays returned and is taken out of collection.
            ' Loyalty points to take back are prorated by the note's share of the invoice total.
            ' For example, an invoice total of 200 that earned 50 points and a note total of 40
            ' give 40 * 50 / 200 = 10 points.
            If DatosNotaCredito.Tables("HDR").Rows(0)("Devuelto") = True Then

                DatosNotaCredito.Tables("HDR").Rows(0)("Devuelto") = True
                DatosNotaCredito.Tables("HDR").Rows(0)("Aplicable") = False 'Ahora solo pasan por la cobranza si está marcado como aplicable para ser incluido en recibo de cobro
                If DatosFactura.Tables("HDR").Rows(0)("PuntosFidelizacionGanados") > 0 Then
                    DatosNotaCredito.Tables("HDR").Rows(0)("PuntosFidelizacionDev") = ((DatosNotaCredito.Tables("HDR").Rows(0)("Total") * DatosFactura.Tables("HDR").Rows(0)("PuntosFidelizacionGanados")) / DatosFactura.Tables("HDR").Rows(0)("Total"))
                Else
                    DatosNotaCredito.Tables("HDR").Rows(0)("PuntosFidelizacionDev") = 0
                End If

                ' `AcceptChanges` commits these edits, so every row of the note is in the
                ' Unchanged state when the dataset is sent to the service.
                DatosNotaCredito.AcceptChanges()
                DatosNotaCredito.GetChanges()
            Else

                DatosNotaCredito.Tables("HDR").Rows(0)("Devuelto") = False
                DatosNotaCredito.AcceptChanges()
                DatosNotaCredito.GetChanges()
            End If
        Else
            ' With no amount in favor, the note is never applicable to a collection receipt,
            ' whatever its returned flag.
            DatosNotaCredito.Tables("HDR").Rows(0)("Aplicable") = False
            DatosNotaCredito.AcceptChanges()
        End If

        Dim DevolucionNotaEntrega As Boolean

        ' The delivery-note return flag is forced on for the Ticket and PrinterX printer models
        ' (compared case-insensitively), even when the checkbox is clear.
        If Chk_DevolucionNotaEntrega.Checked _
            Or UCase(ConfigCaja.ModeloImpresora) = UCase("Ticket") _
            Or UCase(ConfigCaja.ModeloImpresora) = UCase("PrinterX") Then
            DevolucionNotaEntrega = True
        Else
            DevolucionNotaEntrega = False
        End If
        Dim Result As String
        Dim DsReciboGenerado As New DataSet()
        ' The returned set supplies the `HDR`, `HIST` and `LINE` tables that the receipt rows
        ' below are added to. It is sent to the service even when no rows are added.
        DsReciboGenerado = Ws.GetAnticipoClienteRecibo("", "", "")
        If MontoAFavorUSD > 0 Then
            If ConfigPOS.Modulos.ManejaSaldoAfavor Then
                Try
                    Dim DtReturn As New DataSet
                    ' Reads the customer's current balance in favor. The first row of the first
                    ' table must exist, or the exception sends control to the error branch before
                    ' anything is saved.
                    DtReturn = Ws.GetSaldoAFavorCliente(DatosNotaCredito.Tables("HDR").Rows(0)("CodCliente"))

                    Dim NroAnticipo As String = Ws.GetNextCorrelativoReciboAnticipoCliente(ConfigCaja.CodCaja)

                    Dim SaldoAnteriorUSD As Decimal = DtReturn.Tables(0).Rows(0)("SaldoaFavorUSD")
                    ' New balance = previous balance + amount of this note. For example, 30 USD
                    ' already in favor plus a 20 USD note gives 50 USD in the history row.
                    Dim SaldoOTALUSD As Decimal = SaldoAnteriorUSD + MontoAFavorUSD


                    Dim Encabezado As DataRow = DsReciboGenerado.Tables("HDR").NewRow
                    Encabezado("NroDoc") = NroAnticipo
                    Encabezado("CodCliente") = DatosNotaCredito.Tables("HDR").Rows(0)("CodCliente")
                    Encabezado("Rif") = DatosNotaCredito.Tables("HDR").Rows(0)("Rif")
                    Encabezado("NomCliente") = DatosNotaCredito.Tables("HDR").Rows(0)("NomCliente")
                    Encabezado("Telefono") = DatosNotaCredito.Tables("HDR").Rows(0)("Telefono")
                    Encabezado("Direccion") = DatosNotaCredito.Tables("HDR").Rows(0)("Direccion")
                    Encabezado("CodApertura") = CodApertura
                    Encabezado("CodCaja") = ConfigCaja.CodCaja
                    Encabezado("NombreVendedorPOS") = NombreVendedorPOS
                    Encabezado("CodigoVendedorPOS") = CodigoVendedorPOS
                    ' Local-currency amounts are the USD amounts times the current USD rate. For
                    ' example, 20 USD at a rate of 36.5 gives 730.
                    Encabezado("SaldoAnterior") = (SaldoAnteriorUSD * ConfigPOS.TasaCambio.TasaUsd)
                    Encabezado("SaldoAnteriorUSD") = SaldoAnteriorUSD
                    Encabezado("Monto") = (MontoAFavorUSD * ConfigPOS.TasaCambio.TasaUsd)
                    Encabezado("MontoUSD") = MontoAFavorUSD
                    Encabezado("Comentario") = String.Format("Anticipo generado por Nota de credito N°: {0}", DatosNotaCredito.Tables("HDR").Rows(0)("NumNota"))
                    Encabezado("Fecha") = Date.Today
                    Encabezado("Hora") = DateTime.Now.TimeOfDay
                    Encabezado("TasaUSD") = ConfigPOS.TasaCambio.TasaUsd
                    Encabezado("TasaEUR") = ConfigPOS.TasaCambio.TasaEuro
                    Encabezado("TasaCOP") = ConfigPOS.TasaCambio.TasaPesos
                    Encabezado("Anulado") = "N"
                    Encabezado("FechaAnulacion") = DBNull.Value
                    Encabezado("NumDocAfectado") = DBNull.Value
                    ' The transaction id joins the next receipt number and the opening code, so
                    ' the same number under another opening gives a different id.
                    Encabezado("IDTrans") = NroAnticipo & CodApertura
                    Encabezado("IDTransDocAfec") = DBNull.Value
                    Encabezado("NroTurno") = NroTurno
                    DsReciboGenerado.Tables("HDR").Rows.Add(Encabezado)

                    ' The history row records the movement of the customer's balance: previous
                    ' balance, amount and resulting balance, all in USD.
                    Dim Hist As DataRow = DsReciboGenerado.Tables("HIST").NewRow
                    Hist("CodCliente") = DatosNotaCredito.Tables("HDR").Rows(0)("CodCliente")
                    Hist("NomCliente") = DatosNotaCredito.Tables("HDR").Rows(0)("NomCliente")
                    Hist("Fecha") = Date.Today
                    Hist("Hora") = DateTime.Now.TimeOfDay
                    Hist("NumDoc") = NroAnticipo
                    Hist("TipoDoc") = "NC"
                    Hist("CodApertura") = CodApertura
                    Hist("CodCaja") = ConfigCaja.CodCaja
                    Hist("MontoUSD") = MontoAFavorUSD
                    Hist("SaldoAnteriorUSD") = SaldoAnteriorUSD
                    Hist("SaldoUSD") = SaldoOTALUSD
                    Hist("Tasa") = ConfigPOS.TasaCambio.TasaUsd
                    DsReciboGenerado.Tables("HIST").Rows.Add(Hist)

                    Dim Detalle As DataRow = DsReciboGenerado.Tables("LINE").NewRow
                    Detalle("NroDoc") = NroAnticipo
                    ' The line number is one past the rows the `LINE` table already holds, so on
                    ' an empty table this single payment line is number 1.
                    Detalle("NroLinea") = DsReciboGenerado.Tables("LINE").Rows.Count + 1
                    Detalle("Fecha") = Today.Date
                    Detalle("CodApertura") = CodApertura
                    Detalle("CodCaja") = ConfigCaja.CodCaja
                    Detalle("NomCaja") = ConfigCaja.NomCaja
                    Detalle("CodigoVendedorPOS") = CodigoVendedorPOS
                    Detalle("Usuario") = CodigoVendedorPOS
                    Detalle("NCorteZ") = ConfigCaja.TicketFiscal
                    Detalle("Anulado") = "N"
                    Detalle("Monto") = (MontoAFavorUSD * ConfigPOS.TasaCambio.TasaUsd)
                    Detalle("MontoUsd") = MontoAFavorUSD
                    Detalle("MontoOM") = MontoAFavorUSD
                    Detalle("MontoCambio") = 0
                    Detalle("MontoCambioUsd") = 0
                    Detalle("MontoCambioOM") = 0
                    Detalle("CodMoneda") = ""
                    Detalle("TasaUSD") = ConfigPOS.TasaCambio.TasaUsd
                    Detalle("TasaEUR") = ConfigPOS.TasaCambio.TasaEuro
                    Detalle("TasaCOP") = ConfigPOS.TasaCambio.TasaPesos
                    Detalle("TipoCobro") = "Nota de Credito"
                    ' The -1 codes mark that the payment comes from the credit note itself rather
                    ' than from a configured payment method or account.
                    Detalle("CodFPago") = -1 'CODIGO FORMA DE PAGO - MEDIO 1
                    Detalle("FormadePago") = "Nota de Credito" 'FORMA DE PAGO SEGUN MEDIO 1
                    Detalle("CuentaSAP") = -1
                    Detalle("NroLote") = ""
                    Detalle("NroTransaccion") = DatosNotaCredito.Tables("HDR").Rows(0)("NumTicketFiscal")
                    Detalle("FechaTransferencia") = Date.Today
                    Detalle("CodigoBanco") = ""
                    Detalle("NombreBanco") = ""
                    Detalle("TarjetaCredito") = 1 'SI ES TARJETA DE CREDITO LLEVARA OTRO COBRO EN CASO DE SER DIFERENTES MODOS
                    Detalle("IdFPagoSAP") = "" 'Codigos de formas de pago en SAP
                    Detalle("PorcISLR") = 0
                    Detalle("MontoISLR") = 0
                    Detalle("PorcITF") = 0
                    Detalle("MontoItf") = 0
                    Detalle("IDpagoOM") = 0
                    Detalle("TipoCobroIGTF") = DBNull.Value
                    Detalle("FormadePagoIGTF") = DBNull.Value
                    Detalle("CuentaSAPIGTF") = DBNull.Value

                    'PasarelaPago Opcional
                    Detalle("CodFPagoIGTF") = DBNull.Value
                    Detalle("CodigoCuentaBancaria") = ""
                    Detalle("CodigoTarjeta") = ""
                    Detalle("CodigoBancoFPago") = ""

                    'Agregar cuentas y formas de pago
                    Detalle("CodigoCajaERP") = ""
                    Detalle("FormaPagoERP") = ""
                    Detalle("RifTrasnferencia") = ""
                    Detalle("TelefonoTrasnferencia") = ""

                    DsReciboGenerado.Tables("LINE").Rows.Add(Detalle)

                Catch ex As Exception
                    ' Failing here returns before the save call, so nothing is sent. The buttons
                    ' and the timeout are restored so the user can retry.
                    RestaurarBotonesNotaCredito()
                    Ws.Timeout = 100000

                    FrmMensaje_SoloAceptar.Show("Error al guardar Nota de credito", "Información del Sistema")
                    MsgBox(ex.Message)
                    Return False
                End Try

            Else
                ' With the balance module off, `Clear` removes any rows but keeps the tables. The
                ' service still gets the dataset, and the print step below finds no rows.
                DsReciboGenerado.Clear()
            End If
        End If

        ' The booleans tell the service about the delivery-note return, a manual note, a
        ' FormaLibre printer, the presence of an amount in favor and cancellation. `Result` is "0"
        ' on success; otherwise it carries the text shown to the user.
        Result = Ws.CreateUpdateNotaCreditoTrans(DatosNotaCredito, DatosFactura, DatosReIntegro, EfectivoReIntegroOM, DsReciboGenerado, DevolucionNotaEntrega, Chk_NCManual.Checked, UCase(ConfigCaja.ModeloImpresora) = UCase("FormaLibre"), MontoAFavorUSD > 0, Anulado, ContabilizacionFechasAnteriores)
        If Result = "0" Then
            ' The advance receipt is printed only when an amount went to the customer's balance,
            ' which is when the note was not marked returned.
            If MontoAFavorUSD > 0 AndAlso DatosNotaCredito.Tables("HDR").Rows(0)("Devuelto") = False Then
                'imprimir aca
                If ConfigPOS.Modulos.ManejaSaldoAfavor Then
                    Try
                        ' Table 0 must hold rows; after `Clear` it has none, so nothing is
                        ' printed.
                        If DsReciboGenerado.Tables.Count > 0 Then
                            If DsReciboGenerado.Tables(0).Rows.Count > 0 Then
                                Dim dRowAnticipo = DsReciboGenerado

                                Try
                                    ' Any error while closing the splash is ignored so it cannot
                                    ' stop printing.
                                    CerrarSplashRobusto()
                                Catch
                                End Try

                                Data_Reporte = Nothing
                                Reporte = "ReciboAnticipo"

                                ' `Data_Reporte` and `Reporte` are set before the report form is
                                ' created. `Copy` gives the report its own copy of the receipt's
                                ' schema and rows.
                                Data_Reporte = dRowAnticipo.Copy
                                Dim myReportR As New ReportsLaunch

                                ' Both branches behave the same except that an already created
                                ' form is closed first. When `ImprimirDocAuto` is on, the form
                                ' opens modeless and is left open. Otherwise it opens modally and
                                ' is disposed after it closes.
                                If Not myReportR.Created Then
                                    If ConfigPOS.ImprimirDocAuto Then
                                        myReportR.Show()
                                    Else
                                        myReportR.ShowDialog()
                                        myReportR.Dispose()
                                        myReportR = Nothing
                                    End If
                                Else
                                    myReportR.Close()
                                    If ConfigPOS.ImprimirDocAuto Then
                                        myReportR.Show()
                                    Else
                                        myReportR.ShowDialog()
                                        myReportR.Dispose()
                                        myReportR = Nothing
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
            End If

            If ConfigPOS.EmiteOrdenDespacho Then
                ' No dispatch order is loaded when the dispatch type is "T". Otherwise the note
                ' number is handed to `ImpresionOrdenDespacho`, and any error there is ignored.
                If ConfigPOS.TipoOrdenDespacho = "T" Then

                Else
                    Try
                        ImpresionOrdenDespacho.NumDoc = DatosNotaCredito.Tables("HDR").Rows(0)("NumNota")
                        ImpresionOrdenDespacho.CargarDataNC()
                    Catch
                    End Try
                End If
            End If
            Try
                CerrarSplashRobusto()
            Catch
            End Try
            ' The success path restores the default timeout and re-enables the three buttons
            ' before returning.
            Ws.Timeout = 100000
            Btn_guardar.Enabled = True
            Btn_borrar.Enabled = True
            Btn_Cancelar.Enabled = True

            Return True
        Else
            Try
                CerrarSplashRobusto()
            Catch
            End Try
            Ws.Timeout = 100000
            Btn_guardar.Enabled = True
            Btn_borrar.Enabled = True
            Btn_Cancelar.Enabled = True


            ' The user sees a generic error, then the service's own text in `Result`.
            FrmMensaje_SoloAceptar.Show("Error al guardar Nota de credito", "Información del Sistema")
            MsgBox(Result)
            Return False

        End If
    End Function

    ''' <summary>
    ''' `Tipo` "N" (any case) prints the note as a return ticket ("NotaDevolucion"); any other value
    ''' prints it as a credit note. Both print a copy of `DatosNotaCredito`, not the `datos`
    ''' argument. The result is always True.
    ''' </summary>
    Public Function ImprimirArticulos(ByVal datos As DataSet, ByVal Tipo As String) As Boolean
        If UCase(Tipo) = UCase("N") Then
            Dim Frm_PrintDocTicket As New Frm_PrintDocTicket
            Frm_PrintDocTicket.DatosImpresion = DatosNotaCredito.Copy
            Frm_PrintDocTicket.Caso = "NotaDevolucion"
            Frm_PrintDocTicket.tempMensajeVoucher = ""

            Frm_PrintDocTicket.TopMost = True
            Frm_PrintDocTicket.StartPosition = FormStartPosition.Manual
            ' Places the modal, topmost ticket form at the bottom-left corner of the working area
            ' of the screen showing `Frm_Main`, 5 pixels past the left edge.
            Dim rectWA As Rectangle = Screen.GetWorkingArea(Frm_Main)
            Frm_PrintDocTicket.Location = New Point(rectWA.Left - 5, rectWA.Bottom - Frm_PrintDocTicket.Height)

            Frm_PrintDocTicket.ShowDialog()
        Else


            Dim Frm_PrintDocTicket As New Frm_PrintDocTicket
            Frm_PrintDocTicket.DatosImpresion = DatosNotaCredito.Copy
            Frm_PrintDocTicket.Caso = "NotaCredito"
            Frm_PrintDocTicket.tempMensajeVoucher = ""

            Frm_PrintDocTicket.TopMost = True
            Frm_PrintDocTicket.StartPosition = FormStartPosition.Manual
            Dim rectWA As Rectangle = Screen.GetWorkingArea(Frm_Main)
            Frm_PrintDocTicket.Location = New Point(rectWA.Left - 5, rectWA.Bottom - Frm_PrintDocTicket.Height)
            Frm_PrintDocTicket.ShowDialog()
        End If
        Return True
    End Function

    ''' <summary>
    ''' Returns False at the first line flagged `ArtPorLotes` whose quantity differs from the sum of
    ''' its `LOTES` rows. Those rows are matched on line number and article code. For example, a
    ''' quantity of 5 passes with lots of 3 + 2 but fails with 3 + 1. A line with no lot rows sums
    ''' to 0 and fails unless its quantity is 0.
    ''' </summary>
    Private Function ValidarLotes() As Boolean
        Try
            'por cada linea en nota de credito que tenga por lotes
            For Each fila In DatosNotaCredito.Tables("LINE").Select(String.Format("ArtPorLotes = {0}", True))
                Dim cantidad = CDec(fila("Cantidad"))
                'Sumo las cantidades del detalle de lotes de esa linea
                Dim cantidadlote = DatosNotaCredito.Tables("LOTES").AsEnumerable().
                    Where(Function(r) r.Field(Of Decimal)("Linea") = fila("NumLineas") AndAlso
                              r.Field(Of String)("CodArticulo") = fila("CodArticulo")).Sum(Function(r) r.Field(Of Decimal)("Cantidad"))

                If Not cantidad = cantidadlote Then
                    Dim linea As Integer = 1
                    ' The message shows the grid line from `ObtenerLineaGridInvertido`, not the
                    ' raw `NumLineas`.
                    linea = ObtenerLineaGridInvertido(fila("NumLineas"))
                    FrmMensaje_SoloAceptar.Show(String.Format("No se ha asignado por completo los lotes del Cod.Articulo:{0}, {1}, en la linea:{2}", fila("CodArticulo"), fila("Descripcion"), linea), "Información del Sistema")
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Applies the same rule as `ValidarLotes` to lines flagged `RequiereUbicacion`. Their quantity
    ''' must equal the sum of the `UBICACIONES` rows with the same line number and article code, and
    ''' exact equality is required.
    ''' </summary>
    Private Function ValidarUbicaciones() As Boolean
        Try
            'por cada linea en nota de credito que tenga por ubicaciones
            For Each fila In DatosNotaCredito.Tables("LINE").Select(String.Format("RequiereUbicacion = {0}", True))
                Dim cantidad = CDec(fila("Cantidad"))
                'Sumo las cantidades del detalle de ubicaciones de esa linea
                Dim cantidadlote = DatosNotaCredito.Tables("UBICACIONES").AsEnumerable().
                    Where(Function(r) r.Field(Of Decimal)("Linea") = fila("NumLineas") AndAlso
                              r.Field(Of String)("CodArticulo") = fila("CodArticulo")).Sum(Function(r) r.Field(Of Decimal)("Cantidad"))

                If Not cantidad = cantidadlote Then
                    Dim linea As Integer = 1
                    ' As with lots, the message gives the grid line from
                    ' `ObtenerLineaGridInvertido` rather than `NumLineas`.
                    linea = ObtenerLineaGridInvertido(fila("NumLineas"))
                    FrmMensaje_SoloAceptar.Show(String.Format("No se ha asignado por completo las ubicaciones del Cod.Articulo:{0}, {1}, en la linea:{2}", fila("CodArticulo"), fila("Descripcion"), linea), "Información del Sistema")
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function
#End Region

End Class
