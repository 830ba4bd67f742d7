' Fills a shared search dialog when it loads. It applies shortcut settings, starts Timer1 and
' formats the grid. It then branches on the Caso string, and most branches fetch a DataSet into
' DatosBusqueda from Globales.Ws or from another form, bind its first table to Grd_Busqueda and
' call DarFormato. Product-search branches instead enlarge the form, show ExpandablePanel1 beside
' the grid and fill the static combos, with no data bound at load. Caller forms must set Caso, and
' fill the values the chosen branch reads from them, before the dialog loads. Afterwards loaded is
' set to True, and unless ModoHibrido is on, the grid selection is cleared.
Imports KLK_ComponentesVisuales.UI.Forms
Imports KLK_ComponentesVisuales.UI.Components

Partial Public Class Frm_Busqueda
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once when the form is first shown, so Caso and every value read from other forms'
    ''' default instances must already hold their final values at that point.
    ''' </summary>
    Private Sub Frm_Busqueda_Load(ByVal sender As System.Object, _
                                  ByVal e As System.EventArgs) _
        Handles MyBase.Load

        ' Shortcuts are configured against this form, using the visibility flag taken from the POS
        ' interface configuration.
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)
        ' Timer1 runs with a 100 millisecond interval from here on. Setting Enabled to True and
        ' calling Start both leave it running.
        Timer1.Enabled = True
        Timer1.Interval = 100
        Timer1.Start()
        ' Grid formatting is applied before the Select Case, so it happens even for branches that
        ' bind no data source, such as the product searches or BUSCARCLIENTEFRONT.
        Globales.FormatearGrid(Grd_Busqueda)

        ' Caso is matched by exact string value. If no Case matches, nothing is loaded,
        ' DatosBusqueda keeps whatever it held before, and execution goes straight on to set
        ' loaded.
        Select Case Caso

            ' The same three steps repeat in most branches: fetch a DataSet, bind its first table,
            ' then call DarFormato. DarFormato always runs after the DataSource is assigned.
            ' Tables(0) needs the returned DataSet to hold at least one table, or an exception is
            ' thrown here.
            Case "RETENCIONES"
                DatosBusqueda = Globales.Ws.GetRetencionesAll()
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()

            Case "LISTAPRECIOS"
                DatosBusqueda = Globales.Ws.GetListasDePrecioVenta()
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()

            Case "TIPO_CLIENTE"
                DatosBusqueda = Globales.Ws.GetTipoClienteAll()
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()

            Case "BUSCAR_VENDEDOR_CLIENTE"

                DatosBusqueda = Globales.Ws.GetVendedorActivosAll()
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()

            Case "LISTA_DIRECCIONES_CLIENTE"
                ' No service call here. The rows come from the DataSet already held by
                ' Frm_ClienteDirecciones's default instance, so that form must have filled
                ' DatosDireccionesCliente first.
                DatosBusqueda = Frm_ClienteDirecciones.DatosDireccionesCliente
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()

            ' This Case matches but runs nothing, so the grid has no data source when loading
            ' finishes.
            Case "BUSCARCLIENTEFRONT"

            Case "CAMBIAR_LISTAPRECIOS_ACTUAL_FACT"
                DatosBusqueda = Globales.Ws.GetListasDePrecioVenta()
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()

            Case "BUSCAR_VENDEDOR_FACTURA"

                DatosBusqueda = Globales.Ws.GetVendedorActivosAll()
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()

            Case "BUSCAR_REPARTIDOR_FACTURA"

                DatosBusqueda = Globales.Ws.GetRepartidoresActivosAll()
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()

            Case "BUSCAR_CANAL_VENTAS_FACTURA"

                DatosBusqueda = Globales.Ws.GetCanalDeVentaActivosAll()
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()

            Case "BUSCAR_MEDIO_DE_ENVIO_FACTURA"

                DatosBusqueda = Globales.Ws.GetMedioDeEnvioActivosAll()
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()

            Case "BUSCARPRODUCTO"
                ' The form is resized to its MaximumSize, and the grid is placed 2 pixels to the
                ' right of the panel. Its width is the form width minus the panel width minus 20.
                ' For example, a 1200-pixel form with a 300-pixel panel gives a grid 880 pixels
                ' wide. Its top and height are kept.
                Me.Size = Me.MaximumSize
                ExpandablePanel1.Visible = True
                Grd_Busqueda.Location = New Point(ExpandablePanel1.Right + 2,
                                                  Grd_Busqueda.Top)
                Grd_Busqueda.Size = New Size(Me.Width - ExpandablePanel1.Width - 20,
                                             Grd_Busqueda.Height)
                ' No DataSet is fetched in this branch. Only the filter combos are filled at load.
                LlenarCombosEstaticos()

            Case "BUSCARPRODUCTO_PORSERIAL"
                Dim codAlmacen As String
                ' The warehouse code comes from the main form's Almacen object, so the main form
                ' must have one set.
                codAlmacen = Frm_Main.Almacen.CodigoAlmacen

                Dim ListaPrecioAsignada As String = GCodListaPrecioActual

                ' The current price list code is used when it is non-empty. Otherwise the SAP
                ' price list code from the POS configuration is used as the fallback.
                If ListaPrecioAsignada = "" Then
                    ListaPrecioAsignada = ConfigPOS.ListaPrecio.CodListaPrecioSap
                End If

                ' The serial searched for is the current text of the main form's barcode box,
                ' combined with the warehouse and price list resolved above.
                DatosBusqueda = Ws.GetArticuloTodosBusquedaBySerial(Frm_Main.txt_barra.Text, codAlmacen, ListaPrecioAsignada)
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()

            Case "LISTA_COMBOS_Y_PROMOCIONES_ACTIVAS_FACTURA"

                DatosBusqueda = Globales.Ws.GetListaCombosyPromocionesActivas()
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()

            ' This branch uses the same widened layout as BUSCARPRODUCTO. Four more dynamic-filter
            ' and product-search branches further down repeat it unchanged.
            Case "BUSCAR_PRODUCTO_FILTRO_DINAMICO_MAIN"
                Me.Size = Me.MaximumSize
                ExpandablePanel1.Visible = True
                Grd_Busqueda.Location = New Point(ExpandablePanel1.Right + 2,
                                                  Grd_Busqueda.Top)
                Grd_Busqueda.Size = New Size(Me.Width - ExpandablePanel1.Width - 20,
                                             Grd_Busqueda.Height)
                LlenarCombosEstaticos()

            Case "BUSCARCOTIZACION"
                DatosBusqueda = Globales.Ws.GetCotizacionesHDR()
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()

            Case "BUSCARCLIENTECOTIZACION"

                DatosBusqueda = Globales.Ws.GetClienteSelectAll()
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()

            Case "CAMBIAR_LISTAPRECIOS_ACTUAL_COT"
                DatosBusqueda = Globales.Ws.GetListasDePrecioVenta()
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()

            Case "BUSCAR_VENDEDOR_COTIZACION"

                DatosBusqueda = Globales.Ws.GetVendedorActivosAll()
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()

            Case "BUSCARPRODUCTOCOTIZACION"
                Me.Size = Me.MaximumSize
                ExpandablePanel1.Visible = True
                Grd_Busqueda.Location = New Point(ExpandablePanel1.Right + 2,
                                                  Grd_Busqueda.Top)
                Grd_Busqueda.Size = New Size(Me.Width - ExpandablePanel1.Width - 20,
                                             Grd_Busqueda.Height)
                LlenarCombosEstaticos()

            Case "LISTA_COMBOS_Y_PROMOCIONES_ACTIVAS_COTIZACION"

                DatosBusqueda = Globales.Ws.GetListaCombosyPromocionesActivas()
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()

            Case "BUSCAR_PRODUCTO_FILTRO_DINAMICO_COTIZACION"
                Me.Size = Me.MaximumSize
                ExpandablePanel1.Visible = True
                Grd_Busqueda.Location = New Point(ExpandablePanel1.Right + 2,
                                                  Grd_Busqueda.Top)
                Grd_Busqueda.Size = New Size(Me.Width - ExpandablePanel1.Width - 20,
                                             Grd_Busqueda.Height)
                LlenarCombosEstaticos()

            Case "BUSCARCLIENTE_NOTA_DE_ENTREGA"

                DatosBusqueda = Globales.Ws.GetClienteSelectAll()
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()

            Case "CAMBIAR_LISTAPRECIOS_ACTUAL_NOTA_ENTREGA"
                DatosBusqueda = Globales.Ws.GetListasDePrecioVenta()
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()

            Case "BUSCAR_VENDEDOR_NOTA_ENTREGA"

                DatosBusqueda = Globales.Ws.GetVendedorActivosAll()
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()

            Case "BUSCAR_PRODUCTO_NOTA_DE_ENTREGA"
                Me.Size = Me.MaximumSize
                ExpandablePanel1.Visible = True
                Grd_Busqueda.Location = New Point(ExpandablePanel1.Right + 2,
                                                  Grd_Busqueda.Top)
                Grd_Busqueda.Size = New Size(Me.Width - ExpandablePanel1.Width - 20,
                                             Grd_Busqueda.Height)
                LlenarCombosEstaticos()

            Case "LISTA_COMBOS_Y_PROMOCIONES_ACTIVAS_NOTA_DE_ENTREGA"

                DatosBusqueda = Globales.Ws.GetListaCombosyPromocionesActivas()
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()

            Case "BUSCAR_PRODUCTO_FILTRO_DINAMICO_NOTA_DE_ENTREGA"
                Me.Size = Me.MaximumSize
                ExpandablePanel1.Visible = True
                Grd_Busqueda.Location = New Point(ExpandablePanel1.Right + 2,
                                                  Grd_Busqueda.Top)
                Grd_Busqueda.Size = New Size(Me.Width - ExpandablePanel1.Width - 20,
                                             Grd_Busqueda.Height)
                LlenarCombosEstaticos()

            Case "BUSCARFACTURANC"

                ' The invoice filter is the text typed on the credit note form, scoped to this
                ' cash register's code.
                DatosBusqueda = Globales.Ws.GetListaFacturasByCodCajaNC(Frm_NotaCredito.txt_factura.Text,
                                                                        Globales.ConfigCaja.CodCaja)
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()

            Case "BUSCARPRODUCTONC"

                ' Frm_NotaCredito.DatosFactura must contain an "HDR" table with at least one row.
                ' NumFactura is read from its first row, together with the credit note form's cash
                ' register code and opening.
                DatosBusqueda = Globales.Ws.GetArticulosNC(Frm_NotaCredito.DatosFactura.Tables("HDR").Rows(0)("NumFactura"),
                                                           Frm_NotaCredito.CodigoCaja,
                                                           Frm_NotaCredito.Apertura)
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()


            Case "BUSCAR_CONCEPTO_NOTA_CREDITO_FINANCIERA"
                DatosBusqueda = Globales.Ws.GetConceptosNotaCreditoDebitoFinancieras()
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()

            Case "BUSCARFACTURA_NOTADEBITO"
                DatosBusqueda = Globales.Ws.GetFacturasNotaDebitoByFactura(Frm_NotaDebito.txt_factura.Text)
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()

            Case "CAMBIAR_LISTAPRECIOS_ACTUAL_NOTA_DEBITO"
                DatosBusqueda = Globales.Ws.GetListasDePrecioVenta()
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()

            Case "BUSCAR_VENDEDOR_NOTA_DEBITO"

                DatosBusqueda = Globales.Ws.GetVendedorActivosAll()
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()

            Case "BUSCAR_PRODUCTO_NOTA_DEBITO"
                Me.Size = Me.MaximumSize
                ExpandablePanel1.Visible = True
                Grd_Busqueda.Location = New Point(ExpandablePanel1.Right + 2,
                                                  Grd_Busqueda.Top)
                Grd_Busqueda.Size = New Size(Me.Width - ExpandablePanel1.Width - 20,
                                             Grd_Busqueda.Height)
                LlenarCombosEstaticos()

            Case "BUSCAR_CONCEPTO_NOTA_DEBITO_FINANCIERA"
                DatosBusqueda = Globales.Ws.GetConceptosNotaCreditoDebitoFinancieras()
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()

            Case "BUSCAR_PRODUCTO_FILTRO_DINAMICO_NOTA_DEBITO"
                Me.Size = Me.MaximumSize
                ExpandablePanel1.Visible = True
                Grd_Busqueda.Location = New Point(ExpandablePanel1.Right + 2,
                                                  Grd_Busqueda.Top)
                Grd_Busqueda.Size = New Size(Me.Width - ExpandablePanel1.Width - 20,
                                             Grd_Busqueda.Height)
                LlenarCombosEstaticos()

            Case "BUSCARNC"
                ' opcioncase is assigned only in this branch, recording which search opened the
                ' dialog.
                opcioncase = Caso

                DatosBusqueda = Globales.Ws.GetNCreditoFormaPago(Frm_Main.lbl_idcliente.Text)
                ' An empty result shows an information message, closes the dialog and unchecks the
                ' credit-note payment button on Frm_Pago. Exit Sub then skips binding, setting
                ' loaded and clearing the selection.
                If DatosBusqueda.Tables(0).Rows.Count = 0 Then
                    FrmMensaje_SoloAceptar.Show("No existe ninguna información para procesar", "Información del Sistema")
                    Me.Close()
                    Frm_Pago.Btn_PagoNotaCredito.Checked = False
                    Exit Sub
                End If
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()

            Case "LISTA_DIRECCIONES_CLIENTE_FACTURA"
                DatosBusqueda = Globales.Ws.GetDireccionesClienteByCodCliente(Frm_Main.lbl_idcliente.Text)
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()

            Case "BUSCARNCCREDITO"
                ' This branch uses the same service call as BUSCARNC, but the client comes from
                ' Frm_CobroFactura. There is no empty-result check, so an empty grid is shown
                ' instead.
                DatosBusqueda = Globales.Ws.GetNCreditoFormaPago(Frm_CobroFactura.lbl_idcliente.Text)
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()

            Case "BUSCAR_WALLET"
                DatosBusqueda = Globales.Ws.GetWalletsByCodCliente(Frm_PagoWallet.CodCliente)
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()

            Case "BUSCARCLIENTE"

                DatosBusqueda = Globales.Ws.GetClienteSelectAll()
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()

            Case "BUSCAR_CARGA_ANTICIPO"

                DatosBusqueda = Globales.Ws.GetAnticipoClienteRecibo_ALL()
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()

            Case "BUSCAR_CLIENTE_CARGA_ANTICIPO"

                DatosBusqueda = Globales.Ws.GetClienteSelectAll()
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()

            Case "BUSCARPASESBOVEDA"
                ' Boveda passes are limited to this cash register code and the current global
                ' opening code.
                DatosBusqueda = Globales.Ws.GetPasesBovedaSelectAll(Globales.ConfigCaja.CodCaja,
                                                                    Globales.CodApertura)
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()
                ' This is the only branch that calls BusquedaCompuesta, and it does so after
                ' binding and formatting.
                BusquedaCompuesta()

            Case "CAJAOPERATIVA"

                DatosBusqueda = Globales.Ws.GetCajaOperativaAll()
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()

            Case "BUSCAR_EGRESO"

                DatosBusqueda = Globales.Ws.GetArqueoCaja_EgresosSinAnular(Globales.CodApertura,
                                                                           Globales.ConfigCaja.CodCaja)
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()

            Case "BUSCAR_DOC_REIMPRESION"

                Dim tmpCodCaja As String = Globales.ConfigCaja.CodCaja
                ' The printer model is compared case-insensitively through UCase. When it equals
                ' "FormaLibre", the cash register code sent to the service is replaced with an
                ' empty string.
                If UCase(Globales.ConfigCaja.ModeloImpresora) = UCase("FormaLibre") Then
                    tmpCodCaja = ""
                End If
                ' The filter text and the selected document type both come from the reprint form's
                ' controls at the moment this dialog loads.
                DatosBusqueda = Globales.Ws.GetDocumentoReimpresionBusqueda(Frm_Reimprimir.Txt_Filtro.Text, tmpCodCaja, Frm_Reimprimir.Cbo_TipoDoc.SelectedValue)
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()

            Case "BUSCARCLIENTE_REIMPRESION_RECIBOCOBRO"

                DatosBusqueda = Globales.Ws.GetClienteSelectAll()
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()

            Case "BUSCARLOTES"
                Dim codigoArticulo As String = Frm_Lotes.CodArticulo
                Dim codigoAlmacen As String = Frm_Lotes.CodigoAlmacenArt
                Dim numdoc As String
                ' When a recovered document exists, the NumDoc of its first row is passed along
                ' with the article and warehouse. Otherwise an empty document number is sent.
                If Globales.DatosDocRecuperado.Rows.Count > 0 Then
                    numdoc = Globales.DatosDocRecuperado.Rows(0)("NumDoc")
                    DatosBusqueda = Globales.Ws.GetLotesByCodArticulo(codigoArticulo, codigoAlmacen, numdoc)
                Else
                    DatosBusqueda = Globales.Ws.GetLotesByCodArticulo(codigoArticulo, codigoAlmacen, "")
                End If

                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()



            Case "BUSCARLOTESNC"
                Dim codigoArticulo As String = Frm_LotesNC.CodArticulo
                Dim codigoAlmacen As String = Frm_LotesNC.CodigoAlmacenArt
                ' The credit-note lot search also passes the invoice number and invoice line held
                ' by Frm_LotesNC, narrowing lots to that invoice line.
                Dim numFactura As String = Frm_LotesNC.NumFactura
                Dim nlineaFactura As String = Frm_LotesNC.NLineaFactura
                DatosBusqueda = Globales.Ws.GetLotesByCodArticuloNC(codigoArticulo, codigoAlmacen, numFactura, nlineaFactura)
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()

            Case "BUSCARLOTES_NOTA_DEBITO"

                Dim codArticulo As String = Frm_LotesNotaDebito.CodArticulo
                Dim codAlmacen As String = Frm_LotesNotaDebito.CodigoAlmacenArt
                ' The debit-note lot search uses the same service as BUSCARLOTES but always sends
                ' an empty document number.
                DatosBusqueda = Globales.Ws.GetLotesByCodArticulo(codArticulo, codAlmacen, "")
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()

            Case "BUSCAR_UBICACIONES"
                Dim codigoArticulo As String = Frm_Ubicaciones.CodArticulo
                Dim codigoAlmacen As String = Frm_Ubicaciones.CodigoAlmacenArt
                Dim numdoc As String = ""
                ' numdoc keeps its empty default unless Frm_Ubicaciones.Caso is "1" and the
                ' recovered document has at least one row. Both conditions must hold to use the
                ' first row's NumDoc.
                If Frm_Ubicaciones.Caso = "1" Then
                    If Globales.DatosDocRecuperado.Rows.Count > 0 Then

                        numdoc = Globales.DatosDocRecuperado.Rows(0)("NumDoc")

                    End If
                End If

                DatosBusqueda = Globales.Ws.GetUbicacionesArticuloByAlmacen(codigoArticulo, codigoAlmacen, numdoc)

                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()


            Case "BUSCAR_DOC_RET_IVA"
                ' The IVA, ISLR and municipal retention searches each call their own service
                ' method with the same single argument, this cash register's code.
                DatosBusqueda = Globales.Ws.GetDocumentosPorComprobanteRetIVA(Globales.ConfigCaja.CodCaja)
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()

            Case "BUSCAR_DOC_RET_ISLR"
                DatosBusqueda = Globales.Ws.GetDocumentosPorComprobanteRetISLR(Globales.ConfigCaja.CodCaja)
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()

            Case "BUSCAR_DOC_RET_MUNICIPAL"
                DatosBusqueda = Globales.Ws.GetDocumentosPorComprobanteRetMunicipal(Globales.ConfigCaja.CodCaja)
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()

            Case "SELECCIONAR_RRMM"
                ' This branch and SELECCIONAR_ISLR call the same service for the selector form's
                ' client and differ only in the type code passed, "RRMM" or "ISLR".
                DatosBusqueda = Globales.Ws.GetRetencionAllByCodCliente(Frm_SelectorRetencion.CodCliente, "RRMM")
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()

            Case "SELECCIONAR_ISLR"
                DatosBusqueda = Globales.Ws.GetRetencionAllByCodCliente(Frm_SelectorRetencion.CodCliente, "ISLR")
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()

            Case "BUSCARPRODUCTOCONSULTA"
                Me.Size = Me.MaximumSize
                ExpandablePanel1.Visible = True
                Grd_Busqueda.Location = New Point(ExpandablePanel1.Right + 2,
                                                  Grd_Busqueda.Top)
                Grd_Busqueda.Size = New Size(Me.Width - ExpandablePanel1.Width - 20,
                                             Grd_Busqueda.Height)
                LlenarCombosEstaticos()

            Case "BUSCAR_CLIENTE_CASHBACK_FIDELIZACION"
                ' The cashback client search uses the same full client list as the other client
                ' search branches.
                DatosBusqueda = Globales.Ws.GetClienteSelectAll()
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()

        End Select

        ' loaded becomes True only when Load reaches this point. The empty-credit-note exit above
        ' returns before this, leaving it unchanged.
        loaded = True
        ' When not in hybrid mode, the selection made when the data source was bound is cleared,
        ' so no row starts selected. In hybrid mode the grid's default selection is kept.
        If ModoHibrido = False Then
            'quitamos las filas seleccionadas
            Grd_Busqueda.ClearSelection()
        End If

    End Sub


End Class
