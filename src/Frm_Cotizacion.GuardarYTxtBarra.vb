' Saves a quotation and adds products typed or scanned into the barcode box. Saving checks the
' grid, ID, name and optionally the seller, then builds a new "HDR" row in DatosCotizacion from
' form controls, shared fields and sums over the "LINE" table. It sends the whole dataset to
' Ws.CreateUpdateCotizacion, and a return of "0" leads to the print and send prompts and then a
' form reset. Pressing Enter in the barcode box first checks for a weighable article when a scale
' is connected, then may run a dynamic search, and otherwise calls BuscarProducto. Leaving the box
' runs that same Enter path.
Imports System.Drawing.Printing
Imports System.Runtime.CompilerServices

Partial Public Class Frm_Cotizacion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Validation runs inside its own Try, so any exception there, such as DatosCliente having no
    ''' table or row, shows one generic message and stops the save before any data is built.
    ''' </summary>
    Private Sub Btn_Guardar_Click(sender As Object, e As EventArgs) Handles Btn_Guardar.Click

        Dim RifCliente, StrEstadoCotizacion As String

        Try

            If Grd_Articulos.Rows.Count = 0 Then
                FrmMensaje_SoloAceptar.Show("El documento esta incompleto, debe agregar minimo 1 Articulo para continuar", "Información del Sistema")
                Exit Sub

            End If

            If Txt_cedula.Text = "" Then
                FrmMensaje_SoloAceptar.Show("Debe ingresar una cedula", "Información del Sistema")
                Txt_cedula.Focus()
                Exit Sub
            End If

            If Lbl_Nombre.Text = "" Then
                FrmMensaje_SoloAceptar.Show("Debe ingresar un Nombre", "Información del Sistema")
                Lbl_Nombre.Focus()
                Exit Sub
            End If
            ' When SolicitarVendedor is on, both the placeholder text and an empty box count as no
            ' seller chosen; both checks use the same message and focus.
            If ConfigCaja.SolicitarVendedor And Txt_Vendedor.Text = "-Ningún empleado del departamento de ventas-" Then
                FrmMensaje_SoloAceptar.Show("El documento esta incompleto, debe seleccionar el vendedor", "Información del Sistema")
                Txt_Vendedor.Focus()
                Exit Sub
            End If
            If ConfigCaja.SolicitarVendedor And Txt_Vendedor.Text = "" Then
                FrmMensaje_SoloAceptar.Show("El documento esta incompleto, debe seleccionar el vendedor", "Información del Sistema")
                Txt_Vendedor.Focus()
                Exit Sub
            End If
            If ConfigCaja.SolicitarVendedor Then
                ' A DBNull Tag is stored as the code "-1", while the seller name is taken from the
                ' box text as shown.
                CodigoVendedorSAP = If(IsDBNull(Txt_Vendedor.Tag), "-1", Txt_Vendedor.Tag)
                NombreVendedorSAP = Txt_Vendedor.Text
            End If

            ' RifCliente comes from the first row of DatosCliente's first table and is written
            ' later to both CodCliente and Rif.
            RifCliente = DatosCliente.Tables(0).Rows(0)("RifCliente")

        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show("El documento esta incompleto, la factura de venta no puede ser procesada", "Información del Sistema")
            ' Only one field gets focus: the ID box if it is empty, otherwise the barcode box if
            ' the grid has no rows.
            If Txt_cedula.Text = "" Then Txt_cedula.Focus() : Exit Sub
            If Grd_Articulos.Rows.Count = 0 Then txt_barra.Focus() : Exit Sub
            Exit Sub
        End Try

        Try
            ' New quotations are dated today; when editing, the date already in the first HDR row
            ' is kept, so re-saving does not change the quotation date.
            Dim FechaCotizacion As Date = Date.Today
            If Not NuevaCotizacion Then
                If DatosCotizacion.Tables.Count > 0 Then
                    If DatosCotizacion.Tables(0).Rows.Count > 0 Then
                        FechaCotizacion = DatosCotizacion.Tables("HDR").Rows(0)("FechaFactura")
                    End If
                End If
            End If
            ' The first table is cleared before the header row is added, so earlier header data is
            ' removed before the save.
            DatosCotizacion.Tables(0).Clear()
            Dim dr As DataRow = DatosCotizacion.Tables("HDR").NewRow
            dr("NumFactura") = Lbl_Ncotizacion.Text
            dr("NumTicketFiscal") = Lbl_Ncotizacion.Text
            dr("FechaFactura") = FechaCotizacion
            dr("CodCliente") = RifCliente
            dr("NomCliente") = Lbl_Nombre.Text
            dr("Direccion") = Txt_direccion.Text
            dr("CodigoVendedorSAP") = CodigoVendedorSAP
            dr("NombreVendedorSAP") = NombreVendedorSAP
            dr("CodigoVendedorPOS") = CodigoVendedorPOS
            dr("NombreVendedorPOS") = NombreVendedorPOS
            dr("SubTotal") = CDec(RemCurSymbol(txt_subtotal.Text))
            ' The header percentage is stored only for header-level discounts; per-line or no
            ' discount stores 0.
            dr("PorcDescuento") = If((TipoDescuento = "PorLinea") Or (TipoDescuento = ""), 0, PorcentajeDescuentoCabecera)
            dr("MontoDescuento") = CDec(RemCurSymbol(txt_descuento.Text))
            dr("MontoImpuesto") = CDec(RemCurSymbol(txt_iva.Text))
            ' Exento is the sum of TotalLinea over lines with PorcImpuesto 0; for example, lines
            ' of 100 at 0% and 50 at 16% give 100.
            dr("Exento") = DatosCotizacion.Tables("LINE").AsEnumerable().Where(Function(r) r.Field(Of Decimal)("PorcImpuesto") = 0).Sum(Function(r) r.Field(Of Decimal)("TotalLinea"))
            ' When SumaRetencionEnPago is on, the retention is taken off the shown total; for
            ' example, a total of 1160 and a TotalRetencion of 87 store 1073.
            dr("Total") = CDec(RemCurSymbol(txt_total.Text)) - If(ConfigPOS.SumaRetencionEnPago, TotalRetencion, 0)
            dr("MontoSinAplicar") = 0
            dr("NCobro") = ""
            dr("Comentario") = Txt_Comentario.Text
            dr("CodCaja") = ConfigCaja.CodCaja
            dr("NomCaja") = ConfigCaja.NomCaja
            dr("NCorteZ") = 1
            dr("SerieSAP") = ConfigCaja.SerieSAP
            dr("Rif") = RifCliente
            dr("Telefono") = Txt_telefono.Text
            dr("Cobrada") = True
            dr("EnEspera") = True
            dr("EnviadoASAP") = False
            dr("NumNotaCredito") = ""
            dr("Almacen") = ""
            dr("CodApertura") = CodApertura
            dr("Orden") = Orden
            dr("CodigoMoneda") = ConfigPOS.CodMonedaSap
            dr("NumDocConsPOS") = 0
            dr("DocEntry") = 0
            dr("CodClienteContado") = lbl_idcliente.Text
            dr("Error") = ""
            dr("FechaCreacion") = Today.Date
            dr("FechaModificacion") = Today.Date
            dr("Usuario") = CodigoVendedorPOS
            dr("Retencion") = MontoRetencionIVA
            dr("Comprobante") = ""
            dr("Tasa") = PorcentajeRetencionIVA
            dr("CantDiasCredito") = CantDiasCredito
            dr("FechaVencimiento") = FechaVencimiento
            dr("TipoFacturacion") = ""
            dr("TasaUSD") = ConfigPOS.TasaCambio.TasaUsd
            dr("TasaEUR") = ConfigPOS.TasaCambio.TasaEuro
            dr("TasaCOP") = ConfigPOS.TasaCambio.TasaPesos
            dr("MontoIGTF") = 0
            dr("BaseIGTF") = 0
            dr("MontoSinAplicarUSD") = 0
            dr("FacturaACredito") = False
            dr("RefFactCredito") = ""
            dr("DocumentoBase") = "CT"
            dr("NCotizacion") = Lbl_Ncotizacion.Text
            ' The discount type is kept only when the shown discount is above zero and a type is
            ' set; a discount of 0 stores "".
            dr("TipoDescuento") = If((CDec(RemCurSymbol(txt_descuento.Text)) > 0) And (TipoDescuento <> "") = True, TipoDescuento, "")
            dr("NoFiscal") = False
            dr("NroControl") = ""
            dr("MontoDescuentoCabecera") = 0
            ' Field(Of Decimal) throws on a null cell, so a null in any summed LINE column ends up
            ' in the outer handler as a save error.
            dr("MontoDescuentoLinea") = DatosCotizacion.Tables("LINE").AsEnumerable().Sum(Function(r) r.Field(Of Decimal)("MontoDescuento"))
            dr("PorcentajeDescFidel") = PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion
            dr("MontoDescuentoFidel") = DatosCotizacion.Tables("LINE").AsEnumerable().Sum(Function(r) r.Field(Of Decimal)("MontoDescuentoFidel"))
            dr("PuntosFidelizacionGanados") = 0
            dr("PuntosFidelizacionGastados") = PuntosGastados
            dr("PuntosFidelizacionDev") = 0
            dr("MontoDescuentoFormPago") = DatosCotizacion.Tables("LINE").AsEnumerable().Sum(Function(r) r.Field(Of Decimal)("MontoDescuentoFormPago"))
            dr("MontoDescuentoFormPagoUsd") = DatosCotizacion.Tables("LINE").AsEnumerable().Sum(Function(r) r.Field(Of Decimal)("MontoDescuentoFormPagoUsd"))
            dr("CodPromocionFormPago") = ""
            dr("PorcDescFormPago") = 0
            dr("NumDocBase") = ""
            dr("NumTicketFiscalBase") = ""
            dr("NroControlDocBase") = ""
            dr("EnviadoFactElect") = False
            dr("MonedaFE") = "bs"
            dr("PorcISLR") = 0
            dr("MontoBaseISLR") = 0
            dr("MontoISLR") = MontoRetencionISLR
            dr("PorcRRMMM") = 0
            dr("MontoRRMM") = MontoRetencionRRMM
            dr("TotalRetenciones") = CDec(RemCurSymbol(txt_retencion.Text))
            dr("NroTurno") = NroTurno
            DatosCotizacion.Tables("HDR").Rows.Add(dr)

            ' The whole dataset, header plus lines, is sent together with the new-or-edit flag and
            ' the box and opening codes of the quotation.
            StrEstadoCotizacion = Ws.CreateUpdateCotizacion(DatosCotizacion, False, NuevaCotizacion, Lbl_Ncotizacion.Text,
                                                                    CodCajaCotizacion, CodAperturaCotizacion)
            ' Only the exact string "0" counts as success; any other return is shown to the user
            ' as the error text.
            If StrEstadoCotizacion = "0" Then
                FrmMensaje_SoloAceptar.Show("Cotización guardada con exito.", "Información del Sistema")
                ' The prompt is compared with 1, which is the value this code takes to mean
                ' Aceptar.
                If FrmMensaje_AceptarCancelar.Show("¿Desea imprimir el documento?", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then
                    Imprimir()
                End If
                If FrmMensaje_AceptarCancelar.Show("¿Desea enviar el documento por correo/Whatsapp?", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then
                    ' The number, box and opening are read from the header row before
                    ' LimpiarControles runs, while the row still holds this quotation.
                    Ws.UpdateCotizacionEnviadaCorreo(DatosCotizacion.Tables("HDR").Rows(0)("NumFactura"),
                                                     DatosCotizacion.Tables("HDR").Rows(0)("CodCaja"),
                                                     DatosCotizacion.Tables("HDR").Rows(0)("CodApertura"),
                                                     False)
                End If
                ' The flag is set back to new before the form is cleared, so the next save creates
                ' a quotation instead of editing this one.
                NuevaCotizacion = True
                LimpiarControles()
            Else
                FrmMensaje_SoloAceptar.Show("Error al guardar cotización." & vbNewLine & StrEstadoCotizacion, "Información del Sistema")
                Exit Sub
            End If

        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show("Error al guardar cotización." & vbNewLine & ex.Message, "Información del Sistema")
        End Try

    End Sub

    ''' <summary>
    ''' Opens the search dialog as a modal window in the mode chosen by Caso, then disposes it once
    ''' it closes.
    ''' </summary>
    Private Sub Btn_Buscarproducto_Click(sender As Object, e As EventArgs) Handles Btn_Buscarproducto.Click

        Dim F As New Frm_Busqueda

        F.StartPosition = FormStartPosition.CenterScreen
        F.Caso = "BUSCARPRODUCTOCOTIZACION"
        F.Text = "Buscar producto"
        F.Lbl_Buscar.Text = "Código/Nombre"

        F.txt_filtro.Focus()
        F.ShowDialog()
        F.Dispose()

    End Sub

    ''' <summary>
    ''' Whenever the box has non-blank text, every key is marked handled; only Enter starts a
    ''' lookup, and other keys fall through to the shortcut check at the end.
    ''' </summary>
    Public Overloads Sub txt_barra_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_barra.KeyDown

        If txt_barra.Text.Trim.Length > 0 Then
            e.Handled = True

            If e.KeyCode = Keys.Enter Then

                If String.IsNullOrWhiteSpace(txt_barra.Text) Then
                    e.Handled = True
                    Exit Sub
                End If

                ' Errors in the scale lookup are ignored, so a failed lookup falls through to the
                ' normal product search.
                Try

                    ' With a scale connected, codes of six characters or fewer are looked up in
                    ' the current price list, and a Pesable value of "SI" (any case) hands off to
                    ' ObtenerPesoBalanza instead of adding the item.
                    If ConfigCaja.BalanzaConetada Then
                        If Len(txt_barra.Text) <= 6 Then
                            Dim DtsProductoBalanza As DataSet : Dim DtrProductoBalanza As DataRow

                            DtsProductoBalanza = New DataSet
                            DtsProductoBalanza = Ws.GetArticuloConsultaPrecioByListaPrecio(txt_barra.Text, GCodListaPrecioActual)

                            If DtsProductoBalanza.Tables(0).Rows.Count > 0 Then
                                DtrProductoBalanza = DtsProductoBalanza.Tables(0).Rows(0)
                                If UCase(DtrProductoBalanza("Pesable")) = "SI" Then
                                    ObtenerPesoBalanza()
                                    Exit Sub
                                End If
                            End If
                        End If
                    End If
                Catch ex As Exception

                End Try
                e.Handled = True

                If ConfigPOS.Interfaces.BusquedaDinamicaPrincipal Then
                    Dim DtsProductos As New DataSet
                    DtsProductos = Ws.GetArticuloTodosBusquedaByFiltro(Trim(txt_barra.Text), Almacen.CodigoAlmacen, GCodListaPrecioActual)
                    ' The dynamic search runs only when it is turned on in the settings and
                    ' returns at least one row; an empty or missing result goes on to the direct
                    ' BuscarProducto call below.
                    If DtsProductos IsNot Nothing AndAlso DtsProductos.Tables.Count > 0 AndAlso DtsProductos.Tables(0).Rows.Count > 0 Then
                        Dim MostrarBusquedaDinamica As Boolean = True
                        If DtsProductos.Tables(0).Rows.Count = 1 Then

                            ' The match compares the trimmed input with both the article code and
                            ' the barcode, ignoring case; for example, typing "abc123" matches a
                            ' single row whose CodBarra is "ABC123".
                            If DtsProductos.Tables(0).Rows(0)("CodArticulo").ToString.ToUpper = Trim(txt_barra.Text).ToUpper OrElse DtsProductos.Tables(0).Rows(0)("CodBarra").ToString.ToUpper = Trim(txt_barra.Text).ToUpper Then
                                MostrarBusquedaDinamica = False
                            End If
                        End If
                        ' The dialog opens unless there is a single exact match, which is added
                        ' using its article code.
                        If MostrarBusquedaDinamica Then
                            Dim F As New Frm_Busqueda
                            F.StartPosition = FormStartPosition.CenterScreen
                            F.Caso = "BUSCAR_PRODUCTO_FILTRO_DINAMICO_COTIZACION"
                            F.Text = "Buscar producto"
                            F.Lbl_Buscar.Text = "Código/Nombre"
                            ' The dialog receives a copy of the results, so the dialog works on
                            ' its own dataset rather than on DtsProductos.
                            F.DatosBusqueda = DtsProductos.Copy
                            F.txt_filtro.Focus()
                            F.ShowDialog()
                            F.Dispose()
                            ' The box is cleared after the dialog closes, so the next Leave does
                            ' not run the lookup again.
                            txt_barra.Text = ""
                            Exit Sub
                        Else
                            ' Even when the match was on the barcode, the article code is what
                            ' gets passed to BuscarProducto.
                            Dim Filtro As String = CStr(DtsProductos.Tables(0).Rows(0)("CodArticulo"))

                            BuscarProducto(Filtro, "", False, 0, -1)
                            Exit Sub
                        End If
                    End If
                End If
                ' This is reached when dynamic search is off or finds nothing; the trimmed text is
                ' passed as typed.
                BuscarProducto(Trim(txt_barra.Text), "", False, 0, -1)
                Exit Sub

            End If
        End If

        ' Shift with the keypad multiply key opens the product search, unless an Enter lookup has
        ' already exited.
        If e.Shift And e.KeyCode = Keys.Multiply Then Btn_Buscarproducto.PerformClick()

    End Sub

    ''' <summary>
    ''' Leaving the box with text still in it runs the same lookup as pressing Enter.
    ''' </summary>
    Private Sub Txt_barra_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_barra.Leave

        If txt_barra.Text.Trim.Length > 0 Then
            ' When the user is not Autorizado, focus goes back to the box and no lookup is made.
            If Not Autorizado Then
                txt_barra.Focus()
                Exit Sub
            End If
        End If

        If txt_barra.Text.Trim.Length > 0 Then
            If String.IsNullOrWhiteSpace(txt_barra.Text) Then
                Exit Sub
            End If 'evita ENTER nulo

            ' The text is passed as sender, and a new Enter event is built so the KeyDown path
            ' runs without a real key press.
            txt_barra_KeyDown(txt_barra.Text, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.Enter))
        End If

    End Sub

#Region "ATRIBUTOS"


#End Region

End Class
