' Drives the client form's retention settings, lookup dialogs, RIF and cédula validation,
' contact-field checks and Enter-key navigation, and shows errors in an inline banner instead of
' modal boxes where it can. Changing the IVA withholding agent flag or the price list is gated by
' Ws.HasAccessFRONT; when that returns false, Frm_Autorizacion is shown and the code reads the
' shared Autorizado flag after it closes. Selector and search dialogs get their mode through a
' Caso string. MensajeLocal and Timer1 work as a pair: the first shows the red or green banner and
' starts the timer, and the tick hides it. The caso field decides which calling form is reset when
' the user cancels.
Partial Public Class Frm_Clientes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The caller is picked by caso ("1" to "4"); any other value skips the reset. If the caller
    ''' still shows no client name, its cédula box is cleared and focused, so it is not left holding
    ''' a cédula with no client loaded.
    ''' </summary>
    Private Sub Btn_Cancelar_Click(sender As Object, e As System.EventArgs) Handles Btn_Cancelar.Click

        Select Case caso
            Case "1"
                If Frm_Main.txt_nombre.TextLength = 0 Then Frm_Main.txt_cedula.Text = "" : Frm_Main.txt_cedula.Focus()
            Case "2"
                If Frm_Cotizacion.Lbl_Nombre.Text.Length = 0 Then Frm_Cotizacion.Txt_cedula.Text = "" : Frm_Cotizacion.Txt_cedula.Focus()
            Case "3"
                If Frm_CargarAnticipo.Txt_nomcliente.TextLength = 0 Then Frm_CargarAnticipo.Txt_cedula.Text = "" : Frm_CargarAnticipo.Txt_cedula.Focus()
            Case "4"
                If Frm_NotaDeEntrega.Lbl_Nombre.Text.Length = 0 Then Frm_NotaDeEntrega.Txt_cedula.Text = "" : Frm_NotaDeEntrega.Txt_cedula.Focus()
        End Select

        Me.Close()
        Me.Dispose()

    End Sub

#Region "Retenciones"

    ''' <summary>
    ''' For a CheckBox with AutoCheck, Checked has already flipped when Click is raised, so Checked
    ''' is read as the state the user wants, and a refusal is undone by flipping it back.
    ''' </summary>
    Private Sub Chk_AgenteRetencionIVA_Click(sender As System.Object, e As System.EventArgs) Handles Chk_AgenteRetencionIVA.Click

        ' Only prefixes J and G (trimmed, either case) go straight to the permission check; any
        ' other prefix must first confirm the prompt in the Else branch.
        If (Trim(Txt_Prefijo.Text).ToUpper = "J" Or Trim(Txt_Prefijo.Text).ToUpper = "G") Then
            ' A blank branch retention code blocks checking the box, but unchecking is still
            ' allowed.
            If Len(Trim(ConfigEmpresa.CodRetencion)) = 0 Then
                If Chk_AgenteRetencionIVA.Checked = True Then
                    Chk_AgenteRetencionIVA.Checked = False
                    FrmMensaje_SoloAceptar.Show("No posee configurado un código de retención de IVA para la sucursal", "Información de sistema")
                    Return
                End If
            End If
' Target of the GoTo in the confirmation branch, so non-J/G clients who accept the prompt pass
' through the same permission check.
CambioAgenteRetencion:
            Dim tieneAcceso = Ws.HasAccessFRONT(Usuario, "FRONT_CambioAgenteRetencion")
            If tieneAcceso = False Then

                ' Cleared before the dialog so a true value left over from an earlier
                ' authorization cannot approve this change.
                Autorizado = False
                If Frm_Autorizacion.Created = False Then
                    Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                    Frm_Autorizacion.Caso = "CAMBIAR AGENTE RETENCION"
                    Frm_Autorizacion.lbl_Permiso.Text = "MARCAR AGENTE RETENCION"
                    Frm_Autorizacion.ShowDialog()
                    Frm_Autorizacion.TopMost = True
                Else
                    Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                    Frm_Autorizacion.BringToFront()
                    Frm_Autorizacion.Caso = "CAMBIAR AGENTE RETENCION"
                    Frm_Autorizacion.lbl_Permiso.Text = "MARCAR AGENTE RETENCION"
                    Frm_Autorizacion.TopMost = True
                    ' The existing instance is hidden first because ShowDialog cannot be called on
                    ' a form that is already visible.
                    Frm_Autorizacion.Hide()
                    Frm_Autorizacion.ShowDialog()
                End If

                ' Refused: the checkbox goes back to its state before the click, and no retention
                ' fields are touched.
                If Autorizado = False Then
                    If Chk_AgenteRetencionIVA.Checked = True Then
                        Chk_AgenteRetencionIVA.Checked = False
                    Else
                        Chk_AgenteRetencionIVA.Checked = True
                    End If
                    Return
                Else
                    ' The flag is consumed at once, so the next protected action needs its own
                    ' authorization.
                    Autorizado = False
                End If


            End If

            ' Checked: the fields are filled from the branch configuration, with the percentage
            ' shown to two decimals (for example 75 becomes 75.00).
            If Chk_AgenteRetencionIVA.Checked = True Then
                Chk_AgenteRetencionIVA.Checked = True
                Txt_CodigoRetencionIVA.Text = ConfigEmpresa.CodRetencion
                Txt_NombreRetencionIVA.Text = ConfigEmpresa.NomRetencion
                Txt_PorcRetencionIVA.Text = FormatNumber(ConfigEmpresa.PorcRetencion, 2)

                If ConfigPOS.ListaPrecio.ManejaListaPrecioAgentesRetencion Then
                    ' When the retention list equals the SAP list, the price list boxes are left
                    ' as they are.
                    If ConfigPOS.ListaPrecio.CodListaPreciosRetencion <> ConfigPOS.ListaPrecio.CodListaPrecioSap Then
                        Txt_CodListaPrecio.Text = ConfigPOS.ListaPrecio.CodListaPreciosRetencion
                        Txt_DescListaPrecios.Text = ""
                        Dim DS As New DataSet
                        DS = Ws.GetListasDePrecioVenta()
                        If DS.Tables.Count > 0 Then
                            If DS.Tables(0).Rows.Count > 0 Then
                                ' The code is placed inside quotes in a DataTable.Select filter;
                                ' if no row matches, the description stays empty while the code is
                                ' still set.
                                Dim rows() = DS.Tables(0).Select(String.Format("CodigoListaPrecio='{0}'", ConfigPOS.ListaPrecio.CodListaPreciosRetencion))
                                If rows.Length > 0 Then
                                    Txt_DescListaPrecios.Text = rows.First()("NombreListaPrecio")
                                End If
                            End If
                        End If
                    End If
                End If
            Else
                ' Unchecked: the retention fields are cleared, the percentage becomes 0.00, and
                ' the default SAP price list is restored when per-agent lists are in use.
                Chk_AgenteRetencionIVA.Checked = False
                Txt_CodigoRetencionIVA.Text = ""
                Txt_NombreRetencionIVA.Text = ""
                Txt_PorcRetencionIVA.Text = FormatNumber(0, 2)

                If ConfigPOS.ListaPrecio.ManejaListaPrecioAgentesRetencion Then
                    Txt_CodListaPrecio.Text = ConfigPOS.ListaPrecio.CodListaPrecioSap
                    Txt_DescListaPrecios.Text = ConfigPOS.ListaPrecio.NomListaPrecioSap
                End If
            End If
        Else
            Dim msj As Integer = FrmMensaje_AceptarCancelar.Show("Esta opción solo esta disponible para entes jurídicos, gubernamentales y firmas personales, ¿Desea autorizar la asinación de Agente de retención de IVA?", "Información de sistema", "Aceptar", "Cancelar")
            ' A return value of 1 is taken as acceptance; any other value reverts the checkbox.
            If msj = 1 Then
                If Len(Trim(ConfigEmpresa.CodRetencion)) = 0 Then
                    If Chk_AgenteRetencionIVA.Checked = True Then
                        Chk_AgenteRetencionIVA.Checked = False
                        FrmMensaje_SoloAceptar.Show("No posee configurado un código de retención de IVA para la sucursal", "Información de sistema")
                        Return
                    End If
                End If

                GoTo CambioAgenteRetencion
            Else
                If Chk_AgenteRetencionIVA.Checked = True Then
                    Chk_AgenteRetencionIVA.Checked = False
                Else
                    Chk_AgenteRetencionIVA.Checked = True
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Unchecking also clears the contributor type (SelectedIndex -1), so a stale type cannot be
    ''' passed to the ISLR selector later.
    ''' </summary>
    Private Sub Chk_RetencionISLR_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_RetencionISLR.CheckedChanged
        If Chk_RetencionISLR.Checked = True Then
            Btn_RetencionesISLR.Enabled = True
            Cbo_TipoContribuyente.Enabled = True
        Else
            Btn_RetencionesISLR.Enabled = False
            Cbo_TipoContribuyente.Enabled = False
            Cbo_TipoContribuyente.SelectedIndex = -1
        End If
    End Sub

    ''' <summary>
    ''' A contributor type is required; both a null SelectedValue and an empty string are rejected
    ''' with the banner before the selector opens.
    ''' </summary>
    Private Sub Btn_RetencionesISLR_Click(sender As Object, e As EventArgs) Handles Btn_RetencionesISLR.Click
        If IsNothing(Cbo_TipoContribuyente.SelectedValue) Then
            MensajeLocal("Debe seleccionar un tipo de contribuyente", 1)
            Return
        End If
        If Cbo_TipoContribuyente.SelectedValue = "" Then
            MensajeLocal("Debe seleccionar un tipo de contribuyente", 1)
            Return
        End If
        Dim Frm As New Frm_ClienteSelectorRetenciones
        Frm.StartPosition = FormStartPosition.CenterScreen
        Frm.Caso = "ISLR"
        Frm.TipoContribuyente = Cbo_TipoContribuyente.SelectedValue
        Frm.TopMost = True
        Frm.Txt_Filtro.Focus()
        Frm.ShowDialog()
    End Sub

    Private Sub Chk_RetencionMunicipal_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_RetencionMunicipal.CheckedChanged
        If Chk_RetencionMunicipal.Checked = True Then
            Btn_RetencionesMunicipales.Enabled = True
        Else
            Btn_RetencionesMunicipales.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Unlike the ISLR selector, the municipal selector ("RRMM") needs no contributor type.
    ''' </summary>
    Private Sub Btn_RetencionesMunicipales_Click(sender As Object, e As EventArgs) Handles Btn_RetencionesMunicipales.Click
        Dim Frm As New Frm_ClienteSelectorRetenciones
        Frm.StartPosition = FormStartPosition.CenterScreen
        Frm.Caso = "RRMM"
        Frm.TopMost = True
        Frm.Txt_Filtro.Focus()
        Frm.ShowDialog()
    End Sub

#End Region

#Region "Buscadores"

    Private Sub Btn_ListaPrecios_Click(sender As System.Object, e As System.EventArgs) Handles Btn_ListaPrecios.Click
        ' This local holds only the permission result; the dialog's outcome is read from
        ' Globales.Autorizado, and when permission is granted the current user is recorded as
        ' NombreAutorizado.
        Dim Autorizado As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_CambiarListaPrecio")
        If Autorizado = False Then
            If Frm_Autorizacion.Created = False Then
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "CAMBIAR_LISTA_PRECIO"
                Frm_Autorizacion.lbl_Permiso.Text = "CAMBIAR LISTA DE PRECIO"
                Frm_Autorizacion.TopMost = True
                Frm_Autorizacion.ShowDialog()
            Else
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.Caso = "CAMBIAR_LISTA_PRECIO"
                Frm_Autorizacion.lbl_Permiso.Text = "CAMBIAR LISTA DE PRECIO"
                Frm_Autorizacion.TopMost = True
                Frm_Autorizacion.Hide()
                Frm_Autorizacion.ShowDialog()
            End If

            ' If the dialog did not authorize, the search never opens; when it did, the flag is
            ' cleared so it cannot be reused.
            If Globales.Autorizado = False Then
                Exit Sub
            End If
            Globales.Autorizado = False
        Else
            NombreAutorizado = Usuario
        End If

        ' Frm_Busqueda is reused for several lookups, and its Caso string selects what it
        ' searches.
        Dim Frm As New Frm_Busqueda
        Frm.StartPosition = FormStartPosition.CenterScreen
        Frm.Caso = "LISTAPRECIOS"
        Frm.Text = "Buscar lista de precios"
        Frm.Lbl_Buscar.Text = "Id. lista/Descripción"
        Frm.TopMost = True
        Frm.txt_filtro.Focus()
        Frm.ShowDialog()
    End Sub

    Private Sub Btn_TipoCliente_Click(sender As Object, e As System.EventArgs) Handles Btn_TipoCliente.Click
        Dim Frm As New Frm_Busqueda
        Frm.StartPosition = FormStartPosition.CenterScreen
        Frm.Caso = "TIPO_CLIENTE"
        Frm.Text = "Buscar Tipo Cliente"
        Frm.Lbl_Buscar.Text = "Id. Tipo/Descripción"
        Frm.TopMost = True
        Frm.txt_filtro.Focus()
        Frm.ShowDialog()
    End Sub

    Private Sub Btn_BuscarVendedor_Click(sender As Object, e As EventArgs) Handles Btn_BuscarVendedor.Click
        Dim Frm As New Frm_Busqueda
        Frm.StartPosition = FormStartPosition.CenterScreen
        Frm.Caso = "BUSCAR_VENDEDOR_CLIENTE"
        Frm.Text = "Buscar Vendedor"
        Frm.Lbl_Buscar.Text = "Id.Vendedor/Nombre"
        Frm.TopMost = True
        Frm.txt_filtro.Focus()
        Frm.ShowDialog()
    End Sub

#End Region

#Region "Listas"

    ''' <summary>
    ''' Prefixes are compared exactly, with no trim or case folding; any prefix other than J, G, V
    ''' or E does nothing.
    ''' </summary>
    Private Sub Btn_ValidarRif_Click(sender As Object, e As System.EventArgs) Handles Btn_ValidarRif.Click

        If Txt_Prefijo.Text = "J" Or Txt_Prefijo.Text = "G" Then
            ValidaRif()
        End If

        If Txt_Prefijo.Text = "V" Or Txt_Prefijo.Text = "E" Then
            ValidaCedula()
        End If

    End Sub

    Private Sub ValidaCedula()
        Try
            If Txt_Rif.TextLength > 0 Then
                Globales.Show_Progress("Validando Cédula, por favor espere", 30)
                ' Lets the progress window paint before the blocking lookup call.
                Application.DoEvents()

                Dim razon As String = JsonCedula(Txt_Rif.Text, Txt_Prefijo.Text)
                ' JsonCedula signals failure with this exact string instead of an exception; any
                ' other result is taken as the person's name.
                If razon = "Servidor del CNE no puede ser accesado" Then
                    Txt_Nombre.Text = ""
                    Try
                        ' Closing the splash is wrapped in its own Try on every path, so a failure
                        ' there neither hides the real result nor escapes the handler.
                        CerrarSplashRobusto()
                    Catch ex As Exception
                    End Try
                    FrmMensaje_SoloAceptar.Show("Error al validar la cédula, por favor verifique", "Información del Sistema")
                    Txt_Rif.Focus()
                    Txt_Rif.SelectAll()
                Else
                    Txt_Nombre.Text = razon
                    Txt_Direccion.Focus()
                End If
                Try
                    CerrarSplashRobusto()
                Catch ex As Exception
                End Try

            End If

        Catch ex As Exception
            Try
                CerrarSplashRobusto()
            Catch ex2 As Exception
            End Try
            ' On any error the name is cleared and focused so the user can type it by hand.
            Txt_Nombre.Text = "" : Txt_Nombre.Focus()
        End Try
    End Sub

    Private Sub ValidaRif()
        Try
            If Txt_Rif.TextLength > 0 Then
                Globales.Show_Progress("Validando Rif, por favor espere", 30)
                Application.DoEvents()
                CadenaRif = ""
                ' The prefix and number are joined with no separator, for example "J" and "123"
                ' give "J123".
                CadenaRif = Globales.xmlRazonSocial(Txt_Prefijo.Text + Txt_Rif.Text)
                ' The branch reads EsRif and razon rather than the returned CadenaRif, which is
                ' only shown, as the banner text, when EsRif is false.
                If EsRif Then
                    Dim s As String
                    s = razon
                    Dim separators() As Char = {"("c}
                    Dim vect() As String
                    ' Only the text before the first "(" is kept, for example "ACME C.A. (X)"
                    ' gives "ACME C.A. " with its trailing space; with no "(" the whole string is
                    ' used.
                    vect = s.Split(separators)
                    Txt_Nombre.Text = vect(0)
                    Txt_Direccion.Focus()
                    Try
                        CerrarSplashRobusto()
                    Catch ex As Exception
                    End Try

                Else
                    Try
                        CerrarSplashRobusto()
                    Catch ex As Exception
                    End Try
                    MensajeLocal(CadenaRif, 1)
                    Txt_Nombre.Text = "" : Txt_Nombre.Focus()

                End If
            Else
                MensajeLocal("Debe indicar el rif", 1) : Txt_Rif.Focus()
            End If
        Catch ex As Exception
            Try
                CerrarSplashRobusto()
            Catch ex2 As Exception
            End Try
            ' Unlike ValidaCedula, an exception here shows the full exception text to the user.
            FrmMensaje_SoloAceptar.Show(ex.ToString, "Información del Sistema")
        End Try
    End Sub

#End Region

#Region "Keys Downs"

    Private Sub Txt_Rif_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Txt_Rif.KeyDown

        DigitosCedula(sender, e)

    End Sub

    ''' <summary>
    ''' Non-digit keys are filtered by SoloNumEntero, and Enter jumps to the email box instead of
    ''' the local phone box.
    ''' </summary>
    Private Sub Txt_Telefono_KeyDown(ByVal sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Txt_Telefono.KeyDown
        SoloNumEntero(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_Correo.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The number passes if IsValidPhoneNumber accepts it with either "3" or "7"; a failure only
    ''' shows the banner and does not keep focus, and an empty box is skipped.
    ''' </summary>
    Private Sub Txt_Telefono_Leave(sender As Object, e As EventArgs) Handles Txt_Telefono.Leave
        If Trim(sender.text).Length > 0 Then
            If Not (IsValidPhoneNumber(Trim(sender.Text), "3") Or IsValidPhoneNumber(Trim(sender.Text), "7")) Then
                MensajeLocal("Formato de Teléfono no válido", 1)
                Return
            End If
        End If
    End Sub

    Private Sub Txt_TelefonoLocal_KeyDown(ByVal sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Txt_TelefonoLocal.KeyDown
        SoloNumEntero(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_Correo.Focus()
        End If
    End Sub

    Private Sub Txt_TelefonoLocal_Leave(sender As Object, e As EventArgs) Handles Txt_TelefonoLocal.Leave
        If Trim(sender.text).Length > 0 Then
            If Not (IsValidPhoneNumber(Trim(sender.Text), "3") Or IsValidPhoneNumber(Trim(sender.Text), "7")) Then
                MensajeLocal("Formato de Teléfono no válido", 1)
                Return
            End If
        End If
    End Sub

    Private Sub Txt_Correo_KeyDown(ByVal sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Txt_Correo.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_Facebook.Focus()
        End If
    End Sub

    ''' <summary>
    ''' An empty email is allowed; a bad one only shows the banner and focus still moves on.
    ''' </summary>
    Private Sub Txt_Correo_Leave(sender As Object, e As EventArgs) Handles Txt_Correo.Leave
        If Trim(sender.text).Length > 0 Then
            If Not IsValidEmail(Trim(sender.text)) Then
                MensajeLocal("Formato de correo electronico no válido", 1)
                Return
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter walks the social fields in order, Facebook, Twitter, Instagram, then the IVA agent
    ''' checkbox.
    ''' </summary>
    Private Sub Txt_Facebook_KeyDown(ByVal sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Txt_Facebook.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_Twitter.Focus()
        End If
    End Sub

    Private Sub Txt_Twitter_KeyDown(ByVal sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Txt_Twitter.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_Instagram.Focus()
        End If
    End Sub

    Private Sub Txt_Instagram_KeyDown(ByVal sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Txt_Instagram.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Chk_AgenteRetencionIVA.Focus()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Re-entry guard: calling Focus inside a LostFocus handler can raise focus events again, and
    ''' this flag makes the nested call return at once.
    ''' </summary>
    Private validandoTelefono As Boolean = False

    ''' <summary>
    ''' Shared by both phone boxes and runs after their Leave checks; a trimmed value under 10
    ''' characters (for example "412123456", which has 9) shows the banner and pulls focus back.
    ''' </summary>
    Private Sub Txt_Telefono_LostFocus(sender As Object, e As EventArgs) Handles Txt_Telefono.LostFocus, Txt_TelefonoLocal.LostFocus
        If validandoTelefono Then Exit Sub
        ' sender is an Object, so TextLength and Text are resolved at run time, and any failure
        ' there lands in the Catch, which treats it as a bad number.
        If (sender.TextLength > 0) Then
            Try
                If Len(Trim(sender.Text)) < 10 Then
                    MensajeLocal("Formato de teléfono incorrecto", 1)
                    validandoTelefono = True
                    sender.Focus()
                    validandoTelefono = False
                    Exit Sub
                End If
            Catch ex As Exception
                MensajeLocal("Formato de teléfono incorrecto", 1)
                validandoTelefono = True
                sender.Focus()
                validandoTelefono = False
                Exit Sub
            End Try
        End If
    End Sub

#Region "banco"


    Private Sub Txt_CuentaBanco_KeyDown(ByVal sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Txt_CuentaBanco.KeyDown
        SoloNumEntero(sender, e)
    End Sub



#End Region

    ''' <summary>
    ''' Enter in the RIF, name or address box is swallowed and sent as Tab, moving to the next
    ''' control in tab order.
    ''' </summary>
    Private Sub CamposEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_Rif.KeyPress, Txt_Nombre.KeyPress, Txt_Direccion.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send(Chr(9))
        End If
    End Sub

    ''' <summary>
    ''' Tipo 1 shows a red banner for 10 seconds, Tipo 2 a green one for 5 seconds, and any other
    ''' value shows nothing.
    ''' </summary>
    Friend Sub MensajeLocal(ByVal Mensaje As String, Tipo As Integer)
        Select Case Tipo
            Case 1
                Me.Mensaje.Visible = True
                Me.Mensaje.BackColor = Color.Red
                Me.Etiqueta.Text = Mensaje
                Etiqueta.ForeColor = Color.White
                Timer1.Enabled = True
                Timer1.Interval = 10000
                Timer1.Start()
            Case 2
                Me.Mensaje.Visible = True
                Me.Mensaje.BackColor = Color.Green
                Me.Etiqueta.Text = Mensaje
                Etiqueta.ForeColor = Color.White
                Timer1.Enabled = True
                Timer1.Interval = 5000
                Timer1.Start()
        End Select
    End Sub

    ''' <summary>
    ''' The timer stops on its first tick, so each MensajeLocal call hides the banner once.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Me.Mensaje.Visible = False
        Me.Timer1.Stop()
    End Sub
End Class
