' Saves a held, not yet charged sale from the point-of-sale form into the in-memory DataSet
' DatosFactura and hands that DataSet to Globales.GuardarRespaldoPreventivo as a preventive
' backup. GuardarRespaldo builds or refreshes the single header row in table HDR from form
' controls and shared form state. It then stamps the invoice number, register code and opening
' code onto the child rows in LINE, SERIAL, LOTES and UBICACIONES. Pending row changes are
' committed with AcceptChanges before the handoff. Each call overwrites the header totals, so it
' can run again whenever the held sale changes.
Imports KLK_ComponentesVisuales
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports TfhkaNet.IF.VE
Imports VmaxComVe.UnionPetrolera
Imports System.Xml.XPath
Imports System.Net.Mail
Imports InterconectadosLib
Imports Microsoft.VisualBasic.Devices
Imports System.Drawing
Imports System.IO.Ports
Imports System.Runtime.InteropServices
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Net.Http
Imports System.Threading.Tasks.Task
Imports QRCoder
Imports UHFReader188CSharp
Imports System.Management
Imports BarcodeStandard
Imports SkiaSharp

Partial Public Class Frm_Main
    Inherits System.Windows.Forms.Form


#Region "RESPALDO PREVENTIVO"

    ''' <summary>
    ''' DatosFactura must already hold the tables HDR, LINE, SERIAL, LOTES and UBICACIONES with the
    ''' columns written below, and only HDR row 0 is used as the header. The Catch is empty, so any
    ''' exception (for example CDec on a non-numeric textbox) ends the method silently. In that case
    ''' GuardarRespaldoPreventivo is not called, and any edits made before the failure stay in
    ''' DatosFactura.
    ''' </summary>
    Private Sub GuardarRespaldo()
        Dim FechaRespaldo As DateTime
        Try
            ' The time is read once, so HoraInicioFactura and HoraInicioPedidoMovil get the same
            ' value when both are set in one call.
            FechaRespaldo = GetServerTimeOrDefault()
            If (ConfigCaja.SolicitarVendedor) Then
                ' Runs only when the register asks for a salesperson; otherwise CodigoVendedorSAP
                ' and NombreVendedorSAP keep their earlier values. A DBNull Tag becomes the code
                ' "-1"; any other Tag value is stored as it is.
                CodigoVendedorSAP = If(IsDBNull(Txt_Vendedor.Tag), "-1", Txt_Vendedor.Tag)
                NombreVendedorSAP = Txt_Vendedor.Text
            End If
            '---------------
            'HDR
            If DatosFactura.Tables("HDR").Rows.Count = 0 Then
                ' First save of this sale: no header exists yet, so every HDR column is filled.
                ' Many columns get fixed starting values (zero, empty string or False).
                Dim NewRowHDR As DataRow = DatosFactura.Tables("HDR").NewRow
                NewRowHDR("NumFactura") = Lbl_NroFactura.Text
                NewRowHDR("NumTicketFiscal") = Lbl_NumFactFiscal.Text
                ' When ContabilizacionFechasAnteriores is set, the invoice date is the chosen
                ' posting date G_FechaContabilizacion; otherwise it is today's local date.
                NewRowHDR("FechaFactura") = If(ContabilizacionFechasAnteriores, G_FechaContabilizacion, Date.Today)
                NewRowHDR("CodCliente") = lbl_idcliente.Text
                NewRowHDR("NomCliente") = txt_nombre.Text
                NewRowHDR("Direccion") = txt_direccion.Text
                NewRowHDR("CodigoVendedorSAP") = CodigoVendedorSAP
                NewRowHDR("NombreVendedorSAP") = NombreVendedorSAP
                NewRowHDR("CodigoVendedorPOS") = CodigoVendedorPOS
                NewRowHDR("NombreVendedorPOS") = NombreVendedorPOS
                NewRowHDR("SubTotal") = CDec(RemCurSymbol(txt_subtotal.Text))
                ' The header percentage is stored only for header-level discounts. With
                ' TipoDescuento "PorLinea" or "" it is 0; with any other value, such as a header
                ' discount of 10, it is PorcentajeDescuentoCabecera (10).
                NewRowHDR("PorcDescuento") = If(TipoDescuento = "PorLinea" Or TipoDescuento = "", 0, PorcentajeDescuentoCabecera)
                NewRowHDR("MontoDescuento") = CDec(RemCurSymbol(txt_descuento.Text))
                NewRowHDR("MontoImpuesto") = CDec(RemCurSymbol(txt_iva.Text))
                ' Exempt amount is the net of the lines whose tax rate is zero. For example, lines
                ' (TotalLinea 100, discount 10, tax 0), (50, 0, tax 0) and (200, 0, tax 16) give
                ' 90 + 50 = 140.
                NewRowHDR("Exento") = DatosFactura.Tables("LINE").AsEnumerable().Where(Function(r) r.Field(Of Decimal)("PorcImpuesto") = 0).Sum(Function(r) r.Field(Of Decimal)("TotalLinea") - r.Field(Of Decimal)("MontoDescuento"))
                ' When ConfigPOS.SumaRetencionEnPago is on, the withholding is taken out of the
                ' displayed total. For example, txt_total 116 with TotalRetencion 12 stores 104;
                ' with the flag off it stores 116.
                NewRowHDR("Total") = CDec(RemCurSymbol(txt_total.Text)) - If(ConfigPOS.SumaRetencionEnPago, TotalRetencion, 0)
                NewRowHDR("MontoSinAplicar") = 0
                NewRowHDR("NCobro") = ""
                NewRowHDR("Comentario") = txt_comentario.Text
                NewRowHDR("CodCaja") = ConfigCaja.CodCaja
                NewRowHDR("NomCaja") = ConfigCaja.NomCaja
                NewRowHDR("NCorteZ") = 1
                NewRowHDR("SerieSAP") = ConfigCaja.SerieSAP
                NewRowHDR("Rif") = txt_cedula.Text
                NewRowHDR("Telefono") = txt_telefono.Text
                NewRowHDR("Cobrada") = False
                ' A new backup always starts as held (EnEspera True) and not charged (Cobrada
                ' False).
                NewRowHDR("EnEspera") = True
                NewRowHDR("EnviadoASAP") = False
                NewRowHDR("NumNotaCredito") = ""
                NewRowHDR("Almacen") = ""
                NewRowHDR("CodApertura") = CodApertura
                NewRowHDR("Orden") = Orden
                NewRowHDR("CodigoMoneda") = ConfigPOS.CodMonedaSap
                NewRowHDR("NumDocConsPOS") = 0
                NewRowHDR("DocEntry") = 0
                NewRowHDR("CodClienteContado") = lbl_idcliente.Text
                NewRowHDR("Error") = ""
                ' The creation and modification dates come from the local clock, unlike the start
                ' times below, which come from FechaRespaldo.
                NewRowHDR("FechaCreacion") = Today.Date
                NewRowHDR("FechaModificacion") = Today.Date
                NewRowHDR("Usuario") = CodigoVendedorPOS
                NewRowHDR("Retencion") = MontoRetencionIVA
                NewRowHDR("Comprobante") = ""
                NewRowHDR("Tasa") = PorcentajeRetencionIVA
                NewRowHDR("CantDiasCredito") = CantDiasCredito
                NewRowHDR("FechaVencimiento") = FechaVencimiento
                NewRowHDR("TipoFacturacion") = TipoFacturacion
                NewRowHDR("TasaUSD") = ConfigPOS.TasaCambio.TasaUsd
                NewRowHDR("TasaEUR") = ConfigPOS.TasaCambio.TasaEuro
                NewRowHDR("TasaCOP") = ConfigPOS.TasaCambio.TasaPesos
                NewRowHDR("MontoIGTF") = 0
                NewRowHDR("BaseIGTF") = 0
                NewRowHDR("MontoSinAplicarUSD") = 0
                NewRowHDR("FacturaACredito") = False
                NewRowHDR("RefFactCredito") = ""
                NewRowHDR("DocumentoBase") = ""
                NewRowHDR("NCotizacion") = ""
                ' The discount type is kept only when the discount box is above zero and a type is
                ' set; otherwise it is "". Because the operator is And, the CDec conversion always
                ' runs, even when TipoDescuento is empty.
                NewRowHDR("TipoDescuento") = If(CDec(RemCurSymbol(txt_descuento.Text)) > 0 And TipoDescuento <> "", TipoDescuento, "")
                NewRowHDR("NoFiscal") = Chk_NotaEntrega.Checked
                NewRowHDR("NroControl") = ""
                NewRowHDR("MontoDescuentoCabecera") = 0
                ' The header's line discount is the sum of MontoDescuento over the LINE rows.
                NewRowHDR("MontoDescuentoLinea") = DatosFactura.Tables("LINE").AsEnumerable().Sum(Function(r) r.Field(Of Decimal)("MontoDescuento"))
                ' The loyalty percentage is the sum of the customer's base and additional loyalty
                ' percentages, for example 5 + 2 = 7.
                NewRowHDR("PorcentajeDescFidel") = PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion
                NewRowHDR("MontoDescuentoFidel") = DatosFactura.Tables("LINE").AsEnumerable().Sum(Function(r) r.Field(Of Decimal)("MontoDescuentoFidel"))
                NewRowHDR("PuntosFidelizacionGanados") = 0
                NewRowHDR("PuntosFidelizacionGastados") = PuntosGastados
                NewRowHDR("PuntosFidelizacionDev") = 0
                NewRowHDR("MontoDescuentoFormPago") = DatosFactura.Tables("LINE").AsEnumerable().Sum(Function(r) r.Field(Of Decimal)("MontoDescuentoFormPago"))
                NewRowHDR("MontoDescuentoFormPagoUsd") = DatosFactura.Tables("LINE").AsEnumerable().Sum(Function(r) r.Field(Of Decimal)("MontoDescuentoFormPagoUsd"))
                NewRowHDR("CodPromocionFormPago") = CodPromocionFormaPago
                NewRowHDR("PorcDescFormPago") = G_PorcDescPromocionFormaPago
                NewRowHDR("NumDocBase") = ""
                NewRowHDR("NumTicketFiscalBase") = ""
                NewRowHDR("NroControlDocBase") = ""
                NewRowHDR("EnviadoFactElect") = False
                NewRowHDR("MonedaFE") = "bs"
                NewRowHDR("PorcISLR") = 0
                NewRowHDR("MontoBaseISLR") = 0
                NewRowHDR("MontoISLR") = MontoRetencionISLR
                NewRowHDR("PorcRRMMM") = 0
                NewRowHDR("MontoRRMM") = MontoRetencionRRMM
                NewRowHDR("TotalRetenciones") = CDec(RemCurSymbol(txt_retencion.Text))
                NewRowHDR("CodCondicionDeCredito") = ""
                NewRowHDR("BaseIGTF_Usd") = 0
                NewRowHDR("MontoIGTF_Usd") = 0
                NewRowHDR("strongId") = ""
                NewRowHDR("NroTurno") = NroTurno
                ' Delivery person, sales channel and shipping method store each control's Tag in
                ' the code column and its Text in the name column.
                NewRowHDR("CodRepartidor") = Txt_Repartidor.Tag
                NewRowHDR("NomRepartidor") = Txt_Repartidor.Text
                NewRowHDR("CanalVenta") = Txt_CanalVenta.Tag
                NewRowHDR("NomCanalVenta") = Txt_CanalVenta.Text
                NewRowHDR("MetodoEnvio") = Txt_MedioEnvio.Tag
                NewRowHDR("NomMetodoEnvio") = Txt_MedioEnvio.Text
                NewRowHDR("TotalRetenciones") = CDec(RemCurSymbol(txt_retencion.Text))
                NewRowHDR("CodCondicionDeCredito") = ""
                NewRowHDR("BaseIGTF_Usd") = 0
                NewRowHDR("MontoIGTF_Usd") = 0
                NewRowHDR("strongId") = ""
                NewRowHDR("NroTurno") = NroTurno
                NewRowHDR("CodRepartidor") = Txt_Repartidor.Tag
                NewRowHDR("NomRepartidor") = Txt_Repartidor.Text
                NewRowHDR("CanalVenta") = Txt_CanalVenta.Tag
                NewRowHDR("NomCanalVenta") = Txt_CanalVenta.Text
                NewRowHDR("MetodoEnvio") = Txt_MedioEnvio.Tag
                NewRowHDR("NomMetodoEnvio") = Txt_MedioEnvio.Text
                ' The start times are stamped with FechaRespaldo. The end times stay DBNull
                ' because the sale is still open.
                NewRowHDR("HoraInicioFactura") = FechaRespaldo
                NewRowHDR("HoraFinFactura") = DBNull.Value
                NewRowHDR("HoraInicioPedidoMovil") = FechaRespaldo
                NewRowHDR("HoraFinPedidoMovil") = DBNull.Value
                ' The row enters HDR in Added state until the AcceptChanges calls below mark it
                ' Unchanged.
                DatosFactura.Tables("HDR").Rows.Add(NewRowHDR)
            Else
                ' Later saves refresh only the columns listed in this branch. Customer, address,
                ' salesperson, RIF, phone and FechaFactura keep the values already in the row.
                DatosFactura.Tables("HDR").Rows(0)("NumFactura") = Lbl_NroFactura.Text
                DatosFactura.Tables("HDR").Rows(0)("NumTicketFiscal") = Lbl_NumFactFiscal.Text
                ' Each save puts the sale back to held and not charged, whatever the row held
                ' before.
                DatosFactura.Tables("HDR").Rows(0)("EnEspera") = True
                DatosFactura.Tables("HDR").Rows(0)("CantDiasCredito") = CantDiasCredito
                DatosFactura.Tables("HDR").Rows(0)("FechaVencimiento") = FechaVencimiento
                DatosFactura.Tables("HDR").Rows(0)("Cobrada") = False
                DatosFactura.Tables("HDR").Rows(0)("SubTotal") = CDec(RemCurSymbol(txt_subtotal.Text))
                DatosFactura.Tables("HDR").Rows(0)("PorcDescuento") = If(TipoDescuento = "PorLinea" Or TipoDescuento = "", 0, PorcentajeDescuentoCabecera)
                DatosFactura.Tables("HDR").Rows(0)("MontoDescuento") = CDec(RemCurSymbol(txt_descuento.Text))
                DatosFactura.Tables("HDR").Rows(0)("MontoImpuesto") = CDec(RemCurSymbol(txt_iva.Text))
                ' Same zero-tax sum as for a new header, but lines marked Deleted are skipped,
                ' because reading a field of a deleted row throws.
                DatosFactura.Tables("HDR").Rows(0)("Exento") = DatosFactura.Tables("LINE").AsEnumerable().Where(Function(r) r.RowState <> DataRowState.Deleted AndAlso r.Field(Of Decimal)("PorcImpuesto") = 0).Sum(Function(r) r.Field(Of Decimal)("TotalLinea") - r.Field(Of Decimal)("MontoDescuento"))
                DatosFactura.Tables("HDR").Rows(0)("Total") = CDec(RemCurSymbol(txt_total.Text)) - If(ConfigPOS.SumaRetencionEnPago, TotalRetencion, 0)
                DatosFactura.Tables("HDR").Rows(0)("Retencion") = MontoRetencionIVA
                ' Same rule as for a new header: the type is kept only when the discount is above
                ' zero and a type is set.
                If CDec(RemCurSymbol(txt_descuento.Text)) > 0 And TipoDescuento <> "" Then
                    DatosFactura.Tables("HDR").Rows(0)("TipoDescuento") = TipoDescuento
                Else
                    DatosFactura.Tables("HDR").Rows(0)("TipoDescuento") = ""
                End If
                DatosFactura.Tables("HDR").Rows(0)("NoFiscal") = Chk_NotaEntrega.Checked
                DatosFactura.Tables("HDR").Rows(0)("Comentario") = txt_comentario.Text
                DatosFactura.Tables("HDR").Rows(0)("MontoDescuentoCabecera") = 0
                ' The discount totals below also sum only the lines that are not marked Deleted.
                DatosFactura.Tables("HDR").Rows(0)("MontoDescuentoLinea") = DatosFactura.Tables("LINE").AsEnumerable().Where(Function(r) r.RowState <> DataRowState.Deleted).Sum(Function(r) r.Field(Of Decimal)("MontoDescuento"))
                DatosFactura.Tables("HDR").Rows(0)("PorcentajeDescFidel") = PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion
                DatosFactura.Tables("HDR").Rows(0)("MontoDescuentoFidel") = DatosFactura.Tables("LINE").AsEnumerable().Where(Function(r) r.RowState <> DataRowState.Deleted).Sum(Function(r) r.Field(Of Decimal)("MontoDescuentoFidel"))
                DatosFactura.Tables("HDR").Rows(0)("PuntosFidelizacionGanados") = 0
                DatosFactura.Tables("HDR").Rows(0)("PuntosFidelizacionGastados") = PuntosGastados
                DatosFactura.Tables("HDR").Rows(0)("PuntosFidelizacionDev") = 0
                DatosFactura.Tables("HDR").Rows(0)("MontoDescuentoFormPago") = DatosFactura.Tables("LINE").AsEnumerable().Where(Function(r) r.RowState <> DataRowState.Deleted).Sum(Function(r) r.Field(Of Decimal)("MontoDescuentoFormPago"))
                DatosFactura.Tables("HDR").Rows(0)("MontoDescuentoFormPagoUsd") = DatosFactura.Tables("LINE").AsEnumerable().Where(Function(r) r.RowState <> DataRowState.Deleted).Sum(Function(r) r.Field(Of Decimal)("MontoDescuentoFormPagoUsd"))
                DatosFactura.Tables("HDR").Rows(0)("CodPromocionFormPago") = CodPromocionFormaPago
                DatosFactura.Tables("HDR").Rows(0)("PorcDescFormPago") = G_PorcDescPromocionFormaPago
                DatosFactura.Tables("HDR").Rows(0)("EnviadoFactElect") = False
                DatosFactura.Tables("HDR").Rows(0)("MonedaFE") = "bs"
                DatosFactura.Tables("HDR").Rows(0)("PorcISLR") = 0
                DatosFactura.Tables("HDR").Rows(0)("MontoBaseISLR") = 0
                DatosFactura.Tables("HDR").Rows(0)("MontoISLR") = MontoRetencionISLR
                DatosFactura.Tables("HDR").Rows(0)("PorcRRMMM") = 0
                DatosFactura.Tables("HDR").Rows(0)("MontoRRMM") = MontoRetencionRRMM
                DatosFactura.Tables("HDR").Rows(0)("TotalRetenciones") = CDec(RemCurSymbol(txt_retencion.Text))
                DatosFactura.Tables("HDR").Rows(0)("CodCondicionDeCredito") = ""
                DatosFactura.Tables("HDR").Rows(0)("BaseIGTF_Usd") = 0
                DatosFactura.Tables("HDR").Rows(0)("MontoIGTF_Usd") = 0
                DatosFactura.Tables("HDR").Rows(0)("strongId") = 0
                DatosFactura.Tables("HDR").Rows(0)("NroTurno") = NroTurno
                DatosFactura.Tables("HDR").Rows(0)("CodCaja") = ConfigCaja.CodCaja
                DatosFactura.Tables("HDR").Rows(0)("NomCaja") = ConfigCaja.NomCaja
                DatosFactura.Tables("HDR").Rows(0)("CodApertura") = CodApertura
                DatosFactura.Tables("HDR").Rows(0)("CodRepartidor") = Txt_Repartidor.Tag
                DatosFactura.Tables("HDR").Rows(0)("NomRepartidor") = Txt_Repartidor.Text
                DatosFactura.Tables("HDR").Rows(0)("CanalVenta") = Txt_CanalVenta.Tag
                DatosFactura.Tables("HDR").Rows(0)("NomCanalVenta") = Txt_CanalVenta.Text
                DatosFactura.Tables("HDR").Rows(0)("MetodoEnvio") = Txt_MedioEnvio.Tag
                DatosFactura.Tables("HDR").Rows(0)("NomMetodoEnvio") = Txt_MedioEnvio.Text
                ' The original start times are kept on later saves. A row created at 10:00 and
                ' saved again at 10:05 still shows 10:00; a time is filled in only when the field
                ' is empty.
                If IsDBNull(DatosFactura.Tables("HDR").Rows(0)("HoraInicioFactura")) Then DatosFactura.Tables("HDR").Rows(0)("HoraInicioFactura") = FechaRespaldo
                If IsDBNull(DatosFactura.Tables("HDR").Rows(0)("HoraInicioPedidoMovil")) Then DatosFactura.Tables("HDR").Rows(0)("HoraInicioPedidoMovil") = FechaRespaldo
            End If
            '-----------------
            'LINE
            If DatosFactura.Tables("LINE").Rows.Count > 0 Then
                ' This loop runs before any AcceptChanges, so removed lines are still in the table
                ' in Deleted state. They must be skipped, because writing to a deleted row throws.
                For j As Integer = 0 To DatosFactura.Tables("LINE").Rows.Count - 1
                    If DatosFactura.Tables("LINE").Rows(j).RowState = DataRowState.Deleted Then
                        Continue For
                    Else
                        DatosFactura.Tables("LINE").Rows(j)("NumFactura") = Lbl_NroFactura.Text
                        DatosFactura.Tables("LINE").Rows(j)("CodCaja") = ConfigCaja.CodCaja
                        DatosFactura.Tables("LINE").Rows(j)("CodApertura") = CodApertura
                        ' Every remaining line is tagged "ESPERA", independent of the header's
                        ' TipoFacturacion.
                        DatosFactura.Tables("LINE").Rows(j)("TipoFacturacion") = "ESPERA"
                    End If
                Next
            End If
            '-----------------
            'SERIAL
            If DatosFactura.Tables("SERIAL").Rows.Count > 0 Then
                ' Serial rows are linked to the sale by the same three keys as the lines: invoice
                ' number, register code and opening code.
                For Each Serials_DataRow As DataRow In DatosFactura.Tables("SERIAL").Rows
                    Serials_DataRow("NumFactura") = Lbl_NroFactura.Text
                    Serials_DataRow("CodCaja") = ConfigCaja.CodCaja
                    Serials_DataRow("CodApertura") = CodApertura
                Next
                ' AcceptChanges applies to the whole DataSet: rows marked Deleted in any table,
                ' LINE included, are removed, and Added or Modified rows become Unchanged.
                DatosFactura.AcceptChanges()
            End If
            '-----------------
            'LOTES
            If DatosFactura.Tables("LOTES").Rows.Count > 0 Then
                ' Batch rows get the same three keys as the serial rows.
                For Each Lote_DataRow As DataRow In DatosFactura.Tables("LOTES").Rows
                    Lote_DataRow("NumFactura") = Lbl_NroFactura.Text
                    Lote_DataRow("CodCaja") = ConfigCaja.CodCaja
                    Lote_DataRow("CodApertura") = CodApertura
                Next
                DatosFactura.AcceptChanges()
            End If
            '-----------------
            'UBICACIONES
            If DatosFactura.Tables("UBICACIONES").Rows.Count > 0 Then
                ' Location rows get the same three keys as the serial rows.
                For Each UbDr As DataRow In DatosFactura.Tables("UBICACIONES").Rows
                    UbDr("NumFactura") = Lbl_NroFactura.Text
                    UbDr("CodCaja") = ConfigCaja.CodCaja
                    UbDr("CodApertura") = CodApertura
                Next
                DatosFactura.AcceptChanges()
            End If

            '-----------------
            DatosFactura.AcceptChanges()
            ' The whole DataSet, header and all child tables, is passed as one unit to the
            ' preventive backup routine.
            Globales.GuardarRespaldoPreventivo(DatosFactura)
        Catch ex As Exception

        End Try

    End Sub

#End Region

End Class
