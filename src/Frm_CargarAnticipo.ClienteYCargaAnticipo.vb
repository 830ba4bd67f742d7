' Drives the advance-payment entry screen: it looks up a customer by ID or RIF, shows their data
' and balance in favor, and can reopen a saved advance receipt in read-only mode. LimpiarControles
' returns the form to new-entry state, reloads the till's payment methods into DatosFormaPago, and
' enables each payment button through HabilitaFPago, so that data must be loaded before the button
' loop runs. BuscarCliente runs on Enter in the ID box and from BuscarCargaAnticipo, and it keeps
' the found row in DatosCliente for the account-statement button. BuscarCargaAnticipo locks the
' entry controls, and they stay locked until LimpiarControles runs again.
Partial Public Class Frm_CargarAnticipo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Puts every field, button and grid back into new-entry state and reloads the data that state
    ''' needs from the web service. Cancel and Exit both go through it.
    ''' </summary>
    Public Sub LimpiarControles()
        FechaTransferencia.Enabled = False
        FechaTransferencia.Visible = False
        ' MaxDate is set to today first, so a transfer date can never be later than the current
        ' day.
        FechaTransferencia.MaxDate = Date.Today
        FechaTransferencia.Value = Date.Today
        Txt_cedula.Text = ""
        Txt_nomcliente.Text = ""
        Txt_telefono.Text = ""
        Txt_correo.Text = ""
        Txt_direccion.Text = ""
        Txt_comentario.Text = ""
        Lbl_FormaPago.Text = "-"
        Lbl_Banco.Text = "-"
        Txt_NroTransaccion.Text = ""
        txt_lote.Text = ""
        ' Forgets the last payment method the user picked, so a new advance starts with no method
        ' remembered.
        UltFPago_Seleccionada = ""
        UltLbfp_Seleccionada = ""

        Txt_MontoUsd.Text = FormatNumber(0, 2)
        Txt_MontoBs.Text = FormatNumber(0, 2)
        Txt_SaldoBs.Text = FormatNumber(0, 2)
        Txt_SaldoUSD.Text = FormatNumber(0, 2)
        Txt_TotalBs.Text = FormatNumber(0, 2)
        Txt_TotalUsd.Text = FormatNumber(0, 2)
        ' Picks the first prefix. This needs the combo to hold at least one item, or setting the
        ' index throws.
        Cmb_Prefijo.SelectedIndex = 0
        Txt_cedula.Enabled = True
        Cmb_Prefijo.Enabled = True
        Txt_comentario.Enabled = True
        Txt_MontoUsd.Enabled = True
        Txt_MontoBs.Enabled = True
        Btn_BuscarCliente.Enabled = True
        Btn_EstadoCuenta.Enabled = False
        Btn_Eliminar.Enabled = True
        Btn_Agregar.Enabled = True
        Btn_Guardar.Enabled = True
        Btn_Imprimir.Enabled = False
        Btn_Anular.Enabled = False
        Btn_Cancelar.Enabled = False
        Btn_EstadoCuenta.Enabled = False

        ' Clear empties the old dataset's rows, which also empties the grid still bound to it. The
        ' grid is then rebound to the second table of the new result, so that table must exist.
        DatosAnticipo.Clear()
        DatosAnticipo = Ws.GetAnticipoClienteRecibo("", "", "")
        Grd_Anticipos.DataSource = DatosAnticipo.Tables(1)
        FormatearGrid(Grd_Anticipos)

        Darformato()
        Correlativos()

        ' The message is shown whether the call returns no table or an empty one, but the reset
        ' still carries on. Every payment button will then end up disabled.
        DatosFormaPago = Ws.GetFormaPagoPorCaja(ConfigCaja.CodCaja)
        If DatosFormaPago.Tables.Count > 0 Then
            If DatosFormaPago.Tables(0).Rows.Count <= 0 Then
                FrmMensaje_SoloAceptar.Show("No se han asignado formas de pago a la caja", "Información de sistema")
            End If
        Else
            FrmMensaje_SoloAceptar.Show("No se han asignado formas de pago a la caja", "Información de sistema")
        End If

        '*********************************************
        ' Carga de Tipos de Pagos
        '*********************************************
        Dim boton = Panel_FormaPago.Controls.OfType(Of KLK_ComponentesVisuales.Buttons.RJButton)
        ' A button is enabled only when its caption matches one of the till's payment types,
        ' ignoring case.
        For Each boto As KLK_ComponentesVisuales.Buttons.RJButton In boton
            If HabilitaFPago(boto.Text) Then
                boto.Enabled = True
            Else
                boto.Enabled = False
            End If
        Next boto

        ' This only disables the card-terminal buttons when there is no connection. It never
        ' re-enables them, so a connected terminal leaves them as they were.
        If (ms.MerchantConectado = False) Then
            Btn_Merchant.Enabled = False
            Btn_MegaSoft.Enabled = False

        End If

        Txt_cedula.Focus()

    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        LimpiarControles()
    End Sub

    ''' <summary>
    ''' Clears the form before closing it, then disposes of it, so the instance can't be shown
    ''' again.
    ''' </summary>
    Private Sub Btn_Salir_Click(sender As Object, e As EventArgs) Handles Btn_Salir.Click
        LimpiarControles()
        Me.Close()
        Dispose()
    End Sub

    ''' <summary>
    ''' Passes the raw text on. BuscarCliente decides whether the prefix from the combo has to be
    ''' added.
    ''' </summary>
    Private Sub Txt_cedula_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_cedula.KeyDown
        Dim cedula As String

        Select Case e.KeyCode
            Case Keys.Enter
                cedula = Txt_cedula.Text
                BuscarCliente(cedula)
        End Select
    End Sub

    ''' <summary>
    ''' Opens the search modally. The Caso string tells the search form which lookup to run.
    ''' </summary>
    Private Sub Btn_BuscarCliente_Click(sender As Object, e As EventArgs) Handles Btn_BuscarCliente.Click
        Dim frm As New Frm_Busqueda

        frm.StartPosition = FormStartPosition.CenterScreen
        frm.Caso = "BUSCAR_CLIENTE_CARGA_ANTICIPO"
        frm.Text = "Buscar cliente"
        frm.Lbl_Buscar.Text = "Codigo/Nombre"
        frm.txt_filtro.Focus()
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Builds the full ID. A code starting with V, J, G, E or C is kept as typed; any other code
    ''' gets the combo prefix. For example, "12345678" with prefix "V" becomes "V-12345678". The
    ''' check is case-sensitive, so "v123" becomes "V-v123".
    ''' </summary>
    Public Sub BuscarCliente(Codigo As String)
        Dim cedulaoRif As String
        If Mid(Codigo, 1, 1) = "V" Or Mid(Codigo, 1, 1) = "J" Or Mid(Codigo, 1, 1) = "G" Or Mid(Codigo, 1, 1) = "E" Or Mid(Codigo, 1, 1) = "C" Then
            cedulaoRif = Codigo
        Else
            cedulaoRif = Cmb_Prefijo.Text + "-" + Codigo
        End If
        ' The combined string must also fit the ID box, because the found RIF is written back
        ' there.
        If cedulaoRif.Length > Txt_cedula.MaxLength Then
            FrmMensaje_AceptarCancelar.Show("La Longitud de la cedula/Rif no valida", "Información del Sistema", "Aceptar", "Cancelar")
            Exit Sub
        End If
        Try
            Dim Ds_RetCli As New DataSet
            Ds_RetCli = Ws.GetClienteSelectRif(cedulaoRif)
            If Ds_RetCli.Tables(0).Rows.Count > 0 Then
                If Ds_RetCli.Tables(0).Rows.Count > 0 Then
                    'Verificamos si esta bloqueado
                    If IsDBNull(Ds_RetCli.Tables(0).Rows(0)("Bloqueado")) = False Then
                        ' A null Bloqueado counts as not blocked. Any true value stops the lookup
                        ' before DatosCliente is replaced.
                        If Ds_RetCli.Tables(0).Rows(0)("Bloqueado") Then
                            FrmMensaje_AceptarCancelar.Show("El cliente se encuetra bloqueado, no se permiten Transacciones al cliente seleccionado", "Información del Sistema", "Aceptar", "Cancelar")
                            Exit Sub
                        End If
                    End If
                    'Fin del Procedimiento Bloqueo
                    DatosCliente = Ds_RetCli.Copy
                    'Mostramos los datos del cliente
                    If IsDBNull(DatosCliente.Tables(0).Rows(0)("RifCliente")) = True Then
                        Txt_cedula.Text = ""
                    Else
                        ' Splits the stored RIF. "V-12345678" puts "12345678" in the box and "V"
                        ' in the prefix. A value shorter than two characters throws, and the catch
                        ' below handles it.
                        Dim Algo As String = DatosCliente.Tables(0).Rows(0)("RifCliente")
                        Txt_cedula.Text = Algo.Substring(2)
                        Cmb_Prefijo.Text = Algo.Substring(0, 1)
                    End If
                    If IsDBNull(DatosCliente.Tables(0).Rows(0)("NomCliente")) = True Then
                        Txt_nomcliente.Text = ""
                    Else
                        Txt_nomcliente.Text = DatosCliente.Tables(0).Rows(0)("NomCliente")
                    End If
                    If IsDBNull(DatosCliente.Tables(0).Rows(0)("Telefono")) = True Then
                        Txt_telefono.Text = ""
                    Else
                        Txt_telefono.Text = DatosCliente.Tables(0).Rows(0)("Telefono")
                    End If
                    If IsDBNull(DatosCliente.Tables(0).Rows(0)("CorreoElectronico")) = True Then
                        Txt_correo.Text = ""
                    Else
                        Txt_correo.Text = DatosCliente.Tables(0).Rows(0)("CorreoElectronico")
                    End If
                    If IsDBNull(DatosCliente.Tables(0).Rows(0)("Direccion")) = True Then
                        Txt_direccion.Text = ""
                    Else
                        Txt_direccion.Text = DatosCliente.Tables(0).Rows(0)("Direccion")
                    End If

                    ' ------------------------------------------ Carga Saldo a Favor --------------------------------------
                    Dim Ds_saldoAFavor As New DataSet
                    ' The balance comes in USD. The Bs figure is that amount times the current
                    ' rate, so 10 USD at a rate of 36.5 shows 365.00. A missing row throws and is
                    ' caught below.
                    Ds_saldoAFavor = Ws.GetSaldoAFavorCliente(DatosCliente.Tables(0).Rows(0)("CodCliente"))
                    Txt_SaldoUSD.Text = FormatNumber(Ds_saldoAFavor.Tables(0).Rows(0)("SaldoaFavorUSD"), 2)
                    Txt_SaldoBs.Text = FormatNumber(Ds_saldoAFavor.Tables(0).Rows(0)("SaldoaFavorUSD") * Globales.ConfigPOS.TasaCambio.TasaUsd, 2)
                    Txt_MontoUsd.Focus()

                    ' Enabled only once DatosCliente holds a customer, because the statement
                    ' handler reads its first row.
                    Btn_EstadoCuenta.Enabled = True

                End If
            Else
                ' Offers to create the customer in the shared Frm_Clientes instance, prefilled
                ' with the box text and the prefix. Caso "3" is set before the dialog opens
                ' modally.
                If FrmMensaje_AceptarCancelar.Show("El cliente no existe, ¿Desea crearlo?", "Información del Sistema", "Aceptar", "Cancelar") = DialogResult.OK Then

                    Frm_Clientes.caso = "3"
                    Frm_Clientes.Txt_Rif.Text = Txt_cedula.Text
                    Frm_Clientes.Txt_Prefijo.Text = Cmb_Prefijo.Text
                    Frm_Clientes.Txt_Nombre.Focus()
                    Frm_Clientes.Timer2.Start()
                    Frm_Clientes.ShowDialog()
                Else
                    Txt_cedula.Text = ""
                    Txt_cedula.Focus()
                End If
            End If
        Catch ex As Exception
            ' Any failure in the lookup, including missing tables or columns, ends here. The user
            ' sees one generic message and the ID box is cleared.
            FrmMensaje_SoloAceptar.Show("Error al leer información del cliente", "Información del Sistema")
            Txt_cedula.Text = ""
            Txt_cedula.Focus()
        End Try
    End Sub
    ''' <summary>
    ''' With no customer loaded, reading DatosCliente throws. The empty catch ignores it, so the
    ''' click does nothing.
    ''' </summary>
    Private Sub Btn_EstadoCuenta_Click(sender As Object, e As EventArgs) Handles Btn_EstadoCuenta.Click
        Try
            Dim CodClie As String = DatosCliente.Tables(0).Rows(0)("CodCliente")
            ' Reuses the shared statement form. It is shown if it hasn't been created yet;
            ' otherwise it gets the new code and is brought to the front. TopMost keeps it above
            ' this form either way.
            If Frm_ListaMovSaldoCliente.Created = False Then
                Frm_ListaMovSaldoCliente.CodCliente = CodClie
                Frm_ListaMovSaldoCliente.StartPosition = FormStartPosition.CenterScreen
                Frm_ListaMovSaldoCliente.Show()
                Frm_ListaMovSaldoCliente.TopMost = True
            Else
                Frm_ListaMovSaldoCliente.CodCliente = CodClie
                Frm_ListaMovSaldoCliente.BringToFront()
                Frm_ListaMovSaldoCliente.TopMost = True
            End If

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Unlike the customer search, this one opens non-modally. Focus is set after Show because the
    ''' filter box only accepts focus once the form is visible.
    ''' </summary>
    Private Sub Btn_CargaAnticipo_Click(sender As Object, e As EventArgs) Handles Btn_CargaAnticipo.Click
        Dim frm As New Frm_Busqueda

        frm.StartPosition = FormStartPosition.CenterScreen
        frm.Caso = "BUSCAR_CARGA_ANTICIPO"
        frm.Text = "Buscar Usuario y Orden "
        frm.Lbl_Buscar.Text = "Codigo/Cedula"
        frm.Show()
        frm.txt_filtro.Focus()
    End Sub
    ''' <summary>
    ''' Loads a saved advance by document number, till and opening. If it is found, the form
    ''' switches to view mode, where it can be printed or voided but not edited.
    ''' </summary>
    Public Sub BuscarCargaAnticipo(NunDoc As String, CodigoCaja As String, Apertura As String)
        DatosAnticipo.Clear()
        DatosAnticipo = Ws.GetAnticipoClienteRecibo(NunDoc, CodigoCaja, Apertura)

        ' When nothing is found the form is left untouched. The grid, though, stays bound to the
        ' table that Clear just emptied.
        If DatosAnticipo.Tables(0).Rows.Count > 0 Then
            Dim rifcliente As String
            ' BuscarCliente may show blocked or not-found dialogs and loads the balance. The
            ' fields below then overwrite what it put on screen.
            BuscarCliente(DatosAnticipo.Tables(0).Rows(0)("Rif"))
            If IsDBNull(DatosAnticipo.Tables(0).Rows(0)("NroDoc")) = True Then
                Lbl_AnticipoCliente.Text = ""
            Else
                Lbl_AnticipoCliente.Text = DatosAnticipo.Tables(0).Rows(0)("NroDoc")
            End If

            If IsDBNull(DatosAnticipo.Tables(0).Rows(0)("CodCliente")) = True Then
                Txt_cedula.Text = ""
            Else
                ' CodCliente is split the same way as RifCliente, so it is expected to hold a
                ' prefix, a separator and the number.
                rifcliente = DatosAnticipo.Tables(0).Rows(0)("CodCliente")
                Txt_cedula.Text = rifcliente.Substring(2)
                Cmb_Prefijo.Text = rifcliente.Substring(0, 1)
            End If
            If IsDBNull(DatosAnticipo.Tables(0).Rows(0)("NomCliente")) = True Then
                Txt_nomcliente.Text = ""
            Else
                Txt_nomcliente.Text = DatosAnticipo.Tables(0).Rows(0)("NomCliente")
            End If
            If IsDBNull(DatosAnticipo.Tables(0).Rows(0)("Telefono")) = True Then
                Txt_telefono.Text = ""
            Else
                Txt_telefono.Text = DatosAnticipo.Tables(0).Rows(0)("Telefono")
            End If
            If IsDBNull(DatosAnticipo.Tables(0).Rows(0)("Direccion")) = True Then
                Txt_direccion.Text = ""
            Else
                Txt_direccion.Text = DatosAnticipo.Tables(0).Rows(0)("Direccion")
            End If
            If IsDBNull(DatosAnticipo.Tables(0).Rows(0)("Comentario")) = True Then
                ' When there is no comment, the box shows today's date as text.
                Txt_comentario.Text = Date.Today
            Else
                Txt_comentario.Text = DatosAnticipo.Tables(0).Rows(0)("Comentario")
            End If

            If IsDBNull(DatosAnticipo.Tables(0).Rows(0)("Monto")) = True Then
                ' Monto feeds the Bs total and MontoUSD the USD total. A null shows as zero.
                Txt_TotalBs.Text = FormatNumber(0, 2)
            Else
                Txt_TotalBs.Text = FormatNumber(DatosAnticipo.Tables(0).Rows(0)("Monto"), 2)
            End If

            If IsDBNull(DatosAnticipo.Tables(0).Rows(0)("MontoUSD")) = True Then
                Txt_TotalUsd.Text = FormatNumber(0, 2)
            Else
                Txt_TotalUsd.Text = FormatNumber(DatosAnticipo.Tables(0).Rows(0)("MontoUSD"), 2)
            End If

            Txt_cedula.Enabled = False
            Cmb_Prefijo.Enabled = False
            Txt_comentario.Enabled = False
            Txt_MontoUsd.Enabled = False
            Btn_BuscarCliente.Enabled = False
            Btn_EstadoCuenta.Enabled = True
            Btn_Agregar.Enabled = False
            Btn_Eliminar.Enabled = False
            Btn_Imprimir.Enabled = True
            ' Void is offered only when the first row of the "HDR" table has Anulado = "N". That
            ' table must be in the result, or this throws.
            If DatosAnticipo.Tables("HDR").Rows(0)("Anulado") = "N" Then
                Btn_Anular.Enabled = True
            Else
                Btn_Anular.Enabled = False
            End If
            Btn_Guardar.Enabled = False
            Btn_Cancelar.Enabled = True

            Txt_MontoBs.Enabled = False
            Txt_MontoUsd.Enabled = False
            Grd_Anticipos.DataSource = DatosAnticipo.Tables(1)

            Dim boton = Panel_FormaPago.Controls.OfType(Of KLK_ComponentesVisuales.Buttons.RJButton)
            ' Every payment button is disabled in view mode. Only LimpiarControles checks them
            ' again against the till's methods.
            For Each boto As KLK_ComponentesVisuales.Buttons.RJButton In boton
                boto.Enabled = False
            Next boto
        End If

    End Sub
    ''' <summary>
    ''' Returns False when there are no payment methods at all. Otherwise it walks the till's
    ''' methods and returns True on the first type that matches the button text, ignoring case.
    ''' </summary>
    Private Function HabilitaFPago(Fpago As String) As Boolean
        If DatosFormaPago.Tables.Count = 0 Then
            Return False
        Else
            If DatosFormaPago.Tables(0).Rows.Count = 0 Then
                Return False
            Else
                For i As Byte = 0 To DatosFormaPago.Tables(0).Rows.Count - 1
                    If Fpago.ToUpper = DatosFormaPago.Tables(0).Rows(i)("TipoFPago").ToUpper Then
                        Return True
                    End If
                Next
                Return False
            End If
        End If
    End Function
End Class
