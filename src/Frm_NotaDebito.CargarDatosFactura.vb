' Resets a debit-note entry screen, lets the user search for a source invoice, and builds a new
' debit-note header from that invoice. LimpiarControles empties the text fields, the retention
' state and the rows of both datasets, then rebinds and reformats the grid. Pressing Enter in the
' invoice box requires a note type before the modal invoice search opens. CargarDatosFactura fills
' DatosFactura, shows the customer, replaces DatosNotaDebito, and calls CargarFactura to copy row
' 0 of the invoice's HDR table into a new HDR row before totals are summed. DatosFactura and
' DatosNotaDebito are form-wide state, and CargarFactura depends on CargarDatosFactura having
' confirmed that the invoice HDR row exists.
Partial Public Class Frm_NotaDebito
    Inherits System.Windows.Forms.Form

    Public Sub LimpiarControles()
        txt_barra.Text = ""
        txt_nombre.Text = ""
        txt_telefono.Text = ""
        txt_direccion.Text = ""
        ' Bolivar amounts are formatted with the C2 currency pattern of Globales.VenezuelaFormat,
        ' while the total fields get a bare FormatNumber value with no symbol.
        Txt_subtotal.Text = (0D).ToString("C2", Globales.VenezuelaFormat)
        Txt_Descuento.Text = (0D).ToString("C2", Globales.VenezuelaFormat)
        Txt_Iva.Text = (0D).ToString("C2", Globales.VenezuelaFormat)
        Txt_Retencion.Text = (0D).ToString("C2", Globales.VenezuelaFormat)
        Txt_Total.Text = FormatNumber(0, 2)

        ' USD fields are built by prefixing the en-US currency symbol to FormatNumber(0, 2), so
        ' the digits follow the current culture's separators rather than en-US ones.
        Txt_subtotalUSD.Text = String.Format("{0}{1}", Globalization.CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(0, 2))
        Txt_DescuentoUSD.Text = String.Format("{0}{1}", Globalization.CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(0, 2))
        Txt_IvaUSD.Text = String.Format("{0}{1}", Globalization.CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(0, 2))
        Txt_RetencionUSD.Text = String.Format("{0}{1}", Globalization.CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(0, 2))
        Txt_TotalUSD.Text = FormatNumber(0, 2)

        Txt_totalCOP.Text = FormatNumber(0, 2)

        Lbl_NumNotaDebito.Text = ""
        txt_factura.Text = ""
        txt_cedula.Text = ""

        ' Hiding the manual checkbox and blanking NumNotaManual keeps a manually typed number from
        ' carrying over into the next note.
        Chk_NDManual.Checked = False
        Chk_NDManual.Visible = False
        NumNotaManual = ""

        ' IVA agent status is a "NO"/other string, while the ISLR and municipal flags are
        ' Booleans; percentages and amounts are reset with Nothing, which gives each field its
        ' type's default.
        AgenteRetencionIVA = "NO"
        PorcentajeRetencionIVA = Nothing
        CodigoRetencionIVA = ""
        NombreRetencionIVA = ""
        AgenteRetencionISLR = False
        AgenteRetencionMunicipal = False

        MontoRetencionIVA = Nothing
        MontoRetencionISLR = Nothing
        MontoRetencionRRMM = Nothing
        TotalRetencion = Nothing

        MontoRetencionIVA_Usd = Nothing
        MontoRetencionISLR_Usd = Nothing
        MontoRetencionRRMM_Usd = Nothing
        TotalRetencion_Usd = Nothing

        ' Clear removes rows but keeps each table's columns, so the grid can be rebound to the
        ' LINE table right after. Both datasets must already hold at least two tables or indexing
        ' throws.
        DatosNotaDebito.Tables(0).Clear()
        DatosNotaDebito.Tables(1).Clear()

        DatosFactura.Tables(0).Clear()
        DatosFactura.Tables(1).Clear()

        lblfecha.Text = FormatDateTime(Now, DateFormat.ShortDate)

        grd_articulos.DataSource = DatosNotaDebito.Tables("LINE")

        ' Darformato and Globales.FormatearGrid run after the rebinding so that they act on the
        ' columns of the current LINE table.
        Darformato()

        Globales.FormatearGrid(Me.grd_articulos)

        Correlativo()


        ' Any exception from setting the default warehouse is swallowed, so an invalid default
        ' leaves the combo's current selection unchanged.
        Try
            Cmb_Alm.SelectedValue = Globales.CodAlmacenDefault
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Handles Enter in the invoice box; other keys pass through untouched.
    ''' </summary>
    Private Sub txt_factura_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txt_factura.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Marking the key handled stops Enter from being processed further by the text box.
            e.Handled = True
            ' The note type must be chosen before searching; with no selection the user is told
            ' and nothing else happens.
            If Cbo_TipoNotaDebito.SelectedIndex = -1 Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar el tipo de nota de débito", "Información de sistema")
                Exit Sub
            Else
                Dim Frm_Buscar As New Frm_Busqueda
                Frm_Buscar.StartPosition = FormStartPosition.CenterScreen
                Frm_Buscar.Caso = "BUSCARFACTURA_NOTADEBITO"
                Frm_Buscar.Text = "Buscar factura"
                Frm_Buscar.Lbl_Buscar.Text = "Cédula/Nombre"
                Frm_Buscar.txt_filtro.Focus()
                ' ShowDialog blocks until the search form closes; the motive combo is enabled
                ' afterwards whether or not an invoice was picked.
                Frm_Buscar.ShowDialog()
                'ver los motivos de nd
                Cbo_MotivosNDebito.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the invoice identified by number, register and opening code. Both the success and the
    ''' not-found path leave the form in a displayable state.
    ''' </summary>
    Public Sub CargarDatosFactura(Factura As String, Caja As String, Codapertura As String)
        DatosFactura = Globales.Ws.GetTablasFacturasByCodigoNotaDebito(Factura, Caja, Codapertura)
        ' AndAlso short-circuits, so an empty DataSet is not indexed for HDR; only row 0 of HDR is
        ' used when several rows come back.
        If DatosFactura.Tables.Count > 0 AndAlso DatosFactura.Tables("HDR").Rows.Count > 0 Then
            txt_cedula.Text = DatosFactura.Tables("HDR").Rows(0)("Rif")
            txt_nombre.Text = DatosFactura.Tables("HDR").Rows(0)("NomCliente")
            txt_direccion.Text = DatosFactura.Tables("HDR").Rows(0)("Direccion")
            txt_telefono.Text = DatosFactura.Tables("HDR").Rows(0)("Telefono")
            ' The customer lookup is keyed on the RIF just copied from the invoice header.
            BuscarClientes(txt_cedula.Text)

            ' Called with two empty codes; the returned DataSet replaces DatosNotaDebito entirely,
            ' which is why the grid has to be rebound below.
            DatosNotaDebito = Globales.Ws.GetTablasNotaDebitoByCodigo("", "")

            ' CargarFactura must follow both assignments above, since it reads DatosFactura's HDR
            ' and appends to the new DatosNotaDebito's HDR.
            CargarFactura()

            grd_articulos.DataSource = DatosNotaDebito.Tables("LINE")
            Darformato()

            ' Totals are summed only after the header row exists.
            SumaNotaDebito()

            txt_barra.Focus()
        Else
            ' Invoice not found: only the customer and amount fields are cleared; unlike
            ' LimpiarControles, the datasets, retention state and note number are left as they
            ' were.
            txt_barra.Text = ""
            txt_nombre.Text = ""
            txt_cedula.Text = ""
            txt_telefono.Text = ""
            txt_direccion.Text = ""
            Txt_subtotal.Text = (0D).ToString("C2", Globales.VenezuelaFormat)
            Txt_Descuento.Text = (0D).ToString("C2", Globales.VenezuelaFormat)
            Txt_Iva.Text = (0D).ToString("C2", Globales.VenezuelaFormat)
            Txt_Retencion.Text = (0D).ToString("C2", Globales.VenezuelaFormat)
            Txt_Total.Text = FormatNumber(0, 2)

            Txt_subtotalUSD.Text = String.Format("{0}{1}", Globalization.CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(0, 2))
            Txt_DescuentoUSD.Text = String.Format("{0}{1}", Globalization.CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(0, 2))
            Txt_IvaUSD.Text = String.Format("{0}{1}", Globalization.CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(0, 2))
            Txt_RetencionUSD.Text = String.Format("{0}{1}", Globalization.CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(0, 2))
            Txt_TotalUSD.Text = FormatNumber(0, 2)

            Txt_totalCOP.Text = FormatNumber(0, 2)
        End If
    End Sub

    ''' <summary>
    ''' Builds the single debit-note header row. Customer, seller, fiscal, retention and dispatch
    ''' data come from invoice HDR row 0, while register, opening, shift and POS seller come from
    ''' Globales. All amount fields start at zero.
    ''' </summary>
    Private Sub CargarFactura()
        Try
            Dim drCabecera As DataRow = DatosNotaDebito.Tables("HDR").NewRow

            ' Note numbers are taken from whatever the two labels show at load time.
            drCabecera("NumNota") = Lbl_NumNotaDebito.Text
            drCabecera("NumTicketFiscal") = Lbl_NumNotaDebitoFiscal.Text
            drCabecera("NroControl") = "" 'no se manejan nrocontrol para cobranza
            ' SerieSAP and CodigoMoneda are inherited from the invoice, not chosen here.
            drCabecera("SerieSAP") = DatosFactura.Tables("HDR").Rows(0)("SerieSAP")
            drCabecera("CodigoMoneda") = DatosFactura.Tables("HDR").Rows(0)("CodigoMoneda")
            drCabecera("Fecha") = Today.Date
            drCabecera("Hora") = Date.Now.TimeOfDay
            drCabecera("FechaCreacion") = Today.Date
            drCabecera("FechaModificacion") = Today.Date
            drCabecera("CodCliente") = DatosFactura.Tables("HDR").Rows(0)("CodCliente")
            drCabecera("Rif") = DatosFactura.Tables("HDR").Rows(0)("Rif")
            drCabecera("CodClienteContado") = DatosFactura.Tables("HDR").Rows(0)("CodClienteContado")
            drCabecera("NomCliente") = DatosFactura.Tables("HDR").Rows(0)("NomCliente")
            drCabecera("Direccion") = DatosFactura.Tables("HDR").Rows(0)("Direccion")
            drCabecera("Telefono") = DatosFactura.Tables("HDR").Rows(0)("Telefono")


            drCabecera("CodigoVendedorSAP") = DatosFactura.Tables("HDR").Rows(0)("CodigoVendedorSAP")
            drCabecera("NombreVendedorSAP") = DatosFactura.Tables("HDR").Rows(0)("NombreVendedorSAP")

            drCabecera("CodigoVendedorPOS") = Globales.CodigoVendedorPOS
            drCabecera("NombreVendedorPOS") = Globales.NombreVendedorPOS

            drCabecera("Motivo") = ""
            drCabecera("Comentario") = ""

            ' The debit note starts with zero amounts in Bs and USD; every discount column,
            ' including the loyalty and payment-form ones, is set to zero.
            drCabecera("SubTotal") = 0
            drCabecera("PorcDescuento") = 0
            'SE REMUEVE EL DESCUENTO DE CABEZA POR LA NUEVA REFORMA 
            drCabecera("MontoDescuentoCabecera") = 0
            'SE REMUEVE EL DESCUENTO DE LINEA POR LA NUEVA REFORMA 
            drCabecera("MontoDescuentoLinea") = 0

            drCabecera("PorcentajeDescFidel") = 0
            drCabecera("MontoDescuentoFidel") = 0

            drCabecera("MontoDescuento") = 0
            drCabecera("BaseImponible") = 0
            drCabecera("MontoImpuesto") = 0
            drCabecera("Exento") = 0
            ' The Bs retention percentage takes the invoice's Tasa column, while the USD
            ' percentage below stays at zero.
            drCabecera("PorcRetencion") = DatosFactura.Tables("HDR").Rows(0)("Tasa")
            drCabecera("Retencion") = 0
            drCabecera("Total") = 0
            drCabecera("MontoIGTF") = 0
            drCabecera("BaseIGTF") = 0

            ' The current exchange rates from ConfigPOS are stored here; the invoice's own rates
            ' go into the TasaXXXDocBase columns, so both sets are kept.
            drCabecera("TasaUSD") = Globales.ConfigPOS.TasaCambio.TasaUsd
            drCabecera("TasaEUR") = Globales.ConfigPOS.TasaCambio.TasaEuro
            drCabecera("TasaCOP") = Globales.ConfigPOS.TasaCambio.TasaPesos


            drCabecera("SubTotalUSD") = 0
            'SE REMUEVE EL DESCUENTO DE CABEZA POR LA NUEVA REFORMA 
            drCabecera("MontoDescuentoCabeceraUSD") = 0
            'SE REMUEVE EL DESCUENTO DE LINEA POR LA NUEVA REFORMA 
            drCabecera("MontoDescuentoLineaUSD") = 0

            drCabecera("MontoDescuentoFidelUSD") = 0

            drCabecera("MontoDescuentoUSD") = 0
            drCabecera("BaseImponibleUSD") = 0
            drCabecera("MontoImpuestoUSD") = 0
            drCabecera("ExentoUSD") = 0
            drCabecera("PorcRetencionUSD") = 0
            drCabecera("RetencionUSD") = 0
            drCabecera("TotalUSD") = 0
            drCabecera("MontoIGTF_Usd") = 0
            drCabecera("BaseIGTF_Usd") = 0

            ' Register, opening and printer data describe the register issuing the note, not the
            ' one that issued the invoice; those go into the DocBase columns.
            drCabecera("CodCaja") = Globales.ConfigCaja.CodCaja
            drCabecera("NomCaja") = Globales.ConfigCaja.NomCaja
            drCabecera("CodApertura") = Globales.CodApertura
            drCabecera("SerialImpresora") = Globales.ConfigCaja.SerialImpresora
            ' Usuario is filled with the same POS seller code as CodigoVendedorPOS.
            drCabecera("Usuario") = Globales.CodigoVendedorPOS
            drCabecera("IdSucursal") = ""
            drCabecera("NCorteZ") = Globales.ConfigCaja.TicketFiscal   'NUMERO CORTE Z
            drCabecera("TipoNota") = "" 'NO SE LLENA

            ' The base document type is fixed to "FA". The invoice's number, fiscal ticket, date,
            ' rates, register and opening link the note back to it.
            drCabecera("DocumentoBase") = "FA"
            drCabecera("NumDocBase") = DatosFactura.Tables("HDR").Rows(0)("NumFactura")
            drCabecera("NumTicketFiscalBase") = DatosFactura.Tables("HDR").Rows(0)("NumTicketFiscal")
            drCabecera("FechaDocBase") = DatosFactura.Tables("HDR").Rows(0)("FechaFactura")
            drCabecera("TasaUSDDocBase") = DatosFactura.Tables("HDR").Rows(0)("TasaUSD")
            drCabecera("TasaEURDocBase") = DatosFactura.Tables("HDR").Rows(0)("TasaEUR")
            drCabecera("TasaCOPDocBase") = DatosFactura.Tables("HDR").Rows(0)("TasaCOP")
            drCabecera("CodCajaDocBase") = DatosFactura.Tables("HDR").Rows(0)("CodCaja")
            drCabecera("CodAperturaDocBase") = DatosFactura.Tables("HDR").Rows(0)("CodApertura")
            ' The invoice keeps its fiscal printer's serial in Error, where the credit note reads it too.
            drCabecera("SerialImpresoraDocBase") = DatosFactura.Tables("HDR").Rows(0)("Error")
            drCabecera("NoFiscal") = DatosFactura.Tables("HDR").Rows(0)("NoFiscal")

            ' A new note starts as not voided, not collected, and with nothing left unapplied.
            drCabecera("Anulado") = False
            drCabecera("Cobrada") = False
            drCabecera("NCobro") = "" 'No se usa en cobranza
            drCabecera("MontoSinAplicar") = 0
            drCabecera("MontoSinAplicarUSD") = 0


            drCabecera("CantDiasCredito") = 0 'No se usa en cobranza
            drCabecera("FechaVencimiento") = Today.Date 'No se usa en cobranza
            drCabecera("PuntosFidelizacionGanados") = 0
            drCabecera("PuntosFidelizacionGastados") = 0
            drCabecera("PuntosFidelizacionDev") = 0
            drCabecera("MontoDescuentoFormPago") = 0
            drCabecera("MontoDescuentoFormPagoUsd") = 0
            drCabecera("CodPromocionFormPago") = ""
            drCabecera("PorcDescFormPago") = 0
            ' The invoice's control number is kept as a reference even though the note's own
            ' NroControl is blank.
            drCabecera("NroControlDocBase") = DatosFactura.Tables("HDR").Rows(0)("NroControl")
            drCabecera("EnviadoFactElect") = False
            drCabecera("MonedaFE") = DatosFactura.Tables("HDR").Rows(0)("MonedaFE")

            '--- NUEVA REFORMA 2022 - ENVIO DE RETENCIONES
            drCabecera("PorcISLR") = DatosFactura.Tables("HDR").Rows(0)("PorcISLR")
            drCabecera("MontoBaseISLR") = DatosFactura.Tables("HDR").Rows(0)("MontoBaseISLR")
            drCabecera("MontoISLR") = DatosFactura.Tables("HDR").Rows(0)("MontoISLR")
            drCabecera("PorcRRMMM") = DatosFactura.Tables("HDR").Rows(0)("PorcRRMMM")
            drCabecera("MontoRRMM") = DatosFactura.Tables("HDR").Rows(0)("MontoRRMM")
            ' The retention figures are copied exactly as stored on the invoice; TotalRetenciones
            ' is not recomputed from the ISLR and municipal amounts.
            drCabecera("TotalRetenciones") = DatosFactura.Tables("HDR").Rows(0)("TotalRetenciones")

            'Cargar información del strongid si se determina la obligatoriedad de enviar el cliente
            drCabecera("strongId") = DatosFactura.Tables("HDR").Rows(0)("strongId")

            ' The shift number comes from the current POS session, not from the invoice.
            drCabecera("NroTurno") = Globales.NroTurno

            ' Cargar información del despacho partiendo del doc base
            drCabecera("CodDireccion") = DatosFactura.Tables("HDR").Rows(0)("CodDireccion")
            drCabecera("RifDespacho") = DatosFactura.Tables("HDR").Rows(0)("RifDespacho")
            drCabecera("NomCliDespacho") = DatosFactura.Tables("HDR").Rows(0)("NomCliDespacho")
            drCabecera("TelfDespacho") = DatosFactura.Tables("HDR").Rows(0)("TelfDespacho")
            drCabecera("DireccionDespacho") = DatosFactura.Tables("HDR").Rows(0)("DireccionDespacho")

            ' AcceptChanges marks every row in DatosNotaDebito as Unchanged, so the new header
            ' will not show up as Added to any later change-tracking query.
            DatosNotaDebito.Tables("HDR").Rows.Add(drCabecera)
            DatosNotaDebito.AcceptChanges()


            grd_articulos.DataSource = DatosNotaDebito.Tables("LINE")
        Catch ex As Exception
            ' A missing column or an incompatible value anywhere above lands here, before
            ' Rows.Add, so no header row is added. The user sees only the message.
            FrmMensaje_SoloAceptar.Show("Error cargando datos de la factura: " & ex.Message, "Información de sistema")
        End Try
    End Sub

End Class
