' Loads a client into the delivery note by the id typed in Txt_cedula, and lets the user edit that
' client or cancel back to the main form's client. Pressing Enter in the box and leaving it both
' clean the text and call BuscarClientes. BuscarClientes queries the web service, rejects blocked
' clients, keeps a copy in DatosCliente, fills the controls and the withholding and credit fields,
' writes the client into the note header and recomputes totals. The Leave handler then uses
' DatosCliente to set the vendor and, when needed, to reprice existing lines.
' GCodListaPrecioActual, GListaPrecioActual, DatosCliente and DatosNotaEntrega are shared by all
' of these steps.
Imports System.Drawing.Printing
Imports System.Math
Imports System.Net.Mail
Imports DevComponents.DotNetBar
Imports System.Drawing
Imports Newtonsoft

Partial Public Class Frm_NotaDeEntrega
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"

    'Variables para guardar los valores principales de la lista de precio del cliente en el momento de llamar a esta ventana
    'en caso de cancelar la factura se restauraran estos valores asignados por defecto del principal 

    'Variable que guarda el documento parqueado por si se cancela el recuperado

#End Region

#Region "Funciones"
    ''' <summary>
    ''' Txt_Vendedor.Tag holds the vendor code and Text holds its name, with "-1" in Tag meaning no
    ''' vendor. The vendor is filled only when SolicitarVendedor is on and CodigoVendedorSAP matches
    ''' a row. Every other case, including any exception inside the Try, clears it. The service call
    ''' sits before the Try, so a failure there reaches the caller instead.
    ''' </summary>
    Private Sub LlenarCboBoxVendedores()
        DatosVendedores = Ws.GetVendedorActivosAll()

        Try
            ' The code is quoted inside the filter, so it is compared as text; for example
            ' CodigoVendedorSAP "12" gives CodigoVendedor='12'. Only the first matching row is
            ' used.
            Dim Filas() As DataRow = DatosVendedores.Tables(0).Select($"CodigoVendedor='{CodigoVendedorSAP}'")
            If ConfigCaja.SolicitarVendedor Then
                If Filas.Length > 0 Then
                    Txt_Vendedor.Text = Filas.First().Item("NombreVendedor")
                    Txt_Vendedor.Tag = Filas.First().Item("CodigoVendedor")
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
#End Region

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click

        ' The handler does anything only when a client is loaded, meaning both a name and an id
        ' are showing.
        If Lbl_Nombre.Text <> "" And Txt_cedula.Text <> "" Then

            ' A user without FRONT_Editar_Cliente must pass through Frm_Autorizacion, and the
            ' result is read from Autorizado once the dialog returns.
            Dim tieneAcceso As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_Editar_Cliente")

            If Not tieneAcceso Then
                If Not Frm_Autorizacion.Created Then
                    Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                    Frm_Autorizacion.Caso = "EDITAR_CLIENTE"
                    Frm_Autorizacion.lbl_Permiso.Text = "EDITAR INFORMACION DEL CLIENTE"
                    Frm_Autorizacion.TopMost = True
                    Frm_Autorizacion.ShowDialog()
                Else
                    ' When the authorization form already exists it is only brought forward and
                    ' retargeted, not shown modally. Autorizado is therefore tested right away
                    ' with whatever value it currently holds.
                    Frm_Autorizacion.BringToFront()
                    Frm_Autorizacion.Caso = "EDITAR_CLIENTE"
                    Frm_Autorizacion.lbl_Permiso.Text = "EDITAR INFORMACION DEL CLIENTE"
                    Frm_Autorizacion.TopMost = True
                End If

                If Autorizado Then
                    ' Autorizado is reset after use, so the next edit needs a fresh authorization.
                    Autorizado = False
                Else
                    Exit Sub
                End If
            Else
                ' A user with the permission is recorded as their own authorizer.
                NombreAutorizado = Usuario
            End If

            Frm_Clientes.TopMost = True
            ' BuscarClientes also uses caso "4" when it creates a client; here it is given the
            ' loaded client's code.
            Frm_Clientes.caso = "4"
            Frm_Clientes.CodigoCliente = lbl_idcliente.Text
            Frm_Clientes.ShowDialog()

        End If
    End Sub

    Private Sub Cmb_Prefijo_TextChanged(sender As Object, e As EventArgs) Handles Cmb_Prefijo.TextChanged

        ' Changing the prefix clears the number, so a number typed under the old prefix is not
        ' searched with the new one.
        Txt_cedula.Text = ""
        Txt_cedula.Focus()

    End Sub

    Private Sub Txt_cedula_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_cedula.KeyDown

        DigitosCedula(sender, e)

        Select Case e.KeyCode
            Case Keys.Enter
                ' The search runs only when the box has text. Non-numeric text is first passed
                ' through ExtraerDigitosNumericos.
                If Txt_cedula.TextLength > 0 Then

                    If Not IsNumeric(Txt_cedula.Text) Then
                        Txt_cedula.Text = ExtraerDigitosNumericos(Txt_cedula.Text)
                    End If

                    BuscarClientes(Txt_cedula.Text)
                End If
        End Select

    End Sub

    ''' <summary>
    ''' After a successful lookup, BuscarClientes moves focus to txt_barra, which fires this
    ''' handler. A lookup started with Enter therefore usually runs a second time here, and
    ''' UltimaCedulaValidada keeps the work below from repeating for the same client.
    ''' </summary>
    Private Sub Txt_cedula_Leave(sender As Object, e As EventArgs) Handles Txt_cedula.Leave

        If Txt_cedula.TextLength > 0 Then

            If Not IsNumeric(Txt_cedula.Text) Then
                Txt_cedula.Text = ExtraerDigitosNumericos(Txt_cedula.Text)
            End If

            BuscarClientes(Txt_cedula.Text)

            ' The comparison ignores case. When the client is not found or is blocked,
            ' lbl_idcliente keeps its earlier value, so this block is skipped.
            If UCase(UltimaCedulaValidada) <> UCase(lbl_idcliente.Text) Then

                UltimaCedulaValidada = lbl_idcliente.Text

                If DatosCliente.Tables.Count > 0 Then
                    If DatosCliente.Tables(0).Rows.Count > 0 Then

                        If CBool(DatosCliente.Tables(0).Rows(0).Item("Fidelizacion")) Then
                            'Si el cliente se encuentr fidelizado muestra un mensaje informativo
                            LLamarGlobo(Me, "El cliente se encuentra fidelizado", "Fidelización", Me, False)
                        End If

                        ' The client's assigned vendor replaces the one LlenarCboBoxVendedores
                        ' chose. A null code leaves Tag empty here, not "-1".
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

                        'Actualizar la lista de precios y los porcentajes de descuento fidelizacion
                        Try
                            ' Lines are repriced only when the configuration allows it and the
                            ' note already has lines. With no lines, BuscarClientes has already
                            ' set the list globals. A null client list falls back to the POS
                            ' default. For example, client list "3" against current "1" calls
                            ' ActualizarPreciosPorLista("3"), then stores "3" and its name.
                            If ConfigPOS.ActListaPrecioEnCambioCliente Then
                                If DatosNotaEntrega.Tables("LINE").Rows.Count > 0 Then
                                    Dim CodListaCliente As Object = If(IsDBNull(DatosCliente.Tables(0).Rows(0).Item("ListaPrecio")), ConfigPOS.ListaPrecio.CodListaPrecioSap, DatosCliente.Tables(0).Rows(0).Item("ListaPrecio"))
                                    If CodListaCliente <> GCodListaPrecioActual Then
                                        ' The globals are assigned after this call, so if it
                                        ' throws, the empty Catch leaves the old list code and
                                        ' name in place.
                                        ActualizarPreciosPorLista(CodListaCliente)

                                        If Not IsDBNull(DatosCliente.Tables(0).Rows(0).Item("ListaPrecio")) Then
                                            Globales.GCodListaPrecioActual = DatosCliente.Tables(0).Rows(0).Item("ListaPrecio")
                                        Else
                                            Globales.GCodListaPrecioActual = ConfigPOS.ListaPrecio.CodListaPrecioSap
                                        End If
                                        If Not IsDBNull(DatosCliente.Tables(0).Rows(0).Item("NombreListaPrecio")) Then
                                            Globales.GListaPrecioActual = DatosCliente.Tables(0).Rows(0).Item("NombreListaPrecio")
                                        Else
                                            Globales.GListaPrecioActual = ConfigPOS.ListaPrecio.NomListaPrecioSap
                                        End If

                                        Txt_NombreListaPrecios.Text = GListaPrecioActual
                                    End If
                                End If
                            End If
                        Catch ex As Exception
                        End Try

                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The input may already carry its letter; only the first character is checked against V, J, G,
    ''' E and C. With no letter, the combo prefix and a dash are added, so "12345678" with prefix
    ''' "V" becomes "V-12345678", while "J-123" is kept as given.
    ''' </summary>
    Public Sub BuscarClientes(ByVal Codigo As String)
        Dim rif As String

        If Mid(Codigo, 1, 1) = "V" Or Mid(Codigo, 1, 1) = "J" Or Mid(Codigo, 1, 1) = "G" Or Mid(Codigo, 1, 1) = "E" Or Mid(Codigo, 1, 1) = "C" Then
            rif = Codigo
        Else
            rif = Cmb_Prefijo.Text & "-" & Codigo
        End If

        Try
            ' The combined value less its prefix and dash is checked against the box's MaxLength.
            If rif.Length - 2 > Txt_cedula.MaxLength Then
                ' For example, with MaxLength 10, "V-12345678901" has 13 characters, and 11 > 10
                ' rejects it before any service call.
                FrmMensaje_AceptarCancelar.Show("La Longitud de la cedula/Rif no valida", "Información del Sistema", "Aceptar", "Cancelar")
                Exit Sub
            End If


            Dim tablas As New DataSet
            tablas = Ws.GetClienteSelectRif(rif)

            ' RifCliente is set before the result is checked, so it holds the searched rif even
            ' when the client is missing or blocked.
            RifCliente = rif

            ' Only the first returned row is read. If the result has no table at all, the
            ' exception goes to the Catch below.
            If tablas.Tables(0).Rows.Count > 0 Then

                If tablas.Tables(0).Rows.Count > 0 Then


                    ' A null Bloqueado counts as not blocked. A blocked client exits before
                    ' DatosCliente or any control changes, so the previously loaded client stays
                    ' in place.
                    If IsDBNull(tablas.Tables(0).Rows(0).Item("Bloqueado")) Then
                        'NO SE PUEDE CARGAR INFO
                    Else
                        If CBool(tablas.Tables(0).Rows(0).Item("Bloqueado")) Then
                            FrmMensaje_AceptarCancelar.Show("El cliente se encuetra bloqueado, no se permiten Transacciones al cliente seleccionado", "Información del Sistema", "Aceptar", "Cancelar")
                            Exit Sub
                        End If
                    End If
                    'Guarda los datos devueltos desde memoria de los datos del cliente
                    DatosCliente = tablas.Copy


                    Cmb_Prefijo.Text = Mid(rif, 1, 1)
                    'Verificar si No esta llegando el código del cliente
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
                        Dim rif1 As String = CStr(DatosCliente.Tables(0).Rows(0).Item("RifCliente"))
                        ' The box and prefix come from the searched rif, not from the RifCliente
                        ' column. For example, "V-12345678" gives "12345678" and "V".
                        Txt_cedula.Text = rif.Substring(2)
                        Cmb_Prefijo.Text = rif.Substring(0, 1)
                    End If


                    If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("NomCliente")) Then
                        Lbl_Nombre.Text = ""
                    Else
                        Lbl_Nombre.Text = DatosCliente.Tables(0).Rows(0).Item("NomCliente")
                    End If


                    ' Telefono is preferred, and Telefono1 is used only when Telefono is null.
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

                    ' Null withholding data means no agent: "NO", a zero rate, and empty code and
                    ' name. ISLR and municipal withholding default to False below.
                    If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("Agente")) Then
                        AgenteRetencionIVA = "NO"
                    Else
                        AgenteRetencionIVA = DatosCliente.Tables(0).Rows(0).Item("Agente")
                    End If
                    If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("tasa")) Then
                        PorcentajeRetencionIVA = Decimal.Zero
                    Else
                        PorcentajeRetencionIVA = CDec(DatosCliente.Tables(0).Rows(0).Item("tasa"))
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

                    ' A null limit or null days leave the client with zero credit limit and zero
                    ' credit days.
                    If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("LimiteCredito")) Then
                        LimiteCredito = Decimal.Zero
                    Else
                        LimiteCredito = CDec(DatosCliente.Tables(0).Rows(0).Item("LimiteCredito"))
                    End If

                    If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("DiasCredito")) Then
                        DiasCredito = 0
                    Else
                        DiasCredito = CInt(DatosCliente.Tables(0).Rows(0).Item("DiasCredito"))
                    End If

                    If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("RetencionISLR")) Then
                        AgenteRetencionISLR = False
                    Else
                        AgenteRetencionISLR = CBool(DatosCliente.Tables(0).Rows(0).Item("RetencionISLR"))
                    End If

                    If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("RetencionRRMM")) Then
                        AgenteRetencionMunicipal = False
                    Else
                        AgenteRetencionMunicipal = CBool(DatosCliente.Tables(0).Rows(0).Item("RetencionRRMM"))
                    End If

                    'Verificar si el cliente esta fidelizado asignarle sus respectivos descuentos
                    PorcDescFidelizacionCliente = Decimal.Zero
                    ' Both loyalty percentages, this one and the one just above, start at zero on
                    ' every client load; nothing in this method raises them.
                    PorcDescAdicionalFidelizacion = Decimal.Zero

                    ' The price-list globals change only while the note has no lines. With lines,
                    ' any change is left to the Leave handler, which reprices them.
                    If DatosNotaEntrega.Tables("LINE").Rows.Count = 0 Then
                        If Not IsDBNull(DatosCliente.Tables(0).Rows(0).Item("ListaPrecio")) Then
                            If DatosCliente.Tables(0).Rows(0).Item("ListaPrecio") <> GCodListaPrecioActual Then
                            End If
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

                    ' The note header, the first row of the first table, takes the client data.
                    ' Rif comes from the service column, not from the typed text.
                    If DatosNotaEntrega.Tables(0).Rows.Count > 0 Then
                        DatosNotaEntrega.Tables(0).Rows(0).Item("CodCliente") = lbl_idcliente.Text
                        DatosNotaEntrega.Tables(0).Rows(0).Item("NomCliente") = Lbl_Nombre.Text
                        DatosNotaEntrega.Tables(0).Rows(0).Item("Direccion") = Txt_direccion.Text
                        DatosNotaEntrega.Tables(0).Rows(0).Item("Rif") = DatosCliente.Tables(0).Rows(0).Item("RifCliente")
                        DatosNotaEntrega.Tables(0).Rows(0).Item("Telefono") = Txt_telefono.Text
                    End If

                    ' Totals are recomputed after the header is updated, and only when there are
                    ' lines.
                    If DatosNotaEntrega.Tables("LINE").Rows.Count > 0 Then
                        SumaNotaEntrega()
                    End If

                    ' Moving focus here is what triggers Txt_cedula_Leave for follow-up work on
                    ' the vendor and price list.
                    txt_barra.Focus()
                End If

            Else
                'Si no existe el cliente desea crearlo entonces:

                If FrmMensaje_AceptarCancelar.Show("El cliente no existe, ¿Desea crearlo?", "Información del Sistema", "Aceptar", "Cancelar") = Windows.Forms.DialogResult.OK Then
                    ' A client that is not found is opened for creation with the full rif, the
                    ' split prefix and number, and the POS default price list. Timer2 is started
                    ' and Txt_Nombre focused before the modal dialog is shown.
                    Frm_Clientes.caso = "4"
                    Frm_Clientes.CodigoCliente = rif
                    Frm_Clientes.Txt_Rif.Text = Txt_cedula.Text
                    Frm_Clientes.Txt_Prefijo.Text = Cmb_Prefijo.Text
                    Frm_Clientes.Txt_CodListaPrecio.Text = ConfigPOS.ListaPrecio.CodListaPrecioSap
                    Frm_Clientes.Txt_DescListaPrecios.Text = ConfigPOS.ListaPrecio.NomListaPrecioSap
                    Frm_Clientes.Txt_Nombre.Focus()
                    Frm_Clientes.Timer2.Start()

                    Frm_Clientes.ShowDialog()
                Else
                    ' Declining creation clears the box, so the same id is not searched again on
                    ' Leave.
                    Txt_cedula.Text = ""
                    Txt_cedula.Focus()
                End If

            End If
        Catch ex As Exception
            ' Any failure shows a generic message and clears the box. Fields assigned before the
            ' failure keep their new values.
            FrmMensaje_SoloAceptar.Show("Error al leer información del cliente", "Información del Sistema")

            Txt_cedula.Text = ""
            Txt_cedula.Focus()
        End Try

    End Sub

    ''' <summary>
    ''' Cancel clears the controls. If the main form holds a client, it reloads that client there,
    ''' then restores the list code and name from the _FrmMain snapshots and restores the parked
    ''' document. With no client on the main form, none of this is restored.
    ''' </summary>
    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        LimpiarControles()

        If Frm_Main.DatosCliente.Tables.Count > 0 Then
            If Frm_Main.DatosCliente.Tables(0).Rows.Count > 0 Then
                Frm_Main.BuscarClientes(Frm_Main.DatosCliente.Tables(0).Rows(0).Item("RifCliente"))

                'Cargar las variables de lista de precio con la del cliente seleccionado
                GCodListaPrecioActual = GCodListaPrecioActual_FrmMain
                GListaPrecioActual = Me.GListaPrecioActual_FrmMain

                'Recupera el documento parqueado anteriormente
                DatosDocRecuperado = DatosDocRecuperado_FrmMain.Copy
            End If
        End If

        ' The form is closed and then disposed, so reopening it creates a fresh instance.
        Me.Close()
        Me.Dispose()

    End Sub

End Class
