' Restores an in-progress sale from a backup file on disk onto the main sales screen.
' RecuperarRespaldo checks for the file and loads it into DatosFactura. On worker threads it then
' prepares article data, fetches the customer, the price lists and the seller. It picks the price
' list most used by the lines, clears payment-form promotions and reapplies the customer's
' retention codes. Finally it fills the form and Globales and binds the LINE grid.
' ObtenerDatosClienteAsync packs the customer lookups into a DTO, and RecuperandoRespaldo stays
' True only while the restore runs.
Imports DevComponents.DotNetBar.Controls
Imports MetodosWebServices.LCPWebServicesClient
Imports Newtonsoft.Json
Imports SQLReflectionImplementation
Imports System.Data.SqlClient
Imports System.IO
Imports System.Management
Imports TfhkaNet.IF.VE


Partial Public Class Frm_Main
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns True only when the file exists, the backup loads with at least one LINE row and
    ''' every screen step completes. Any exception is logged and yields False, and the form may by
    ''' then be partly filled.
    ''' </summary>
    Private Async Function RecuperarRespaldo() As Task(Of Boolean)
        Dim seCargaronParametrizaciones As Boolean = False
        Dim Existespaldo As Boolean

        ' The Finally block runs on every exit, including the early Return False paths before any
        ' watermark is shown. So cleanup, re-enabling the barcode input (unless the delivery notes
        ' of earlier periods block selling) and closing the splash happen even when no backup exists.
        Try
            ' Globales.TempFactura holds the backup path. A missing file ends with False before
            ' anything on the form changes.
            Existespaldo = File.Exists(Globales.TempFactura)

            If Existespaldo = False Then
                Return False
            End If

            ' Lets pending window messages and painting run before the asynchronous load starts.
            System.Windows.Forms.Application.DoEvents()
            Me.Refresh()

            ' Cargar el respaldo en segundo plano
            Dim existeRespaldo As Boolean = Await Globales.CargarRespaldoSiExisteAsync(Me.DatosFactura)

            ' Verificar si se cargó el respaldo
            If Not existeRespaldo OrElse Me.DatosFactura.Tables("LINE").Rows.Count = 0 Then
                ' A backup that loads but has no lines is treated the same as no backup.
                Return False
            End If

            Me.Cursor = Cursors.WaitCursor
            Me.RecuperandoRespaldo = True ' Marcamos que estamos recuperando respaldo

            seCargaronParametrizaciones = True
            Me.MostrarMarcaDeAgua("Cargando parametrizaciones, por favor espere...")
            ' Runs on the thread pool while GCodListaPrecioActual still holds the list active
            ' before the restore, because the restored list is assigned further down.
            Await Task.Run(AddressOf Me.PrepararMaestrosDetalleProductosAsync)

            ' Cargar datos del cliente y parametrizaciones
            Dim rowHDR As DataRow = Me.DatosFactura.Tables("HDR").Rows(0)
            ' DBNull becomes an empty string and values are trimmed, so an empty seller code means
            ' the header carried none.
            Dim RifOriginal As String = If(IsDBNull(rowHDR("Rif")), "", rowHDR("Rif").ToString().Trim())
            Dim vendedorHDR = If(IsDBNull(rowHDR("CodigoVendedorSAP")), "", rowHDR("CodigoVendedorSAP").ToString().Trim())

            Me.MostrarMarcaDeAgua("Consultando información del cliente...")

            Dim DatosClienteRespaldo As Globales.ClienteRespaldoDTO = Await Me.ObtenerDatosClienteAsync(RifOriginal, Me.Cmb_Prefijo.Text)

            Me.MostrarMarcaDeAgua("Cargando listas de precios...")

            ' Obtener las listas de precios de forma asíncrona
            Dim listasPrecios As DataSet = Await Task.Run(Function() DataOne.ListaPrecioList())

            ' Stays Nothing when the header has no seller code, and the seller choice below then
            ' falls back to the terminal's default seller.
            Dim dsVendedorSAP As DataSet = Nothing

            If Not String.IsNullOrEmpty(vendedorHDR) Then
                dsVendedorSAP = Await Task.Run(Function() DataOne.VendedoresList(vendedorHDR))
            End If

            ' Parametrizar lista de precios
            Dim CodigoListaPrecio As String = ""
            Dim NombreListaPrecio As String = ""

            Dim listadoPrecios As DataTable = Me.DatosFactura.Tables("LINE").Copy()
            Dim CodLPrecioDoc As String
            Dim dtParametrizar() As DataRow

            ' Picks the price list code used by the most lines, ignoring lines whose CodArticulo
            ' is "##". For example, three lines on "01" and one on "02" give "01". On a tie, the
            ' stable ordering keeps the group whose code appears first among the lines.
            If listadoPrecios.Rows.Count > 0 AndAlso listasPrecios IsNot Nothing AndAlso listasPrecios.Tables.Count > 0 Then
                CodLPrecioDoc = listadoPrecios _
                .AsEnumerable() _
                .Where(Function(row) row("CodArticulo").ToString() <> "##") _
                 .GroupBy(Function(row) row("CodigoListaPrecio").ToString()) _
                .OrderByDescending(Function(g) g.Count()) _
                .Select(Function(g) g.Key) _
                .FirstOrDefault()

                If Not String.IsNullOrEmpty(CodLPrecioDoc) Then
                    ' When the code is not among the loaded lists, CodigoListaPrecio stays empty
                    ' and the current price list is left unchanged further down.
                    dtParametrizar = listasPrecios.Tables(0).Select($"CodigoListaPrecio = '{CodLPrecioDoc}'")
                    If dtParametrizar.Length > 0 Then
                        CodigoListaPrecio = Trim(dtParametrizar.First()("CodigoListaPrecio").ToString())
                        NombreListaPrecio = Trim(dtParametrizar.First()("NombreListaPrecio").ToString())
                    End If
                End If
            End If

            ' Obtener vendedor 
            Dim Nombre_Vendedor As String = If(IsDBNull(rowHDR("NombreVendedorSAP")), "", rowHDR("NombreVendedorSAP").ToString())
            Dim CodigoVendedor As String = vendedorHDR

            ' With no seller in the header, the terminal's default seller from Globales is used.
            ' When the header seller is found by the lookup, the lookup's name and code are used.
            ' When it is not found, the header's own name and code are kept.
            If String.IsNullOrEmpty(vendedorHDR) Then
                Nombre_Vendedor = Globales.NombreVendedorSAP
                CodigoVendedor = Globales.CodigoVendedorSAP
            ElseIf dsVendedorSAP IsNot Nothing AndAlso dsVendedorSAP.Tables.Count > 0 AndAlso dsVendedorSAP.Tables(0).Rows.Count > 0 Then
                Nombre_Vendedor = dsVendedorSAP.Tables(0).Rows(0)("NombreVendedor").ToString()
                CodigoVendedor = dsVendedorSAP.Tables(0).Rows(0)("CodigoVendedor").ToString()
            End If

            'Quitar la promocion que venia asociada a la orden
            For Each drLinea As DataRow In Me.DatosFactura.Tables("LINE").Rows
                ' Every line loses its payment-form discount. A line gets the customer's current
                ' ISLR or municipal code only when the customer is that kind of agent and the line
                ' is flagged as applying it; other lines keep their stored codes.
                drLinea("PorcDescFormPago") = 0D

                If DatosClienteRespaldo.AgenteISLR Then
                    If Not IsDBNull(drLinea("AplicaISLR")) AndAlso CBool(drLinea("AplicaISLR")) = True Then
                        drLinea("CodRetISLR") = DatosClienteRespaldo.CodRetISLR
                    End If
                End If
                If DatosClienteRespaldo.AgenteRRMM Then
                    If Not IsDBNull(drLinea("AplicaRRMM")) AndAlso CBool(drLinea("AplicaRRMM")) = True Then
                        drLinea("CodRetRRMM") = DatosClienteRespaldo.CodRetRRMM
                    End If
                End If
            Next

            'Quitar la promocion al encabezado
            rowHDR("CodPromocionFormPago") = ""
            ' Cleared together with the line discounts, so the restored sale carries no
            ' payment-form promotion in either the header or the lines.
            rowHDR("PorcDescFormPago") = 0

            ' Actualizar la UI con los datos cargados
            Me.MostrarMarcaDeAgua("Renderizando pantalla...")
            ' Paired with the ResumeLayout calls in Finally, which run whether or not this point
            ' was reached.
            Me.SuspendLayout()
            Me.grd_articulos.SuspendLayout()
            ' Copies the dataset after the discount and retention edits above, so the copy already
            ' reflects them.
            Globales.ValidaExistencia1 = Me.DatosFactura.Copy
            Globales.TipoDescuento = If(IsDBNull(rowHDR("TipoDescuento")), "", rowHDR("TipoDescuento").ToString())
            Me.txt_comentario.Text = If(IsDBNull(rowHDR("Comentario")), "", rowHDR("Comentario").ToString())

            Globales.PorcentajeDescuentoCabecera = If(IsDBNull(rowHDR("PorcDescuento")), 0D, CDec(rowHDR("PorcDescuento")))

            ' Asignar los valores del respaldo a las propiedades del cliente
            If DatosClienteRespaldo.DatosClienteDS IsNot Nothing Then
                Me.DatosCliente = DatosClienteRespaldo.DatosClienteDS.Copy
            End If

            ' The fields below follow one pattern: use the lookup value when it is non-empty,
            ' otherwise the header column. For example, an empty CodCliente from the lookup shows
            ' the header's CodCliente.
            Me.lbl_idcliente.Text = If(Not String.IsNullOrEmpty(DatosClienteRespaldo.CodCliente), DatosClienteRespaldo.CodCliente, rowHDR("CodCliente").ToString())

            Globales.CodigoCliente = Me.lbl_idcliente.Text
            ' RifCliente is the trimmed header Rif, so the ID box shows the backup's value rather
            ' than anything typed before.
            Me.UltimaCedulaValidada = DatosClienteRespaldo.RifCliente
            Me.txt_cedula.Text = DatosClienteRespaldo.RifCliente
            Me.txt_nombre.Text = If(Not String.IsNullOrEmpty(DatosClienteRespaldo.NomCliente), DatosClienteRespaldo.NomCliente, rowHDR("NomCliente").ToString())
            Me.Lbl_Nombre.Text = Me.txt_nombre.Text

            Me.txt_telefono.Text = If(Not String.IsNullOrEmpty(DatosClienteRespaldo.Telefono), DatosClienteRespaldo.Telefono, rowHDR("Telefono").ToString())
            ' Unlike its neighbours, the e-mail has no header fallback.
            Me.Txt_correo.Text = DatosClienteRespaldo.Correo
            Me.txt_direccion.Text = If(Not String.IsNullOrEmpty(DatosClienteRespaldo.Direccion), DatosClienteRespaldo.Direccion, rowHDR("Direccion").ToString())

            ' Cargar datos de retención de IVA
            Me.AgenteRetencionIVA = DatosClienteRespaldo.AgenteIVA
            Me.PorcentajeRetencionIVA = DatosClienteRespaldo.PorcIVA
            Me.CodigoRetencionIVA = DatosClienteRespaldo.CodRetIVA
            Me.NombreRetencionIVA = DatosClienteRespaldo.NomRetIVA

            Globales.ClienteVentaCredito = DatosClienteRespaldo.VentaCredito
            Globales.LimiteCredito = DatosClienteRespaldo.LimiteCredito
            Globales.DiasCredito = DatosClienteRespaldo.DiasCredito

            Me.AgenteRetencionISLR = DatosClienteRespaldo.AgenteISLR
            Me.CodigoRetencionISLRDefault = DatosClienteRespaldo.CodRetISLR

            Me.AgenteRetencionMunicipal = DatosClienteRespaldo.AgenteRRMM
            Me.CodigoRetencionMunicipalDefault = DatosClienteRespaldo.CodRetRRMM

            ' Fidelización
            Me.PorcDescFidelizacionCliente = DatosClienteRespaldo.PorcDescFidel
            Me.PorcDescAdicionalFidelizacion = DatosClienteRespaldo.PorcDescAdicFidel
            Me.PuntosGastados = DatosClienteRespaldo.PuntosGastados


            ' Prefijo
            If DatosClienteRespaldo.RifCliente.Length > 0 Then
                ' Sets the prefix to the Rif's first character, and an empty Rif leaves the combo
                ' as it was. The customer lookup above was called with the combo's earlier text.
                Me.Cmb_Prefijo.Text = Mid(DatosClienteRespaldo.RifCliente, 1, 1)
            End If

            ' MODO NOTA DE ENTREGA (Si estaba activo en el respaldo)
            Dim noFiscalGuardado As Boolean = Not IsDBNull(rowHDR("NoFiscal")) AndAlso CBool(rowHDR("NoFiscal"))
            ' Delivery-note mode comes back only if the backup was saved as non-fiscal and the POS
            ' configuration allows non-fiscal documents. Otherwise the sale continues as fiscal.
            If noFiscalGuardado AndAlso Globales.ConfigPOS.ManejaDocNoFiscal Then
                Me.Chk_NotaEntrega.Visible = True
                Me.Chk_NotaEntrega.Checked = True
                Me.Lbl_NumFactFiscal.Text = Globales.ConfigCaja.NumActualFacturaNF
                Me.TipoFacturacion = "NOTA ENTREGA"
                If Not Globales.ConfigTickera.CalcularImpuestoNE Then
                    ' GetMethod with only a name searches public methods. When QuitarImpuesto is
                    ' not public, CargarNotadeEntrega runs instead.
                    If Me.GetType().GetMethod("QuitarImpuesto") IsNot Nothing Then
                        Me.QuitarImpuesto()
                    Else
                        Me.CargarNotadeEntrega()
                    End If
                End If
            End If

            ' Changes the global price list only when a matching list was found above.
            If Not String.IsNullOrEmpty(CodigoListaPrecio) Then
                Globales.GCodListaPrecioActual = CodigoListaPrecio
                Globales.GListaPrecioActual = NombreListaPrecio
                Me.Txt_NombreListaPrecios.Text = NombreListaPrecio
            End If

            ' Actualizar vendedor
            Me.Txt_Vendedor.Text = Nombre_Vendedor
            Me.Txt_Vendedor.Tag = CodigoVendedor

            ' A seller stored in the backup cannot be searched for again. The button is enabled
            ' only when the header had none.
            Me.Btn_BuscarVendedor.Enabled = String.IsNullOrEmpty(vendedorHDR)

            ' Obtener repartidor y canal de venta
            If IsDBNull(rowHDR("CodRepartidor")) OrElse String.IsNullOrWhiteSpace(rowHDR("CodRepartidor").ToString()) Then
                Me.Txt_Repartidor.Text = ""
                Me.Txt_Repartidor.Tag = ""
            Else
                Me.Txt_Repartidor.Text = rowHDR("NomRepartidor").ToString()
                Me.Txt_Repartidor.Tag = rowHDR("CodRepartidor").ToString()
                ' Locks the delivery-person search once one is restored. When none is stored, the
                ' button's state is left as it was.
                Me.Btn_BuscarRepartidor.Enabled = False
            End If

            ' Sales channel and shipping method show the name column and keep the code in Tag,
            ' with no button toggled.
            If IsDBNull(rowHDR("CanalVenta")) OrElse String.IsNullOrWhiteSpace(rowHDR("CanalVenta").ToString()) Then
                Me.Txt_CanalVenta.Text = ""
                Me.Txt_CanalVenta.Tag = ""
            Else
                Me.Txt_CanalVenta.Text = rowHDR("NomCanalVenta").ToString()
                Me.Txt_CanalVenta.Tag = rowHDR("CanalVenta").ToString()
            End If

            If IsDBNull(rowHDR("MetodoEnvio")) OrElse String.IsNullOrWhiteSpace(rowHDR("MetodoEnvio").ToString()) Then
                Me.Txt_MedioEnvio.Text = ""
                Me.Txt_MedioEnvio.Tag = ""
            Else
                Me.Txt_MedioEnvio.Text = rowHDR("NomMetodoEnvio").ToString()
                Me.Txt_MedioEnvio.Tag = rowHDR("MetodoEnvio").ToString()
            End If

            ' The grid is bound only after all row edits, then formatted, totalled and painted, in
            ' that order.
            Me.grd_articulos.DataSource = Me.DatosFactura.Tables("LINE")
            DarFormato()
            SumaFactura()
            PintarCeldasEspeciales(-1)

            Return True

        Catch ex As Exception
            ' Only the message is logged, and fields already filled on the form stay as they are.
            Globales.ErrorLog("Error al recuperar respaldo: " & ex.Message)
            Return False
        Finally
            Me.OcultarMarcaDeAgua()
            Me.Cursor = Cursors.Default
            Me.RecuperandoRespaldo = False ' Marcamos que terminamos la recuperación
            Me.grd_articulos.ResumeLayout()
            Me.ResumeLayout(True)
            AjustarResolucionPanel()
            Me.PerformLayout()
            Me.Invalidate(True)
            Me.Update()
            Me.txt_barra.Enabled = Not (EvaluarBloquearEmisionPorNotaEntregaPeriodosAnt AndAlso BloquearEmisionPorNotaEntregaPeriodosAnt)
            ' The product search and RFID buttons mirror the barcode box's enabled state.
            Me.Btn_Buscarproducto.Enabled = Me.txt_barra.Enabled
            Me.Btn_RFID.Enabled = Me.txt_barra.Enabled
            Me.txt_barra.Focus()
            Try
                ' Splash-closing errors are swallowed, so they cannot escape Finally and replace
                ' the function's result.
                Globales.CerrarSplashRobusto()
            Catch
            End Try
        End Try
    End Function

    Private Async Function ObtenerDatosClienteAsync(rifOriginal As String, prefijoDefault As String) As Task(Of Globales.ClienteRespaldoDTO)
        ' Everything runs in one pool task, and the initializer evaluates in order, so both
        ' DataOne calls complete before any Globales field is read. Apart from the Rif, the
        ' name-like fields come from Globales rather than from the backup header.
        Return Await Task.Run(Function() New Globales.ClienteRespaldoDTO With {
            .DatosClienteDS = DataOne.GetDatosCliente(rifOriginal, ""),
            .CodCliente = DataOne.ObtenerCodClientePorRif(rifOriginal),
            .RifCliente = rifOriginal,
            .NomCliente = Globales.NomCliente,
            .Telefono = Globales.Codigo_Telefono_Cliente,
            .Correo = Globales.Correo_Cliente,
            .Direccion = Globales.Direccion_Cliente,
            .AgenteIVA = Globales.AgenteIVA,
            .PorcIVA = Globales.PorcIVACliente,
            .CodRetIVA = Globales.CodRetIVACliente,
            .NomRetIVA = Globales.NomRetIVA,
            .VentaCredito = Globales.ClienteVentaCredito,
            .LimiteCredito = Globales.LimiteCredito,
            .DiasCredito = Globales.DiasCredito,
            .AgenteISLR = Globales.AgenteISLR,
            .CodRetISLR = Globales.CodRetISLRCliente,
            .AgenteRRMM = Globales.AgenteRRMM,
            .CodRetRRMM = Globales.CodRetRRMMCliente,
            .PorcDescFidel = Globales.PorcDescFidelizacionCliente,
            .PorcDescAdicFidel = Globales.PorcDescAdicionalFidelizacion,
            .PuntosGastados = Globales.PuntosGastados
        })
    End Function

    ''' <summary>
    ''' Leaves in DatosArticulos the data of the last restored line's article in the current price
    ''' list, as a scan of that article would, so later steps on the screen find it.
    ''' </summary>
    Private Function PrepararMaestrosDetalleProductosAsync() As Task
        ' The body is synchronous and blocks its thread during the web-service call, which is why
        ' the caller wraps it in Task.Run. An empty LINE table leaves DatosArticulos untouched.
        Dim Lineas As DataTable = DatosFactura.Tables("LINE")
        If Lineas.Rows.Count > 0 Then
            DatosArticulos = Ws.GetArticuloConsultaPrecioByListaPrecio(Lineas.Rows(Lineas.Rows.Count - 1)("CodArticulo").ToString, GCodListaPrecioActual)
        End If
        Return Task.CompletedTask
    End Function

End Class
