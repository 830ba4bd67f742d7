' Pasar copies the row the user picked in Grd_Busqueda into the form, controls or shared globals
' that the current value of Caso selects, so one search form serves clients, price lists, sellers,
' products, invoices, credit notes, lots, withholding documents and more. It first reads the
' current row index, then a single Select Case on Caso either writes cell values into the target
' form or calls a method on that form to load the record. Several cases stop early with a message,
' a pending authorization or a product preview, and then leave this form open with Caso unchanged
' so another row can be chosen. Each case that runs to completion, and any Caso that matches no
' case, ends by clearing Caso and closing the form.
Imports EVSAZA.Globales

Partial Public Class Frm_Busqueda
    Inherits Form

    ''' <summary>
    ''' Returns no value; problems found along the way are reported to the user through
    ''' FrmMensaje_SoloAceptar dialogs, and each such report returns with this form still open.
    ''' </summary>
    Private Sub Pasar()

        ' An empty grid returns silently, with no message, Caso kept and the form left open, so
        ' nothing is passed when the search found no rows.
        If Grd_Busqueda.RowCount = 0 Then
            Exit Sub
        End If
        ' indice starts at 0 only so it is assigned before the Try; a failure inside the Try
        ' exits, so the value used later comes from CurrentCell.
        Dim indice As Integer = 0

        Try
            ' When no cell is current, CurrentCell is Nothing and reading RowIndex throws; the
            ' Catch turns that into a prompt to pick a row. Cases below that read CurrentRow
            ' instead of Rows(indice) reach the same row, because CurrentRow is the row holding
            ' CurrentCell.
            indice = Grd_Busqueda.CurrentCell.RowIndex

        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show("Debe seleccionar un registro", "Información del Sistema")
            Exit Sub
        End Try


        ' Caso must match one of these labels exactly, including letter case. A value that matches
        ' none falls through to the end, which clears Caso and closes the form without passing
        ' anything.
        Select Case Caso

            Case "RETENCIONES"

                ' This case reads cells by position: column 0 goes to the code, 1 to the name and
                ' 2 to the percentage, so reordering the grid's columns changes what lands in each
                ' box. FormatNumber with 2 digits turns a percentage of 16 into 16.00 under a
                ' period decimal separator.
                Frm_Clientes.Txt_CodigoRetencionIVA.Text = Trim(Grd_Busqueda.Rows(indice).Cells(0).Value)
                Frm_Clientes.Txt_NombreRetencionIVA.Text = Trim(Grd_Busqueda.Rows(indice).Cells(1).Value)
                Frm_Clientes.Txt_PorcRetencionIVA.Text = FormatNumber(Trim(Grd_Busqueda.Rows(indice).Cells(2).Value), 2)

            Case "LISTAPRECIOS"

                Frm_Clientes.Txt_CodListaPrecio.Text = Trim(Grd_Busqueda.Rows(indice).Cells(0).Value)
                Frm_Clientes.Txt_DescListaPrecios.Text = Trim(Grd_Busqueda.Rows(indice).Cells(1).Value)

            Case "TIPO_CLIENTE"

                ' Here cells are read by column name, so the bound result must contain columns
                ' named Codigo and Nombre or the lookup throws.
                Frm_Clientes.Txt_CodTipoCliente.Text = Grd_Busqueda.Rows(indice).Cells("Codigo").Value
                Frm_Clientes.Txt_DescTipoCliente.Text = Grd_Busqueda.Rows(indice).Cells("Nombre").Value

            Case "BUSCAR_VENDEDOR_CLIENTE"
                ' The seller's name goes into Text and its code into Tag, so the box shows the
                ' name while the code travels with the control; the other seller, delivery,
                ' channel and shipping pickers follow the same pairing.
                Frm_Clientes.Txt_Vendedor.Text = Grd_Busqueda.Rows(indice).Cells("NombreVendedor").Value.ToString
                Frm_Clientes.Txt_Vendedor.Tag = Grd_Busqueda.Rows(indice).Cells("CodigoVendedor").Value.ToString

            Case "LISTA_DIRECCIONES_CLIENTE"

                ' The grid's first cell, as a string, is matched against column 0 of
                ' DatosBusqueda.Tables(0) to recover the whole DataRow, including columns the grid
                ' may not show. First throws when no row matches; when several match, only the
                ' first is loaded.
                Dim _Dr As DataRow = (From grid In DatosBusqueda.Tables(0)
                                      Where grid(0) = Grd_Busqueda.Rows(indice).Cells(0).Value.ToString
                                      Select grid).First
                Frm_ClienteDirecciones.CargarDatos(_Dr)


            Case "BUSCARCLIENTEFRONT"
                ' The trimmed CodCliente is handed to Frm_Main, which does its own client lookup.
                Frm_Main.BuscarClientes(Trim(Grd_Busqueda.Rows(indice).Cells("CodCliente").Value))
            Case "CAMBIAR_LISTAPRECIOS_ACTUAL_FACT"

                ' The price list changes only when the chosen row's first cell differs from
                ' GCodListaPrecioActual. Repricing is offered only when the invoice grid already
                ' holds articles; declining keeps the existing prices.
                If Grd_Busqueda.Rows(indice).Cells(0).Value <> GCodListaPrecioActual Then

                    If Frm_Main.grd_articulos.RowCount > 0 Then
                        If FrmMensaje_AceptarCancelar.Show("¿Desea actualizar los precios de los artículos ya agregados?",
                                                           "Confirmación del Sistema",
                                                           "Aceptar", "Cancelar") = DialogResult.OK Then
                            Frm_Main.ActualizarPreciosPorLista(Grd_Busqueda.Rows(indice).Cells("CodigoListaPrecio").Value)
                        End If
                    End If

                    ' The shared list code, its name and the visible label are updated whatever
                    ' the user answered above, so later lines use the new list.
                    GCodListaPrecioActual = Trim(Grd_Busqueda.Rows(indice).Cells("CodigoListaPrecio").Value)
                    GListaPrecioActual = Trim(Grd_Busqueda.Rows(indice).Cells("NombreListaPrecio").Value)
                    Frm_Main.Txt_NombreListaPrecios.Text = Trim(Grd_Busqueda.Rows(indice).Cells("NombreListaPrecio").Value)

                End If

                ' Totals are recomputed even when the same list was picked again and nothing
                ' changed.
                Frm_Main.SumaFactura()

            Case "BUSCAR_VENDEDOR_FACTURA"

                Frm_Main.Txt_Vendedor.Text = Grd_Busqueda.CurrentRow.Cells("NombreVendedor").Value.ToString
                Frm_Main.Txt_Vendedor.Tag = Grd_Busqueda.CurrentRow.Cells("CodigoVendedor").Value.ToString


            Case "BUSCAR_REPARTIDOR_FACTURA"

                Frm_Main.Txt_Repartidor.Text = Grd_Busqueda.CurrentRow.Cells("Nombre").Value.ToString
                Frm_Main.Txt_Repartidor.Tag = Grd_Busqueda.CurrentRow.Cells("Codigo").Value.ToString

            Case "BUSCAR_CANAL_VENTAS_FACTURA"

                Frm_Main.Txt_CanalVenta.Text = Grd_Busqueda.CurrentRow.Cells("Descripcion").Value.ToString
                Frm_Main.Txt_CanalVenta.Tag = Grd_Busqueda.CurrentRow.Cells("Codigo").Value.ToString


            Case "BUSCAR_MEDIO_DE_ENVIO_FACTURA"

                Frm_Main.Txt_MedioEnvio.Text = Grd_Busqueda.CurrentRow.Cells("Descripcion").Value.ToString
                Frm_Main.Txt_MedioEnvio.Tag = Grd_Busqueda.CurrentRow.Cells("Codigo").Value.ToString

            Case "BUSCARPRODUCTO", "BUSCAR_PRODUCTO_FILTRO_DINAMICO_MAIN"

                If ConfigPOS.Interfaces.PreVisualizarAlCargarPorBuscador Then

                    ' With preview enabled the row goes to Frm_SelectorProducto with the FACTURA
                    ' context, the article code and its warehouse. Both outcomes of Show return
                    ' from Pasar here, so on this path Caso keeps its value and this form is not
                    ' closed by Pasar.
                    If Frm_SelectorProducto.Show("FACTURA",
                        Grd_Busqueda.CurrentRow.Cells("CodArticulo").Value, Grd_Busqueda.CurrentRow.Cells("CodigoAlmacen").Value) = 1 Then Exit Sub
                    Exit Sub

                Else

                    ' A row whose group name is COMBO stores its code and name in GCodigoCombo and
                    ' GNombreCombo before BuscarProducto runs, so those globals hold this combo
                    ' during that call.
                    If Grd_Busqueda.CurrentRow.Cells("NomGrpArticulo").Value = "COMBO" Then

                        GCodigoCombo = Grd_Busqueda.CurrentRow.Cells("CodArticulo").Value
                        GNombreCombo = Grd_Busqueda.CurrentRow.Cells("NomArticulo").Value
                        Frm_Main.BuscarProducto(Grd_Busqueda.CurrentRow.Cells("CodArticulo").Value, "", False)
                    Else

                        ' With a scale connected the code is written into txt_barra and that box's
                        ' KeyDown handler is invoked directly with a synthetic Enter key, so the
                        ' article enters through the same path as a typed or scanned code rather
                        ' than through BuscarProducto.
                        If ConfigCaja.BalanzaConetada Then
                            Frm_Main.txt_barra.Text = Grd_Busqueda.CurrentRow.Cells("CodArticulo").Value
                            Frm_Main.Txt_barra_KeyDown(Frm_Main.txt_barra.Text, New KeyEventArgs(Keys.Enter))
                        Else
                            Frm_Main.BuscarProducto(Grd_Busqueda.CurrentRow.Cells("CodArticulo").Value, "", False)
                        End If
                    End If

                End If

            Case "BUSCARPRODUCTO_PORSERIAL"

                ' BuscarProducto receives the row's Serial and Imei as named arguments together
                ' with the article code.
                Frm_Main.BuscarProducto(Grd_Busqueda.Rows(indice).Cells("CodArticulo").Value, "", False, SerialSuministrado:=Grd_Busqueda.Rows(indice).Cells("Serial").Value, IMEISuministrado:=Grd_Busqueda.Rows(indice).Cells("Imei").Value)

            Case "LISTA_COMBOS_Y_PROMOCIONES_ACTIVAS_FACTURA"
                ' UCase makes the type check case-insensitive, so combo, Combo and COMBO all pass;
                ' any other type shows a message and returns with this form still open.
                Select Case UCase(Grd_Busqueda.Rows(indice).Cells("Tipo").Value)

                    Case "COMBO"
                        Frm_Main.BuscarProducto(Grd_Busqueda.Rows(indice).Cells("Codigo").Value, "", False)
                    Case Else

                        FrmMensaje_SoloAceptar.Show("Solo puedes seleccionar combos por esta opción.", "Informacion del Sistema")
                        Exit Sub
                End Select



            Case "BUSCARCOTIZACION"
                ' Column 0 holds the quotation number; it is sent together with the row's CodCaja
                ' and CodApertura, and the number label is set only after the lookup has run.
                Frm_Cotizacion.BuscarCotizacion(Trim(Grd_Busqueda.Rows(indice).Cells(0).Value),
                                                Trim(Grd_Busqueda.Rows(indice).Cells("CodCaja").Value),
                                                Trim(Grd_Busqueda.Rows(indice).Cells("CodApertura").Value))
                Frm_Cotizacion.Lbl_Ncotizacion.Text = Trim(Grd_Busqueda.Rows(indice).Cells(0).Value)
            Case "BUSCARCLIENTECOTIZACION"
                Frm_Cotizacion.BuscarClientes(Trim(Grd_Busqueda.Rows(indice).Cells("CodCliente").Value))
            Case "CAMBIAR_LISTAPRECIOS_ACTUAL_COT"

                ' Same list-change flow as the invoice case, applied to Frm_Cotizacion and its
                ' Grd_Articulos, ending with SumaCotizacion whether or not the list changed.
                If Grd_Busqueda.Rows(indice).Cells(0).Value <> GCodListaPrecioActual Then

                    If Frm_Cotizacion.Grd_Articulos.RowCount > 0 Then
                        If FrmMensaje_AceptarCancelar.Show("¿Desea actualizar los precios de los artículos ya agregados?",
                                                           "Confirmación del Sistema",
                                                           "Aceptar", "Cancelar") = DialogResult.OK Then
                            Frm_Cotizacion.ActualizarPreciosPorLista(Grd_Busqueda.Rows(indice).Cells("CodigoListaPrecio").Value)
                        End If
                    End If

                    GCodListaPrecioActual = Trim(Grd_Busqueda.Rows(indice).Cells("CodigoListaPrecio").Value)
                    GListaPrecioActual = Trim(Grd_Busqueda.Rows(indice).Cells("NombreListaPrecio").Value)
                    Frm_Cotizacion.Txt_NombreListaPrecios.Text = Trim(Grd_Busqueda.Rows(indice).Cells("NombreListaPrecio").Value)

                End If

                Frm_Cotizacion.SumaCotizacion()

            Case "BUSCAR_VENDEDOR_COTIZACION"
                Frm_Cotizacion.Txt_Vendedor.Text = Grd_Busqueda.CurrentRow.Cells("NombreVendedor").Value.ToString
                Frm_Cotizacion.Txt_Vendedor.Tag = Grd_Busqueda.CurrentRow.Cells("CodigoVendedor").Value.ToString

            ' Quotation counterpart of the invoice product flow: the selector gets the COTIZACION
            ' context, and combos, scale-routed codes and plain searches all go to Frm_Cotizacion.
            Case "BUSCARPRODUCTOCOTIZACION", "BUSCAR_PRODUCTO_FILTRO_DINAMICO_COTIZACION"

                If ConfigPOS.Interfaces.PreVisualizarAlCargarPorBuscador Then

                    If Frm_SelectorProducto.Show("COTIZACION",
                        Grd_Busqueda.CurrentRow.Cells("CodArticulo").Value, Grd_Busqueda.CurrentRow.Cells("CodigoAlmacen").Value) = 1 Then Exit Sub
                    Exit Sub

                Else

                    If Grd_Busqueda.CurrentRow.Cells("NomGrpArticulo").Value = "COMBO" Then
                        GCodigoCombo = Grd_Busqueda.CurrentRow.Cells("CodArticulo").Value
                        GNombreCombo = Grd_Busqueda.CurrentRow.Cells("NomArticulo").Value
                        Frm_Cotizacion.BuscarProducto(Grd_Busqueda.CurrentRow.Cells("CodArticulo").Value, "", False)
                    Else

                        If ConfigCaja.BalanzaConetada Then
                            Frm_Cotizacion.txt_barra.Text = Grd_Busqueda.CurrentRow.Cells("CodArticulo").Value
                            Frm_Cotizacion.txt_barra_KeyDown(Frm_Cotizacion.txt_barra.Text, New KeyEventArgs(Keys.Enter))
                        Else
                            Frm_Cotizacion.BuscarProducto(Grd_Busqueda.CurrentRow.Cells("CodArticulo").Value, "", False)
                        End If
                    End If
                End If


            Case "LISTA_COMBOS_Y_PROMOCIONES_ACTIVAS_COTIZACION"
                Select Case UCase(Grd_Busqueda.Rows(indice).Cells("Tipo").Value)

                    Case "COMBO"
                        Frm_Cotizacion.BuscarProducto(Grd_Busqueda.Rows(indice).Cells("Codigo").Value, "", False)
                    Case Else

                        FrmMensaje_SoloAceptar.Show("Solo puedes seleccionar combos por esta opción.", "Informacion del Sistema")
                        Exit Sub
                End Select
            Case "BUSCARCLIENTE_NOTA_DE_ENTREGA"
                Frm_NotaDeEntrega.BuscarClientes(Trim(Grd_Busqueda.Rows(indice).Cells("CodCliente").Value))
            Case "CAMBIAR_LISTAPRECIOS_ACTUAL_NOTA_ENTREGA"

                ' Same list-change flow again, this time for Frm_NotaDeEntrega, ending with
                ' SumaNotaEntrega.
                If Grd_Busqueda.Rows(indice).Cells(0).Value <> GCodListaPrecioActual Then

                    If Frm_NotaDeEntrega.grd_articulos.RowCount > 0 Then
                        If FrmMensaje_AceptarCancelar.Show("¿Desea actualizar los precios de los artículos ya agregados?",
                                                           "Confirmación del Sistema",
                                                           "Aceptar", "Cancelar") = DialogResult.OK Then
                            Frm_NotaDeEntrega.ActualizarPreciosPorLista(Grd_Busqueda.Rows(indice).Cells("CodigoListaPrecio").Value)
                        End If
                    End If

                    GCodListaPrecioActual = Trim(Grd_Busqueda.Rows(indice).Cells("CodigoListaPrecio").Value)
                    GListaPrecioActual = Trim(Grd_Busqueda.Rows(indice).Cells("NombreListaPrecio").Value)
                    Frm_NotaDeEntrega.Txt_NombreListaPrecios.Text = Trim(Grd_Busqueda.Rows(indice).Cells("NombreListaPrecio").Value)

                End If

                Frm_NotaDeEntrega.SumaNotaEntrega()
            Case "BUSCAR_VENDEDOR_NOTA_ENTREGA"
                Frm_NotaDeEntrega.Txt_Vendedor.Text = Grd_Busqueda.CurrentRow.Cells("NombreVendedor").Value.ToString
                Frm_NotaDeEntrega.Txt_Vendedor.Tag = Grd_Busqueda.CurrentRow.Cells("CodigoVendedor").Value.ToString

            Case "BUSCAR_PRODUCTO_NOTA_DE_ENTREGA", "BUSCAR_PRODUCTO_FILTRO_DINAMICO_NOTA_DE_ENTREGA"

                If ConfigPOS.Interfaces.PreVisualizarAlCargarPorBuscador Then

                    ' Preview on this path uses the NOTA_DE_ENTREGA context and, as in the other
                    ' product cases, returns from Pasar whatever Show reports.
                    If Frm_SelectorProducto.Show("NOTA_DE_ENTREGA", Grd_Busqueda.CurrentRow.Cells("CodArticulo").Value, Grd_Busqueda.CurrentRow.Cells("CodigoAlmacen").Value) = 1 Then Exit Sub
                    Exit Sub

                Else

                    If Grd_Busqueda.CurrentRow.Cells("NomGrpArticulo").Value = "COMBO" Then
                        GCodigoCombo = Grd_Busqueda.CurrentRow.Cells("CodArticulo").Value
                        GNombreCombo = Grd_Busqueda.CurrentRow.Cells("NomArticulo").Value
                        Frm_NotaDeEntrega.BuscarProducto(Grd_Busqueda.CurrentRow.Cells("CodArticulo").Value, "", False)
                    Else

                        If ConfigCaja.BalanzaConetada Then
                            Frm_NotaDeEntrega.txt_barra.Text = Grd_Busqueda.CurrentRow.Cells("CodArticulo").Value
                            Frm_NotaDeEntrega.txt_barra_KeyDown(Frm_NotaDeEntrega.txt_barra.Text, New KeyEventArgs(Keys.Enter))
                        Else
                            Frm_NotaDeEntrega.BuscarProducto(Grd_Busqueda.CurrentRow.Cells("CodArticulo").Value, "", False)
                        End If
                    End If

                End If

            Case "LISTA_COMBOS_Y_PROMOCIONES_ACTIVAS_NOTA_DE_ENTREGA"

                Select Case UCase(Grd_Busqueda.Rows(indice).Cells("Tipo").Value)

                    Case "COMBO"
                        Frm_NotaDeEntrega.BuscarProducto(Grd_Busqueda.Rows(indice).Cells("Codigo").Value, "", False)
                    Case Else

                        FrmMensaje_SoloAceptar.Show("Solo puedes seleccionar combos por esta opción.", "Informacion del Sistema")
                        Exit Sub
                End Select

            Case "BUSCARFACTURANC"

                ' The dispatch check applies only when ModeloSerializacion is not FACTURACION and
                ' VerificarDespachoCompletoParaNC is on; then a row whose Entregado converts to
                ' False is refused and the form stays open for another choice.
                If ConfigPOS.ModeloSerializacion <> "FACTURACION" Then
                    If ConfigPOS.Modulos.NotaCredito.VerificarDespachoCompletoParaNC Then
                        If CBool(Grd_Busqueda.CurrentRow.Cells("Entregado").Value) = False Then
                            FrmMensaje_SoloAceptar.Show("La factura seleccionada no ha sido despachada", "Información del Sistema")
                            Exit Sub
                        End If
                    End If
                End If

                ' CargarDatosFactura runs before CodigoCaja and Apertura are assigned, so during
                ' that call those two properties still hold their previous values.
                Frm_NotaCredito.CargarDatosFactura(Grd_Busqueda.CurrentRow.Cells("NumFactura").Value, Grd_Busqueda.CurrentRow.Cells("CodCaja").Value, Grd_Busqueda.CurrentRow.Cells("CodApertura").Value)
                Frm_NotaCredito.CodigoCaja = Grd_Busqueda.CurrentRow.Cells("CodCaja").Value
                Frm_NotaCredito.Apertura = Grd_Busqueda.CurrentRow.Cells("CodApertura").Value

            Case "BUSCARPRODUCTONC"
                ' The CodCombo cell is compared with the literal COMBO: such rows go to
                ' AgregarComboNC, all other rows to BuscarArticulosFactura.
                If Grd_Busqueda.CurrentRow.Cells("CodCombo").Value = "COMBO" Then
                    Frm_NotaCredito.AgregarComboNC(Grd_Busqueda.CurrentRow.Cells("CodArticulo").Value,
                                                   Grd_Busqueda.CurrentRow.Cells("CodigoAlmacen").Value,
                                                   Grd_Busqueda.CurrentRow.Cells("CodCombo").Value,
                                                   Grd_Busqueda.CurrentRow.Cells("NumLineas").Value)
                Else
                    ' A DBNull Serial or IMEI is replaced by an empty string before the call;
                    ' NumLineas and ArtUMVenta are passed as read from the row.
                    Frm_NotaCredito.BuscarArticulosFactura(Grd_Busqueda.CurrentRow.Cells("CodArticulo").Value,
                                                           Grd_Busqueda.CurrentRow.Cells("CodigoAlmacen").Value,
                                                           Grd_Busqueda.CurrentRow.Cells("CodCombo").Value,
                                                           IIf(IsDBNull(Grd_Busqueda.CurrentRow.Cells("Serial").Value), "", Grd_Busqueda.CurrentRow.Cells("Serial").Value),
                                                           IIf(IsDBNull(Grd_Busqueda.CurrentRow.Cells("IMEI").Value), "", Grd_Busqueda.CurrentRow.Cells("IMEI").Value),
                                                           Grd_Busqueda.CurrentRow.Cells("NumLineas").Value,
                                                           Grd_Busqueda.CurrentRow.Cells("ArtUMVenta").Value)
                End If

            Case "BUSCAR_CONCEPTO_NOTA_CREDITO_FINANCIERA"
                Frm_NotaCredito.BuscarMotivoNotaFinaciera(Grd_Busqueda.CurrentRow.Cells("CodArticulo").Value)

            Case "BUSCARFACTURA_NOTADEBITO"

                ' As with the credit note, CargarDatosFactura runs before CodigoCaja and Apertura
                ' are set on Frm_NotaDebito.
                Frm_NotaDebito.CargarDatosFactura(Grd_Busqueda.CurrentRow.Cells("NumFactura").Value, Grd_Busqueda.CurrentRow.Cells("CodCaja").Value, Grd_Busqueda.CurrentRow.Cells("CodApertura").Value)
                Frm_NotaDebito.CodigoCaja = Grd_Busqueda.CurrentRow.Cells("CodCaja").Value
                Frm_NotaDebito.Apertura = Grd_Busqueda.CurrentRow.Cells("CodApertura").Value

            Case "CAMBIAR_LISTAPRECIOS_ACTUAL_NOTA_DEBITO"

                If Grd_Busqueda.Rows(indice).Cells(0).Value <> GCodListaPrecioActual Then

                    If Frm_NotaDebito.grd_articulos.RowCount > 0 Then
                        If FrmMensaje_AceptarCancelar.Show("¿Desea actualizar los precios de los artículos ya agregados?",
                                                           "Confirmación del Sistema",
                                                           "Aceptar", "Cancelar") = DialogResult.OK Then
                            Frm_NotaDebito.ActualizarPreciosPorLista(Grd_Busqueda.Rows(indice).Cells("CodigoListaPrecio").Value)
                        End If
                    End If

                    GCodListaPrecioActual = Trim(Grd_Busqueda.Rows(indice).Cells("CodigoListaPrecio").Value)
                    GListaPrecioActual = Trim(Grd_Busqueda.Rows(indice).Cells("NombreListaPrecio").Value)
                    Frm_NotaDebito.Txt_NombreListaPrecios.Text = Trim(Grd_Busqueda.Rows(indice).Cells("NombreListaPrecio").Value)

                End If

                Frm_NotaDebito.SumaNotaDebito()

            Case "BUSCAR_VENDEDOR_NOTA_DEBITO"

                Frm_NotaDebito.Txt_Vendedor.Text = Grd_Busqueda.CurrentRow.Cells("NombreVendedor").Value.ToString
                Frm_NotaDebito.Txt_Vendedor.Tag = Grd_Busqueda.CurrentRow.Cells("CodigoVendedor").Value.ToString

            Case "BUSCAR_PRODUCTO_NOTA_DEBITO", "BUSCAR_PRODUCTO_FILTRO_DINAMICO_NOTA_DEBITO"

                If ConfigPOS.Interfaces.PreVisualizarAlCargarPorBuscador Then

                    If Frm_SelectorProducto.Show("NOTA_DEBITO",
                        Grd_Busqueda.CurrentRow.Cells("CodArticulo").Value, Grd_Busqueda.CurrentRow.Cells("CodigoAlmacen").Value) = 1 Then Exit Sub
                    Exit Sub

                Else

                    If Grd_Busqueda.CurrentRow.Cells("NomGrpArticulo").Value = "COMBO" Then
                        GCodigoCombo = Grd_Busqueda.CurrentRow.Cells("CodArticulo").Value
                        GNombreCombo = Grd_Busqueda.CurrentRow.Cells("NomArticulo").Value
                        Frm_NotaDebito.BuscarProducto(Grd_Busqueda.CurrentRow.Cells("CodArticulo").Value, "", False)
                    Else

                        If ConfigCaja.BalanzaConetada Then
                            Frm_NotaDebito.txt_barra.Text = Grd_Busqueda.CurrentRow.Cells("CodArticulo").Value
                            Frm_NotaDebito.txt_barra_KeyDown(Frm_NotaDebito.txt_barra.Text, New KeyEventArgs(Keys.Enter))
                        Else
                            Frm_NotaDebito.BuscarProducto(Grd_Busqueda.CurrentRow.Cells("CodArticulo").Value, "", False)
                        End If
                    End If

                End If
            Case "BUSCAR_CONCEPTO_NOTA_DEBITO_FINANCIERA"
                Frm_NotaDebito.BuscarMotivoNotaFinaciera(Grd_Busqueda.CurrentRow.Cells("CodArticulo").Value)
            Case "BUSCARNC"

                ' A note already present in Frm_Pago.ListNotaCredFormaPago, matched by comparing
                ' each entry's Item1 with NumNota, is refused so the same note is not added twice
                ' as a payment.
                If Frm_Pago.ListNotaCredFormaPago.Any(Function(v) v.Item1 = Grd_Busqueda.CurrentRow.Cells("NumNota").Value) Then
                    FrmMensaje_SoloAceptar.Show("La nota de crédito seleccionada ya fue agregada como forma de pago", "Información del Sistema")
                    Exit Sub
                End If

                ' botonAceptarPresionado is set as soon as the duplicate check passes, before any
                ' field is filled or the IGTF lookup runs, so it stays True even if that lookup
                ' later fails.
                botonAceptarPresionado = True
                Frm_Pago.Txt_NroTransaccion.Text = Grd_Busqueda.CurrentRow.Cells("NumTicketFiscal").Value
                Frm_Pago.Txt_Lote.Text = Grd_Busqueda.CurrentRow.Cells("NumNota").Value

                ' Total passes through RemCurSymbol, then CDec, then a two-decimal format before
                ' it goes into the amount box.
                Frm_Pago.Txt_Monto.Text = FormatNumber(CDec(RemCurSymbol(Grd_Busqueda.CurrentRow.Cells("Total").Value)), 2)


                If Val(CDec(Frm_Pago.Txt_Restan.Text)) > Val(CDec(Frm_Pago.Txt_Monto.Text)) Then
                    Frm_Pago.Txt_Monto.Enabled = False
                Else
                    Frm_Pago.Txt_Monto.Enabled = False
                End If
                ' The amount is capped at what remains to pay: with Txt_Restan at 50.00 and a note
                ' total of 80.00, the box ends up with the Restan text, 50.00.
                If Val(CDec(Frm_Pago.Txt_Monto.Text)) > Val(CDec(Frm_Pago.Txt_Restan.Text)) Then
                    Frm_Pago.Txt_Monto.Text = Frm_Pago.Txt_Restan.Text
                End If


                ' These Frm_Pago fields carry the note's identity to the payment form; they are
                ' all set before Btn_Agregar is clicked at the end of this case.
                Frm_Pago.NumNotaFormaPago = Grd_Busqueda.CurrentRow.Cells("NumNota").Value
                Frm_Pago.NumTicketFiscalNCFormaPago = Grd_Busqueda.CurrentRow.Cells("NumTicketFiscal").Value
                Frm_Pago.CajaNC = Grd_Busqueda.CurrentRow.Cells("CodCaja").Value
                Frm_Pago.AperturaNC = Grd_Busqueda.CurrentRow.Cells("CodApertura").Value
                ' TotalNC starts as the formatted total; the IGTF branch below replaces it with
                ' the raw Total cell.
                Frm_Pago.TotalNC = FormatNumber(CDec(RemCurSymbol(Grd_Busqueda.CurrentRow.Cells("Total").Value)), 2)

                '============== INICIO IGTF =================
                If ConfigPOS.IGTF.DesglosaIGTFPagoNC Then
                    ' The IGTF steps run inside this Try: any failure shows the exception text and
                    ' returns before Btn_Agregar is clicked, so the note is not added. Changes
                    ' made before the failure, such as clearing DatosFacturaIGTF or importing into
                    ' DatosCobroIGTF, are left as they are.
                    Try
                        DatosFacturaIGTF.Tables.Clear()
                        ' The affected invoice is looked up for the client in
                        ' Frm_Main.lbl_idcliente, and CodAperturaFactAfectada is converted with
                        ' CDate, so that cell must hold a value CDate accepts.
                        DatosFacturaIGTF = Ws.GetDatosFacturaIGTF(Frm_Main.lbl_idcliente.Text, Grd_Busqueda.CurrentRow.Cells("FacturaAfectada").Value,
                                                              CDate(Grd_Busqueda.CurrentRow.Cells("CodAperturaFactAfectada").Value))

                        ' _DatosCobro starts with no tables; if the invoice lookup returns no rows
                        ' it stays empty and the table-count check below skips the whole IGTF
                        ' update.
                        Dim _DatosCobro As New DataSet
                        If DatosFacturaIGTF.Tables(0).Rows.Count > 0 Then
                            ' Only the first invoice row is used; its NCobro, CodApertura and
                            ' CodCaja, plus the affected invoice number, key the collection
                            ' lookup.
                            _DatosCobro = Ws.GetDatosCobrosIGTF(DatosFacturaIGTF.Tables(0).Rows(0).Item("NCobro"),
                                                           DatosFacturaIGTF.Tables(0).Rows(0).Item("CodApertura"),
                                                           DatosFacturaIGTF.Tables(0).Rows(0).Item("CodCaja"),
                                                           Grd_Busqueda.CurrentRow.Cells("FacturaAfectada").Value)

                        End If

                        If _DatosCobro.Tables.Count > 0 Then
                            If _DatosCobro.Tables(0).Rows.Count > 0 Then

                                Dim FilaExistente As Integer = -1
                                ' When DatosCobroIGTF has no table yet, Clone copies the fetched
                                ' table's schema without rows and the first fetched row is then
                                ' imported into it.
                                If DatosCobroIGTF.Tables.Count > 0 Then
                                    ' Only one cobro row per affected invoice is kept. A second
                                    ' note against the same invoice imports nothing new, and its
                                    ' values are written onto that invoice's row.
                                    Dim Linea() As DataRow = DatosCobroIGTF.Tables(0).Select($"NFactura = '{Grd_Busqueda.CurrentRow.Cells("FacturaAfectada").Value}'")
                                    ' The filter quotes the invoice number, so NFactura is
                                    ' compared as text; only the first fetched row is ever
                                    ' imported.
                                    If Linea.Length = 0 Then
                                        DatosCobroIGTF.Tables(0).ImportRow(_DatosCobro.Tables(0).Rows(0))
                                    Else
                                        FilaExistente = DatosCobroIGTF.Tables(0).Rows.IndexOf(Linea(0))
                                    End If
                                Else
                                    DatosCobroIGTF.Tables.Add(_DatosCobro.Tables(0).Clone)
                                    DatosCobroIGTF.Tables(0).ImportRow(_DatosCobro.Tables(0).Rows(0))
                                End If


                                ' Fila is the row of DatosCobroIGTF for the affected invoice. When
                                ' a row was just imported it is that new row; when a row for the
                                ' same invoice already existed, no row is added and that row is
                                ' updated.
                                Dim Fila As Integer = If(FilaExistente >= 0, FilaExistente, DatosCobroIGTF.Tables(0).Rows.Count - 1)

                                ''' Verificamos si  el total de NC toma todas las líneas de la factura
                                DatosCobroIGTF.Tables(0).Rows(Fila).Item("Monto") = Grd_Busqueda.CurrentRow.Cells("MontoIGTF").Value
                                ' MontoUSD is the IGTF amount divided by the dollar rate:
                                ' MontoIGTF 300 with TasaUsd 60 stores 5.
                                DatosCobroIGTF.Tables(0).Rows(Fila).Item("MontoUSD") = Grd_Busqueda.CurrentRow.Cells("MontoIGTF").Value / ConfigPOS.TasaCambio.TasaUsd
                                DatosCobroIGTF.Tables(0).Rows(Fila).Item("NFactura") = Grd_Busqueda.CurrentRow.Cells("FacturaAfectada").Value
                                DatosCobroIGTF.Tables(0).Rows(Fila).Item("NumFactFiscal") = Grd_Busqueda.CurrentRow.Cells("NumTicketFiscal").Value
                                DatosCobroIGTF.Tables(0).Rows(Fila).Item("MontoNC") = Grd_Busqueda.CurrentRow.Cells("Total").Value


                                ' GetComparativoIGTF receives the note's number, CodCaja and
                                ' CodApertura and the affected invoice's number, CodCaja and
                                ' CodApertura; its first two tables are compared below.
                                DatosComparativoIGTF.Tables.Clear()
                                DatosComparativoIGTF = Ws.GetComparativoIGTF(Grd_Busqueda.CurrentRow.Cells("NumNota").Value,
                                                                             Grd_Busqueda.CurrentRow.Cells("CodCaja").Value,
                                                                             Grd_Busqueda.CurrentRow.Cells("CodApertura").Value,
                                                                             Grd_Busqueda.CurrentRow.Cells("FacturaAfectada").Value,
                                                                             Grd_Busqueda.CurrentRow.Cells("CodCajaFactAfectada").Value,
                                                                             Grd_Busqueda.CurrentRow.Cells("CodAperturaFactAfectada").Value)

                                ' AplicaIGTFNC is raised only when a collection row was found and
                                ' written above.
                                AplicaIGTFNC = True

                                ' TotalNC is reset to the raw Total and the amount box is refilled
                                ' from it, replacing the earlier capped value, so the cap has to
                                ' be applied again next.
                                Frm_Pago.TotalNC = Grd_Busqueda.CurrentRow.Cells("Total").Value
                                Frm_Pago.Txt_Monto.Text = FormatNumber(Frm_Pago.TotalNC, 2)

                                ' Here an amount equal to Restan is also replaced, so with Restan
                                ' 40.00 and a total of 40.00 the box takes the Restan text.
                                If Val(CDec(Frm_Pago.Txt_Monto.Text)) >= Val(CDec(Frm_Pago.Txt_Restan.Text)) Then Frm_Pago.Txt_Monto.Text = Frm_Pago.Txt_Restan.Text

                                ' When TotalCantidadArt matches between Tables(1) and Tables(0),
                                ' the invoice's whole BaseIGTF is added; otherwise the base is
                                ' derived from this note's tax. BaseIGTFNC grows with +=, so each
                                ' note processed adds to it.
                                If DatosComparativoIGTF.Tables(1).Rows(0).Item("TotalCantidadArt") = DatosComparativoIGTF.Tables(0).Rows(0).Item("TotalCantidadArt") Then
                                    BaseIGTFNC += DatosFacturaIGTF.Tables(0).Rows(0).Item("BaseIGTF")
                                Else
                                    ' The base is recovered from the tax and its rate: MontoIGTF 3
                                    ' with PorcIGTF 3 gives 3 / 0.03 = 100 added to BaseIGTFNC.
                                    BaseIGTFNC += Grd_Busqueda.CurrentRow.Cells("MontoIGTF").Value / (ConfigPOS.IGTF.PorcIGTF / 100)
                                End If
                            End If
                        End If
                    Catch ex As Exception
                        FrmMensaje_SoloAceptar.Show("No se pudo calcular el IGTF de la nota de crédito: " & ex.Message, "Información del Sistema")
                        Exit Sub
                    End Try

                End If
                '============== FIN IGTF =================
                Frm_Pago.Btn_Agregar.PerformClick()

            Case "LISTA_DIRECCIONES_CLIENTE_FACTURA"

                ' Dispatch details go straight into row 0 of the HDR table of
                ' Frm_Main.DatosFactura, so that table must already hold its header row; no
                ' visible control is updated here.
                Frm_Main.DatosFactura.Tables("HDR").Rows(0).Item("CodDireccion") = Grd_Busqueda.CurrentRow.Cells("CodDireccion").Value
                Frm_Main.DatosFactura.Tables("HDR").Rows(0).Item("RifDespacho") = Grd_Busqueda.CurrentRow.Cells("Rif").Value
                Frm_Main.DatosFactura.Tables("HDR").Rows(0).Item("NomCliDespacho") = Grd_Busqueda.CurrentRow.Cells("Nombre").Value
                Frm_Main.DatosFactura.Tables("HDR").Rows(0).Item("TelfDespacho") = Grd_Busqueda.CurrentRow.Cells("Telefono1").Value
                Frm_Main.DatosFactura.Tables("HDR").Rows(0).Item("DireccionDespacho") = Grd_Busqueda.CurrentRow.Cells("Direccion").Value

            Case "BUSCARNCCREDITO"

                Frm_PagoCred.Txt_NroTransaccion.Text = Grd_Busqueda.CurrentRow.Cells("NumTicketFiscal").Value
                Frm_PagoCred.Txt_Lote.Text = Grd_Busqueda.CurrentRow.Cells("NumNota").Value

                ' The raw Total is written first and then reformatted in place to two decimals.
                Frm_PagoCred.Txt_Monto.Text = Grd_Busqueda.CurrentRow.Cells("Total").Value

                Frm_PagoCred.Txt_Monto.Text = FormatNumber(Frm_PagoCred.Txt_Monto.Text, 2)

                ' Unlike the cash payment case, the amount box is enabled when the note covers the
                ' balance: with Restan 100 and Monto 40 it is locked at 40, and with Restan 30 and
                ' Monto 40 it is enabled and capped to 30.
                If Val(CDec(Frm_PagoCred.Txt_Restan.Text)) > Val(CDec(Frm_PagoCred.Txt_Monto.Text)) Then
                    Frm_PagoCred.Txt_Monto.Enabled = False
                Else
                    Frm_PagoCred.Txt_Monto.Enabled = True
                End If
                If Val(CDec(Frm_PagoCred.Txt_Monto.Text)) > Val(CDec(Frm_PagoCred.Txt_Restan.Text)) Then
                    Frm_PagoCred.Txt_Monto.Text = Frm_PagoCred.Txt_Restan.Text
                End If

                ' No duplicate check or IGTF handling happens on this path; the note's identifiers
                ' go to Frm_PagoCred and TotalNC gets the unformatted Total.
                Frm_PagoCred.NumNotaFormaPago = Grd_Busqueda.CurrentRow.Cells("NumNota").Value
                Frm_PagoCred.NumTicketFiscalNCFormaPago = Grd_Busqueda.CurrentRow.Cells("NumTicketFiscal").Value
                Frm_PagoCred.TotalNC = Grd_Busqueda.CurrentRow.Cells("Total").Value
                Frm_PagoCred.CajaNC = Grd_Busqueda.CurrentRow.Cells("CodCaja").Value
                Frm_PagoCred.AperturaNC = Grd_Busqueda.CurrentRow.Cells("CodApertura").Value

            Case "BUSCAR_WALLET"
                Frm_PagoWallet.Txt_Codigo_Wallet.Text = Grd_Busqueda.CurrentRow.Cells("CodWallet").Value
            Case "BUSCARCLIENTE"
                ' RifCliente fills the code box while CodCliente goes to the label and to
                ' BuscarFacturas, so the invoice search keys on CodCliente, not on the text shown
                ' in Txt_CodCliente.
                Frm_CobroFactura.Txt_CodCliente.Text = Trim(Grd_Busqueda.Rows(indice).Cells("RifCliente").Value)
                Frm_CobroFactura.lbl_idcliente.Text = Trim(Grd_Busqueda.Rows(indice).Cells("CodCliente").Value)
                Frm_CobroFactura.Lbl_nombrecliente.Text = Trim(Grd_Busqueda.Rows(indice).Cells("NomCliente").Value)
                Frm_CobroFactura.BuscarFacturas(Trim(Grd_Busqueda.Rows(indice).Cells("CodCliente").Value))

            Case "BUSCAR_CARGA_ANTICIPO"
                ' Column 0 holds the advance number; it is sent with CodCaja and CodApertura and
                ' then shown in Lbl_AnticipoCliente.
                Frm_CargarAnticipo.BuscarCargaAnticipo(Trim(Grd_Busqueda.Rows(indice).Cells(0).Value), Trim(Grd_Busqueda.Rows(indice).Cells("CodCaja").Value), Trim(Grd_Busqueda.Rows(indice).Cells("CodApertura").Value))
                Frm_CargarAnticipo.Lbl_AnticipoCliente.Text = Trim(Grd_Busqueda.Rows(indice).Cells(0).Value)

            Case "BUSCAR_CLIENTE_CARGA_ANTICIPO"
                Frm_CargarAnticipo.BuscarCliente(Trim(Grd_Busqueda.Rows(indice).Cells("RifCliente").Value))

            Case "BUSCARPASESBOVEDA"
                ' Nothing from the selected row is passed in this case; only focus moves to
                ' Cbo_nombre on Frm_Pase_Boveda.
                Frm_Pase_Boveda.Cbo_nombre.Focus()

            Case "CAJAOPERATIVA"

                ' Cells are read by position: column 0 as the code and column 1 as the name.
                Frm_Pase_Boveda.Txt_idcajaoperativa.Text = Trim(Grd_Busqueda.Rows(indice).Cells(0).Value)
                Frm_Pase_Boveda.Txt_nomcajaoperativa.Text = Trim(Grd_Busqueda.Rows(indice).Cells(1).Value)

            Case "BUSCAR_EGRESO"
                Frm_Egresos.Txt_codigo.Text = Trim(Grd_Busqueda.Rows(indice).Cells("CodEgreso").Value)
                ' Setting SelectedValue makes the combo box select the item whose value equals the
                ' trimmed CodTipoEgreso.
                Frm_Egresos.Cmb_tipo.SelectedValue = Trim(Grd_Busqueda.Rows(indice).Cells("CodTipoEgreso").Value)
                ' FormatNumber here keeps the default number of decimals and the regional defaults
                ' for leading digit, parentheses and grouping.
                Frm_Egresos.Txt_monto.Text = FormatNumber(Grd_Busqueda.Rows(indice).Cells("MontoUsd").Value,, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                Frm_Egresos.Txt_comentario.Text = Trim(Grd_Busqueda.Rows(indice).Cells("Comentario").Value)
                ' With a stored expense loaded, Aceptar is disabled and Anular enabled.
                Frm_Egresos.Btn_Aceptar.Enabled = False
                Frm_Egresos.Btn_Anular.Enabled = True

            Case "BUSCAR_DOC_REIMPRESION"
                Frm_Reimprimir.Txt_Filtro.Text = Grd_Busqueda.Rows(indice).Cells("NumTicketFiscal").Value
                ' The document list is fetched from Ws by NumDoc, CodCaja, CodApertura and the
                ' type chosen in Cbo_TipoDoc, and its first table becomes the grid's data source;
                ' the filter box shows NumTicketFiscal.
                Frm_Reimprimir.DatosDocumentos = Ws.GetDocmentoReimpresionByBuscadorEspecifico(Grd_Busqueda.Rows(indice).Cells("NumDoc").Value, Grd_Busqueda.Rows(indice).Cells("CodCaja").Value, Grd_Busqueda.Rows(indice).Cells("CodApertura").Value, Frm_Reimprimir.Cbo_TipoDoc.SelectedValue)
                Frm_Reimprimir.Grd_Documentos.DataSource = Frm_Reimprimir.DatosDocumentos.Tables(0)

            Case "BUSCARCLIENTE_REIMPRESION_RECIBOCOBRO"
                Frm_ReimprimirReciboCobro.Txt_CodCliente.Text = Trim(Grd_Busqueda.Rows(indice).Cells("CodCliente").Value)
                Frm_ReimprimirReciboCobro.Lbl_nombrecliente.Text = Trim(Grd_Busqueda.Rows(indice).Cells("NomCliente").Value)
                Frm_ReimprimirReciboCobro.BuscarRecibos(Trim(Grd_Busqueda.Rows(indice).Cells("CodCliente").Value))

            Case "BUSCARLOTES"

                ' Only the date parts are compared, and a lot whose expiry falls on the same day
                ' as the server date already counts as expired.
                Dim fechaActual = GetServerTimeOrDefault()
                Dim fechaExpiracion As Date = Grd_Busqueda.Rows(indice).Cells("FechaExpiracion").Value
                ''''''''''''' Revisa si la fecha de expiración es menor que la fecha actual, de ser así enviará una autorización.
                If fechaActual.Date >= fechaExpiracion.Date Then

                    ' A user holding FRONT_PermitirVentaLoteVencido passes directly and is
                    ' recorded in NombreAutorizado; anyone else needs Frm_Autorizacion to set
                    ' Autorizado.
                    Dim resultadoAutorizado = Ws.HasAccessFRONT(Usuario, "FRONT_PermitirVentaLoteVencido")


                    If Not resultadoAutorizado Then


                        ' Autorizado is cleared first so an earlier approval cannot carry over. If
                        ' the dialog was not yet created it is shown modally and Pasar waits; if
                        ' it already exists it is only brought to front and Autorizado is read
                        ' right away.
                        Autorizado = False
                        If Not Frm_Autorizacion.Created Then
                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                            ' Establecemos el caso para que así el formulario de autorizacion controle que fue lo que le fue solicitado autorizar
                            Frm_Autorizacion.Caso = "LOTE VENCIDO"
                            Frm_Autorizacion.lbl_Permiso.Text = "VENTA LOTE VENCIDO"
                            Frm_Autorizacion.TopMost = True
                            Frm_Autorizacion.ShowDialog()
                        Else
                            Frm_Autorizacion.BringToFront()
                            Frm_Autorizacion.TopMost = True
                            Frm_Autorizacion.Caso = "LOTE VENCIDO"
                            Frm_Autorizacion.lbl_Permiso.Text = "VENTA LOTE VENCIDO"
                        End If

                        ' Without approval Pasar returns, leaving this form open and Caso set.
                        If Not Autorizado Then
                            Exit Sub

                        End If
                    Else
                        NombreAutorizado = Usuario
                    End If
                End If

                ' The lot and article code are trimmed before Frm_Lotes looks the lot up.
                Frm_Lotes.BuscarLote(Trim(Grd_Busqueda.Rows(indice).Cells("Lote").Value), Trim(Grd_Busqueda.Rows(indice).Cells("Codarticulo").Value))
            Case "BUSCARLOTESNC"

                ' The credit-note lot lookup also passes the row's Cantidad as trimmed text.
                Frm_LotesNC.BuscarLote(Trim(Grd_Busqueda.Rows(indice).Cells("Lote").Value), Trim(Grd_Busqueda.Rows(indice).Cells("Codarticulo").Value), Trim(Grd_Busqueda.Rows(indice).Cells("Cantidad").Value))

            Case "BUSCARLOTES_NOTA_DEBITO"

                ' Same expiry and authorization flow as BUSCARLOTES, ending in
                ' Frm_LotesNotaDebito.
                Dim fechaActual = GetServerTimeOrDefault()
                Dim fechaExpiracion As Date = Grd_Busqueda.Rows(indice).Cells("FechaExpiracion").Value

                ''''''''''''' Revisa si la fecha de expiración es menor que la fecha actual, de ser así enviará una autorización.
                If fechaActual.Date >= fechaExpiracion.Date Then

                    Dim resultadoAutorizado = Ws.HasAccessFRONT(Usuario, "FRONT_PermitirVentaLoteVencido")


                    If Not resultadoAutorizado Then


                        Autorizado = False
                        If Not Frm_Autorizacion.Created Then
                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                            ' Establecemos el caso para que así el formulario de autorizacion controle que fue lo que le fue solicitado autorizar
                            Frm_Autorizacion.Caso = "LOTE VENCIDO"
                            Frm_Autorizacion.lbl_Permiso.Text = "VENTA LOTE VENCIDO"
                            Frm_Autorizacion.TopMost = True
                            Frm_Autorizacion.ShowDialog()
                        Else
                            Frm_Autorizacion.BringToFront()
                            Frm_Autorizacion.TopMost = True
                            Frm_Autorizacion.Caso = "LOTE VENCIDO"
                            Frm_Autorizacion.lbl_Permiso.Text = "VENTA LOTE VENCIDO"
                        End If

                        If Not Autorizado Then
                            Exit Sub

                        End If
                    Else
                        NombreAutorizado = Usuario
                    End If
                End If

                Frm_LotesNotaDebito.BuscarLote(Trim(Grd_Busqueda.Rows(indice).Cells("Lote").Value), Trim(Grd_Busqueda.Rows(indice).Cells("Codarticulo").Value))


            Case "BUSCAR_UBICACIONES"
                ' The trimmed CodUbicacion and article code go to Frm_Ubicaciones.
                Frm_Ubicaciones.BuscarUbicacion(Trim(Grd_Busqueda.Rows(indice).Cells("CodUbicacion").Value), Trim(Grd_Busqueda.Rows(indice).Cells("Codarticulo").Value))
            Case "BUSCAR_DOC_RET_IVA"
                Frm_RegistroCompRetIVA.Txt_NumFactura.Text = Grd_Busqueda.CurrentRow.Cells("NumTicketFiscal").Value
                Frm_RegistroCompRetIVA.Txt_MontoComprobante.Text = FormatNumber(Grd_Busqueda.CurrentRow.Cells("Retencion").Value, 2)

                ' The full source row is found by filtering DatosBusqueda.Tables(0) on RowId with
                ' the value unquoted, so RowId is compared as a number; First throws when the
                ' filter finds nothing.
                Frm_RegistroCompRetIVA.DrDocumento = DatosBusqueda.Tables(0).Select(String.Format("RowId={0}", Grd_Busqueda.CurrentRow.Cells("RowId").Value)).First

                Frm_RegistroCompRetIVA.Dt_Fecha.Focus()

            Case "BUSCAR_DOC_RET_ISLR"
                Frm_RegistroCompRetISLR.Txt_NumFactura.Text = Grd_Busqueda.CurrentRow.Cells("NumTicketFiscal").Value
                Frm_RegistroCompRetISLR.Txt_MontoComprobante.Text = FormatNumber(Grd_Busqueda.CurrentRow.Cells("Retencion").Value, 2)

                ' Same lookup of the source row by RowId as the IVA case, stored on
                ' Frm_RegistroCompRetISLR.
                Frm_RegistroCompRetISLR.DrDocumento = DatosBusqueda.Tables(0).Select(String.Format("RowId={0}", Grd_Busqueda.CurrentRow.Cells("RowId").Value)).First

                Frm_RegistroCompRetISLR.Dt_fecha.Focus()

            Case "BUSCAR_DOC_RET_MUNICIPAL"
                Frm_RegistroCompRRMM.Txt_NumFactura.Text = Grd_Busqueda.CurrentRow.Cells("NumTicketFiscal").Value
                Frm_RegistroCompRRMM.Txt_MontoComprobante.Text = FormatNumber(Grd_Busqueda.CurrentRow.Cells("Retencion").Value, 2)

                Frm_RegistroCompRRMM.DrDocumento = DatosBusqueda.Tables(0).Select(String.Format("RowId={0}", Grd_Busqueda.CurrentRow.Cells("RowId").Value)).First

                Frm_RegistroCompRRMM.Dt_fecha.Focus()

            Case "SELECCIONAR_RRMM"

                ' RRMM and ISLR selections fill the same three boxes on Frm_SelectorRetencion; the
                ' percentage goes through CDec and two decimals, so 2 becomes 2.00.
                Frm_SelectorRetencion.Txt_CodRetencion.Text = Grd_Busqueda.CurrentRow.Cells("CodRetencion").Value
                Frm_SelectorRetencion.Txt_DescRetencion.Text = Grd_Busqueda.CurrentRow.Cells("Nombre").Value
                Frm_SelectorRetencion.Txt_PorcRetencion.Text = FormatNumber(CDec(Grd_Busqueda.CurrentRow.Cells("Porcentaje").Value), 2)

            Case "SELECCIONAR_ISLR"

                Frm_SelectorRetencion.Txt_CodRetencion.Text = Grd_Busqueda.CurrentRow.Cells("CodRetencion").Value
                Frm_SelectorRetencion.Txt_DescRetencion.Text = Grd_Busqueda.CurrentRow.Cells("Nombre").Value
                Frm_SelectorRetencion.Txt_PorcRetencion.Text = FormatNumber(CDec(Grd_Busqueda.CurrentRow.Cells("Porcentaje").Value), 2)

            Case "BUSCARPRODUCTOCONSULTA"

                ' The price viewer is searched by CodBarra, not by CodArticulo as the sales
                ' product searches are.
                Frm_VisorPrecio.BuscarProducto(Grd_Busqueda.CurrentRow.Cells("CodBarra").Value)

            Case "BUSCAR_CLIENTE_CASHBACK_FIDELIZACION"

                Frm_ClienteCashBackFidelizacion.BuscarCliente(Trim(Grd_Busqueda.Rows(indice).Cells("RifCliente").Value))

        End Select

        ' Reached only by cases that did not return early; Caso is cleared before closing so the
        ' previous target is not left set.
        Caso = ""
        Me.Close()

    End Sub


End Class
