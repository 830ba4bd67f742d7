' Saves the sale on the main form as a held invoice that has not been collected. It either builds
' the single header row of DatosFactura from the form controls and the shared Globales state, or
' refreshes the header that is already there. It then stamps the invoice number, register code and
' opening code on the line, serial, lot and location rows, commits all row changes and sends the
' whole DataSet to the web service in one call. On success it handles the dispatch-ticket choice
' at order stations, updates serials and resets the form. On failure it only shows the message, so
' the entered sale stays on screen.
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Imaging
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports EVSAZA.FT_Fiscales.Operaciones
Imports EVSAZA.Modelo.Cajas
Imports System.Net.Mail
Imports System.Drawing.Printing
Imports MailKit
Imports MimeKit
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Management
Imports GReaderApi
Partial Public Class Frm_Main
    Inherits Form

    ''' <summary>
    ''' Everything runs inside one Try. A CDec on a non-numeric amount box or a failing service call
    ''' lands in the Catch, and any header values written before the failure remain in DatosFactura.
    ''' </summary>
    Public Sub GuardarFactura(ByVal Numerofactura As String)
        Try

            ' Server time is read once up front. It is only used for HoraFinPedidoMovil in the
            ' update branch; FechaFactura, FechaCreacion and FechaModificacion use the local date
            ' instead.
            Dim Fecha As Date = Globales.GetServerTimeOrDefault()

            ' The vendor globals are refreshed from the vendor box only when the register asks for
            ' a vendor. Otherwise both branches write whatever values Globales already holds.
            If Globales.ConfigCaja.SolicitarVendedor Then
                ' A DBNull Tag is stored as the code "-1", so the header never gets DBNull from
                ' this box.
                Globales.CodigoVendedorSAP = If(IsDBNull(Me.Txt_Vendedor.Tag), "-1", Me.Txt_Vendedor.Tag)
                Globales.NombreVendedorSAP = Me.Txt_Vendedor.Text
            End If

            ' An empty HDR table means this sale has never been held, so a full header row is
            ' built. Otherwise the existing row is updated in place. That row is always Rows(0),
            ' so the code works with a single header row.
            If Me.DatosFactura.Tables("HDR").Rows.Count = 0 Then
                Dim DrH As DataRow = Me.DatosFactura.Tables("HDR").NewRow
                ' The same number goes into NumFactura and NumTicketFiscal.
                DrH("NumFactura") = Numerofactura
                DrH("NumTicketFiscal") = Numerofactura
                ' When back-dated posting is enabled, the posting date in Globales replaces
                ' today's date.
                DrH("FechaFactura") = If(ContabilizacionFechasAnteriores = True, Globales.G_FechaContabilizacion, Date.Today)
                DrH("CodCliente") = Me.lbl_idcliente.Text
                DrH("NomCliente") = Me.txt_nombre.Text
                DrH("Direccion") = Me.txt_direccion.Text
                DrH("CodigoVendedorSAP") = Globales.CodigoVendedorSAP
                DrH("NombreVendedorSAP") = Globales.NombreVendedorSAP
                DrH("CodigoVendedorPOS") = Globales.CodigoVendedorPOS
                DrH("NombreVendedorPOS") = Globales.NombreVendedorPOS
                ' Amounts are read back from the displayed totals after RemCurSymbol. CDec throws
                ' if the remaining text is not numeric.
                DrH("SubTotal") = CDec(Globales.RemCurSymbol(Me.txt_subtotal.Text))
                ' With per-line discounts, or no discount type, the header percentage is 0. The
                ' update branch stores it the same way.
                DrH("PorcDescuento") = If(Globales.TipoDescuento = "PorLinea" Or Globales.TipoDescuento = "", 0, Globales.PorcentajeDescuentoCabecera)
                DrH("MontoDescuento") = CDec(Globales.RemCurSymbol(Me.txt_descuento.Text))
                DrH("MontoImpuesto") = CDec(Globales.RemCurSymbol(Me.txt_iva.Text))
                ' Exempt amount is the sum of TotalLinea minus MontoDescuento over non-deleted
                ' lines with a 0 tax rate. For example, exempt lines of 100 with a discount of 10
                ' and 50 with no discount give 90 + 50 = 140; taxed lines are ignored.
                DrH("Exento") = Me.DatosFactura.Tables("LINE").AsEnumerable().Where(Function(r) r.RowState <> DataRowState.Deleted).Where(Function(r) r.Field(Of Decimal)("PorcImpuesto") = 0).Sum(Function(r) r.Field(Of Decimal)("TotalLinea") - r.Field(Of Decimal)("MontoDescuento"))
                ' When retentions are applied in payment, the retention is taken off the displayed
                ' total. For example, 1160 shown with a retention of 87 stores 1073. The update
                ' branch uses the same rule.
                DrH("Total") = CDec(Globales.RemCurSymbol(Me.txt_total.Text)) - If(Globales.ConfigPOS.SumaRetencionEnPago, Me.TotalRetencion, 0)
                DrH("MontoSinAplicar") = 0
                DrH("NCobro") = ""
                DrH("Comentario") = Me.txt_comentario.Text
                DrH("CodCaja") = Globales.ConfigCaja.CodCaja
                DrH("NomCaja") = Globales.ConfigCaja.NomCaja
                ' Document counters and the SAP DocEntry start at fixed initial values for a new
                ' held invoice.
                DrH("NCorteZ") = 1
                DrH("SerieSAP") = Globales.ConfigCaja.SerieSAP
                DrH("Rif") = Me.txt_cedula.Text
                DrH("Telefono") = Me.txt_telefono.Text
                ' Cobrada False together with EnEspera True marks the invoice as held. The update
                ' branch sets both flags the same way each time.
                DrH("Cobrada") = False
                DrH("EnEspera") = True
                DrH("EnviadoASAP") = False
                DrH("NumNotaCredito") = ""
                DrH("Almacen") = ""
                DrH("CodApertura") = Globales.CodApertura
                DrH("Orden") = Globales.Orden
                DrH("CodigoMoneda") = Globales.ConfigPOS.CodMonedaSap
                DrH("NumDocConsPOS") = 0
                DrH("DocEntry") = 0
                DrH("CodClienteContado") = Me.lbl_idcliente.Text
                DrH("Error") = ""
                ' Creation and modification dates use the local date, not the server time read
                ' into Fecha.
                DrH("FechaCreacion") = Today.Date
                DrH("FechaModificacion") = Today.Date
                DrH("Usuario") = Globales.CodigoVendedorPOS
                DrH("Retencion") = Me.MontoRetencionIVA
                DrH("Comprobante") = ""
                DrH("Tasa") = Me.PorcentajeRetencionIVA
                DrH("CantDiasCredito") = Globales.CantDiasCredito
                DrH("FechaVencimiento") = Globales.FechaVencimiento
                DrH("TipoFacturacion") = TipoFacturacion
                'Moneda extranjera
                DrH("TasaUSD") = Globales.ConfigPOS.TasaCambio.TasaUsd
                DrH("TasaEUR") = Globales.ConfigPOS.TasaCambio.TasaEuro
                DrH("TasaCOP") = Globales.ConfigPOS.TasaCambio.TasaPesos
                DrH("MontoIGTF") = 0
                DrH("BaseIGTF") = 0
                DrH("MontoSinAplicarUSD") = 0
                'Fin - Moneda extranjera
                DrH("FacturaACredito") = False
                DrH("RefFactCredito") = ""
                DrH("DocumentoBase") = ""
                DrH("NCotizacion") = ""
                ' The discount type is kept only when the discount amount is above 0 and a type is
                ' set. A discount box reading 0 stores "" even if a type is selected.
                DrH("TipoDescuento") = If(CDec(Globales.RemCurSymbol(Me.txt_descuento.Text)) > 0 And Globales.TipoDescuento <> "", Globales.TipoDescuento, "")
                DrH("NoFiscal") = Me.Chk_NotaEntrega.Checked
                DrH("NroControl") = ""
                DrH("MontoDescuentoCabecera") = 0
                ' MontoDescuentoLinea sums MontoDescuento over non-deleted lines, while
                ' MontoDescuentoCabecera is fixed at 0 in both branches.
                DrH("MontoDescuentoLinea") = Me.DatosFactura.Tables("LINE").AsEnumerable().Where(Function(r) r.RowState <> DataRowState.Deleted).Sum(Function(r) r.Field(Of Decimal)("MontoDescuento"))
                ' The stored loyalty percentage is the sum of the customer's percentage and the
                ' additional one. For example, 5 and 2 store 7.
                DrH("PorcentajeDescFidel") = Me.PorcDescFidelizacionCliente + Me.PorcDescAdicionalFidelizacion
                DrH("MontoDescuentoFidel") = Me.DatosFactura.Tables("LINE").AsEnumerable().Where(Function(r) r.RowState <> DataRowState.Deleted).Sum(Function(r) r.Field(Of Decimal)("MontoDescuentoFidel"))
                DrH("PuntosFidelizacionGanados") = 0
                DrH("PuntosFidelizacionGastados") = Me.PuntosGastados
                DrH("PuntosFidelizacionDev") = 0
                ' The payment-method discount totals in local currency and USD are each summed
                ' from the non-deleted lines.
                DrH("MontoDescuentoFormPago") = Me.DatosFactura.Tables("LINE").AsEnumerable().Where(Function(r) r.RowState <> DataRowState.Deleted).Sum(Function(r) r.Field(Of Decimal)("MontoDescuentoFormPago"))
                DrH("MontoDescuentoFormPagoUsd") = Me.DatosFactura.Tables("LINE").AsEnumerable().Where(Function(r) r.RowState <> DataRowState.Deleted).Sum(Function(r) r.Field(Of Decimal)("MontoDescuentoFormPagoUsd"))
                DrH("CodPromocionFormPago") = Globales.CodPromocionFormaPago
                DrH("PorcDescFormPago") = Globales.G_PorcDescPromocionFormaPago

                DrH("NumDocBase") = ""
                DrH("NumTicketFiscalBase") = ""
                DrH("NroControlDocBase") = ""
                DrH("EnviadoFactElect") = False
                DrH("MonedaFE") = "bs"
                DrH("PorcISLR") = 0
                DrH("MontoBaseISLR") = 0
                DrH("MontoISLR") = Me.MontoRetencionISLR
                DrH("PorcRRMMM") = 0
                DrH("MontoRRMM") = Me.MontoRetencionRRMM
                ' TotalRetenciones comes from the retention text box, while the individual ISLR
                ' and RRMM amounts come from form fields.
                DrH("TotalRetenciones") = CDec(Globales.RemCurSymbol(Me.txt_retencion.Text))
                DrH("CodCondicionDeCredito") = ""
                DrH("BaseIGTF_Usd") = 0
                DrH("MontoIGTF_Usd") = 0
                DrH("strongId") = ""
                DrH("NroTurno") = Globales.NroTurno
                'Repartidos
                DrH("CodRepartidor") = Me.Txt_Repartidor.Tag
                DrH("NomRepartidor") = Me.Txt_Repartidor.Text
                'Canal Venta, Medio de Venta
                DrH("CanalVenta") = Me.Txt_CanalVenta.Tag
                DrH("NomCanalVenta") = Me.Txt_CanalVenta.Text
                DrH("MetodoEnvio") = Me.Txt_MedioEnvio.Tag
                DrH("NomMetodoEnvio") = Me.Txt_MedioEnvio.Text

                ' The row only joins the table here, after every column is filled. Columns not set
                ' above, such as Adicional01 to Adicional10 and CobroRetencion, keep their column
                ' defaults.
                Me.DatosFactura.Tables("HDR").Rows.Add(DrH)

            Else
                ' The update branch rewrites only the columns listed here. Others set at creation,
                ' such as FechaFactura, Orden, the exchange rates and TipoFacturacion, keep their
                ' earlier values.
                Me.DatosFactura.Tables("HDR").Rows(0).Item("NumFactura") = Numerofactura
                Me.DatosFactura.Tables("HDR").Rows(0).Item("NumTicketFiscal") = Numerofactura
                Me.DatosFactura.Tables("HDR").Rows(0).Item("CodCliente") = Me.lbl_idcliente.Text
                Me.DatosFactura.Tables("HDR").Rows(0).Item("Rif") = Me.txt_cedula.Text
                Me.DatosFactura.Tables("HDR").Rows(0).Item("CodClienteContado") = Me.lbl_idcliente.Text
                Me.DatosFactura.Tables("HDR").Rows(0).Item("NomCliente") = Me.txt_nombre.Text
                Me.DatosFactura.Tables("HDR").Rows(0).Item("Direccion") = Me.txt_direccion.Text
                Me.DatosFactura.Tables("HDR").Rows(0).Item("Telefono") = Me.txt_telefono.Text
                Me.DatosFactura.Tables("HDR").Rows(0).Item("CodigoVendedorSAP") = Globales.CodigoVendedorSAP
                Me.DatosFactura.Tables("HDR").Rows(0).Item("NombreVendedorSAP") = Globales.NombreVendedorSAP
                Me.DatosFactura.Tables("HDR").Rows(0).Item("EnEspera") = True
                Me.DatosFactura.Tables("HDR").Rows(0).Item("CantDiasCredito") = Globales.CantDiasCredito
                Me.DatosFactura.Tables("HDR").Rows(0).Item("FechaVencimiento") = Globales.FechaVencimiento
                Me.DatosFactura.Tables("HDR").Rows(0).Item("Cobrada") = False 'Voy a guardarla como pendiente
                Me.DatosFactura.Tables("HDR").Rows(0).Item("SubTotal") = CDec(Globales.RemCurSymbol(Me.txt_subtotal.Text))
                ' The header percentage is 0 for per-line discounts or no discount type, matching
                ' the insert branch.
                Me.DatosFactura.Tables("HDR").Rows(0).Item("PorcDescuento") = If(Globales.TipoDescuento = "PorLinea" Or Globales.TipoDescuento = "", 0, Globales.PorcentajeDescuentoCabecera)
                Me.DatosFactura.Tables("HDR").Rows(0).Item("MontoDescuento") = CDec(Globales.RemCurSymbol(Me.txt_descuento.Text))
                Me.DatosFactura.Tables("HDR").Rows(0).Item("MontoImpuesto") = CDec(Globales.RemCurSymbol(Me.txt_iva.Text))
                Me.DatosFactura.Tables("HDR").Rows(0).Item("Exento") = Me.DatosFactura.Tables("LINE").AsEnumerable().Where(Function(r) r.RowState <> DataRowState.Deleted).Where(Function(r) r.Field(Of Decimal)("PorcImpuesto") = 0).Sum(Function(r) r.Field(Of Decimal)("TotalLinea") - r.Field(Of Decimal)("MontoDescuento"))
                Me.DatosFactura.Tables("HDR").Rows(0).Item("Total") = CDec(Globales.RemCurSymbol(Me.txt_total.Text)) - If(Globales.ConfigPOS.SumaRetencionEnPago, Me.TotalRetencion, 0)
                Me.DatosFactura.Tables("HDR").Rows(0).Item("Retencion") = Me.MontoRetencionIVA

                If CDec(Globales.RemCurSymbol(Me.txt_descuento.Text)) > 0 And Globales.TipoDescuento <> "" Then
                    Me.DatosFactura.Tables("HDR").Rows(0).Item("TipoDescuento") = Globales.TipoDescuento
                Else
                    Me.DatosFactura.Tables("HDR").Rows(0).Item("TipoDescuento") = ""
                End If

                Me.DatosFactura.Tables("HDR").Rows(0).Item("NoFiscal") = Me.Chk_NotaEntrega.Checked
                Me.DatosFactura.Tables("HDR").Rows(0).Item("Comentario") = Me.txt_comentario.Text

                Me.DatosFactura.Tables("HDR").Rows(0).Item("MontoDescuentoCabecera") = 0
                Me.DatosFactura.Tables("HDR").Rows(0).Item("MontoDescuentoLinea") = Me.DatosFactura.Tables("LINE").AsEnumerable().Where(Function(r) r.RowState <> DataRowState.Deleted).Sum(Function(r) r.Field(Of Decimal)("MontoDescuento"))
                Me.DatosFactura.Tables("HDR").Rows(0).Item("PorcentajeDescFidel") = Me.PorcDescFidelizacionCliente + Me.PorcDescAdicionalFidelizacion
                Me.DatosFactura.Tables("HDR").Rows(0).Item("MontoDescuentoFidel") = Me.DatosFactura.Tables("LINE").AsEnumerable().Where(Function(r) r.RowState <> DataRowState.Deleted).Sum(Function(r) r.Field(Of Decimal)("MontoDescuentoFidel"))
                Me.DatosFactura.Tables("HDR").Rows(0).Item("PuntosFidelizacionGanados") = 0
                Me.DatosFactura.Tables("HDR").Rows(0).Item("PuntosFidelizacionGastados") = Me.PuntosGastados
                Me.DatosFactura.Tables("HDR").Rows(0).Item("PuntosFidelizacionDev") = 0
                Me.DatosFactura.Tables("HDR").Rows(0).Item("MontoDescuentoFormPago") = Me.DatosFactura.Tables("LINE").AsEnumerable().Where(Function(r) r.RowState <> DataRowState.Deleted).Sum(Function(r) r.Field(Of Decimal)("MontoDescuentoFormPago"))
                Me.DatosFactura.Tables("HDR").Rows(0).Item("MontoDescuentoFormPagoUsd") = Me.DatosFactura.Tables("LINE").AsEnumerable().Where(Function(r) r.RowState <> DataRowState.Deleted).Sum(Function(r) r.Field(Of Decimal)("MontoDescuentoFormPagoUsd"))
                ' The update branch clears the payment-method promotion code and percentage. The
                ' insert branch copies them from Globales instead.
                Me.DatosFactura.Tables("HDR").Rows(0).Item("CodPromocionFormPago") = ""
                Me.DatosFactura.Tables("HDR").Rows(0).Item("PorcDescFormPago") = 0

                'Limpiar documento
                Me.DatosFactura.Tables("HDR").Rows(0).Item("EnviadoFactElect") = False
                Me.DatosFactura.Tables("HDR").Rows(0).Item("MonedaFE") = "bs"
                Me.DatosFactura.Tables("HDR").Rows(0).Item("PorcISLR") = 0
                Me.DatosFactura.Tables("HDR").Rows(0).Item("MontoBaseISLR") = 0
                Me.DatosFactura.Tables("HDR").Rows(0).Item("MontoISLR") = Me.MontoRetencionISLR
                Me.DatosFactura.Tables("HDR").Rows(0).Item("PorcRRMMM") = 0
                Me.DatosFactura.Tables("HDR").Rows(0).Item("MontoRRMM") = Me.MontoRetencionRRMM
                Me.DatosFactura.Tables("HDR").Rows(0).Item("TotalRetenciones") = CDec(Globales.RemCurSymbol(Me.txt_retencion.Text))
                Me.DatosFactura.Tables("HDR").Rows(0).Item("CodCondicionDeCredito") = ""
                Me.DatosFactura.Tables("HDR").Rows(0).Item("BaseIGTF_Usd") = 0
                Me.DatosFactura.Tables("HDR").Rows(0).Item("MontoIGTF_Usd") = 0
                Me.DatosFactura.Tables("HDR").Rows(0).Item("strongId") = 0
                Me.DatosFactura.Tables("HDR").Rows(0).Item("NroTurno") = Globales.NroTurno
                Me.DatosFactura.Tables("HDR").Rows(0).Item("CodCaja") = Globales.ConfigCaja.CodCaja
                Me.DatosFactura.Tables("HDR").Rows(0).Item("NomCaja") = Globales.ConfigCaja.NomCaja
                Me.DatosFactura.Tables("HDR").Rows(0).Item("CodApertura") = Globales.CodApertura
                Me.DatosFactura.Tables("HDR").Rows(0).Item("CodRepartidor") = Me.Txt_Repartidor.Tag
                Me.DatosFactura.Tables("HDR").Rows(0).Item("NomRepartidor") = Me.Txt_Repartidor.Text
                ' The ten additional text fields and CobroRetencion are reset on each update.
                Me.DatosFactura.Tables("HDR").Rows(0).Item("Adicional01") = ""
                Me.DatosFactura.Tables("HDR").Rows(0).Item("Adicional02") = ""
                Me.DatosFactura.Tables("HDR").Rows(0).Item("Adicional03") = ""
                Me.DatosFactura.Tables("HDR").Rows(0).Item("Adicional04") = ""
                Me.DatosFactura.Tables("HDR").Rows(0).Item("Adicional05") = ""
                Me.DatosFactura.Tables("HDR").Rows(0).Item("Adicional06") = ""
                Me.DatosFactura.Tables("HDR").Rows(0).Item("Adicional07") = ""
                Me.DatosFactura.Tables("HDR").Rows(0).Item("Adicional08") = ""
                Me.DatosFactura.Tables("HDR").Rows(0).Item("Adicional09") = ""
                Me.DatosFactura.Tables("HDR").Rows(0).Item("Adicional10") = ""
                Me.DatosFactura.Tables("HDR").Rows(0).Item("CobroRetencion") = False
                'Canal Venta, Medio de Venta
                Me.DatosFactura.Tables("HDR").Rows(0).Item("CanalVenta") = Me.Txt_CanalVenta.Tag
                Me.DatosFactura.Tables("HDR").Rows(0).Item("NomCanalVenta") = Me.Txt_CanalVenta.Text
                Me.DatosFactura.Tables("HDR").Rows(0).Item("MetodoEnvio") = Me.Txt_MedioEnvio.Tag
                Me.DatosFactura.Tables("HDR").Rows(0).Item("NomMetodoEnvio") = Me.Txt_MedioEnvio.Text

                ' At a "Caja" register, HoraFinPedidoMovil is set only if it is still DBNull, so
                ' the first finish time is kept. Any other process type overwrites it with the
                ' current server time on each save.
                If Globales.ConfigCaja.TipoProceso = "Caja" Then
                    If IsDBNull(Me.DatosFactura.Tables("HDR").Rows(0).Item("HoraFinPedidoMovil")) Then
                        Me.DatosFactura.Tables("HDR").Rows(0).Item("HoraFinPedidoMovil") = Fecha
                    End If
                Else
                    Me.DatosFactura.Tables("HDR").Rows(0).Item("HoraFinPedidoMovil") = Fecha
                End If
            End If

            ' An index loop is used, and deleted rows are skipped because reading or writing Item
            ' on a deleted DataRow throws. Deleted rows are still in the collection at this point
            ' because AcceptChanges has not run yet.
            If Me.DatosFactura.Tables("LINE").Rows.Count > 0 Then
                For i As Integer = 0 To Me.DatosFactura.Tables("LINE").Rows.Count - 1
                    If Me.DatosFactura.Tables("LINE").Rows(i).RowState <> DataRowState.Deleted Then
                        Me.DatosFactura.Tables("LINE").Rows(i).Item("NumFactura") = Numerofactura
                        Me.DatosFactura.Tables("LINE").Rows(i).Item("CodCaja") = Globales.ConfigCaja.CodCaja
                        Me.DatosFactura.Tables("LINE").Rows(i).Item("CodApertura") = Globales.CodApertura
                        '---------> COMO YA NO GUARDA EN TABLA NI QUITARLO, LO SETEAMOS ASI
                        Me.DatosFactura.Tables("LINE").Rows(i).Item("TipoFacturacion") = "ESPERA"
                    End If
                Next
            End If

            ' Serial, lot and location rows are stamped with the same invoice number, register and
            ' opening codes as the lines, so the service can link them to this invoice.
            If Me.DatosFactura.Tables("SERIAL").Rows.Count > 0 Then
                For Each DRS As DataRow In Me.DatosFactura.Tables("SERIAL").Rows
                    DRS.Item("NumFactura") = Numerofactura
                    DRS.Item("CodCaja") = Globales.ConfigCaja.CodCaja
                    DRS.Item("CodApertura") = Globales.CodApertura
                Next
                'GUARDA LOS SERIALES AGREGADOS
                Me.DatosFactura.AcceptChanges()
            End If
            If Me.DatosFactura.Tables("LOTES").Rows.Count > 0 Then
                For Each DRS As DataRow In Me.DatosFactura.Tables("LOTES").Rows
                    DRS.Item("NumFactura") = Numerofactura
                    DRS.Item("CodCaja") = Globales.ConfigCaja.CodCaja
                    DRS.Item("CodApertura") = Globales.CodApertura
                Next
                Me.DatosFactura.AcceptChanges()
            End If

            ' Location rows get the same stamping as serials and lots.
            If Me.DatosFactura.Tables("UBICACIONES").Rows.Count > 0 Then
                For Each DRS As DataRow In Me.DatosFactura.Tables("UBICACIONES").Rows
                    DRS.Item("NumFactura") = Numerofactura
                    DRS.Item("CodCaja") = Globales.ConfigCaja.CodCaja
                    DRS.Item("CodApertura") = Globales.CodApertura
                Next
                Me.DatosFactura.AcceptChanges()
            End If

            ' This final AcceptChanges runs even when none of the detail tables had rows. It sends
            ' the DataSet with every row Unchanged and with deleted lines already removed.
            Me.DatosFactura.AcceptChanges()
            ' The service receives the whole DataSet, the back-dating flag and the
            ' recovered-document data in one call. It returns "0" for success; any other text is
            ' treated as an error message and shown to the user.
            Dim Resultado = Globales.Ws.CreateUpdateFacturaenEsperaTrans(Me.DatosFactura, ContabilizacionFechasAnteriores, Globales.DatosDocRecuperado)
            If Resultado = "0" Then

                ' The dispatch-ticket prompt appears only at order stations with that option
                ' enabled.
                If Globales.ConfigCaja.TipoProceso = "Pedido" Then
                    If Globales.ConfigPOS.ImpresionTicketDespachoEstacionPedido Then
                        ' A response of 1 (Aceptar) sends False to the service, and any other
                        ' response sends True.
                        Dim response12 = FrmMensaje_AceptarCancelar.Show("¿Desea imprimir el Ticket de Despacho", "Información del Sistema", "Aceptar", "Cancelar")

                        If response12 = 1 Then
                            Globales.Ws.UpdateImpresoTicketOrdenDespacho(Numerofactura, Globales.ConfigCaja.CodCaja, False)
                        Else
                            Globales.Ws.UpdateImpresoTicketOrdenDespacho(Numerofactura, Globales.ConfigCaja.CodCaja, True)
                        End If
                    End If
                End If

                ' Serials are updated and the form is reset only after the service returned "0".
                ActualizarSeriales(False)
                Reiniciar()
            Else
                ' On a service error nothing is reset, so the user can retry with the same data.
                FrmMensaje_SoloAceptar.Show(String.Format("Error guardando factura en espera:{0}{1}", vbNewLine, Resultado), "Información de sistema")
            End If
        Catch ex As Exception
            ' Frm_SelcNumCorrelativo is closed before the error is shown, whatever step threw.
            Frm_SelcNumCorrelativo.Close()
            FrmMensaje_SoloAceptar.Show(String.Format("Error guardando factura en espera:{0}{1}", vbNewLine, ex.Message), "Información de sistema")
        End Try
    End Sub


End Class
