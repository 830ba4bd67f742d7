' Resets a credit-note form and loads a chosen invoice into it. Pressing Enter in the invoice box
' needs a credit-note type and opens a search window. CargarDatosFactura fetches the invoice
' tables from Ws and runs several checks in order: the validity window, fiscal versus
' delivery-note mode, and whether the customer exists. Only after all checks pass does it fill the
' customer fields and load lines according to the note type. Shared form state links the methods:
' DatosFactura, DatosNotaCredito, PorcRetencionIVAFactura, DocEntry and CodClienteContado.
Imports System.Globalization

Partial Public Class Frm_NotaCredito
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns the form to a blank note. Bolivar amounts use VenezuelaFormat with two decimals,
    ''' dollar amounts get the en-US currency symbol, and total boxes carry no symbol. Both datasets
    ''' are cleared before the grid is rebound, so the grid shows the emptied LINE table rather than
    ''' old rows.
    ''' </summary>
    Sub LimpiarControles()
        txt_barra.Text = ""
        txt_nombre.Text = ""
        txt_telefono.Text = ""
        txt_direccion.Text = ""
        ' Assigning the integer 0 relies on implicit conversion to the text "0".
        txt_cantidad.Text = 0
        Txt_subtotal.Text = 0D.ToString("C2", VenezuelaFormat)
        Txt_Descuento.Text = 0D.ToString("C2", VenezuelaFormat)
        Txt_Iva.Text = 0D.ToString("C2", VenezuelaFormat)
        Txt_Retencion.Text = 0D.ToString("C2", VenezuelaFormat)
        Txt_Total.Text = FormatNumber(0, 2)
        Txt_BaseIGTF.Text = 0D.ToString("C2", VenezuelaFormat)
        Txt_IGTF.Text = 0D.ToString("C2", VenezuelaFormat)
        Txt_TotalIGTF.Text = FormatNumber(0, 2)

        'Moneda de segunda instancia
        Txt_subtotalUSD.Text = String.Format("{0}{1}", CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(0, 2))
        Txt_DescuentoUSD.Text = String.Format("{0}{1}", CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(0, 2))
        Txt_IvaUSD.Text = String.Format("{0}{1}", CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(0, 2))
        Txt_RetencionUSD.Text = String.Format("{0}{1}", CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(0, 2))
        Txt_TotalUSD.Text = FormatNumber(0, 2)
        Txt_IGTF_USD.Text = String.Format("{0}{1}", CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(0, 2))
        Txt_TotalIGTF_USD.Text = FormatNumber(0, 2)

        'Moneda de tercera instancia
        Txt_totalCOP.Text = FormatNumber(0, 2)

        Lbl_NumNotaCredito.Text = ""
        txt_factura.Text = ""
        txt_cedula.Text = ""
        Chk_NCManual.Checked = False
        ' Leaving delivery-note mode unchecked means CargarDatosFactura will reject non-fiscal
        ' invoices unless the printer model is Ticket or PrinterX.
        Chk_NCManual.Visible = False
        Chk_DevolucionNotaEntrega.Checked = False
        Chk_DevolucionNotaEntrega.Visible = False
        NumNotaManual = ""
        PorcRetencionIVAFactura = 0D
        ContabilizacionFechasAnteriores = False
        ' The accounting date goes back to today along with clearing the earlier-dates flag.
        G_FechaContabilizacion = Date.Today
        DatosNotaCredito.Clear()
        DatosFactura.Clear()
        ' With no type selected, txt_factura_KeyDown refuses Enter until the user chooses Total,
        ' Parcial or Financiera again.
        Cbo_TipoNotaCredito.SelectedIndex = -1
        lblfecha.Text = FormatDateTime(Now, DateFormat.ShortDate)
        grd_articulos.DataSource = DatosNotaCredito.Tables("LINE")
        Darformato()
        FormatearGrid(grd_articulos)
        Correlativo()
        Cbo_TipoNotaCredito.Focus()
    End Sub

    Private Sub txt_factura_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_factura.KeyDown
        If e.KeyCode = Keys.Enter Then

            ' The key is marked handled before the type check, so Enter is swallowed even when the
            ' search is refused.
            e.Handled = True
            If Cbo_TipoNotaCredito.SelectedIndex = -1 Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar el tipo de nota de crédito", "Información de sistema")
                Exit Sub
            End If


            ' Caso tells the search window which query to run. It is opened with Show, not
            ' ShowDialog, so this handler returns at once without waiting for a result.
            Dim Busqueda As New Frm_Busqueda
            Busqueda.StartPosition = FormStartPosition.CenterScreen
            Busqueda.Caso = "BUSCARFACTURANC"
            Busqueda.Text = "Buscar factura"
            Busqueda.Lbl_Buscar.Text = "Cédula/Nombre"
            Busqueda.Show()

            ' Focus is set after Show because a control can only take focus once its form is
            ' visible.
            Busqueda.txt_filtro.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The invoice, register and opening codes are passed unchanged to Ws. Any early exit below
    ''' leaves DatosFactura replaced while the form fields keep their previous values.
    ''' </summary>
    Sub CargarDatosFactura(ByVal Factura As String, ByVal Caja As String, Codapertura As String)

        DatosFactura = Ws.GetTablasFacturasByCodigoNC(Factura, Caja, Codapertura)
        ' AndAlso keeps the HDR table from being read when no tables came back. The day count is
        ' inclusive: an invoice dated today gives 1, and one dated 30 days ago gives 31, which is
        ' rejected when CantDiasVigenciaNC is 30.
        If ConfigPOS.Modulos.NotaCredito.DiasVigenciaNotaCredito AndAlso DatosFactura.Tables.Count > 0 AndAlso DatosFactura.Tables("HDR").Rows.Count > 0 Then
            Dim DifDias As Integer
            DifDias = DateDiff(Microsoft.VisualBasic.DateInterval.Day, CDate(DatosFactura.Tables("HDR").Rows(0)("FechaFactura")), Date.Today) + 1
            If DifDias > ConfigPOS.Modulos.NotaCredito.CantDiasVigenciaNC Then
                FrmMensaje_SoloAceptar.Show("La nota de crèdito no puede ser procesada, la fecha de la factura supera la cantidad de dìas permitidos", "Información de sistema")
                Exit Sub
            End If
        End If

        If DatosFactura.Tables.Count > 0 Then
            If DatosFactura.Tables("HDR").Rows.Count > 0 Then
                ' A fiscal invoice is rejected while delivery-note mode is on. A non-fiscal
                ' invoice is rejected while the mode is off, unless the printer model, compared
                ' case-insensitively, is Ticket or PrinterX.
                If DatosFactura.Tables("HDR").Rows(0)("NoFiscal") = False And Chk_DevolucionNotaEntrega.Checked = True Then
                    FrmMensaje_SoloAceptar.Show("Debe desactivar el modo de  devolución de Nota de Entrega para seleccionada esta factura", "Información de sistema")
                    Exit Sub
                ElseIf DatosFactura.Tables("HDR").Rows(0)("NoFiscal") = True And Chk_DevolucionNotaEntrega.Checked = False And (UCase(ConfigCaja.ModeloImpresora) <> UCase("Ticket") And UCase(ConfigCaja.ModeloImpresora) <> UCase("PrinterX")) Then
                    FrmMensaje_SoloAceptar.Show("Debe activar el modo de devolución de Nota de Entrega para seleccionada este documento", "Información de sistema")
                    Exit Sub
                End If
                ' A False result from BuscarClientes stops the load before any customer field is
                ' written.
                Dim ExisteCliente As Boolean = BuscarClientes(DatosFactura.Tables("HDR").Rows(0)("Rif"))
                If ExisteCliente = False Then
                    Exit Sub
                End If
                txt_cedula.Text = DatosFactura.Tables("HDR").Rows(0)("Rif")
                txt_nombre.Text = DatosFactura.Tables("HDR").Rows(0)("NomCliente")
                txt_direccion.Text = DatosFactura.Tables("HDR").Rows(0)("Direccion")
                txt_telefono.Text = DatosFactura.Tables("HDR").Rows(0)("Telefono")
                ' These header values go into form-level fields. LimpiarControles resets
                ' PorcRetencionIVAFactura to 0 but leaves DocEntry and CodClienteContado as they
                ' are.
                DocEntry = DatosFactura.Tables("HDR").Rows(0)("DocEntry")
                CodClienteContado = DatosFactura.Tables("HDR").Rows(0)("CodClienteContado")
                PorcRetencionIVAFactura = DatosFactura.Tables("HDR").Rows(0)("PorcRetencion")

                ' An empty credit-note dataset is fetched with blank codes. Total fetches it a
                ' second time before CargarFactura and does not rebind the grid here, while
                ' Parcial and Financiera rebind the grid to LINE afterwards. Any other type text
                ' keeps this empty dataset.
                DatosNotaCredito = Ws.GetTablasNCreditoByCodigo("", "")
                Select Case Cbo_TipoNotaCredito.Text
                    Case "Total"
                        DatosNotaCredito = Ws.GetTablasNCreditoByCodigo("", "")
                        CargarFactura()
                    Case "Parcial"
                        CargarFactura()
                        grd_articulos.DataSource = DatosNotaCredito.Tables("LINE")
                    Case "Financiera"
                        CargarFactura()
                        grd_articulos.DataSource = DatosNotaCredito.Tables("LINE")
                End Select
                ' Formatting and summing run for every type, including an unmatched one.
                Darformato()
                SumaNotaCredito()
                txt_barra.Focus()
            Else
                ' No header row: the customer and amount boxes are zeroed as in LimpiarControles,
                ' including txt_cedula. State, datasets, grid and selected type are left
                ' untouched.
                txt_barra.Text = ""
                txt_nombre.Text = ""
                txt_cedula.Text = ""
                txt_telefono.Text = ""
                txt_direccion.Text = ""
                txt_cantidad.Text = 0
                Txt_subtotal.Text = 0D.ToString("C2", VenezuelaFormat)
                Txt_Descuento.Text = 0D.ToString("C2", VenezuelaFormat)
                Txt_Iva.Text = 0D.ToString("C2", VenezuelaFormat)
                Txt_Retencion.Text = 0D.ToString("C2", VenezuelaFormat)
                Txt_Total.Text = FormatNumber(0, 2)
                Txt_BaseIGTF.Text = 0D.ToString("C2", VenezuelaFormat)
                Txt_IGTF.Text = 0D.ToString("C2", VenezuelaFormat)
                Txt_TotalIGTF.Text = FormatNumber(0, 2)

                'Moneda de segunda instancia
                Txt_subtotalUSD.Text = String.Format("{0}{1}", CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(0, 2))
                Txt_DescuentoUSD.Text = String.Format("{0}{1}", CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(0, 2))
                Txt_IvaUSD.Text = String.Format("{0}{1}", CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(0, 2))
                Txt_RetencionUSD.Text = String.Format("{0}{1}", CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(0, 2))
                Txt_TotalUSD.Text = FormatNumber(0, 2)
                Txt_IGTF_USD.Text = String.Format("{0}{1}", CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(0, 2))
                Txt_TotalIGTF_USD.Text = FormatNumber(0, 2)

                'Moneda de tercera instancia
                Txt_totalCOP.Text = FormatNumber(0, 2)
            End If
        Else
            ' No tables at all: the same zeroing is done, except that txt_cedula keeps its
            ' previous text.
            txt_barra.Text = ""
            txt_nombre.Text = ""
            txt_telefono.Text = ""
            txt_direccion.Text = ""
            txt_cantidad.Text = 0
            Txt_subtotal.Text = 0D.ToString("C2", VenezuelaFormat)
            Txt_Descuento.Text = 0D.ToString("C2", VenezuelaFormat)
            Txt_Iva.Text = 0D.ToString("C2", VenezuelaFormat)
            Txt_Retencion.Text = 0D.ToString("C2", VenezuelaFormat)
            Txt_Total.Text = FormatNumber(0, 2)
            Txt_BaseIGTF.Text = 0D.ToString("C2", VenezuelaFormat)
            Txt_IGTF.Text = 0D.ToString("C2", VenezuelaFormat)
            Txt_TotalIGTF.Text = FormatNumber(0, 2)

            'Moneda de segunda instancia
            Txt_subtotalUSD.Text = String.Format("{0}{1}", CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(0, 2))
            Txt_DescuentoUSD.Text = String.Format("{0}{1}", CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(0, 2))
            Txt_IvaUSD.Text = String.Format("{0}{1}", CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(0, 2))
            Txt_RetencionUSD.Text = String.Format("{0}{1}", CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(0, 2))
            Txt_TotalUSD.Text = FormatNumber(0, 2)
            Txt_IGTF_USD.Text = String.Format("{0}{1}", CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(0, 2))
            Txt_TotalIGTF_USD.Text = FormatNumber(0, 2)

            'Moneda de tercera instancia
            Txt_totalCOP.Text = FormatNumber(0, 2)
        End If


    End Sub
End Class
