' Looks up customers on the main sales form and fills the sale with the result. The ID field is
' reduced to digits on Enter or Leave and passed to BuscarClientes, which builds a prefixed code
' and asks Ws for that customer. A found customer who is not blocked is copied into DatosCliente
' and spread into the screen fields, withholding and credit globals, loyalty discounts, the price
' list and the invoice header row. An unknown customer can instead be created through
' Frm_Clientes. The Leave handler runs further credit, loyalty, seller and price-list work only
' when lbl_idcliente differs from UltimaCedulaValidada. Label2 opens the customer editor after a
' permission check or an authorization dialog.
Partial Public Class Frm_Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Editing is offered only when both a name and an ID are on screen. A user holding
    ''' FRONT_Editar_Cliente goes straight to the editor, and anyone else must pass Frm_Autorizacion
    ''' first.
    ''' </summary>
    Private Sub Label2_Click(sender As Object, e As EventArgs) Handles Label2.Click
        If txt_nombre.Text <> "" And txt_cedula.Text <> "" Then
            Dim Editar As Boolean
            Editar = Ws.HasAccessFRONT(Usuario, "FRONT_Editar_Cliente")
            If Not Editar Then
                ' The dialog is shown modally only when the form has not been created yet.
                ' Otherwise it is only brought to front and relabelled, and Autorizado is read
                ' right away.
                If Frm_Autorizacion.Created = False Then
                    Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                    Frm_Autorizacion.Caso = "EDITAR_CLIENTE"
                    Frm_Autorizacion.lbl_Permiso.Text = "EDITAR INFORMACION DEL CLIENTE"
                    Frm_Autorizacion.TopMost = True
                    Frm_Autorizacion.ShowDialog()
                Else
                    Frm_Autorizacion.BringToFront()
                    Frm_Autorizacion.Caso = "EDITAR_CLIENTE"
                    Frm_Autorizacion.lbl_Permiso.Text = "EDITAR INFORMACION DEL CLIENTE"
                    Frm_Autorizacion.TopMost = True
                End If
                ' Autorizado is used once and then reset to False, so the next edit asks for
                ' authorization again.
                If Autorizado = False Then Exit Sub
                Autorizado = False
            Else
                ' With their own permission, the logged-in user is recorded as the one who
                ' authorized the edit.
                NombreAutorizado = Usuario
            End If
            Frm_Clientes.TopMost = True
            ' The editor opens with caso "1" and the code shown in lbl_idcliente, which only
            ' BuscarClientes sets.
            Frm_Clientes.caso = "1"
            Frm_Clientes.CodigoCliente = lbl_idcliente.Text
            Frm_Clientes.ShowDialog()
        End If
    End Sub


    ''' <summary>
    ''' A new prefix empties the digits, so an old number is not searched under a different prefix.
    ''' BuscarClientes also writes this combo, which lands here before it refills txt_cedula.
    ''' </summary>
    Private Sub Cmb_Prefijo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmb_Prefijo.TextChanged
        txt_cedula.Text = ""
        txt_cedula.Focus()
    End Sub
    Private Sub Cmb_Prefijo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Cmb_Prefijo.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Marking Enter as handled keeps the combo from acting on the key; it only moves focus
            ' to the ID field.
            e.Handled = True
            txt_cedula.Focus()
        End If
    End Sub
    Private Sub Txt_cedula_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_cedula.KeyDown
        ' Every key passes through DigitosCedula before the Enter handling below.
        DigitosCedula(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            If txt_cedula.TextLength > 0 Then
                ' Text that IsNumeric rejects is passed through ExtraerDigitosNumericos before the
                ' search; numeric text is searched as typed.
                If Not IsNumeric(txt_cedula.Text) Then
                    txt_cedula.Text = ExtraerDigitosNumericos(txt_cedula.Text)
                End If
                BuscarClientes(txt_cedula.Text)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Pressing Enter and then leaving the field runs BuscarClientes twice for the same text. Only
    ''' the first run changes lbl_idcliente, so the block guarded by UltimaCedulaValidada runs once
    ''' per customer.
    ''' </summary>
    Private Sub Txt_cedula_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_cedula.Leave
        If txt_cedula.TextLength > 0 Then
            If Not IsNumeric(txt_cedula.Text) Then
                txt_cedula.Text = ExtraerDigitosNumericos(txt_cedula.Text)
            End If
            BuscarClientes(txt_cedula.Text)
            ' The comparison ignores case. When the search finds nothing, fails, or hits a blocked
            ' customer, lbl_idcliente keeps its old value and nothing below runs again.
            If UCase(UltimaCedulaValidada) <> UCase(lbl_idcliente.Text) Then
                UltimaCedulaValidada = lbl_idcliente.Text
                If ClienteVentaCredito Then
                    ' The credit check runs only for credit customers with a nonzero limit or
                    ' nonzero days. VerificarCredito returns "0" when there is nothing to report,
                    ' and any other text is shown to the user.
                    If LimiteCredito <> 0 Or DiasCredito <> 0 Then
                        Dim msgCredito = VerificarCredito(lbl_idcliente.Text, LimiteCredito, DiasCredito)
                        If msgCredito <> "0" Then FrmMensaje_SoloAceptar.Show(msgCredito, "Información del Sistema")
                    End If
                End If
                ' This guards against an empty DatosCliente before any customer has loaded.
                If DatosCliente.Tables.Count > 0 AndAlso DatosCliente.Tables(0).Rows.Count > 0 Then
                    If Not IsDBNull(DatosCliente.Tables(0).Rows(0).Item("Fidelizacion")) AndAlso DatosCliente.Tables(0).Rows(0).Item("Fidelizacion") Then
                        LLamarGlobo(Me, "El cliente se encuentra fidelizado", "Fidelización", Me, False)
                    End If

                    ' The customer's assigned seller fills in only when no seller has been chosen
                    ' yet. Tag holds the code, Text holds the name, and DBNull becomes an empty
                    ' string in each.
                    If Txt_Vendedor.Text = "" Then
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
                    End If

                    Try
                        ' A customer with no list of their own falls back to the POS default list.
                        Dim CodListaCliente As Object = If(IsDBNull(DatosCliente.Tables(0).Rows(0).Item("ListaPrecio")), ConfigPOS.ListaPrecio.CodListaPrecioSap, DatosCliente.Tables(0).Rows(0).Item("ListaPrecio"))
                        ' Existing lines are repriced only when the setting allows it, the invoice
                        ' already has lines, the list really changes, and no backup is being
                        ' restored. An invoice without lines already got its list in
                        ' BuscarClientes.
                        If ConfigPOS.ActListaPrecioEnCambioCliente AndAlso DatosFactura.Tables("LINE").Rows.Count > 0 AndAlso CodListaCliente <> GCodListaPrecioActual AndAlso Not RecuperandoRespaldo Then
                            ' The globals are set after repricing. During this call
                            ' GCodListaPrecioActual still holds the previous list.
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
                    Catch ex As Exception

                    End Try

                End If
            End If
        End If
    End Sub
    Sub BuscarClientes(ByVal Codigo As String)
        Dim CodigoBusqueda As String
        ' A code that starts with V, J, G, E or C is searched as typed. Otherwise the combo prefix
        ' and a hyphen go in front, so prefix "V" with "12345678" gives "V-12345678".
        If Mid(Codigo, 1, 1) = "V" Or Mid(Codigo, 1, 1) = "J" Or Mid(Codigo, 1, 1) = "G" Or Mid(Codigo, 1, 1) = "E" Or Mid(Codigo, 1, 1) = "C" Then
            CodigoBusqueda = Codigo
        Else
            CodigoBusqueda = Cmb_Prefijo.Text + "-" + Codigo
        End If
        ' For "V-12345678", 10 - 2 = 8 digits, which must not exceed txt_cedula.MaxLength. The
        ' same 2 is subtracted when the user typed the prefix without a hyphen.
        Try
            ' The limit covers the digits typed, without the prefix and hyphen.
            If CodigoBusqueda.Length - 2 > txt_cedula.MaxLength Then
                FrmMensaje_AceptarCancelar.Show("La Longitud de la cedula/Rif no valida", "Información del Sistema", "Aceptar", "Cancelar")
                Exit Sub
            End If

            Dim DatosConsulta As New DataSet
            ' Only row 0 of the first returned table is treated as the customer.
            DatosConsulta = Ws.GetClienteSelectRif(CodigoBusqueda)
            ' RifCliente takes the searched code before the existence and block checks, so it
            ' changes even when no customer is loaded.
            RifCliente = CodigoBusqueda
            If DatosConsulta.Tables(0).Rows.Count > 0 Then
                If DatosConsulta.Tables(0).Rows.Count > 0 Then
                    ' A blocked customer exits before any field is written. DatosCliente still
                    ' holds the previous customer, as the screen and the invoice header do.
                    If IsDBNull(DatosConsulta.Tables(0).Rows(0).Item("Bloqueado")) Then
                    Else
                        If DatosConsulta.Tables(0).Rows(0).Item("Bloqueado") Then
                            FrmMensaje_AceptarCancelar.Show("El cliente se encuetra bloqueado, no se permiten ventas al cliente seleccionado", "Información del Sistema", "Aceptar", "Cancelar")
                            Exit Sub
                        End If
                    End If
                    ' DatosCliente gets its own copy of the result. Txt_cedula_Leave reads it
                    ' later for loyalty, seller and price list.
                    DatosCliente = DatosConsulta.Copy()
                    ' Writing the prefix can raise Cmb_Prefijo_TextChanged, which clears
                    ' txt_cedula. That is why the ID is written after this line.
                    Cmb_Prefijo.Text = Mid(CodigoBusqueda, 1, 1)
                    If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("CodCliente")) Then
                        lbl_idcliente.Text = ""
                        CodigoCliente = ""
                    Else
                        ' lbl_idcliente and CodigoCliente both hold CodCliente. The Leave handler
                        ' and Label2 read the label.
                        lbl_idcliente.Text = DatosCliente.Tables(0).Rows(0).Item("CodCliente")
                        CodigoCliente = DatosCliente.Tables(0).Rows(0).Item("CodCliente")
                    End If

                    If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("RifCliente")) Then
                        txt_cedula.Text = ""
                    Else
                        txt_cedula.Text = DatosCliente.Tables(0).Rows(0).Item("RifCliente")
                    End If
                    ' Lbl_Nombre changes only when a name exists, so a null name leaves the
                    ' previous customer's name on that label.
                    If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("NomCliente")) Then
                        txt_nombre.Text = ""
                    Else
                        txt_nombre.Text = DatosCliente.Tables(0).Rows(0).Item("NomCliente")
                        Lbl_Nombre.Text = DatosCliente.Tables(0).Rows(0).Item("NomCliente")
                    End If
                    ' Telefono wins, and Telefono1 is used only when Telefono is null.
                    If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("Telefono")) Then
                        txt_telefono.Text = ""
                        If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("Telefono1")) Then
                            txt_telefono.Text = ""
                        Else
                            txt_telefono.Text = DatosCliente.Tables(0).Rows(0).Item("Telefono1")
                        End If
                    Else
                        txt_telefono.Text = DatosCliente.Tables(0).Rows(0).Item("Telefono")
                    End If
                    If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("CorreoElectronico")) Then
                        Txt_correo.Text = ""
                    Else
                        Txt_correo.Text = DatosCliente.Tables(0).Rows(0).Item("CorreoElectronico")
                    End If
                    If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("Direccion")) Then
                        txt_direccion.Text = ""
                    Else
                        txt_direccion.Text = DatosCliente.Tables(0).Rows(0).Item("Direccion")
                    End If

                    ' When the columns are null, IVA withholding defaults to agent "NO", rate 0
                    ' and empty code and name.
                    If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("Agente")) Then
                        AgenteRetencionIVA = "NO"
                    Else
                        AgenteRetencionIVA = DatosCliente.Tables(0).Rows(0).Item("Agente")
                    End If
                    If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("tasa")) Then
                        PorcentajeRetencionIVA = 0
                    Else
                        PorcentajeRetencionIVA = DatosCliente.Tables(0).Rows(0).Item("tasa")
                    End If
                    If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("codigoret")) Then
                        CodigoRetencionIVA = ""
                    Else
                        CodigoRetencionIVA = DatosCliente.Tables(0).Rows(0).Item("codigoret")
                    End If
                    If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("NombreRetencion")) Then
                        NombreRetencionIVA = ""
                    Else
                        NombreRetencionIVA = DatosCliente.Tables(0).Rows(0).Item("NombreRetencion")
                    End If

                    If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("VentasACredito")) Then
                        ClienteVentaCredito = False
                    Else
                        ClienteVentaCredito = FormatNumber(DatosCliente.Tables(0).Rows(0).Item("VentasACredito"), 2)
                    End If
                    ' Null limit or days become 0, which makes the Leave handler skip its credit
                    ' check.
                    If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("LimiteCredito")) Then
                        LimiteCredito = 0
                    Else
                        LimiteCredito = DatosCliente.Tables(0).Rows(0).Item("LimiteCredito")
                    End If
                    If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("DiasCredito")) Then
                        DiasCredito = 0
                    Else
                        DiasCredito = DatosCliente.Tables(0).Rows(0).Item("DiasCredito")
                    End If

                    ' The default ISLR code is computed whenever the column is not null, even when
                    ' the flag in it is False.
                    If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("RetencionISLR")) Then
                        AgenteRetencionISLR = False
                        CodigoRetencionISLRDefault = ""
                    Else
                        AgenteRetencionISLR = DatosCliente.Tables(0).Rows(0).Item("RetencionISLR")
                        CodigoRetencionISLRDefault = AsignarCodigoRetencionEspeciales("ISLR")
                    End If

                    ' Municipal withholding follows the same pattern as ISLR, using the "RRMM"
                    ' key.
                    If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("RetencionRRMM")) Then
                        AgenteRetencionMunicipal = False
                        CodigoRetencionMunicipalDefault = ""
                    Else
                        AgenteRetencionMunicipal = DatosCliente.Tables(0).Rows(0).Item("RetencionRRMM")
                        CodigoRetencionMunicipalDefault = AsignarCodigoRetencionEspeciales("RRMM")
                    End If

                    ' Loyalty discounts are loaded only for loyalty customers, using their
                    ' CodFidelizacion. Every other path below leaves both discount percentages at
                    ' 0.
                    If Not IsDBNull(DatosCliente.Tables(0).Rows(0).Item("Fidelizacion")) AndAlso DatosCliente.Tables(0).Rows(0).Item("Fidelizacion") Then
                        DatosFidelizacion = Ws.GetFidelizacionSelectByCodigo(DatosCliente.Tables(0).Rows(0).Item("CodFidelizacion"))
                        If DatosFidelizacion.Tables.Count > 0 AndAlso DatosFidelizacion.Tables(0).Rows.Count > 0 Then
                            ' The base loyalty discount applies only when the program enables
                            ' DescuentoFidelidad.
                            If DatosFidelizacion.Tables(0).Rows(0).Item("DescuentoFidelidad") Then
                                PorcDescFidelizacionCliente = DatosFidelizacion.Tables(0).Rows(0).Item("PorcDescuentoFidelidad")
                            Else
                                PorcDescFidelizacionCliente = 0
                            End If

                            ' An extra discount bought with points needs both points and
                            ' redemption enabled. Whatever PorcDescAdicionalFidelizacion held
                            ' before is first capped at MaxPorcDescAdicional.
                            If DatosFidelizacion.Tables(0).Rows(0).Item("PuntosFidelidad") AndAlso DatosFidelizacion.Tables(0).Rows(0).Item("CanjePtosPorDescuentoAdicional") Then
                                If PorcDescAdicionalFidelizacion > DatosFidelizacion.Tables(0).Rows(0).Item("MaxPorcDescAdicional") Then PorcDescAdicionalFidelizacion = DatosFidelizacion.Tables(0).Rows(0).Item("MaxPorcDescAdicional")

                                ' The rate is PorcDescPorCadaXPtosCanjeado / PorCadaXPtosCanjeado
                                ' rounded to 4 places; 1% per 100 points gives 0.01 per point. A
                                ' request of 5% needs 5 / 0.01 = 500 points, so with 300 points
                                ' the discount drops to 300 * 0.01 = 3%.
                                If Math.Round(DatosCliente.Tables(0).Rows(0).Item("PtosAcumulados"), 4) < (PorcDescAdicionalFidelizacion / Math.Round(DatosFidelizacion.Tables(0).Rows(0).Item("PorcDescPorCadaXPtosCanjeado") / DatosFidelizacion.Tables(0).Rows(0).Item("PorCadaXPtosCanjeado"), 4)) Then
                                    PorcDescAdicionalFidelizacion = Math.Round(DatosCliente.Tables(0).Rows(0).Item("PtosAcumulados"), 4) * Math.Round(DatosFidelizacion.Tables(0).Rows(0).Item("PorcDescPorCadaXPtosCanjeado") / DatosFidelizacion.Tables(0).Rows(0).Item("PorCadaXPtosCanjeado"), 4)

                                    ' The discount from points can never go above 100%.
                                    If PorcDescAdicionalFidelizacion > 100 Then PorcDescAdicionalFidelizacion = 100
                                End If

                                ' The points charged come from the final discount, so 3% at 0.01
                                ' per point charges 300 points.
                                PuntosGastados = PorcDescAdicionalFidelizacion / Math.Round(DatosFidelizacion.Tables(0).Rows(0).Item("PorcDescPorCadaXPtosCanjeado") / DatosFidelizacion.Tables(0).Rows(0).Item("PorCadaXPtosCanjeado"), 4)
                            Else
                                PorcDescAdicionalFidelizacion = 0
                            End If
                        Else
                            PorcDescFidelizacionCliente = 0
                            PorcDescAdicionalFidelizacion = 0
                        End If
                    Else
                        PorcDescFidelizacionCliente = 0
                        PorcDescAdicionalFidelizacion = 0
                    End If

                    If DatosFactura.Tables("LINE").Rows.Count = 0 Then 'Asignar Lista de precios solo si no hay articulos agregados a la Factura
                        ' This uses the same fallback to the POS default list as Txt_cedula_Leave.
                        ' When lines already exist, that handler decides whether to reprice.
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


                    ' The header row takes the text boxes just filled, so null customer fields
                    ' land in the invoice as empty strings.
                    If DatosFactura.Tables("HDR").Rows.Count > 0 Then
                        DatosFactura.Tables("HDR").Rows(0).Item("CodCliente") = lbl_idcliente.Text
                        DatosFactura.Tables("HDR").Rows(0).Item("NomCliente") = txt_nombre.Text
                        DatosFactura.Tables("HDR").Rows(0).Item("Direccion") = txt_direccion.Text
                        DatosFactura.Tables("HDR").Rows(0).Item("Rif") = txt_cedula.Text
                        DatosFactura.Tables("HDR").Rows(0).Item("Telefono") = txt_telefono.Text
                    End If
                    ' Totals are recomputed only after the customer-based globals above are set.
                    ' SumaFactura runs only when LINE has rows, while DarFormato runs whenever the
                    ' grid has rows.
                    If grd_articulos.RowCount > 0 Then
                        If DatosFactura.Tables("LINE").Rows.Count > 0 Then SumaFactura()
                        DarFormato()
                    End If
                    ' Product entry opens after a customer loads and closes again at the decline
                    ' branch below.
                    txt_barra.Enabled = True
                    Btn_Buscarproducto.Enabled = True
                    Btn_RFID.Enabled = True
                    txt_barra.Focus()
                End If
            Else
                ' When the customer is not found and the user accepts, Frm_Clientes opens in caso
                ' "1". It is pre-filled with the searched code, the typed digits, the prefix and
                ' the POS default price list.
                If FrmMensaje_AceptarCancelar.Show("El cliente no existe, ¿Desea crearlo?", "Información del Sistema", "Aceptar", "Cancelar") = DialogResult.OK Then
                    Frm_Clientes.caso = "1"
                    Frm_Clientes.CodigoCliente = CodigoBusqueda
                    Frm_Clientes.Txt_Rif.Text = txt_cedula.Text
                    Frm_Clientes.Txt_Prefijo.Text = Cmb_Prefijo.Text
                    Frm_Clientes.Txt_CodListaPrecio.Text = ConfigPOS.ListaPrecio.CodListaPrecioSap
                    Frm_Clientes.Txt_DescListaPrecios.Text = ConfigPOS.ListaPrecio.NomListaPrecioSap
                    Frm_Clientes.Txt_Nombre.Focus()
                    ' Timer2 is started before the modal dialog opens, so it is already running
                    ' when the form appears.
                    Frm_Clientes.Timer2.Start()
                    Frm_Clientes.ShowDialog()
                Else
                    txt_cedula.Text = ""
                    txt_cedula.Focus()
                    txt_barra.Enabled = False
                    Btn_Buscarproducto.Enabled = False
                    Btn_RFID.Enabled = False
                End If
                ' DarFormato runs whether the user created the customer or declined.
                DarFormato()
            End If
        Catch EX As Exception
            ' Any exception, from the service call or a missing column, gives one generic message
            ' and clears the ID. Fields and globals written before the failure keep their new
            ' values.
            FrmMensaje_SoloAceptar.Show("Error al leer información del cliente", "Información del Sistema")
            txt_cedula.Text = ""
            txt_cedula.Focus()
        End Try
    End Sub
End Class
