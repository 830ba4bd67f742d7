' Resets the sales form between sales and reloads the register's counters and settings. Reiniciar
' clears the customer, seller, discount, retention and total fields and fetches fresh tables from
' Ws. It then calls Correlativo, which copies the register's counters and printer settings into
' ConfigCaja, and CargarParametrizacion, which reloads exchange rates and sale options.
' Correlativo fills ConfigCaja.ModeloImpresora, NumActualFacturaNF and SolicitarVendedor, and
' later steps of Reiniciar read them, so that call has to come first. Correlativo and
' CargarParametrizacion swallow every exception, so a failure partway keeps whatever they had
' already assigned.
Imports System.IO.Ports
Imports DevComponents.DotNetBar.Controls
Imports HashidsNet
Imports ImpresoraRT
Imports Newtonsoft.Json
Imports VB = Microsoft.VisualBasic

Partial Public Class Frm_Main
    Inherits System.Windows.Forms.Form


#Region "Metodos de Propiedad"

    ''' <summary>
    ''' Reads the first row of table 0 returned for ConfigCaja.CodCaja and copies its columns into
    ''' ConfigCaja and the form labels. With no rows, ConfigCaja keeps its earlier values and both
    ''' labels show "00000001". Any exception, such as DBNull in a column read without an IsDBNull
    ''' check, ends the method silently and also skips the tickera paths and the focus call.
    ''' </summary>
    Public Sub Correlativo()
        Try
            DatosCorrelativos = Ws.GetCajaSelectCorrelativos(ConfigCaja.CodCaja)
            If DatosCorrelativos.Tables(0).Rows.Count > 0 Then
                ConfigCaja.SerieSAP = DatosCorrelativos.Tables(0).Rows(0)("SerieSAP")
                ConfigCaja.TicketFiscal = DatosCorrelativos.Tables(0).Rows(0)("NTicketFiscal")

                ConfigCaja.ModeloImpresora = DatosCorrelativos.Tables(0).Rows(0)("ModeloImpresora")
                ConfigCaja.SudModeloImpresora = DatosCorrelativos.Tables(0).Rows(0)("SubModeloImpresora")

                ' Only "Factory HKA" printers derive the description flag and length from the
                ' submodel. If either lookup throws, it falls back to True and 127, the same
                ' values every other model gets.
                If UCase(ConfigCaja.ModeloImpresora) = UCase("Factory HKA") Then
                    Try
                        DescripcionAmpliaHKA = DescripcionAmpliaModeloHKA(UCase(ConfigCaja.SudModeloImpresora))
                    Catch ex As Exception
                        DescripcionAmpliaHKA = True
                    End Try

                    Try
                        LongitudDescripcionHKA = LongitudDescripcionModeloHKA(UCase(ConfigCaja.SudModeloImpresora))
                    Catch ex As Exception
                        LongitudDescripcionHKA = 127
                    End Try
                Else
                    DescripcionAmpliaHKA = True
                    LongitudDescripcionHKA = 127
                End If

                ConfigCaja.NumActualFactura = DatosCorrelativos.Tables(0).Rows(0)("NumActualFactPOS")
                ConfigCaja.NumNCActual = DatosCorrelativos.Tables(0).Rows(0)("NumActualNCPOS")
                ' For "Ticket" and "PrinterX", the printer-side counters come from the non-fiscal
                ' columns and default to "NE-00000001" and "DE-00000001" when null. Every other
                ' model reads NumActualFact and NumActualNC as they are.
                If (UCase(ConfigCaja.ModeloImpresora) = UCase("Ticket")) Or (UCase(ConfigCaja.ModeloImpresora) = UCase("PrinterX")) Then
                    ConfigCaja.NumActualFacturaImpresora = If(IsDBNull(DatosCorrelativos.Tables(0).Rows(0)("NumFacturaNF")), "NE-00000001", DatosCorrelativos.Tables(0).Rows(0)("NumFacturaNF"))
                    ConfigCaja.NumNCActualImpresora = If(IsDBNull(DatosCorrelativos.Tables(0).Rows(0)("NumNotaCreditoNF")), "DE-00000001", DatosCorrelativos.Tables(0).Rows(0)("NumNotaCreditoNF"))
                Else
                    ConfigCaja.NumActualFacturaImpresora = DatosCorrelativos.Tables(0).Rows(0)("NumActualFact")
                    ConfigCaja.NumNCActualImpresora = DatosCorrelativos.Tables(0).Rows(0)("NumActualNC")

                End If
                ConfigCaja.NumActualFacturaNF = If(IsDBNull(DatosCorrelativos.Tables(0).Rows(0)("NumFacturaNF")), "NE-00000001", DatosCorrelativos.Tables(0).Rows(0)("NumFacturaNF"))
                ConfigCaja.NumActualNotaCreditoNF = If(IsDBNull(DatosCorrelativos.Tables(0).Rows(0)("NumNotaCreditoNF")), "DE-00000001", DatosCorrelativos.Tables(0).Rows(0)("NumNotaCreditoNF"))
                ' When CodSeriePOS is null, the series is built from the register code. For
                ' example, a CodCaja of "007" passes through CInt as 7 and gives "C7".
                ConfigCaja.CodSeriePOS = If(IsDBNull(DatosCorrelativos.Tables(0).Rows(0)("CodSeriePOS")), "C" & CInt(ConfigCaja.CodCaja), DatosCorrelativos.Tables(0).Rows(0)("CodSeriePOS"))
                GNumSerieUnidigital = If(IsDBNull(DatosCorrelativos.Tables(0).Rows(0)("NumSerieFactElect")), "0", DatosCorrelativos.Tables(0).Rows(0)("NumSerieFactElect"))
                ConfigCaja.SerialImpresora = DatosCorrelativos.Tables(0).Rows(0)("SerialImpresora")
                ConfigCaja.PuertoImpresora = DatosCorrelativos.Tables(0).Rows(0)("PuertoImpresora")
                ' PuertoImpresora and PuertoImpresoraPrincipal are both loaded from the same
                ' column, so they start out equal.
                ConfigCaja.PuertoImpresoraPrincipal = DatosCorrelativos.Tables(0).Rows(0)("PuertoImpresora")

                ConfigCaja.IpImpresora = DatosCorrelativos.Tables(0).Rows(0)("IpImpresoraFiscal")
                ConfigCaja.ImpresoraPorRed = DatosCorrelativos.Tables(0).Rows(0)("ImpresoraFiscalPorRed")
                If IsDBNull(DatosCorrelativos.Tables(0).Rows(0)("FacturaCredito")) Then
                    ConfigCaja.FacturaCredito = "SI"
                Else
                    ConfigCaja.FacturaCredito = DatosCorrelativos.Tables(0).Rows(0)("FacturaCredito")
                End If

                If IsDBNull(DatosCorrelativos.Tables(0).Rows(0)("ValidarFechaN")) Then
                    ConfigCaja.ValidarFechaN = "NO"
                Else
                    ConfigCaja.ValidarFechaN = DatosCorrelativos.Tables(0).Rows(0)("ValidarFechaN")

                End If

                ' A null value means the seller is requested. Otherwise only the text "SI", in any
                ' letter case, turns it on. Reiniciar reads this flag to decide whether to prefill
                ' Txt_Vendedor.
                If IsDBNull(DatosCorrelativos.Tables(0).Rows(0)("SolicitarVendedor")) Then
                    ConfigCaja.SolicitarVendedor = True
                Else
                    ConfigCaja.SolicitarVendedor = If(DatosCorrelativos.Tables(0).Rows(0)("SolicitarVendedor").ToString.ToUpper = "SI", True, False)
                End If

                Lbl_NroFactura.Text = ConfigCaja.NumActualFactura
                Lbl_NumFactFiscal.Text = ConfigCaja.NumActualFacturaImpresora
            Else
                Lbl_NroFactura.Text = "00000001"
                Lbl_NumFactFiscal.Text = "00000001"
            End If

            ' Only a "Caja" process touches the printer. The PNP or BemaTech helper is started
            ' before the fiscal counter is queried from the printer.
            If ConfigCaja.TipoProceso = "Caja" Then
                Select Case UCase(ConfigCaja.ModeloImpresora)
                    Case UCase("Desarrollos PNP")
                        ImpresionPNP.IniciarHelper()
                    Case UCase("BemaTech")
                        ImpresionBemaTech.IniciarHelper()
                End Select

                Globales.ObtenerCorrelativoFiscalImpresora()
            End If

            ' The ticket printer path and the reports printer are read only after printer
            ' initialization, and only when a row exists.
            If DatosCorrelativos.Tables(0).Rows.Count > 0 Then
                ConfigTickera.ImpresoraFactura = DatosCorrelativos.Tables(0).Rows(0)("RutaTickera")
                ConfigCaja.ImpresoraReportesCRT = DatosCorrelativos.Tables(0).Rows(0)("ImpresoraReportes")
            End If
            txt_cedula.Focus()

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Prepares the form for a new sale. The order matters: tables and fields are cleared, then
    ''' Correlativo and CargarParametrizacion reload settings, then the seller, non-fiscal and
    ''' blocking rules are applied to what they loaded.
    ''' </summary>
    Public Sub Reiniciar()
        EliminarRespaldoPreventivo()
        EPCDictionary.Clear()
        btn_borrar.Enabled = True
        btn_VentaenEspera.Enabled = True
        Cmb_Alm.Enabled = True


        ' Errors while closing the splash or selecting the default warehouse are ignored so the
        ' reset always continues.
        Try
            CerrarSplashRobusto()
        Catch ex As Exception

        End Try


        Try
            Cmb_Alm.SelectedValue = CodAlmacenDefault
        Catch ex As Exception

        End Try


        ' The switch is on exactly when the display currency is "USD".
        If ConfigPOS.Interfaces.MonedaVisualizaion = "USD" Then
            swithBS.Checked = True
        Else
            swithBS.Checked = False
        End If

        txt_cedula.Enabled = True
        txt_cedula.Focus()
        txt_cedula.Text = ""
        Lbl_Nombre.Text = ""
        txt_nombre.Text = ""
        txt_telefono.Text = ""
        txt_direccion.Text = ""

        Cmb_Prefijo.SelectedIndex = 0
        Cmb_Prefijo.Enabled = True

        Txt_Vendedor.Text = ""
        ' A Tag of "-1" marks "no seller selected". The seller lookup below uses the same marker.
        Txt_Vendedor.Tag = "-1"
        Btn_BuscarVendedor.Enabled = True
        CodigoCliente = ""
        AgenteRetencionIVA = "NO"
        PorcentajeRetencionIVA = 0
        CodigoRetencionIVA = ""
        NombreRetencionIVA = ""
        AgenteRetencionISLR = False
        AgenteRetencionMunicipal = False
        CodigoRetencionISLRDefault = ""
        CodigoRetencionMunicipalDefault = ""
        PorcDescFidelizacionCliente = 0
        PorcDescAdicionalFidelizacion = 0
        PuntosGastados = 0
        DatosCliente.Tables.Clear()
        UltimaCedulaValidada = ""
        ' The date label and accounting date go back to today, which turns off back-dated
        ' accounting for the next sale.
        lblfecha.Text = FormatDateTime(Now, DateFormat.ShortDate)
        ContabilizacionFechasAnteriores = False
        G_FechaContabilizacion = Date.Today
        Txt_NombreListaPrecios.Text = ConfigPOS.ListaPrecio.NomListaPrecioSap

        Chk_FactManual.Checked = False
        Chk_FactManual.Visible = False

        Chk_NotaEntrega.Checked = False
        Chk_NotaEntrega.Visible = False
        Chk_TasaAlt.Checked = False
        Chk_TasaAlt.Visible = False
        Cbo_MetodoBuscador.SelectedIndex = 0

        Txt_Repartidor.Text = ""
        Txt_Repartidor.Tag = ""
        Btn_BuscarRepartidor.Enabled = False

        Txt_CanalVenta.Tag = ""
        Txt_CanalVenta.Text = ""
        Txt_MedioEnvio.Tag = ""
        Txt_MedioEnvio.Text = ""

        TipoDescuento = ""
        PorcDescuentoTotal = 0
        totaldescuentolinea = 0
        PorcentajeDescuentoCabecera = 0
        desctemp = 0
        montoAPagarPromocionUSD = 0
        CodPromocionFormaPago = ""
        G_PorcDescPromocionFormaPago = 0
        GListaFormaPagoPromocion.Clear()
        CargaEstructuraDocRecuperado()

        UltimoIndiceGrdAgregadoModificado = -1

        FormatearGrid(grd_articulos)
        DatosFactura = Ws.GetTablasFacturasByCodigo("", "")
        DenominacionEfectivoOM = Ws.GetTablasCobrosDenominacionUsByCodigo("")
        DenominacionEfectivoOM.GetChanges()
        ' Vueltos is reset and then replaced by the table Ws returns for empty keys.
        Vueltos.Reset()
        Vueltos = Ws.GetTablaVueltosSelectRow("", "", "")
        DenominacionEfectivoVueltosOM.Clear()
        DatosArticuloRecalculoPromo.Reset()

        RespaldoFactura.Clear()

        'Datos de Reitegro
        DatosReIntegro = Ws.GetTablaReitegroByCodigo("", "")
        EfectivoReIntegroOM = Ws.GetTablasCobrosDenominacionUsByCodigo("")

        ' This must stay before the non-fiscal check and the seller prefill, because both read the
        ' ModeloImpresora, NumActualFacturaNF and SolicitarVendedor values that it sets.
        Correlativo()

        CargarDatosLine()


        ' The delivery note is the default only when both ManejaDocNoFiscal and DocNFDefault are
        ' on. Ticket and PrinterX are left alone, since their counters already come from the
        ' non-fiscal columns. Any other model gets the checkbox shown and checked, the non-fiscal
        ' counter on the label, and TipoFacturacion set to "NOTA ENTREGA".
        If ConfigPOS.ManejaDocNoFiscal Then
            If ConfigPOS.DocNFDefault = True Then
                If UCase(ConfigCaja.ModeloImpresora) = UCase("Ticket") Or ((UCase(ConfigCaja.ModeloImpresora) = UCase("PrinterX"))) Then

                Else

                    Chk_NotaEntrega.Visible = True
                    Chk_NotaEntrega.Checked = True
                    Lbl_NumFactFiscal.Text = ConfigCaja.NumActualFacturaNF
                    TipoFacturacion = "NOTA ENTREGA"
                End If
            End If
        End If



        Try
            PictBoxUltArticulo.Image = Nothing
        Catch
        End Try
        MontoRetencionIVA = 0
        MontoRetencionISLR = 0
        MontoRetencionRRMM = 0
        TotalRetencion = 0

        MontoRetencionIVA_Usd = 0
        MontoRetencionISLR_Usd = 0
        MontoRetencionRRMM_Usd = 0
        TotalRetencion_Usd = 0

        ' Bolivar amounts use the VenezuelaFormat currency pattern. The USD fields are prefixed
        ' with the en-US currency symbol, and the total fields show two plain decimals.
        txt_subtotal.Text = 0D.ToString("C2", VenezuelaFormat)
        txt_descuento.Text = 0D.ToString("C2", VenezuelaFormat)
        txt_iva.Text = 0D.ToString("C2", VenezuelaFormat)
        txt_retencion.Text = 0D.ToString("C2", VenezuelaFormat)
        txt_total.Text = FormatNumber(0, 2)

        Txt_IVAUSD.Text = $"{Globalization.CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol}{FormatNumber(0, 2)}"
        Txt_DescuentoUSD.Text = $"{Globalization.CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol}{FormatNumber(0, 2)}"
        Txt_SubTotalUSD.Text = $"{Globalization.CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol}{FormatNumber(0, 2)}"
        Txt_RetencionUSD.Text = $"{Globalization.CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol}{FormatNumber(0, 2)}"
        Txt_TotalUSD.Text = FormatNumber(0, 2)

        Txt_totalCOP.Text = FormatNumber(0, 2)

        txt_cantidad.Text = 0
        lbl_articulo.Text = ""
        txt_cod_articulo.Text = ""
        txt_barra.Text = ""
        ' Barcode entry, product search and RFID are left disabled by the reset.
        txt_barra.Enabled = False

        Btn_Buscarproducto.Enabled = False
        Btn_RFID.Enabled = False


        txt_comentario.Text = ""

        ' The seller is prefilled from the code assigned to the user, but only when
        ' SolicitarVendedor is on and an active seller matches. Otherwise, or on any error from
        ' the filter expression, the field is blanked with "-1".
        DatosVendedores = Ws.GetVendedorActivosAll()
        Try
            CodigoVendedorSAP = CodigoVendedorAsignadoUsuario

            Dim results = DatosVendedores.Tables(0).Select($"CodigoVendedor='{CodigoVendedorSAP}'")

            If ConfigCaja.SolicitarVendedor Then
                If results.Length > 0 Then
                    Txt_Vendedor.Text = results.First.Item("NombreVendedor")
                    Txt_Vendedor.Tag = results.First.Item("CodigoVendedor")

                Else
                    Txt_Vendedor.Text = ""
                    Txt_Vendedor.Tag = "-1"

                End If
            Else
                Txt_Vendedor.Text = ""
                Txt_Vendedor.Tag = "-1"

            End If
        Catch ex As Exception
            Txt_Vendedor.Text = ""
            Txt_Vendedor.Tag = "-1"

        End Try



        ' Chk_TasaAlt was unchecked earlier in this method, so the alternative USD rate is not
        ' applied during the reset.
        CargarParametrizacion()

        Try
            If Frm_Visor.Created Then
                Frm_Visor.LimpiarValores()
            End If
        Catch ex As Exception

        End Try

        ' When the evaluation flag is on and Ws reports delivery notes from earlier periods still
        ' to be invoiced, the entry controls are disabled, so no new sale can be started.
        BloquearEmisionPorNotaEntregaPeriodosAnt = Ws.GetNotaDeEntregaPorFacturarPeriodosAnteriores() > 0

        If EvaluarBloquearEmisionPorNotaEntregaPeriodosAnt AndAlso BloquearEmisionPorNotaEntregaPeriodosAnt Then
            txt_cedula.Enabled = False
            Cmb_Prefijo.Enabled = False
            btn_borrar.Enabled = False
            btn_VentaenEspera.Enabled = False
            Btn_Buscarproducto.Enabled = False
            Btn_RFID.Enabled = False
            txt_barra.Enabled = False
            Cmb_Alm.Enabled = False
        End If

        ' Only UNIDIGITAL electronic invoicing checks its login, passing fechaHoraloginUnidigital.
        If ConfigCaja.ModeloImpresora = "Factura Elect" Then
            If ConfigCaja.SudModeloImpresora = "UNIDIGITAL" Then
                Call FacturaElectronicaUNIDIGITAL.ComprobarLoginUnidital(fechaHoraloginUnidigital)
            End If
        End If

        Me.Select()
        txt_cedula.Focus()

    End Sub
    ''' <summary>
    ''' Performs the same seller prefill as Reiniciar, but uses the current CodigoVendedorSAP
    ''' instead of first resetting it to the user's assigned code.
    ''' </summary>
    Private Sub LlenarCboBoxVendedores()
        DatosVendedores = Ws.GetVendedorActivosAll()

        Try

            Dim results = DatosVendedores.Tables(0).Select($"CodigoVendedor='{CodigoVendedorSAP}'")


            If ConfigCaja.SolicitarVendedor Then

                If results.Length > 0 Then
                    Txt_Vendedor.Text = results.First.Item("NombreVendedor")
                    Txt_Vendedor.Tag = results.First.Item("CodigoVendedor")
                Else
                    Txt_Vendedor.Text = ""
                    Txt_Vendedor.Tag = "-1"

                End If
            Else
                Txt_Vendedor.Text = ""
                Txt_Vendedor.Tag = "-1"


            End If
        Catch ex As Exception
            Txt_Vendedor.Text = ""
            Txt_Vendedor.Tag = "-1"

        End Try
    End Sub

    ''' <summary>
    ''' Shows a message only when the merchant ping fails. Nothing else changes.
    ''' </summary>
    Private Sub InicializarVPOSREST()
        If Not ms.ping() Then
            FrmMensaje_SoloAceptar.Show("No se ha podido establecer conexion con el merchant", "Información del Sistema")
        End If
    End Sub
    ''' <summary>
    ''' Reloads ConfigPOS and pushes the price list, exchange rates, sale mode and rate panel
    ''' visibility onto the form.
    ''' </summary>
    Public Sub CargarParametrizacion()
        Try
            ConfigPOS.RecargarParametrizacion()

            GCodListaPrecioActual = ConfigPOS.ListaPrecio.CodListaPrecioSap
            GListaPrecioActual = ConfigPOS.ListaPrecio.NomListaPrecioSap
            ' VposInicializado is set to True even when the ping inside InicializarVPOSREST fails,
            ' so later calls never retry the check.
            If ms.MerchantConectado Then
                If ms.ms_url <> "" And ms.VposInicializado = False Then
                    InicializarVPOSREST()
                    ms.VposInicializado = True
                End If
            End If


            ' The alternative rate overwrites ConfigPOS.TasaCambio.TasaUsd itself, so every later
            ' reader sees it, not just the text box.
            If Chk_TasaAlt.Checked Then
                ConfigPOS.TasaCambio.TasaUsd = ConfigPOS.TasaCambio.TasaUsd_Alt
            End If

            txt_tasa.Text = Picardecimales(ConfigPOS.TasaCambio.TasaUsd, 2)
            Txt_TasaEUR.Text = Picardecimales(ConfigPOS.TasaCambio.TasaEuro, 2)
            Txt_tasaCOP.Text = Picardecimales(ConfigPOS.TasaCambio.TasaPesos, 2)

            ' Maps the two flags to a case code: "1" for serialized and IMEI, "2" for serialized
            ' only, "3" for IMEI only, "0" for neither.
            If ConfigPOS.VentArticSerializado = True And ConfigPOS.VentArticIMEI = True Then
                CasoVentaArticulo = "1"
            ElseIf ConfigPOS.VentArticSerializado = True And ConfigPOS.VentArticIMEI = False Then
                CasoVentaArticulo = "2"
            ElseIf ConfigPOS.VentArticSerializado = False And ConfigPOS.VentArticIMEI = True Then
                CasoVentaArticulo = "3"
            Else
                CasoVentaArticulo = "0"
            End If


            ' The COP rate is shown only when the rate panel is visible and VisibleCOP is on.
            If ConfigPOS.Interfaces.VisibleTasaCambio = True Then
                BunifuPanel11.Visible = True

                If ConfigPOS.Interfaces.VisibleCOP = True Then
                    Label23.Visible = True
                    Txt_tasaCOP.Visible = True
                Else
                    Label23.Visible = False
                    Txt_tasaCOP.Visible = False
                End If
            Else
                BunifuPanel11.Visible = False
            End If


            'Posterior de tener cargados los datos de configuracion de caja...

            Try
                ' Runs after the register data is loaded. Its errors are caught separately, so the
                ' rates and panel settings already applied stay in place.
                ConfigTickera.CargarConfiguracionTickera()
            Catch ex As Exception

            End Try


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows Frm_Visor. Reiniciar clears that form's values only when it has been created.
    ''' </summary>
    Private Sub MostrarVisor()
        Frm_Visor.Show()
    End Sub


#End Region
End Class
