' Collects the details of a mobile payment (ID prefix and number, phone, bank, amount and
' transaction reference) for one of three caller forms chosen by Caso: "1" for Frm_Pago, "2" for
' Frm_PagoCred and "3" for Frm_CargarAnticipo. Caso must be set before the form loads, because
' Load uses it to copy that caller's bank list and to prefill the amount, ID and phone from the
' matching customer data. Accepting validates the fields in a fixed order and checks the reference
' through Ws. A reference that is already registered may need an authorization and then gets an
' audit record. The values are then written back into the caller's controls and the caller's
' Btn_Agregar is clicked, so the caller does the actual adding.
Imports DevComponents.DotNetBar

Public Class Frm_DatosPagoMovil
    Public Caso As String
    ''' <summary>
    ''' Built in Load with one row per caller payment method whose TipoFPago is "Pago móvil",
    ''' holding its Descripcion and its row position in the caller's DatosFormaPago table.
    ''' </summary>
    Public DT_FormaPagoTransf As New DataTable("tabla")
    Public Bancos As New DataTable
    Dim MontoAPagar As Decimal = 0
    ''' <summary>
    ''' F2 and Escape click the buttons, so they go through the same validation and closing paths as
    ''' a mouse click.
    ''' </summary>
    Private Sub Frm_DatosTransferencia_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Btn_Aceptar.PerformClick()
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
        End Select
    End Sub
    Private Sub Frm_DatosTransferencia_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)
        Me.TopMost = True
        ' Rows and columns are both cleared because a reused form instance still has the columns
        ' from its last load; adding "Descripcion" again would throw on the duplicate name.
        DT_FormaPagoTransf.Clear()
        DT_FormaPagoTransf.Columns.Clear()
        DT_FormaPagoTransf.Columns.Add("Descripcion", GetType(String))
        DT_FormaPagoTransf.Columns.Add("Index", GetType(Integer))
        ' Each branch reads the same shape of data from a different caller. The comparison
        ' upper-cases both sides, so any casing of "Pago móvil" matches, but the accent must be
        ' present.
        If Caso = "1" Then
            ' A copy is bound, so the combo's binding does not share the caller's own table.
            Bancos = Frm_Pago.DatosBancos.Tables(0).Copy
            For i = 0 To Frm_Pago.DatosFormaPago.Tables(0).Rows.Count - 1
                If Frm_Pago.DatosFormaPago.Tables(0).Rows(i)("TipoFPago").ToString.ToUpper = "Pago móvil".ToUpper Then
                    DT_FormaPagoTransf.Rows.Add(Frm_Pago.DatosFormaPago.Tables(0).Rows(i)("Descripcion"), i)
                End If
            Next
        ElseIf Caso = "2" Then
            Bancos = Frm_PagoCred.DatosBancos.Tables(0).Copy()
            For i = 0 To Frm_PagoCred.DatosFormaPago.Tables(0).Rows.Count - 1
                If Frm_PagoCred.DatosFormaPago.Tables(0).Rows(i)("TipoFPago").ToString.ToUpper = "Pago móvil".ToUpper Then
                DT_FormaPagoTransf.Rows.Add(Frm_PagoCred.DatosFormaPago.Tables(0).Rows(i)("Descripcion"), i)
            End If
            Next
        ElseIf Caso = "3" Then
            Bancos = Frm_CargarAnticipo.DatosBancos.Tables(0).Copy()
            For i = 0 To Frm_CargarAnticipo.DatosFormaPago.Tables(0).Rows.Count - 1
                If Frm_CargarAnticipo.DatosFormaPago.Tables(0).Rows(i)("TipoFPago").ToString.ToUpper = "Pago móvil".ToUpper Then
                    DT_FormaPagoTransf.Rows.Add(Frm_CargarAnticipo.DatosFormaPago.Tables(0).Rows(i)("Descripcion"), i)
                End If
            Next
        End If
        Cmb_bancos.DataSource = Bancos
        Cmb_bancos.DisplayMember = "NombreBanco"
        Cmb_bancos.ValueMember = "CodigoBanco"

        ' Binding a data source selects the first bank, so the selection is cleared to force an
        ' explicit choice, which Btn_Aceptar then requires.
        Cmb_bancos.SelectedIndex = -1

        If Caso = "1" Then
            Txt_Monto.Text = Frm_Pago.Txt_Monto.Text
            ' RifCliente is expected in the form "prefix-number". For example, "V-12345678" gives "V"
            ' and "12345678". A value with no hyphen leaves the prefix empty and fills only the ID.
            Dim CedulaCliente As String() = Frm_Main.DatosCliente.Tables(0).Rows(0)("RifCliente").ToString.Split("-")
            Cbo_Prefijo.Text = If(CedulaCliente.Length > 1, CedulaCliente(0).ToString.ToUpper, "")
            txt_Cedula.Text = CedulaCliente(CedulaCliente.Length - 1).ToString
            txt_Telefono.Text = Frm_Main.DatosCliente.Tables(0).Rows(0)("Telefono")
        ElseIf Caso = "2" Then
            Txt_Monto.Text = Frm_PagoCred.Txt_Monto.Text
            ' Same split as case 1, but the customer comes from Frm_CobroFactura rather than from
            ' Frm_PagoCred itself.
            Dim CedulaCliente As String() = Frm_CobroFactura.DatosCliente.Tables(0).Rows(0)("RifCliente").ToString.Split("-")
            Cbo_Prefijo.Text = If(CedulaCliente.Length > 1, CedulaCliente(0).ToString.ToUpper, "")
            txt_Cedula.Text = CedulaCliente(CedulaCliente.Length - 1).ToString
            txt_Telefono.Text = Frm_CobroFactura.DatosCliente.Tables(0).Rows(0)("Telefono")
        ElseIf Caso = "3" Then
            ' For advances the amount comes from Txt_MontoBs; the caller's Txt_MontoUsd is
            ' recomputed from it on accept.
            Txt_Monto.Text = Frm_CargarAnticipo.Txt_MontoBs.Text
            Dim CedulaCliente As String() = Frm_CargarAnticipo.DatosCliente.Tables(0).Rows(0)("RifCliente").ToString.Split("-")
            Cbo_Prefijo.Text = If(CedulaCliente.Length > 1, CedulaCliente(0).ToString.ToUpper, "")
            txt_Cedula.Text = CedulaCliente(CedulaCliente.Length - 1).ToString
            txt_Telefono.Text = Frm_CargarAnticipo.DatosCliente.Tables(0).Rows(0)("Telefono")
        End If
        ' Requires the prefilled amount text to be numeric, since CDec throws otherwise.
        MontoAPagar = CDec(Txt_Monto.Text)

        Cmb_bancos.SelectedItem = -1
        Txt_NroTransaccion.Text = ""

    End Sub
    Private Sub Btn_Aceptar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click
        ' Each failed check shows a message, focuses the offending control and exits, so only the
        ' first problem is reported per click. Any exception, such as CDec failing on a
        ' non-numeric amount, lands in the Catch and leaves the form open.
        Try
            If String.IsNullOrWhiteSpace(Cbo_Prefijo.text) Then
                FrmMensaje_SoloAceptar.Show("Debe indicar el prefijo de la cédula del cliente.", "Información del sistema")
                txt_Cedula.Focus()
                Exit Sub
            End If

            If String.IsNullOrWhiteSpace(txt_Cedula.Text) Then
                FrmMensaje_SoloAceptar.Show("Debe indicar la cédula del cliente.", "Información del sistema")
                txt_Cedula.Focus()
                Exit Sub
            End If

            If String.IsNullOrWhiteSpace(txt_Telefono.text) Then
                FrmMensaje_SoloAceptar.Show("Debe indicar el número de teléfono del pago móvil.", "Información del sistema")
                txt_Telefono.Focus()
                Exit Sub
            End If
            ' The number is rejected only when both checks fail, so it passes with either "3" or
            ' "7". And evaluates both calls even when the first one already passes.
            If (Not IsValidPhoneNumber(Trim(txt_Telefono.text), "3") And Not IsValidPhoneNumber(Trim(txt_Telefono.text), "7")) Then
                FrmMensaje_SoloAceptar.Show("Formato de Telefono no valido", "Información del sistema")
                txt_Telefono.Focus()
                Exit Sub
            End If
            If Cmb_bancos.SelectedIndex = -1 Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar el banco o entidad del pago móvil.", "Información del sistema")
                Cmb_bancos.Focus()
                Cmb_bancos.DroppedDown = True
                Exit Sub
            End If

            If String.IsNullOrWhiteSpace(Txt_Monto.Text) Then
                FrmMensaje_SoloAceptar.Show("Debe indicar el monto del pago móvil.", "Información del sistema")
                Txt_Monto.Focus()
                Exit Sub
            End If
            ' A zero or negative amount is refused here, while a non-numeric text throws and is
            ' reported by the Catch.
            If Not CDec(Txt_Monto.Text) > 0 Then
                FrmMensaje_SoloAceptar.Show("El monto del pago móvil debe ser mayor a cero.", "Información del sistema")
                Txt_Monto.Focus()
                Exit Sub
            End If

            If String.IsNullOrWhiteSpace(Txt_NroTransaccion.Text) Then
                FrmMensaje_SoloAceptar.Show("Debe indicar el número de transacción del pago móvil.", "Información del sistema")
                Txt_NroTransaccion.Focus()
                Exit Sub
            End If
            ' The minimum length comes from ConfigPOS.LongNroTranf and is compared against the
            ' trimmed text, so surrounding spaces do not count toward it.
            If Txt_NroTransaccion.Text.Trim.Length < ConfigPOS.LongNroTranf Then
                FrmMensaje_SoloAceptar.Show("El número de transacción del pago móvil debe contener minimo 6 digitos.", "Información del sistema")
                Txt_NroTransaccion.Focus()
                Exit Sub
            End If

            ' The ID is rebuilt as prefix-number; for example "V" and "12345678" give
            ' "V-12345678", the same form that Load splits. A True result means the reference is
            ' already registered and opens the confirmation path below. False skips straight to
            ' handing the data back.
            If Ws.GetValidacionPagoMovilManual($"{Cbo_Prefijo.Text}-{txt_Cedula.Text}", Txt_NroTransaccion.Text, CStr(Cmb_bancos.SelectedValue)) Then
                If FrmMensaje_AceptarCancelar.Show("El pago ya ha sido registrado", "Información del sistema", "Aceptar", "Cancelar") = Windows.Forms.DialogResult.OK Then
                    ' Cancelling the confirmation returns focus to the transaction number.
                    ' Accepting continues only if the user holds the approval permission or an
                    ' authorization succeeds.
                    Dim permiso As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_Aprobación_Pago_móvil")
                    If permiso = False Then 'si no tiene el permiso solicito la aprobacion
                        ' Autorizado is shared with the authorization flow. It is cleared before
                        ' the dialog, so only a True set while the dialog is open lets the payment
                        ' through.
                        Autorizado = False
                        ' Both branches open the authorization form as a modal dialog, so the
                        ' check below runs only after it closes.
                        If Frm_Autorizacion.Created = False Then
                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                            Frm_Autorizacion.Caso = "AUTORIZAR PAGO MOVIL REFERENCIA DUPLICADA"
                            Frm_Autorizacion.lbl_Permiso.Text = "AUTORIZAR PAGO MOVIL REFERENCIA DUPLICADA"
                            Frm_Autorizacion.ShowDialog()
                            Frm_Autorizacion.TopMost = True

                        Else
                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                            Frm_Autorizacion.BringToFront()
                            Frm_Autorizacion.Caso = "AUTORIZAR PAGO MOVIL REFERENCIA DUPLICADA"
                            Frm_Autorizacion.lbl_Permiso.Text = "AUTORIZAR PAGO MOVIL REFERENCIA DUPLICADA"
                            ' The instance already exists, so it is hidden first, because
                            ' ShowDialog throws on a form that is already visible.
                            Frm_Autorizacion.Hide()
                            Frm_Autorizacion.ShowDialog()
                            Frm_Autorizacion.TopMost = True

                        End If
                        If Autorizado = False Then
                            ' After a refused authorization this dialog stays open, and KeyPreview
                            ' lets the form's KeyDown handler see F2 and Escape from any focused
                            ' control.
                            Me.KeyPreview = True
                            Exit Sub
                        End If
                        ' Reset after use so the next duplicate check starts from False.
                        Autorizado = False
                    Else
                        ' A user who holds the permission is recorded as the authorizer through
                        ' NombreAutorizado, the same field the audit call below reads.
                        NombreAutorizado = CodigoVendedorPOS
                    End If
                    Dim Accion As String = ""
                    ' The audit text names the document and customer as shown on the caller's form
                    ' for this Caso.
                    Select Case Caso
                        Case "1"
                            Accion = $"Autorizo Pago Movil Manual con referencia registrada: Factura: {Frm_Main.Lbl_NumFactFiscal.Text} del cliente: {Frm_Main.lbl_idcliente.Text}/{Frm_Main.txt_nombre.Text} en Caja: {ConfigCaja.NomCaja}"

                        Case "2"
                            Accion = $"Autorizo Pago Movil Manual con referencia registrada en Cobro de documento credito del cliente: {Frm_CobroFactura.lbl_idcliente.Text}/{Frm_CobroFactura.Lbl_nombrecliente.Text} en Caja: {ConfigCaja.NomCaja}"

                        Case "3"
                            Accion = $"Autorizo Pago Movil Manual con referencia registrada: Anticipo: {Frm_CargarAnticipo.Lbl_AnticipoCliente.Text} del cliente: {Frm_CargarAnticipo.Txt_cedula.Text}/{Frm_CargarAnticipo.Txt_nomcliente.Text} en Caja: {ConfigCaja.NomCaja}"
                    End Select
                    CreateAuditoria(Usuario, "Cobros", Accion, Date.Now, "Cobros", NombreAutorizado)
                Else
                    Txt_NroTransaccion.Focus()
                    Exit Sub
                End If
            End If

            ' The values go into the caller's controls and fields, with the ID joined again as
            ' prefix-number. The caller's Btn_Agregar is then clicked, so the caller adds the
            ' payment with its own logic.
            If Caso = "1" Then
                Frm_Pago.Txt_Monto.Text = Txt_Monto.Text
                Frm_Pago.Txt_NroTransaccion.Text = Txt_NroTransaccion.Text
                Frm_Pago.Lbl_Banco.Text = Cmb_bancos.Text
                Frm_Pago.TelefonoTrasnferencia = CStr(Txt_Telefono.Text)
                Frm_Pago.RifTrasnferencia = $"{Cbo_Prefijo.Text}-{txt_Cedula.Text}"
                Frm_Pago.Btn_Agregar.PerformClick()
            ElseIf Caso = "2" Then
                Frm_PagoCred.Txt_Monto.Text = Txt_Monto.Text
                Frm_PagoCred.Txt_NroTransaccion.Text = Txt_NroTransaccion.Text
                Frm_PagoCred.Lbl_Banco.Text = Cmb_bancos.Text
                Frm_PagoCred.TelefonoTrasnferencia = CStr(Txt_Telefono.Text)
                Frm_PagoCred.RifTrasnferencia = $"{Cbo_Prefijo.Text}-{txt_Cedula.Text}"
                Frm_PagoCred.Btn_Agregar.PerformClick()
            ElseIf Caso = "3" Then
                Frm_CargarAnticipo.Txt_MontoBs.Text = Txt_Monto.Text
                ' The dollar amount is the entered amount divided by the current rate; for
                ' example, 3650 at a rate of 36.5 gives 100, which FormatNumber then formats.
                Frm_CargarAnticipo.Txt_MontoUsd.Text = FormatNumber(CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd)
                Frm_CargarAnticipo.Txt_NroTransaccion.Text = Txt_NroTransaccion.Text
                Frm_CargarAnticipo.Lbl_Banco.Text = Cmb_bancos.Text
                Frm_CargarAnticipo.TelefonoTrasnferencia = CStr(Txt_Telefono.Text)
                Frm_CargarAnticipo.RifTrasnferencia = $"{Cbo_Prefijo.Text}-{txt_Cedula.Text}"
                Frm_CargarAnticipo.Btn_Agregar.PerformClick()
            End If
            ' Reached only after the caller's Btn_Agregar has run, so the payment has already been
            ' handed over when this form closes.
            Me.Close()
            Me.Dispose()
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(ex.Message, "Información del sistema")
        End Try

    End Sub
    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Enter moves through the fields in order: ID, phone, bank (with its list opened), amount,
    ''' transaction number, and finally accept. Setting Handled stops further processing of that
    ''' Enter key.
    ''' </summary>
    Private Sub Txt_Cedula_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Cedula.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            txt_Telefono.Focus()
        End If
    End Sub
    Private Sub Txt_Telefono_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Telefono.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Cmb_bancos.Focus()
            Cmb_bancos.DroppedDown = True
        End If
    End Sub

    Private Sub Cmb_bancos_KeyDown(sender As Object, e As KeyEventArgs) Handles Cmb_bancos.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_Monto.Focus()
        End If
    End Sub
    Private Sub Txt_Monto_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Monto.KeyDown
        ' SoloNum is applied to every key before the Enter check.
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_NroTransaccion.Focus()
        End If
    End Sub
    Private Sub Txt_Monto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_Monto.KeyPress
        ' DecimalPointComa runs on each typed character, alongside the SoloNum call made on
        ' KeyDown.
        DecimalPointComa(sender, e)
    End Sub
    Private Sub Txt_NroTransaccion_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_NroTransaccion.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' Enter on the last field accepts, running the full validation.
            Btn_Aceptar.PerformClick()
        End If

    End Sub
End Class
