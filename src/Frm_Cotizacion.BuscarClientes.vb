' Looks up a customer by RIF or cedula through the web service and, when a record is found and not
' locked, loads it into the quotation form: the on-screen fields, the tax-withholding and credit
' settings, the loyalty discounts, the price list and the header row of DatosCotizacion.
' BuscarClientes builds the full RIF from the typed code and the prefix combo, checks its length
' and queries Ws. It then either fills the form-level fields that the rest of the quotation reads
' (DatosCliente, CodigoCliente, RifCliente and others) or offers to open Frm_Clientes to create
' the missing customer. When the quotation already has lines, the price list is left alone and
' SumaCotizacion is rerun. The button handler opens a modal search window for quotations.
Partial Public Class Frm_Cotizacion
    Inherits System.Windows.Forms.Form

#Region "Funciones"
    ''' <summary>
    ''' Takes either a full RIF that already starts with a prefix letter, or bare digits to which
    ''' the prefix chosen in Cmb_Prefijo is added. Every failure path ends in a message box and
    ''' either leaves early or clears Txt_cedula.
    ''' </summary>
    Public Sub BuscarClientes(ByVal Codigo As String)
        Dim Rif As String
        ' Only the first character is tested against V, J, G, E and C. For example "J-123" is kept
        ' as it is, while "12345678" with V in the combo becomes "V-12345678".
        If (Mid(Codigo, 1, 1) = "V") Or (Mid(Codigo, 1, 1) = "J") Or (Mid(Codigo, 1, 1) = "G") Or (Mid(Codigo, 1, 1) = "E") Or (Mid(Codigo, 1, 1) = "C") Then
            Rif = Codigo
        Else
            Rif = Cmb_Prefijo.Text & "-" & Codigo
        End If
        Try
            ' The check runs on the full RIF less its prefix and dash, before the service is
            ' called.
            If Rif.Length - 2 > Txt_cedula.MaxLength Then
                FrmMensaje_AceptarCancelar.Show("La Longitud de la cedula/Rif no valida", "Información del Sistema", "Aceptar", "Cancelar")
                Exit Sub
            End If
            Dim Ds As New DataSet
            Ds = Ws.GetClienteSelectRif(Rif)

            ' RifCliente is updated before the customer is known to exist or to be unlocked, so it
            ' holds the searched RIF even when the lookup is refused.
            RifCliente = Rif

            ' Only the first row of the first table is read; any further rows are ignored.
            If Ds.Tables(0).Rows.Count > 0 Then

                If Ds.Tables(0).Rows.Count > 0 Then
                    ' A null Bloqueado counts as not locked. Only a true value blocks the
                    ' customer, and DatosCliente keeps the previous one.
                    If IsDBNull(Ds.Tables(0).Rows(0).Item("Bloqueado")) = True Then

                    Else
                        If Ds.Tables(0).Rows(0).Item("Bloqueado") Then
                            FrmMensaje_AceptarCancelar.Show("El cliente se encuetra bloqueado, no se permiten Transacciones al cliente seleccionado", "Información del Sistema", "Aceptar", "Cancelar")
                            Exit Sub
                        End If
                    End If
                    ' The copy is taken only after the lock check has passed, and every value
                    ' below is read from DatosCliente rather than from Ds.
                    DatosCliente = Ds.Copy

                    Cmb_Prefijo.Text = Mid(Rif, 1, 1)

                    If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("CodCliente")) Then
                        lbl_idcliente.Text = ""
                        CodigoCliente = ""
                    Else
                        lbl_idcliente.Text = DatosCliente.Tables(0).Rows(0).Item("CodCliente")
                        CodigoCliente = DatosCliente.Tables(0).Rows(0).Item("CodCliente")
                    End If

                    If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("RifCliente")) Then
                        Txt_cedula.Text = ""
                    Else
                        Dim Prefijo As String = DatosCliente.Tables(0).Rows(0).Item("RifCliente")
                        ' The cedula box and the prefix are rebuilt from the searched Rif, not
                        ' from the RifCliente column, and the split expects the "X-digits" shape:
                        ' "V-12345678" gives "12345678" and "V".
                        Txt_cedula.Text = Rif.Substring(2)

                        Cmb_Prefijo.Text = Rif.Substring(0, 1)

                    End If

                    If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("NomCliente")) Then
                        Lbl_Nombre.Text = ""
                    Else
                        Lbl_Nombre.Text = DatosCliente.Tables(0).Rows(0).Item("NomCliente")
                    End If

                    ' Telefono wins when present; Telefono1 is used only as a fallback when
                    ' Telefono is null.
                    If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("Telefono")) Then
                        Txt_telefono.Text = ""
                        If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("Telefono1")) Then
                            Txt_telefono.Text = ""
                        Else
                            Txt_telefono.Text = DatosCliente.Tables(0).Rows(0).Item("Telefono1")
                        End If
                    Else
                        Txt_telefono.Text = DatosCliente.Tables(0).Rows(0).Item("Telefono")
                    End If

                    If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("CorreoElectronico")) Then
                        Txt_correo.Text = ""
                    Else
                        Txt_correo.Text = DatosCliente.Tables(0).Rows(0).Item("CorreoElectronico")
                    End If

                    If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("Direccion")) Then
                        Txt_direccion.Text = ""
                    Else
                        Txt_direccion.Text = DatosCliente.Tables(0).Rows(0).Item("Direccion")
                    End If

                    ' Null withholding and credit data fall back to neutral defaults: agent "NO",
                    ' rate 0, empty code and name, and no credit, ISLR or municipal withholding.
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

                    If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("RetencionISLR")) Then
                        AgenteRetencionISLR = False
                    Else
                        AgenteRetencionISLR = DatosCliente.Tables(0).Rows(0).Item("RetencionISLR")
                    End If

                    If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("RetencionRRMM")) Then
                        AgenteRetencionMunicipal = False
                    Else
                        AgenteRetencionMunicipal = DatosCliente.Tables(0).Rows(0).Item("RetencionRRMM")
                    End If

                    ' The loyalty program is fetched only when the Fidelizacion flag is true. In
                    ' every other path both discount percentages are reset to 0, while
                    ' PuntosGastados keeps its earlier value.
                    If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("Fidelizacion")) = False AndAlso DatosCliente.Tables(0).Rows(0).Item("Fidelizacion") Then
                        DatosFidelizacion = Ws.GetFidelizacionSelectByCodigo(DatosCliente.Tables(0).Rows(0).Item("CodFidelizacion"))
                        If DatosFidelizacion.Tables.Count > 0 Then
                            If DatosFidelizacion.Tables(0).Rows.Count > 0 Then
                                If DatosFidelizacion.Tables(0).Rows(0).Item("DescuentoFidelidad") Then
                                    PorcDescFidelizacionCliente = DatosFidelizacion.Tables(0).Rows(0).Item("PorcDescuentoFidelidad")
                                Else
                                    PorcDescFidelizacionCliente = 0
                                End If

                                ' The additional discount trades points for a percentage. The rate
                                ' per point is PorcDescPorCadaXPtosCanjeado divided by
                                ' PorCadaXPtosCanjeado, rounded to 4 places, and the percentage
                                ' already held in PorcDescAdicionalFidelizacion is first capped at
                                ' MaxPorcDescAdicional.
                                If DatosFidelizacion.Tables(0).Rows(0).Item("PuntosFidelidad") AndAlso DatosFidelizacion.Tables(0).Rows(0).Item("CanjePtosPorDescuentoAdicional") Then
                                    If PorcDescAdicionalFidelizacion > DatosFidelizacion.Tables(0).Rows(0).Item("MaxPorcDescAdicional") Then
                                        PorcDescAdicionalFidelizacion = DatosFidelizacion.Tables(0).Rows(0).Item("MaxPorcDescAdicional")
                                    End If
                                    ' If the points on hand cannot pay for the requested
                                    ' percentage, the percentage is cut to what they can buy.
                                    ' Example: 5% per 100 points gives a rate of 0.05, so a
                                    ' request of 8% needs 160 points, and a customer with 100
                                    ' points gets 100 x 0.05 = 5%.
                                    If Math.Round(DatosCliente.Tables(0).Rows(0).Item("PtosAcumulados"), 4) < (PorcDescAdicionalFidelizacion / Math.Round((DatosFidelizacion.Tables(0).Rows(0).Item("PorcDescPorCadaXPtosCanjeado") / DatosFidelizacion.Tables(0).Rows(0).Item("PorCadaXPtosCanjeado")), 4)) Then
                                        PorcDescAdicionalFidelizacion = Math.Round(DatosCliente.Tables(0).Rows(0).Item("PtosAcumulados"), 4) * Math.Round((DatosFidelizacion.Tables(0).Rows(0).Item("PorcDescPorCadaXPtosCanjeado") / DatosFidelizacion.Tables(0).Rows(0).Item("PorCadaXPtosCanjeado")), 4)
                                        If PorcDescAdicionalFidelizacion > 100 Then
                                            PorcDescAdicionalFidelizacion = 100
                                        End If
                                    End If

                                    ' Points spent are the final percentage divided back by the
                                    ' same rate; in the example above, 5 / 0.05 = 100 points.
                                    PuntosGastados = (PorcDescAdicionalFidelizacion / Math.Round((DatosFidelizacion.Tables(0).Rows(0).Item("PorcDescPorCadaXPtosCanjeado") / DatosFidelizacion.Tables(0).Rows(0).Item("PorCadaXPtosCanjeado")), 4))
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
                    Else
                        PorcDescFidelizacionCliente = 0
                        PorcDescAdicionalFidelizacion = 0
                    End If

                    ' The customer's price list replaces the current one only while the quotation
                    ' has no lines, so lines already added keep their pricing. A null list falls
                    ' back to the POS default from ConfigPOS.
                    If DatosCotizacion.Tables("LINE").Rows.Count = 0 Then
                        If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("ListaPrecio")) = False Then
                            GCodListaPrecioActual = DatosCliente.Tables(0).Rows(0).Item("ListaPrecio")
                        Else
                            GCodListaPrecioActual = ConfigPOS.ListaPrecio.CodListaPrecioSap
                        End If
                        If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("NombreListaPrecio")) = False Then
                            GListaPrecioActual = DatosCliente.Tables(0).Rows(0).Item("NombreListaPrecio")
                        Else
                            GListaPrecioActual = ConfigPOS.ListaPrecio.NomListaPrecioSap
                        End If
                        Txt_NombreListaPrecios.Text = GListaPrecioActual
                    End If

                    ' The quotation header mirrors the customer just loaded. Rif comes from the
                    ' database column, while the other fields take the text now on screen.
                    If DatosCotizacion.Tables(0).Rows.Count > 0 Then
                        DatosCotizacion.Tables(0).Rows(0).Item("CodCliente") = lbl_idcliente.Text
                        DatosCotizacion.Tables(0).Rows(0).Item("NomCliente") = Lbl_Nombre.Text
                        DatosCotizacion.Tables(0).Rows(0).Item("Direccion") = Txt_direccion.Text
                        DatosCotizacion.Tables(0).Rows(0).Item("Rif") = DatosCliente.Tables(0).Rows(0).Item("RifCliente")
                        DatosCotizacion.Tables(0).Rows(0).Item("Telefono") = Txt_telefono.Text

                    End If


                    ' SumaCotizacion runs only when lines exist, so their totals are redone after
                    ' the customer changes.
                    If DatosCotizacion.Tables("LINE").Rows.Count > 0 Then
                        SumaCotizacion()
                    End If

                    DarFormato()
                    txt_barra.Focus()
                End If

            Else
                ' When no row comes back, the user may create the customer. Frm_Clientes is
                ' prefilled with the searched RIF, the split cedula and prefix, and the POS
                ' default price list, then shown modally.
                If FrmMensaje_AceptarCancelar.Show("El cliente no existe, ¿Desea crearlo?", "Información del Sistema", "Aceptar", "Cancelar") = System.Windows.Forms.DialogResult.OK Then


                    Frm_Clientes.caso = "2"
                    Frm_Clientes.CodigoCliente = Rif
                    Frm_Clientes.Txt_Rif.Text = Txt_cedula.Text
                    Frm_Clientes.Txt_Prefijo.Text = Cmb_Prefijo.Text
                    Frm_Clientes.Txt_CodListaPrecio.Text = ConfigPOS.ListaPrecio.CodListaPrecioSap
                    Frm_Clientes.Txt_DescListaPrecios.Text = ConfigPOS.ListaPrecio.NomListaPrecioSap
                    Frm_Clientes.Txt_Nombre.Focus()
                    Frm_Clientes.Timer2.Start()
                    Frm_Clientes.ShowDialog()

                Else
                    ' Declining clears the cedula and returns focus to it for a new search.
                    Txt_cedula.Text = ""
                    Txt_cedula.Focus()
                End If
                DarFormato()
            End If


        Catch ex As Exception
            ' Any exception in the lookup or the field copying, such as a missing column or table,
            ' ends here with a generic message and a cleared cedula. Values assigned before the
            ' failure stay as set.
            FrmMensaje_SoloAceptar.Show("Error al leer información del cliente", "Información del Sistema")
            Txt_cedula.Text = ""
            Txt_cedula.Focus()
        End Try
    End Sub


#End Region

#Region "Botones"
    ''' <summary>
    ''' Opens the search window in quotation mode, waits for it modally and disposes it after it
    ''' closes. Nothing is read back from it here.
    ''' </summary>
    Private Sub Btn_BuscarCotizacion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_BuscarCotizacion.Click
        Dim FrmLoad As Frm_Busqueda = New Frm_Busqueda
        FrmLoad.StartPosition = FormStartPosition.CenterScreen
        FrmLoad.Caso = "BUSCARCOTIZACION"
        FrmLoad.Text = "Buscar Usuario y Orden "
        FrmLoad.Lbl_Buscar.Text = "Codigo/Cedula"
        FrmLoad.txt_filtro.Focus()
        FrmLoad.ShowDialog()
        FrmLoad.Dispose()
    End Sub
#End Region


End Class
