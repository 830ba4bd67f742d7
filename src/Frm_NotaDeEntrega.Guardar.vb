' Handles saving of a delivery note. The save button runs a chain of checks, and any one of them
' can stop the save. These cover lines, the printer line limit, the customer, the seller, serials,
' stock, lots and locations. It then rebuilds the single header row of DatosNotaEntrega from the
' form fields and from sums over its LINE table. The document is printed through ReportsLaunch
' using the shared Data_Reporte/Reporte fields. Ws.CreateUpdateNotaDeEntregaTrans then sends it,
' and a reply of "0" counts as success. FormaLibre printers add a loop that obtains a control
' number and asks the user to confirm the printout before anything is saved.
Imports System.Net.Http
Imports System.Reflection.Emit
Imports System.Runtime.ConstrainedExecution
Imports DevComponents.DotNetBar
Imports KLK_ComponentesVisuales.Buttons
Partial Public Class Frm_NotaDeEntrega
    Inherits System.Windows.Forms.Form


#Region "GUARDAR"
    ''' <summary>
    ''' Each validation stage has its own Try block, and every failure path shows a message and
    ''' leaves with Exit Sub. Nothing is written to the header table or the web service until all of
    ''' the checks have passed, so the order of the blocks below matters.
    ''' </summary>
    Private Sub Btn_Guardar_Click(sender As Object, e As EventArgs) Handles Btn_Guardar.Click


        ' This is filled inside the first Try block and read later for both CodCliente and Rif in
        ' the header row.
        Dim RifCliente As String

        Try

            If grd_articulos.Rows.Count = 0 Then
                FrmMensaje_SoloAceptar.Show("El documento esta incompleto, debe agregar minimo 1 Articulo para continuar", "Información del Sistema")
                Exit Sub
            End If

            ' FormaLibre printers cap the number of lines per document, and UCase makes the model
            ' comparison case-insensitive. For example, with CantidadArticulosFormaLibre = 10, a
            ' grid with 11 rows is rejected and a grid with 10 rows passes.
            If UCase(ConfigCaja.ModeloImpresora) = UCase("FormaLibre") And grd_articulos.Rows.Count > ConfigPOS.CantidadArticulosFormaLibre Then
                FrmMensaje_SoloAceptar.Show("La cantidad de artículos supera el limite permitido para el modelo de impresora actual", "Información del Sistema")
                ' Exits after a failed check set KeyPreview back to True, so the form once again
                ' receives key events before its controls do.
                Me.KeyPreview = True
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

            ' When a seller is required, both the placeholder text and an empty box block the
            ' save. Otherwise the seller's code is taken from the Tag and a DBNull Tag becomes
            ' "-1".
            If ConfigCaja.SolicitarVendedor = True And Txt_Vendedor.Text = "-Ningún empleado del departamento de ventas-" Then
                FrmMensaje_SoloAceptar.Show("El documento esta incompleto, debe seleccionar el vendedor", "Información del Sistema")
                Txt_Vendedor.Focus()
                Exit Sub
            ElseIf ConfigCaja.SolicitarVendedor = True And Txt_Vendedor.Text = "" Then
                FrmMensaje_SoloAceptar.Show("El documento esta incompleto, debe seleccionar el vendedor", "Información del Sistema")
                Txt_Vendedor.Focus()
                Exit Sub
            ElseIf ConfigCaja.SolicitarVendedor = True Then
                CodigoVendedorSAP = If(IsDBNull(Txt_Vendedor.Tag), "-1", Txt_Vendedor.Tag)
                NombreVendedorSAP = Txt_Vendedor.Text
            End If

            ' This throws if DatosCliente has no table or no row. That lands in the catch below
            ' with a generic "incomplete document" message.
            RifCliente = DatosCliente.Tables(0).Rows(0).Item("RifCliente")

        Catch ex As Exception
            ' After the generic message, focus goes to the most likely missing input: the ID box
            ' first, then the barcode box when the grid is empty.
            FrmMensaje_SoloAceptar.Show("El documento esta incompleto, la factura de venta no puede ser procesada", "Información del Sistema")
            If Txt_cedula.Text = "" Then
                Txt_cedula.Focus()
            ElseIf grd_articulos.Rows.Count = 0 Then
                txt_barra.Focus()
            End If
            Exit Sub
        End Try

        Try

            ' When serialized articles are not grouped, the per-unit serial records are added
            ' first, so that the serial validation below sees them.
            If Not ConfigPOS.AgruparArtSerializados Then

                AgregarRegistrosSerialesNoAgrupados()

            End If

            ' Serial/IMEI assignment is only enforced outside the MIXTO and DESPACHO models, and
            ' only when serial or IMEI sales are switched on.
            If Not (ConfigPOS.ModeloSerializacion = "MIXTO" Or ConfigPOS.ModeloSerializacion = "DESPACHO") Then

                If ConfigPOS.VentArticSerializado Or ConfigPOS.VentArticIMEI Then

                    If Not ValidarSerialesAsignados() Then
                        Me.KeyPreview = True
                        Exit Sub
                    End If

                End If
            End If


        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(ex.Message, "Información del Sistema")
            Exit Sub
        End Try

        Try

            Dim hayProductosEnNegativo As Boolean = False
            Dim mensajesDialgo As String = ""
            ' The two ByRef outputs are filled by ValidarExistencia but are not used here. Only
            ' the Boolean result decides whether saving goes on.
            If Not ValidarExistencia("Procesar", hayProductosEnNegativo, mensajesDialgo) Then
                Me.KeyPreview = True
                Exit Sub
            End If

        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(ex.Message, "Información del Sistema")
            Exit Sub
        End Try


        ' The empty Then branch means lot validation is skipped for FIFO and LIFO, matched
        ' case-insensitively through ToUpper. Every other method value runs ValidarLotes.
        If ConfigPOS.MetodoGestionInv.ToUpper = "FIFO" Or ConfigPOS.MetodoGestionInv.ToUpper = "LIFO" Then
        Else

            Try

                If Not ValidarLotes() Then
                    Me.KeyPreview = True
                    Exit Sub
                End If

            Catch ex As Exception
                FrmMensaje_SoloAceptar.Show(ex.Message, "Información del Sistema")
                Exit Sub
            End Try

        End If
        ' Location validation runs only when the POS is set to manage locations.
        If ConfigPOS.ManejaUbicaciones Then

            Try

                If Not ValidarUbicaciones() Then
                    Me.KeyPreview = True
                    Exit Sub
                End If

            Catch ex As Exception
                FrmMensaje_SoloAceptar.Show(ex.Message, "Información del Sistema")
                Exit Sub
            End Try

        End If


        Try

            Dim fechaActual As Date = Date.Today()

            ' Clearing the table first keeps exactly one header row. The control-number dialog
            ' later reads Rows(0) to get the document date.
            DatosNotaEntrega.Tables("HDR").Clear()
            Dim ROWHDR As DataRow = DatosNotaEntrega.Tables("HDR").NewRow()

            ROWHDR("NumFactura") = Lbl_NroEntrega.Text
            ROWHDR("NumTicketFiscal") = Lbl_NroEntregaFiscal.Text
            ROWHDR("FechaFactura") = fechaActual
            ROWHDR("CodCliente") = RifCliente
            ROWHDR("NomCliente") = Lbl_Nombre.Text
            ROWHDR("Direccion") = Txt_direccion.Text
            ROWHDR("CodigoVendedorSAP") = If(IsDBNull(Txt_Vendedor.Tag), "-1", Txt_Vendedor.Tag)
            ROWHDR("NombreVendedorSAP") = Txt_Vendedor.Text
            ROWHDR("CodigoVendedorPOS") = CodigoVendedorPOS
            ROWHDR("NombreVendedorPOS") = NombreVendedorPOS
            ROWHDR("SubTotal") = txt_subtotal.Text
            ' The header percentage is recorded only for header-level discounts. For a per-line
            ' discount, or for no discount type at all, it is 0.
            ROWHDR("PorcDescuento") = If(TipoDescuento = "PorLinea" Or TipoDescuento = "", 0, PorcentajeDescuentoCabecera)
            ' CDec on text boxes throws when the text is not numeric. Any exception in this block
            ' is caught at the end and reported as a save error.
            ROWHDR("MontoDescuento") = CDec(txt_descuento.Text)
            ROWHDR("MontoImpuesto") = CDec(txt_iva.Text)
            ' Exempt amount is the sum of TotalLinea over lines taxed at 0%. For example, lines of
            ' 100 at 0% and 50 at 16% give an Exento of 100. Field(Of Decimal) throws on a DBNull
            ' cell.
            ROWHDR("Exento") = DatosNotaEntrega.Tables("LINE").AsEnumerable().
                               Where(Function(r) r.Field(Of Decimal)("PorcImpuesto") = 0).
                               Sum(Function(r) r.Field(Of Decimal)("TotalLinea"))
            ' When retentions are added in payment, they are taken out of the stored total. For
            ' example, a displayed total of 1160 with TotalRetencion 120 gives 1040; otherwise
            ' 1160 is stored as is.
            ROWHDR("Total") = CDec(txt_total.Text) - If(ConfigPOS.SumaRetencionEnPago, TotalRetencion, 0)
            ROWHDR("MontoSinAplicar") = 0
            ROWHDR("NCobro") = ""
            ROWHDR("Comentario") = Txt_Comentario.Text
            ROWHDR("CodCaja") = ConfigCaja.CodCaja
            ROWHDR("NomCaja") = ConfigCaja.NomCaja
            ROWHDR("NCorteZ") = 1
            ROWHDR("SerieSAP") = ConfigCaja.SerieSAP
            ROWHDR("Rif") = RifCliente
            ROWHDR("Telefono") = Txt_telefono.Text
            ROWHDR("Cobrada") = True
            ROWHDR("EnEspera") = True
            ROWHDR("EnviadoASAP") = False
            ROWHDR("NumNotaCredito") = ""
            ROWHDR("Almacen") = ""
            ROWHDR("CodApertura") = CodApertura
            ROWHDR("Orden") = Orden
            ROWHDR("CodigoMoneda") = ConfigPOS.CodMonedaSap
            ROWHDR("NumDocConsPOS") = 0
            ROWHDR("DocEntry") = 0
            ROWHDR("CodClienteContado") = lbl_idcliente.Text
            ROWHDR("Error") = ""
            ROWHDR("FechaCreacion") = DateAndTime.Today.Date
            ROWHDR("FechaModificacion") = DateAndTime.Today.Date
            ROWHDR("Usuario") = CodigoVendedorPOS
            ROWHDR("Retencion") = MontoRetencionIVA
            ROWHDR("Comprobante") = ""
            ROWHDR("Tasa") = PorcentajeRetencionIVA
            ROWHDR("CantDiasCredito") = CantDiasCredito
            ROWHDR("FechaVencimiento") = FechaVencimiento
            ROWHDR("TipoFacturacion") = ""
            ROWHDR("TasaUSD") = ConfigPOS.TasaCambio.TasaUsd
            ROWHDR("TasaEUR") = ConfigPOS.TasaCambio.TasaEuro
            ROWHDR("TasaCOP") = ConfigPOS.TasaCambio.TasaPesos
            ROWHDR("MontoIGTF") = 0
            ROWHDR("BaseIGTF") = 0
            ROWHDR("MontoSinAplicarUSD") = 0
            ROWHDR("FacturaACredito") = False
            ROWHDR("RefFactCredito") = ""
            ' The document is marked as base type "NE", and its own delivery number is reused as
            ' the NCotizacion reference.
            ROWHDR("DocumentoBase") = "NE"
            ROWHDR("NCotizacion") = Lbl_NroEntrega.Text
            ROWHDR("TipoDescuento") = ""
            ROWHDR("NoFiscal") = False
            ROWHDR("NroControl") = Ncontrol
            ROWHDR("MontoDescuentoCabecera") = 0
            ' Line-level discount, loyalty discount and payment-method discount totals are all
            ' recomputed from the LINE rows rather than taken from the form.
            ROWHDR("MontoDescuentoLinea") = DatosNotaEntrega.Tables("LINE").AsEnumerable().
                                            Sum(Function(r) r.Field(Of Decimal)("MontoDescuento"))

            ' The loyalty percentage stored is the customer's base loyalty percentage plus the
            ' additional loyalty percentage.
            ROWHDR("PorcentajeDescFidel") = PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion
            ROWHDR("MontoDescuentoFidel") = DatosNotaEntrega.Tables("LINE").AsEnumerable().
                                 Sum(Function(r) r.Field(Of Decimal)("MontoDescuentoFidel"))

            ROWHDR("PuntosFidelizacionGanados") = 0
            ROWHDR("PuntosFidelizacionGastados") = PuntosGastados
            ROWHDR("PuntosFidelizacionDev") = 0


            ROWHDR("MontoDescuentoFormPago") = DatosNotaEntrega.Tables("LINE").AsEnumerable().
                                                   Sum(Function(r) r.Field(Of Decimal)("MontoDescuentoFormPago"))

            ROWHDR("MontoDescuentoFormPagoUsd") = DatosNotaEntrega.Tables("LINE").AsEnumerable().
                                                  Sum(Function(r) r.Field(Of Decimal)("MontoDescuentoFormPagoUsd"))


            ROWHDR("CodPromocionFormPago") = ""
            ROWHDR("PorcDescFormPago") = 0
            ROWHDR("NumDocBase") = ""
            ROWHDR("NumTicketFiscalBase") = ""
            ROWHDR("NroControlDocBase") = ""
            ROWHDR("EnviadoFactElect") = False
            ROWHDR("MonedaFE") = "bs"
            ROWHDR("PorcISLR") = 0
            ROWHDR("MontoBaseISLR") = 0
            ROWHDR("MontoISLR") = MontoRetencionISLR
            ROWHDR("PorcRRMMM") = 0
            ROWHDR("MontoRRMM") = MontoRetencionRRMM
            ROWHDR("TotalRetenciones") = CDec(RemCurSymbol(txt_retencion.Text))
            ROWHDR("NroTurno") = NroTurno


            ' The row has to be in the table before printing, because the report copies
            ' DatosNotaEntrega and the dialog reads the header date from it.
            DatosNotaEntrega.Tables("HDR").Rows.Add(ROWHDR)

            Dim respuestaWs As String

            ' FormaLibre printers go through the control-number and print-confirmation loop. All
            ' other models print an "OrdenDeEntrega" report and save without asking.
            Select Case UCase(ConfigCaja.ModeloImpresora)
                Case UCase("FormaLibre")


                    ' The loop repeats until the user confirms a good printout, or until the
                    ' handler exits because the dialog did not approve continuing.
                    Do

                        Ncontrol = Ws.GetNextNroControl(ConfigCaja.CodCaja)

                        Dim _frmNumero As Frm_SelcNumCorrelativo

                        ' When the web service reports the fetched control number as already used,
                        ' the register's control correlative is updated and the loop fetches a
                        ' number again.
                        If Ws.GetVerificarNcontrolDocRegistrado(Ncontrol) = True Then

                            Dim Error2 As String = Ws.UpdateCorrelativoCajaNroControl(ConfigCaja.CodCaja, Ncontrol)

                        Else
                            ' The flag is cleared before the dialog. Unless something sets it True
                            ' while the dialog is open, the check after the dialog leaves without
                            ' saving.
                            ContiuarEmisionNcontrol = False

                            _frmNumero = New Frm_SelcNumCorrelativo

                            If Not _frmNumero.Created Then
                                _frmNumero.StartPosition = FormStartPosition.CenterScreen
                                _frmNumero.TopMost = True
                                _frmNumero.Caso = "NroControl_Nota_Entrega"
                                _frmNumero.PermiteDecimal = False
                                _frmNumero.Text = "Ingrese Numero de Control"
                                _frmNumero.Label1.Text = "N Control"
                                _frmNumero.txt_filtro.MaxLength = 25
                                _frmNumero.txt_filtro.Text = Ncontrol
                                _frmNumero.Lbl_nombre.Text = "NControl"
                                _frmNumero.Label2.Visible = False
                                _frmNumero.Label2.Text = "Fecha Entrega:"
                                ' The date picker is loaded from the header row but kept hidden
                                ' and disabled. Only the control number is meant to be entered.
                                _frmNumero.DateTime_FactManual.Value = DatosNotaEntrega.Tables("HDR").Rows(0).Item("FechaFactura")
                                _frmNumero.DateTime_FactManual.Visible = False
                                _frmNumero.DateTime_FactManual.Enabled = False
                                ' The Cancel button is hidden, so the dialog offers no Cancel
                                ' choice.
                                _frmNumero.Btn_Cancelar.Visible = False
                                _frmNumero.txt_filtro.SelectAll()
                                _frmNumero.txt_filtro.Focus()
                                _frmNumero.ShowDialog()
                                _frmNumero.Dispose()
                            Else
                                _frmNumero.BringToFront()
                                _frmNumero.TopMost = True
                                _frmNumero.PermiteDecimal = False
                                _frmNumero.Caso = "NroControl_Nota_Entrega"
                                _frmNumero.Label1.Text = "N Control"
                                _frmNumero.Text = "Ingrese Numero de Control"
                                _frmNumero.txt_filtro.MaxLength = 25
                                _frmNumero.Lbl_nombre.Text = "NControl"
                                _frmNumero.Label2.Visible = False
                                _frmNumero.Label2.Text = "Fecha Entrega:"
                                _frmNumero.DateTime_FactManual.Value = DatosNotaEntrega.Tables("HDR").Rows(0).Item("FechaFactura")
                                _frmNumero.DateTime_FactManual.Visible = False
                                _frmNumero.DateTime_FactManual.Enabled = False
                                _frmNumero.Btn_Cancelar.Visible = False
                                _frmNumero.txt_filtro.SelectAll()
                                _frmNumero.txt_filtro.Focus()
                            End If

                            If ContiuarEmisionNcontrol = False Then
                                Exit Sub
                            End If

                            ' The flag is reset after it has been consumed, so a later pass of the
                            ' loop again needs fresh approval from the dialog.
                            ContiuarEmisionNcontrol = False

                            Try

                                ' ReportsLaunch reads the shared Reporte name and the Data_Reporte
                                ' sets. The sets are filled with copies of DatasNotaEntrega's
                                ' current data, so the report sees the header and lines as built
                                ' above.
                                Data_Reporte = Nothing
                                Data_Reporte1 = Nothing

                                Reporte = "FormaLibre_NotaEntrega"

                                Data_Reporte = DatosNotaEntrega.Copy
                                Data_Reporte1 = DatosNotaEntrega.Copy


                                Dim r As New ReportsLaunch
                                If Not r.Created Then

                                    ' With automatic printing the report window opens non-modally
                                    ' and execution continues at once. Otherwise the handler waits
                                    ' for the window to close and then disposes it.
                                    If ConfigPOS.ImprimirDocAuto Then
                                        r.Show()
                                    Else
                                        r.ShowDialog()
                                        r.Dispose()
                                        r = Nothing
                                    End If

                                Else
                                    r.Close()
                                    If ConfigPOS.ImprimirDocAuto Then
                                        r.Show()
                                    Else
                                        r.ShowDialog()
                                        r.Dispose()
                                        r = Nothing
                                    End If
                                End If

                                ' Failures while closing the splash are ignored so that they
                                ' cannot stop the confirmation step.
                                Try
                                    CerrarSplashRobusto()
                                Catch ex As Exception

                                End Try


                            Catch ex As Exception


                            End Try

                            ' Only a confirmed printout saves and leaves the loop. Answering
                            ' Cancel starts the loop again, which fetches a control number and
                            ' prints again.
                            If FrmMensaje_AceptarCancelar.Show("¿Se ha impreso el Documento correctamente?", "Información del Sistema", "Aceptar", "Cancelar") = System.Windows.Forms.DialogResult.OK Then
                                'guardar el documento
                                respuestaWs = Ws.CreateUpdateNotaDeEntregaTrans(DatosNotaEntrega, False, True, True, DatosDocRecuperado, False)

                                Exit Do

                            End If

                        End If

                    Loop

                ' In this branch any error while printing is swallowed, and the document is saved
                ' regardless of how printing went.
                Case Else
                    Try

                        Data_Reporte = Nothing
                        Data_Reporte1 = Nothing

                        Reporte = "OrdenDeEntrega"

                        Data_Reporte = DatosNotaEntrega.Copy
                        Data_Reporte1 = DatosNotaEntrega.Copy


                        Dim r As New ReportsLaunch
                        If Not r.Created Then

                            If ConfigPOS.ImprimirDocAuto Then
                                r.Show()
                            Else
                                r.ShowDialog()
                                r.Dispose()
                                r = Nothing
                            End If

                        Else
                            r.Close()
                            If ConfigPOS.ImprimirDocAuto Then
                                r.Show()
                            Else
                                r.ShowDialog()
                                r.Dispose()
                                r = Nothing
                            End If
                        End If

                        Try
                            CerrarSplashRobusto()
                        Catch ex As Exception

                        End Try


                    Catch ex As Exception


                    End Try


                    respuestaWs = Ws.CreateUpdateNotaDeEntregaTrans(DatosNotaEntrega, False, True, True, DatosDocRecuperado, False)


            End Select

            ' The web service reply "0" means success, and the form is then cleared for the next
            ' document. Any other reply is shown raw to the user in a MsgBox.
            If respuestaWs = "0" Then
                FrmMensaje_SoloAceptar.Show("Orden de Entrega guardada con exito.", "Información del Sistema")
                LimpiarControles()
            Else
                FrmMensaje_SoloAceptar.Show("Error al guardar Orden de Entrega", "Información del Sistema")
                MsgBox(respuestaWs)
            End If

        Catch ex As Exception
            ' Exceptions from building the header, from printing setup or from the web service
            ' call all end here without clearing the form, so the user can retry.
            FrmMensaje_SoloAceptar.Show("Error al guardar Orden de Entrega", "Información del Sistema")
            MsgBox(ex.Message)
        End Try

    End Sub
#End Region

End Class
