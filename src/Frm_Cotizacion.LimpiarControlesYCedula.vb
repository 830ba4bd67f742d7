' Resets the quotation form to a blank state and handles entry of the customer's identity number,
' which looks up the customer and pulls in their assigned seller and price list. LimpiarControles
' clears customer, retention, loyalty and total fields, binds the grid to a freshly fetched
' quotation dataset, and restores the default seller. The identity field calls BuscarClientes on
' Enter and again on leaving. Only the leave handler applies the customer's seller and price list,
' and only when the found customer differs from UltimaCedulaValidada.
Imports System.Drawing.Printing
Imports System.Globalization
Imports System.Math
Imports DevComponents.AdvTree
Imports KLK_ComponentesVisuales
Imports Newtonsoft.Json

Partial Public Class Frm_Cotizacion
    Inherits System.Windows.Forms.Form

    Public Sub LimpiarControles()
        ' The display currency combo goes to its second entry when the configured visualisation
        ' currency is "USD" and to its first entry for any other value.
        If ConfigPOS.Interfaces.MonedaVisualizaion = "USD" Then
            Cbo_MonedaVisualizacion.SelectedIndex = 1
        Else
            Cbo_MonedaVisualizacion.SelectedIndex = 0
        End If

        ' Any exception from assigning the default warehouse is swallowed, so the rest of the
        ' reset still runs and the combo keeps its previous selection.
        Try
            Cmb_Alm.SelectedValue = CodAlmacenDefault
        Catch ex As Exception
        End Try

        Txt_cedula.Focus()
        Txt_cedula.Text = ""
        Lbl_Nombre.Text = ""
        Txt_telefono.Text = ""
        Txt_direccion.Text = ""
        Txt_correo.Text = ""
        Cmb_Prefijo.SelectedIndex = 0
        Cmb_Prefijo.Enabled = True
        Txt_Vendedor.Text = ""
        ' A Tag of "-1" is the marker for no seller chosen, and every fallback below reuses it.
        Txt_Vendedor.Tag = "-1"
        Btn_BuscarVendedor.Enabled = True
        ' Retention and loyalty values go back to neutral defaults, so the next customer lookup
        ' starts with no retention, no discount and no points spent.
        AgenteRetencionIVA = "NO"
        PorcentajeRetencionIVA = 0
        CodigoRetencionIVA = ""
        NombreRetencionIVA = ""
        AgenteRetencionISLR = False
        AgenteRetencionMunicipal = False
        PorcDescFidelizacionCliente = 0
        PorcDescAdicionalFidelizacion = 0
        PuntosGastados = 0

        ' Clearing DatosCliente and UltimaCedulaValidada makes the next leave of the identity
        ' field treat any customer as new, so the seller and price-list logic runs again.
        DatosCliente.Tables.Clear()
        UltimaCedulaValidada = ""
        ' -1 means no grid row is recorded as the last one added or modified.
        UltimoIndiceGrdAgregadoModificado = -1

        FormatearGrid(Grd_Articulos)

        ' The dataset fetched with empty arguments replaces DatosCotizacion. Its LINE table
        ' becomes the grid source, and Txt_cedula_Leave checks that same table for existing lines
        ' before repricing.
        DatosCotizacion = Ws.GetCotizacionLineYHdrNumfactura("", "", "")
        Grd_Articulos.DataSource = DatosCotizacion.Tables("LINE")
        DarFormato()
        Correlativos()

        ' Local-currency totals use VenezuelaFormat currency text, USD figures are built from the
        ' en-US currency symbol plus FormatNumber, and the grand totals are plain two-decimal
        ' numbers.
        txt_iva.Text = (0).ToString("C2", VenezuelaFormat)
        txt_descuento.Text = (0).ToString("C2", VenezuelaFormat)
        txt_subtotal.Text = (0).ToString("C2", VenezuelaFormat)
        txt_retencion.Text = (0).ToString("C2", VenezuelaFormat)
        txt_total.Text = FormatNumber(0, 2)
        Txt_IVAUSD.Text = String.Format("{0}{1}", CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(0, 2))
        Txt_DescuentoUSD.Text = String.Format("{0}{1}", CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(0, 2))
        Txt_SubTotalUSD.Text = String.Format("{0}{1}", CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(0, 2))
        Txt_RetencionUSD.Text = String.Format("{0}{1}", CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol, FormatNumber(0, 2))

        Txt_TotalUSD.Text = FormatNumber(0, 2)
        Txt_totalCOP.Text = FormatNumber(0, 2)
        Txt_CantArticulos.Text = 0
        txt_barra.Text = ""
        Txt_Comentario.Text = ""
        DatosVendedores = Ws.GetVendedorActivosAll
        Try
            ' The filter text is built by formatting CodigoVendedorSAP into a quoted literal. A
            ' match is applied only when SolicitarVendedor is on; no match, the setting being off,
            ' or any exception all leave the seller at "" with Tag "-1".
            Dim DatosV() As DataRow = DatosVendedores.Tables(0).Select(String.Format("CodigoVendedor='{0}'", CodigoVendedorSAP))
            If ConfigCaja.SolicitarVendedor Then
                If DatosV.Length > 0 Then
                    Txt_Vendedor.Text = DatosV.First.Item("NombreVendedor")
                    Txt_Vendedor.Tag = DatosV.First.Item("CodigoVendedor")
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
        ' Printing stays disabled on a blank quotation.
        Btn_Imprimir.Enabled = False
    End Sub

    ''' <summary>
    ''' Reloads active sellers and applies the same default-seller rule used at the end of
    ''' LimpiarControles.
    ''' </summary>
    Private Sub LlenarCboBoxVendedores()
        DatosVendedores = Ws.GetVendedorActivosAll
        Try
            Dim DatosV() As DataRow = DatosVendedores.Tables(0).Select(String.Format("CodigoVendedor='{0}'", CodigoVendedorSAP))
            If ConfigCaja.SolicitarVendedor Then
                If DatosV.Length > 0 Then
                    Txt_Vendedor.Text = DatosV.First.Item("NombreVendedor")
                    Txt_Vendedor.Tag = DatosV.First.Item("CodigoVendedor")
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

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click

        ' The customer editor opens only when both a name and an identity number are showing.
        If Not Lbl_Nombre.Text = "" And Not Txt_cedula.Text = "" Then
            ' Users without the FRONT_Editar_Cliente access must pass Frm_Autorizacion, which
            ' reports its outcome through Globales.Autorizado.
            Dim tienePermiso As Boolean = Ws.HasAccessFRONT(Globales.Usuario, "FRONT_Editar_Cliente")

            If Not tienePermiso Then
                ' Si no tiene permiso, solicitar autorización
                If Not Frm_Autorizacion.Created Then
                    Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                    Frm_Autorizacion.Caso = "EDITAR_CLIENTE"
                    Frm_Autorizacion.lbl_Permiso.Text = "EDITAR INFORMACION DEL CLIENTE"
                    Frm_Autorizacion.TopMost = True
                    Frm_Autorizacion.ShowDialog()
                Else
                    ' When the authorization form already exists it is only brought forward, not
                    ' shown modally. The Autorizado check below then runs at once with whatever
                    ' value the flag already holds.
                    Frm_Autorizacion.BringToFront()
                    Frm_Autorizacion.Caso = "EDITAR_CLIENTE"
                    Frm_Autorizacion.lbl_Permiso.Text = "EDITAR INFORMACION DEL CLIENTE"
                    Frm_Autorizacion.TopMost = True
                End If

                ' Si no se autorizó, salir del método
                If Not Globales.Autorizado Then
                    Exit Sub
                End If

                ' Restablecer autorización después de usarla
                Globales.Autorizado = False
            Else
                ' Si tiene permiso, asignar el nombre del usuario autorizado
                Globales.NombreAutorizado = Globales.Usuario
            End If

            ' Abrir el formulario de edición de clientes
            Frm_Clientes.TopMost = True
            Frm_Clientes.caso = "2"
            ' The editor receives the loaded customer's code from lbl_idcliente and is shown
            ' modally.
            Frm_Clientes.CodigoCliente = lbl_idcliente.Text
            Frm_Clientes.ShowDialog()
        End If
    End Sub

    Private Sub Cmb_Prefijo_TextChanged(sender As Object, e As EventArgs) Handles Cmb_Prefijo.TextChanged
        ' Changing the prefix wipes the number, so a number is never searched under a prefix it
        ' was not typed for.
        Txt_cedula.Text = ""
        Txt_cedula.Focus()

    End Sub

    Private Sub Cmb_Prefijo_KeyDown(sender As Object, e As KeyEventArgs) Handles Cmb_Prefijo.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Marking Enter handled stops the combo from processing it further while focus moves
            ' to the identity field.
            e.Handled = True
            Txt_cedula.Focus()
        End If
    End Sub

    Private Sub Txt_cedula_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_cedula.KeyDown
        DigitosCedula(sender, e)
        Select Case e.KeyCode
            Case Keys.Enter
                If Txt_cedula.TextLength > 0 Then
                    ' Text such as "V-123" fails IsNumeric and is passed through
                    ' ExtraerDigitosNumericos, while "123" is searched as typed.
                    If Not IsNumeric(Txt_cedula.Text) Then
                        Txt_cedula.Text = ExtraerDigitosNumericos(Txt_cedula.Text)
                    End If

                    ' Enter only searches; seller and price-list updates happen when the field is
                    ' left.
                    BuscarClientes(Txt_cedula.Text)

                End If
        End Select
    End Sub

    Private Sub Txt_cedula_Leave(sender As Object, e As EventArgs) Handles Txt_cedula.Leave
        'no se debe borrar el listado de articulos
        'llama a buscarclientes
        'carga los datos e informacion del cliente

        If Txt_cedula.TextLength > 0 Then

            If Not IsNumeric(Txt_cedula.Text) Then
                Txt_cedula.Text = ExtraerDigitosNumericos(Txt_cedula.Text)
            End If

            BuscarClientes(Txt_cedula.Text)
            ' The comparison ignores case and uses the code that BuscarClientes left in
            ' lbl_idcliente, so leaving the field again with the same customer skips everything
            ' below.
            If UCase(UltimaCedulaValidada) <> UCase(lbl_idcliente.Text) Then
                UltimaCedulaValidada = lbl_idcliente.Text

                If DatosCliente.Tables.Count > 0 AndAlso DatosCliente.Tables(0).Rows.Count > 0 Then
                    If CBool(DatosCliente.Tables(0).Rows(0).Item("Fidelizacion")) Then LLamarGlobo(Me, "El cliente se encuentra fidelizado", "Fidelización", Me)
                    ' A null assigned-seller code sets the Tag to "" rather than the "-1" marker
                    ' used elsewhere.
                    If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("CodigoVendedorAsignado")) Then
                        Txt_Vendedor.Tag = ""
                    Else
                        Txt_Vendedor.Tag = DatosCliente.Tables(0).Rows(0).Item("CodigoVendedorAsignado")
                    End If
                    If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("NombreVendedor")) Then
                        Txt_Vendedor.Text = ""
                    Else
                        Txt_Vendedor.Text = DatosCliente.Tables(0).Rows(0).Item("NombreVendedor")
                    End If

                    Try
                        ' Repricing is considered only when enabled in configuration and the
                        ' quotation already has lines. A customer with no list falls back to the
                        ' configured default; if the current list already equals that default,
                        ' nothing is repriced.
                        If ConfigPOS.ActListaPrecioEnCambioCliente AndAlso DatosCotizacion.Tables("LINE").Rows.Count > 0 Then
                            Dim CodListaCliente As Object = If(IsDBNull(DatosCliente.Tables(0).Rows(0).Item("ListaPrecio")), ConfigPOS.ListaPrecio.CodListaPrecioSap, DatosCliente.Tables(0).Rows(0).Item("ListaPrecio"))
                            If CodListaCliente <> GCodListaPrecioActual Then
                                ' Prices are updated before the current-list globals are recorded,
                                ' so if ActualizarPreciosPorLista throws, the globals and the list
                                ' name keep the previous list.
                                ActualizarPreciosPorLista(CodListaCliente)
                                If Not IsDBNull(DatosCliente.Tables(0).Rows(0).Item("ListaPrecio")) Then
                                    GCodListaPrecioActual = DatosCliente.Tables(0).Rows(0).Item("ListaPrecio")
                                Else
                                    GCodListaPrecioActual = ConfigPOS.ListaPrecio.CodListaPrecioSap
                                End If
                                If Not IsDBNull(DatosCliente.Tables(0).Rows(0).Item("NombreListaPrecio")) Then
                                    GListaPrecioActual = DatosCliente.Tables(0).Rows(0).Item("NombreListaPrecio")
                                Else
                                    GListaPrecioActual = ConfigPOS.ListaPrecio.NomListaPrecioSap
                                End If
                                Txt_NombreListaPrecios.Text = GListaPrecioActual
                            End If
                        End If
                    Catch ex As Exception
                        ' Failures are reported but do not undo the seller values already applied
                        ' above.
                        MsgBox("No se pudo actualizar la lista de precios: " & ex.Message, MsgBoxStyle.Exclamation)
                    End Try
                End If
            End If
        Else

        End If
    End Sub

End Class
