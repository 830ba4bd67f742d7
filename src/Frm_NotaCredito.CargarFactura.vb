' Builds a credit note in the DatosNotaCredito dataset from an invoice already loaded in
' DatosFactura. It first adds one header row, copied from the invoice's first header row and mixed
' with values from the current register, exchange rates and session fields. When the note type
' combo reads "Total", it also copies every invoice line not yet returned. Each copied line's
' amounts are cut down to its unreturned pieces, and the line's serials, lots and locations are
' copied with it. Each copied source row is flagged as returned, and AcceptChanges runs on both
' datasets so every row reads as unchanged. Finally the grid is bound to the note lines, special
' cells are painted and the reason combo is enabled.
Imports DevComponents.DotNetBar.Controls
Imports System.Data.SqlClient
Imports KLK_ComponentesVisuales

Partial Public Class Frm_NotaCredito
    Inherits Form

    ''' <summary>
    ''' Before this runs, DatosFactura must hold at least one HDR row, and the note number labels
    ''' and the type combo must already be set. The combo's text decides both the header discount
    ''' and whether any lines are copied. Calling this on a note that already has a header adds a
    ''' second header row.
    ''' </summary>
    Private Sub CargarFactura()
        ' Every invoice value is read from the first HDR row only. If the invoice header table is
        ' empty, these reads throw before anything is added.
        Dim DataR As DataRow = DatosNotaCredito.Tables("HDR").NewRow()
        ' The note number shown on the form becomes the key that ties this header to the LINE,
        ' SERIAL, LOTES and UBICACIONES rows added below.
        DataR("NumNota") = Lbl_NumNotaCredito.Text
        DataR("NumTicketFiscal") = Lbl_NumNCFiscal.Text
        DataR("FechaNota") = Today.Date
        DataR("CodCliente") = DatosFactura.Tables("HDR").Rows(0)("CodCliente")
        DataR("NomCliente") = DatosFactura.Tables("HDR").Rows(0)("NomCliente")
        DataR("Direccion") = DatosFactura.Tables("HDR").Rows(0)("Direccion")
        DataR("CodigoVendedorSAP") = DatosFactura.Tables("HDR").Rows(0)("CodigoVendedorSAP")
        DataR("NombreVendedorSAP") = DatosFactura.Tables("HDR").Rows(0)("NombreVendedorSAP")
        ' The POS seller comes from the form's current session fields, while the SAP seller
        ' columns above are copied from the invoice. The note can therefore record a different POS
        ' seller than the one on the original sale.
        DataR("CodigoVendedorPOS") = CodigoVendedorPOS
        DataR("NombreVendedorPOS") = NombreVendedorPOS
        DataR("SubTotal") = DatosFactura.Tables("HDR").Rows(0)("SubTotal")
        DataR("PorcDescuento") = DatosFactura.Tables("HDR").Rows(0)("PorcDescuento")
        DataR("MontoDescuento") = DatosFactura.Tables("HDR").Rows(0)("MontoDescuento")
        DataR("MontoImpuesto") = DatosFactura.Tables("HDR").Rows(0)("MontoImpuesto")
        DataR("Exento") = DatosFactura.Tables("HDR").Rows(0)("Exento")
        DataR("Total") = DatosFactura.Tables("HDR").Rows(0)("Total")
        DataR("Comentario") = DatosFactura.Tables("HDR").Rows(0)("Comentario")
        ' The register columns describe the register issuing the note. The invoice's own register
        ' and opening are kept separately in CodCajaFactAfectada and CodAperturaFactAfectada.
        DataR("CodCaja") = ConfigCaja.CodCaja
        DataR("NomCaja") = ConfigCaja.NomCaja
        DataR("NCorteZ") = ConfigCaja.TicketFiscal
        DataR("SerieSAP") = DatosFactura.Tables("HDR").Rows(0)("SerieSAP")
        DataR("Rif") = DatosFactura.Tables("HDR").Rows(0)("Rif")
        DataR("Telefono") = DatosFactura.Tables("HDR").Rows(0)("Telefono")
        ' New notes start as not sent to SAP, with no POS consolidation document number. These are
        ' starting values that later processing is expected to change.
        DataR("EnviadoASAP") = 0
        ' The invoice number is stored as the affected invoice, which is how the note points back
        ' to its source document.
        DataR("FacturaAfectada") = DatosFactura.Tables("HDR").Rows(0)("NumFactura")
        DataR("FechaFactura") = DatosFactura.Tables("HDR").Rows(0)("FechaFactura")
        DataR("CodApertura") = CodApertura
        DataR("Orden") = Orden
        DataR("CodigoMoneda") = DatosFactura.Tables("HDR").Rows(0)("CodigoMoneda")
        DataR("NumDocConsPOS") = 0
        DataR("DocEntry") = DatosFactura.Tables("HDR").Rows(0)("DocEntry")
        DataR("CodClienteContado") = DatosFactura.Tables("HDR").Rows(0)("CodClienteContado")
        ' The Error column holds the configured printer serial. The note reads the invoice's Error
        ' column the same way further down, as the affected invoice's fiscal printer serial.
        DataR("Error") = ConfigCaja.SerialImpresora
        DataR("FechaCreacion") = Today.Date
        DataR("FechaModificacion") = Today.Date
        DataR("Usuario") = CodigoVendedorPOS
        DataR("Devuelto") = False
        DataR("Aplicado") = False
        ' Today's rates go into TasaUSD, TasaEUR and TasaCOP, while the rates in force when the
        ' invoice was made go into the columns ending in Fact. This keeps both sets available for
        ' later conversions.
        DataR("TasaUSD") = ConfigPOS.TasaCambio.TasaUsd
        DataR("TasaEUR") = ConfigPOS.TasaCambio.TasaEuro
        DataR("TasaCOP") = ConfigPOS.TasaCambio.TasaPesos
        DataR("TasaUSDFact") = DatosFactura.Tables("HDR").Rows(0)("TasaUSD")
        DataR("TasaEURFact") = DatosFactura.Tables("HDR").Rows(0)("TasaEUR")
        DataR("TasaCOPFact") = DatosFactura.Tables("HDR").Rows(0)("TasaCOP")
        ' The IGTF base, amount and payment details are copied unchanged from the invoice. They
        ' are not scaled to the lines that end up on the note.
        DataR("BaseIGTF") = DatosFactura.Tables("HDR").Rows(0)("BaseIGTF")
        DataR("MontoIGTF") = DatosFactura.Tables("HDR").Rows(0)("MontoIGTF")
        DataR("CodCajaFactAfectada") = DatosFactura.Tables("HDR").Rows(0)("CodCaja")
        DataR("CodAperturaFactAfectada") = DatosFactura.Tables("HDR").Rows(0)("CodApertura")
        DataR("FormadePagoIGTF") = DatosFactura.Tables("HDR").Rows(0)("FormadePagoIGTF")
        DataR("TipoCobroIGTF") = DatosFactura.Tables("HDR").Rows(0)("TipoCobroIGTF")
        DataR("CodFPagoIGTF") = DatosFactura.Tables("HDR").Rows(0)("CodFPagoIGTF")
        DataR("CuentaSAPIGTF") = DatosFactura.Tables("HDR").Rows(0)("CuentaSAPIGTF")
        ' The type column is left blank even though a type was picked in the combo. The combo's
        ' text is used only for the discount choice and the line copy below.
        DataR("TipoNotaCredito") = ""
        ' The dollar total is the invoice's local total divided by the invoice's own dollar rate,
        ' not today's rate. For example, a total of 3600 at a rate of 36 gives 100.
        DataR("TotalUSD") = DatosFactura.Tables("HDR").Rows(0)("Total") / DatosFactura.Tables("HDR").Rows(0)("TasaUSD")
        DataR("Motivo") = ""
        ' A new note starts as applicable with nothing applied yet, both amounts at zero. Its base
        ' document is marked "FA", the invoice.
        DataR("Aplicable") = True
        DataR("DocumentoBase") = "FA"
        DataR("MontoAplicable") = 0
        DataR("MontoAplicableUSD") = 0
        ' The affected invoice's fiscal ticket number, printer serial and non-fiscal flag are kept
        ' so the note can be tied to the fiscal document it reverses.
        DataR("NumFactFiscalAfectada") = DatosFactura.Tables("HDR").Rows(0)("NumTicketFiscal")
        DataR("SerialImpresoraFiscalAfectada") = DatosFactura.Tables("HDR").Rows(0)("Error")
        DataR("NoFiscal") = DatosFactura.Tables("HDR").Rows(0)("NoFiscal")
        DataR("Retencion") = DatosFactura.Tables("HDR").Rows(0)("Retencion")
        DataR("PorcRetencion") = DatosFactura.Tables("HDR").Rows(0)("PorcRetencion")
        DataR("NroControl") = ""
        ' For a "Financiera" note the header-level discount is zeroed. Every other type keeps the
        ' invoice's header discount as it is.
        DataR("MontoDescuentoCabecera") = If(Cbo_TipoNotaCredito.Text = "Financiera", 0, DatosFactura.Tables("HDR").Rows(0)("MontoDescuentoCabecera"))
        DataR("MontoDescuentoLinea") = DatosFactura.Tables("HDR").Rows(0)("MontoDescuentoLinea")
        DataR("PorcentajeDescFidel") = DatosFactura.Tables("HDR").Rows(0)("PorcentajeDescFidel")
        DataR("MontoDescuentoFidel") = DatosFactura.Tables("HDR").Rows(0)("MontoDescuentoFidel")
        DataR("PuntosFidelizacionDev") = 0
        DataR("MontoDescuentoFormPago") = DatosFactura.Tables("HDR").Rows(0)("MontoDescuentoFormPago")
        DataR("MontoDescuentoFormPagoUsd") = DatosFactura.Tables("HDR").Rows(0)("MontoDescuentoFormPagoUsd")
        DataR("CodPromocionFormPago") = DatosFactura.Tables("HDR").Rows(0)("CodPromocionFormPago")
        DataR("PorcDescFormPago") = DatosFactura.Tables("HDR").Rows(0)("PorcDescFormPago")
        ' The invoice's control number goes into NroControlDocBase, while the note's own
        ' NroControl is left blank above.
        DataR("NroControlDocBase") = DatosFactura.Tables("HDR").Rows(0)("NroControl")
        DataR("EnviadoFactElect") = False
        DataR("MonedaFE") = DatosFactura.Tables("HDR").Rows(0)("MonedaFE")
        ' The retention figures for ISLR and RRMM and their total are copied whole from the
        ' invoice. Like the other header amounts, they are not recomputed from the lines added
        ' later.
        DataR("PorcISLR") = DatosFactura.Tables("HDR").Rows(0)("PorcISLR")
        DataR("MontoBaseISLR") = DatosFactura.Tables("HDR").Rows(0)("MontoBaseISLR")
        DataR("MontoISLR") = DatosFactura.Tables("HDR").Rows(0)("MontoISLR")

        DataR("PorcRRMMM") = DatosFactura.Tables("HDR").Rows(0)("PorcRRMMM")
        DataR("MontoRRMM") = DatosFactura.Tables("HDR").Rows(0)("MontoRRMM")
        DataR("TotalRetenciones") = DatosFactura.Tables("HDR").Rows(0)("TotalRetenciones")

        DataR("BaseIGTF_Usd") = DatosFactura.Tables("HDR").Rows(0)("BaseIGTF_Usd")
        DataR("MontoIGTF_Usd") = DatosFactura.Tables("HDR").Rows(0)("MontoIGTF_Usd")

        ' The note starts with an empty strongId, a not-sent electronic invoice flag and no
        ' warranty-store return. The delivery data is copied from the invoice.
        DataR("strongId") = ""
        DataR("NroTurno") = NroTurno
        DataR("DevueltoAlmacenGarantia") = False
        DataR("CodRepartidor") = DatosFactura.Tables("HDR").Rows(0)("CodRepartidor")
        DataR("NomRepartidor") = DatosFactura.Tables("HDR").Rows(0)("NomRepartidor")
        DataR("CodDireccion") = DatosFactura.Tables("HDR").Rows(0)("CodDireccion")
        DataR("RifDespacho") = DatosFactura.Tables("HDR").Rows(0)("RifDespacho")
        DataR("NomCliDespacho") = DatosFactura.Tables("HDR").Rows(0)("NomCliDespacho")
        DataR("TelfDespacho") = DatosFactura.Tables("HDR").Rows(0)("TelfDespacho")
        DataR("DireccionDespacho") = DatosFactura.Tables("HDR").Rows(0)("DireccionDespacho")

        ' AcceptChanges right after adding marks the header as Unchanged rather than Added. Code
        ' that looks for pending changes on this dataset will therefore not see it as new.
        DatosNotaCredito.Tables("HDR").Rows.Add(DataR)
        DatosNotaCredito.AcceptChanges()

        ' This field is shared with the line loop below, which uses it to work out each line's
        ' loyalty discount again. It holds the invoice's header-level loyalty percentage.
        PorcDescFidelizacion = DatosFactura.Tables("HDR").Rows(0)("PorcentajeDescFidel")
        ' Lines are copied only for a "Total" note. Any other type ends with a header row and an
        ' empty line grid.
        If Cbo_TipoNotaCredito.Text = "Total" Then
            For PosPreFactura = 0 To DatosFactura.Tables("LINE").Rows.Count - 1

                ' Lines already marked as returned by an earlier note are skipped, so the same
                ' invoice line is never credited twice.
                If DatosFactura.Tables("LINE").Rows(PosPreFactura)("Devolucion") = False Then
                    Dim DataRL As DataRow = DatosNotaCredito.Tables("LINE").NewRow()
                    Dim CantidadArticulo As Decimal = DatosFactura.Tables("LINE").Rows(PosPreFactura)("Cantidad")
                    ' CantidadFraccionada is the number of pieces not yet returned. For a sold
                    ' quantity of 10 with 4 pieces already returned, it is 6.
                    Dim CantidadFraccionada As Decimal = (CantidadArticulo - DatosFactura.Tables("LINE").Rows(PosPreFactura)("CantidadPiezasDevueltas"))

                    DataRL("NumNota") = Lbl_NumNotaCredito.Text
                    ' Note line numbers run 1, 2, 3 in the order lines are added, so they can
                    ' differ from the invoice's line numbers. The invoice number is kept in
                    ' NumLineaFacturaAfectada.
                    DataRL("NumLineas") = DatosNotaCredito.Tables("LINE").Rows.Count + 1
                    DataRL("CodArticulo") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("CodArticulo")
                    DataRL("Descripcion") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("Descripcion")
                    ' A measurable article keeps its full invoiced quantity. Any other article
                    ' gets only the unreturned pieces, so with 10 sold and 4 returned the line
                    ' gets 6.
                    DataRL("Cantidad") = If(DatosFactura.Tables("LINE").Rows(PosPreFactura)("ArtMedible") = True, DatosFactura.Tables("LINE").Rows(PosPreFactura)("Cantidad"), DatosFactura.Tables("LINE").Rows(PosPreFactura)("Cantidad") - DatosFactura.Tables("LINE").Rows(PosPreFactura)("CantidadPiezasDevueltas"))
                    DataRL("Precio") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("Precio")
                    DataRL("PorcDescuento") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("PorcDescuento")
                    ' For non-measurable articles, each money column is scaled by unreturned
                    ' pieces over sold pieces. With a discount of 50, a quantity of 10 and 6
                    ' unreturned, the line gets 50 / 10 × 6 = 30. Measurable articles copy the
                    ' amount unchanged.
                    DataRL("MontoDescuento") = If(DatosFactura.Tables("LINE").Rows(PosPreFactura)("ArtMedible") = True, DatosFactura.Tables("LINE").Rows(PosPreFactura)("MontoDescuento"), ((DatosFactura.Tables("LINE").Rows(PosPreFactura)("MontoDescuento") / CantidadArticulo) * CantidadFraccionada))
                    DataRL("TotalLinea") = If(DatosFactura.Tables("LINE").Rows(PosPreFactura)("ArtMedible") = True, DatosFactura.Tables("LINE").Rows(PosPreFactura)("TotalLinea"), ((DatosFactura.Tables("LINE").Rows(PosPreFactura)("TotalLinea") / CantidadArticulo) * CantidadFraccionada))
                    DataRL("Exento") = If(DatosFactura.Tables("LINE").Rows(PosPreFactura)("ArtMedible") = True, DatosFactura.Tables("LINE").Rows(PosPreFactura)("Exento"), ((DatosFactura.Tables("LINE").Rows(PosPreFactura)("Exento") / CantidadArticulo) * CantidadFraccionada))
                    DataRL("CodigoAlmacen") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("CodigoAlmacen")
                    DataRL("CodBarra") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("CodBarra")
                    DataRL("MontoImpuesto") = If(DatosFactura.Tables("LINE").Rows(PosPreFactura)("ArtMedible") = True, DatosFactura.Tables("LINE").Rows(PosPreFactura)("MontoImpuesto"), ((DatosFactura.Tables("LINE").Rows(PosPreFactura)("MontoImpuesto") / CantidadArticulo) * CantidadFraccionada))
                    DataRL("CodImpuesto") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("CodImpuesto")
                    ' As in the header, CodCaja is the issuing register, while the affected
                    ' invoice's register and opening go into their own columns below.
                    DataRL("CodCaja") = ConfigCaja.CodCaja
                    DataRL("Orden") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("Orden")
                    DataRL("PorcImpuesto") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("PorcImpuesto")
                    ' Each line carries both today's rates and the invoice's rates, copied from
                    ' the header row of the invoice rather than from the line.
                    DataRL("TasaUSD") = ConfigPOS.TasaCambio.TasaUsd
                    DataRL("TasaEUR") = ConfigPOS.TasaCambio.TasaEuro
                    DataRL("TasaCOP") = ConfigPOS.TasaCambio.TasaPesos
                    DataRL("TasaUSDFact") = DatosFactura.Tables("HDR").Rows(0)("TasaUSD")
                    DataRL("TasaEURFact") = DatosFactura.Tables("HDR").Rows(0)("TasaEUR")
                    DataRL("TasaCOPFact") = DatosFactura.Tables("HDR").Rows(0)("TasaCOP")
                    DataRL("CodCajaFactAfectada") = DatosFactura.Tables("HDR").Rows(0)("CodCaja")
                    DataRL("CodAperturaFactAfectada") = DatosFactura.Tables("HDR").Rows(0)("CodApertura")
                    DataRL("PrecioUSD") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("PrecioUSD")
                    DataRL("TipoNotaCredito") = ""
                    DataRL("Serial") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("Serial")
                    DataRL("Imei") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("Imei")
                    DataRL("ArtSerializado") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("ArtSerializado")
                    DataRL("ArtIMEI") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("ArtIMEI")
                    DataRL("CodCombo") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("CodCombo")

                    DataRL("TienePromocion") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("TienePromocion")
                    DataRL("CodPromocion") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("CodPromocion")
                    DataRL("ModPromocion") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("ModPromocion")
                    DataRL("PorcDescPro") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("PorcDescPro")
                    DataRL("CantidadLlevar") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("CantidadLlevar")
                    DataRL("CantidadPagar") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("CantidadPagar")
                    DataRL("CantidadMaximaExistencia") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("CantidadMaximaExistencia")
                    DataRL("CostoBs") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("CostoBs")
                    DataRL("CostoUsd") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("CostoUsd")
                    ' NumLineaFacturaAfectada keeps the invoice line number. The serial, lot and
                    ' location filters below match on that same number through NroLineaFactura.
                    DataRL("NumLineaFacturaAfectada") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("NumLineas")
                    DataRL("ArtMedible") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("ArtMedible")
                    DataRL("ArtUMVenta") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("ArtUMVenta")
                    DataRL("ArtFactorUM") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("ArtFactorUM")
                    DataRL("CodigoListaPrecio") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("CodigoListaPrecio")
                    DataRL("AplicoDescuentoEspecial") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("AplicoDescuentoEspecial")
                    DataRL("PrecioUnt") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("PrecioUnt")
                    DataRL("PrecioUntUSD") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("PrecioUntUSD")
                    DataRL("CodListaArtAlt") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("CodListaArtAlt")

                    ' Unit-of-measure quantity for non-measurable articles is unreturned pieces
                    ' times the unit factor, so 6 pieces at a factor of 12 gives 72. Measurable
                    ' articles take their quantity without the factor.
                    DataRL("TotalCantidadXUndMed") = If(DatosFactura.Tables("LINE").Rows(PosPreFactura)("ArtMedible") = True, DatosFactura.Tables("LINE").Rows(PosPreFactura)("Cantidad"), (DatosFactura.Tables("LINE").Rows(PosPreFactura)("Cantidad") - DatosFactura.Tables("LINE").Rows(PosPreFactura)("CantidadPiezasDevueltas")) * DatosFactura.Tables("LINE").Rows(PosPreFactura)("ArtFactorUM"))
                    DataRL("Precio_UM") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("Precio_UM")
                    DataRL("PrecioUsd_UM") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("PrecioUsd_UM")
                    DataRL("PrecioUnt_UM") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("PrecioUnt_UM")
                    DataRL("PrecioUntUSD_UM") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("PrecioUntUSD_UM")
                    DataRL("ArtPorLotes") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("ArtPorLotes")
                    ' The dollar total, VAT and discount follow the same proration rule as the
                    ' local-currency amounts above.
                    DataRL("TotalLineaUSD") = If(DatosFactura.Tables("LINE").Rows(PosPreFactura)("ArtMedible") = True, DatosFactura.Tables("LINE").Rows(PosPreFactura)("TotalLineaUSD"), ((DatosFactura.Tables("LINE").Rows(PosPreFactura)("TotalLineaUSD") / CantidadArticulo) * CantidadFraccionada))
                    DataRL("IvaUSD") = If(DatosFactura.Tables("LINE").Rows(PosPreFactura)("ArtMedible") = True, DatosFactura.Tables("LINE").Rows(PosPreFactura)("IvaUSD"), ((DatosFactura.Tables("LINE").Rows(PosPreFactura)("IvaUSD") / CantidadArticulo) * CantidadFraccionada))
                    DataRL("DescuentoUSD") = If(DatosFactura.Tables("LINE").Rows(PosPreFactura)("ArtMedible") = True, DatosFactura.Tables("LINE").Rows(PosPreFactura)("DescuentoUSD"), ((DatosFactura.Tables("LINE").Rows(PosPreFactura)("DescuentoUSD") / CantidadArticulo) * CantidadFraccionada))
                    ' The after-discount totals are built from the already prorated values just
                    ' set on the new row, so they reflect only the unreturned pieces.
                    DataRL("TotalLineaDespDesc") = DataRL("TotalLinea") - DataRL("MontoDescuento")
                    DataRL("TotalLineaDespDescUsd") = DataRL("TotalLineaUSD") - DataRL("DescuentoUSD")
                    DataRL("PorcDescFidel") = PorcDescFidelizacion
                    ' The loyalty discount is the invoice's header percentage applied to the
                    ' after-discount total. For example, 5 percent of 570 is 28.5, leaving 541.5.
                    DataRL("MontoDescuentoFidel") = DataRL("TotalLineaDespDesc") * (PorcDescFidelizacion / 100)
                    DataRL("MontoDescuentoFidelUsd") = DataRL("TotalLineaDespDescUsd") * (PorcDescFidelizacion / 100)
                    DataRL("TotalLineaDespDescFidel") = DataRL("TotalLineaDespDesc") - DataRL("MontoDescuentoFidel")
                    DataRL("TotalLineaDespDescFidelUsd") = DataRL("TotalLineaDespDescUsd") - DataRL("MontoDescuentoFidelUsd")
                    DataRL("PrecioDeLista") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("PrecioDeLista")
                    DataRL("PrecioDeListaUsd") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("PrecioDeListaUsd")
                    DataRL("PorcDescFormPago") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("PorcDescFormPago")
                    ' The payment-method discount is taken from the after-discount total, not from
                    ' the after-loyalty total. It is then subtracted from the after-loyalty total:
                    ' 10 percent of 570 is 57, and 541.5 minus 57 leaves 484.5.
                    DataRL("MontoDescuentoFormPago") = DataRL("TotalLineaDespDesc") * (DataRL("PorcDescFormPago") / 100)
                    DataRL("MontoDescuentoFormPagoUsd") = DataRL("TotalLineaDespDescUsd") * (DataRL("PorcDescFormPago") / 100)
                    DataRL("TotalDespDescuentos") = DataRL("TotalLineaDespDescFidel") - DataRL("MontoDescuentoFormPago")
                    DataRL("TotalDespDescuentosUsd") = DataRL("TotalLineaDespDescFidelUsd") - DataRL("MontoDescuentoFormPagoUsd")
                    DataRL("SerialDespachado") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("SerialDespachado")
                    DataRL("IMEIDespachado") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("IMEIDespachado")
                    DataRL("ArtServicio") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("ArtServicio")
                    DataRL("AplicaISLR") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("AplicaISLR")
                    DataRL("CodRetISLR") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("CodRetISLR")
                    DataRL("AplicaRRMM") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("AplicaRRMM")
                    DataRL("CodRetRRMM") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("CodRetRRMM")
                    DataRL("RequiereUbicacion") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("RequiereUbicacion")
                    DataRL("Donativo") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("Donativo")
                    DataRL("CodDonativo") = DatosFactura.Tables("LINE").Rows(PosPreFactura)("CodDonativo")
                    ' The line is added and accepted first, and only then is the invoice line
                    ' flagged, so every value above is read before the source row changes.
                    DatosNotaCredito.Tables("LINE").Rows.Add(DataRL)
                    DatosNotaCredito.AcceptChanges()
                    ' Flagging the invoice line as returned and stamping the note number is what
                    ' makes the returned-line check above skip it on any later pass.
                    DatosFactura.Tables("LINE").Rows(PosPreFactura)("Devolucion") = 1
                    DatosFactura.Tables("LINE").Rows(PosPreFactura)("NumNotaCredito") = Lbl_NumNotaCredito.Text
                    ' Accepting the invoice dataset keeps the returned flag from showing as a
                    ' pending modification. The later reads of this row in the same pass still see
                    ' the new values.
                    DatosFactura.AcceptChanges()

                    ''AGREGAR LAS SERIALES AL DATASET SERIAL
                    If DatosFactura.Tables("LINE").Rows(PosPreFactura)("ArtSerializado") Or DatosFactura.Tables("LINE").Rows(PosPreFactura)("ArtIMEI") Then
                        ' Serial rows are matched on article code, invoice line number and
                        ' not-yet-returned. String.Format writes the boolean as False, which the
                        ' DataTable filter treats as a boolean literal.
                        Dim Serialesctrl = DatosFactura.Tables("SERIAL").Select(String.Format("CodArticulo='{0}' and NroLineaFactura = {1} and Devuelto = {2}", DatosFactura.Tables("LINE").Rows(PosPreFactura)("CodArticulo"), DatosFactura.Tables("LINE").Rows(PosPreFactura)("NumLineas"), False))
                        Dim count As Integer = 0
                        For Each lineactrl In Serialesctrl
                            count += 1
                            Dim DataRSerial As DataRow = DatosNotaCredito.Tables("SERIAL").NewRow()
                            DataRSerial("NumNota") = Lbl_NumNotaCredito.Text
                            DataRSerial("CodCaja") = ConfigCaja.CodCaja
                            DataRSerial("CodApertura") = CodApertura
                            ' NroLinea counts across the whole note's serial table, while
                            ' NroLineaSerial restarts at 1 for each note line. Two serialised
                            ' lines with two serials each get NroLinea 1 to 4 and NroLineaSerial
                            ' 1, 2, 1, 2.
                            DataRSerial("NroLinea") = DatosNotaCredito.Tables("SERIAL").Rows.Count + 1
                            DataRSerial("NroLineaSerial") = count
                            ' Each serial row is tied to the note line just created through that
                            ' line's NumLineas, and to the invoice line through NroLineaDocBase.
                            DataRSerial("NroLineaNotaCred") = DataRL("NumLineas")
                            DataRSerial("NroLineaDocBase") = lineactrl("NroLineaFactura")
                            DataRSerial("CodArticulo") = lineactrl("CodArticulo")
                            DataRSerial("Serial") = lineactrl("Serial")
                            DataRSerial("IMEI") = lineactrl("IMEI")
                            DatosNotaCredito.Tables("SERIAL").Rows.Add(DataRSerial)

                            ' Select returns an array of the matching rows, so flagging them
                            ' inside the loop does not disturb the enumeration. The flag keeps a
                            ' later note from picking the same serial again.
                            lineactrl("Devuelto") = 1
                        Next
                        ' This accept runs once after all serials of the line are flagged, not
                        ' once per row.
                        DatosFactura.AcceptChanges()
                    End If

                    ''AGREGAR LOS LOTES AL DATASET LOTES
                    If DatosFactura.Tables("LINE").Rows(PosPreFactura)("ArtPorLotes") = True Then
                        ' Lots use the same filter shape as serials, against the LOTES table.
                        Dim Serialesctrl = DatosFactura.Tables("LOTES").Select(String.Format("CodArticulo='{0}' and NroLineaFactura = {1} and Devuelto = {2}", DatosFactura.Tables("LINE").Rows(PosPreFactura)("CodArticulo"), DatosFactura.Tables("LINE").Rows(PosPreFactura)("NumLineas"), False))
                        Dim count As Integer = 0
                        For Each lineactrl In Serialesctrl
                            count += 1
                            Dim DataRLotes As DataRow = DatosNotaCredito.Tables("LOTES").NewRow()
                            DataRLotes("NumNota") = Lbl_NumNotaCredito.Text
                            DataRLotes("CodCaja") = ConfigCaja.CodCaja
                            DataRLotes("CodApertura") = CodApertura
                            ' As with serials, NroLinea counts across the note's whole lot table,
                            ' while NroLineaLote restarts for each note line.
                            DataRLotes("NroLinea") = DatosNotaCredito.Tables("LOTES").Rows.Count + 1
                            DataRLotes("NroLineaLote") = count
                            DataRLotes("NroLineaNotaCred") = DataRL("NumLineas")
                            DataRLotes("NroLineaDocBase") = lineactrl("NroLineaFactura")
                            DataRLotes("CodArticulo") = lineactrl("CodArticulo")
                            DataRLotes("Lote") = lineactrl("Lote")
                            ' Each lot credits only what has not been returned yet. A lot of 5
                            ' with 2 already returned puts 3 in both quantity columns, with no
                            ' unit factor applied.
                            DataRLotes("Cantidad") = lineactrl("Cantidad") - lineactrl("CantidadDevuelta")
                            DataRLotes("CantidadXUndMed") = lineactrl("Cantidad") - lineactrl("CantidadDevuelta")
                            DatosNotaCredito.Tables("LOTES").Rows.Add(DataRLotes)

                            ' The whole lot row is flagged returned even though only its remainder
                            ' is credited, so later filters exclude it entirely.
                            lineactrl("Devuelto") = 1
                        Next
                        DatosFactura.AcceptChanges()
                    End If


                    ''AGREGAR LAS UBICACIONES A LA NOTA DE CREDITO, SI APLICA
                    If DatosFactura.Tables("LINE").Rows(PosPreFactura)("RequiereUbicacion") = True Then
                        ' Locations are matched the same way as serials and lots, against the
                        ' UBICACIONES table, and only for lines that require a location.
                        Dim ubicacionesCtrl = DatosFactura.Tables("UBICACIONES").Select(String.Format("CodArticulo='{0}' and NroLineaFactura = {1} and Devuelto = {2}", DatosFactura.Tables("LINE").Rows(PosPreFactura)("CodArticulo"), DatosFactura.Tables("LINE").Rows(PosPreFactura)("NumLineas"), False))
                        Dim count As Integer = 0
                        For Each lineactrl In ubicacionesCtrl
                            count += 1
                            Dim dataRowUbicacion As DataRow = DatosNotaCredito.Tables("UBICACIONES").NewRow()
                            dataRowUbicacion("NumNota") = Lbl_NumNotaCredito.Text
                            dataRowUbicacion("CodCaja") = ConfigCaja.CodCaja
                            dataRowUbicacion("CodApertura") = CodApertura
                            ' NroLinea runs across all location rows of the note, while
                            ' NroLineaUbic restarts for each note line.
                            dataRowUbicacion("NroLinea") = DatosNotaCredito.Tables("UBICACIONES").Rows.Count + 1
                            dataRowUbicacion("NroLineaUbic") = count
                            dataRowUbicacion("NroLineaNotaCred") = DataRL("NumLineas")
                            dataRowUbicacion("NroLineaDocBase") = lineactrl("NroLineaFactura")
                            dataRowUbicacion("CodArticulo") = lineactrl("CodArticulo")
                            dataRowUbicacion("CodUbicacion") = lineactrl("CodUbicacion")
                            ' The location quantity is its invoiced quantity minus what was
                            ' already returned. A location holding 8 with 3 returned puts 5 in
                            ' both quantity columns.
                            dataRowUbicacion("Cantidad") = (lineactrl("Cantidad")) - lineactrl("CantidadDevuelta")
                            dataRowUbicacion("CantidadXUndMed") = (lineactrl("Cantidad")) - lineactrl("CantidadDevuelta")
                            DatosNotaCredito.Tables("UBICACIONES").Rows.Add(dataRowUbicacion)

                            lineactrl("Devuelto") = 1
                        Next
                        ' One accept after the loop clears the pending state of every location row
                        ' flagged for this line.
                        DatosFactura.AcceptChanges()
                    End If

                End If
            Next

        End If

        ' The grid is bound directly to the note's LINE table, so it shows whatever lines were
        ' copied, which is none unless the type was "Total".
        grd_articulos.DataSource = DatosNotaCredito.Tables("LINE")

        ' PintarCeldasEspeciales is called only after the binding, once the grid holds the note
        ' lines.
        PintarCeldasEspeciales()

        ' The reason combo becomes usable only once the note's header and lines have been loaded.
        Cbo_MotivosNCredito.Enabled = True

    End Sub

End Class
