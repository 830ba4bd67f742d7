' Handles the advance-payment form's keyboard shortcuts and its startup, and lays out the payments
' grid. Load sets KeyPreview so the form's KeyDown sees keys before the focused control, and that
' handler turns shortcuts into button clicks. Load also reads the receipt schema, the register's
' payment methods and the banks from Ws. It links each payment button to a row of the
' payment-method table and enables it, binds the grid (which Darformato then styles by column
' name) and shows the next receipt number from Correlativos.
Imports System.Net.Mail
Imports System.Globalization
Imports KLK_ComponentesVisuales.Buttons
Imports KLK_ComponentesVisuales.UI


Partial Public Class Frm_CargarAnticipo
    Inherits System.Windows.Forms.Form

    Private Sub Frm_CargarAnticipo_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Function keys map to the same buttons as the toolbar through PerformClick, so each
        ' shortcut runs the button's own Click handler.
        Select Case e.KeyCode
            Case Keys.F2 'Guardar
                Btn_Guardar.PerformClick()
            Case Keys.F3 'Imprimir
                Btn_Imprimir.PerformClick()
            Case Keys.F4 'Limpiar datos
                Btn_Cancelar.PerformClick()
            Case Keys.F5 'Anular
                Btn_Anular.PerformClick()
            Case Keys.F8 'Mostrar denominaciones 
                ' F8 has no button, so the label's Click handler is called directly, with the
                ' label passed as sender.
                Lbl_TextoEfectivoBs_Click(Lbl_TextoEfectivoBs, New System.EventArgs)
            Case Keys.Escape 'salir
                Btn_Salir.PerformClick()
            Case Keys.F6 'Nota de Salida
            Case Keys.F7 'Instrucciones básicas
        End Select

        ' These Alt checks run after the Select Case and do not stop each other, so each key press
        ' is tested against every combination below.
        If e.Alt And e.KeyCode = Keys.A Then Btn_Efectivo.PerformClick() 'BOTON DE EFECTIVO BOLIVARES 
        If e.Alt And e.KeyCode = Keys.B Then Btn_EfectivoOM.PerformClick() 'BOTON DE EFECTIVO OTROS MEDIOS
        If e.Alt And e.KeyCode = Keys.C Then Btn_PagoRapidoOM.PerformClick()
        If e.Alt And e.KeyCode = Keys.D Then Btn_TarjetaDebito.PerformClick()
        If e.Alt And e.KeyCode = Keys.E Then Btn_TarjetaCredito.PerformClick()
        If e.Alt And e.KeyCode = Keys.F Then Btn_TarjetaOM.PerformClick()
        If e.Alt And e.KeyCode = Keys.G Then Btn_Transferencia.PerformClick()
        If e.Alt And e.KeyCode = Keys.H Then Btn_TransferenciaOM.PerformClick()
        If e.Alt And e.KeyCode = Keys.I Then Btn_Merchant.PerformClick()
        If e.Alt And e.KeyCode = Keys.J Then Btn_MegaSoft.PerformClick()
        If e.Alt And e.KeyCode = Keys.K Then Btn_PagoMovil.PerformClick()
        If e.Alt And e.KeyCode = Keys.L Then Btn_BioPago.PerformClick()

        ' Any key pressed while Ctrl and Alt are both held moves focus to the grid. For example,
        ' Ctrl+Alt+A also clicks Btn_Efectivo on the line above.
        If e.Control And e.Alt Then
            Grd_Anticipos.Focus()
            Grd_Anticipos.Select()
        End If

        ' Ctrl+Shift opens the customer search as a modal dialog. Exit Sub then skips the
        ' customer-edit shortcut below.
        If e.Shift And e.Control Then
            Dim x As New Frm_Busqueda
            x.StartPosition = FormStartPosition.CenterScreen
            x.Caso = "BUSCAR_CLIENTE_CARGA_ANTICIPO"
            x.Text = "Buscar cliente"
            x.Lbl_Buscar.Text = "Rif-Cédula/Nombre"
            x.txt_filtro.Focus()
            x.ShowDialog()
            Exit Sub
        End If

        ' Shift+Caps Lock edits the loaded customer. It does nothing while Txt_nomcliente is
        ' empty.
        If e.Shift And e.KeyCode = Keys.Capital Then
            If Not Txt_nomcliente.Text = "" Then
                Dim resultado As Boolean
                resultado = Ws.HasAccessFRONT(Usuario, "FRONT_Editar_Cliente")
                ' A user without the edit permission must get an authorization through
                ' Frm_Autorizacion, which reports its result in the shared Autorizado flag.
                If resultado = False Then
                    ' If the authorization form already exists, it is only raised and relabelled,
                    ' not shown modally, so Autorizado is read right away.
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

                    If Autorizado = False Then
                        Return
                    Else
                        ' The flag is reset after use so that the next edit asks for authorization
                        ' again.
                        Autorizado = False
                    End If
                Else
                    ' With direct permission, the current user is recorded as the authorizer.
                    NombreAutorizado = Usuario
                End If

                ' Case "3" together with the customer code from Txt_cedula tells Frm_Clientes
                ' which customer to open. The dialog blocks until it closes.
                Frm_Clientes.caso = "3"
                Frm_Clientes.CodigoCliente = Txt_cedula.Text
                Frm_Clientes.ShowDialog()
            End If
        End If
    End Sub

    Private Sub Frm_CargarAnticipo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)
        lbl_fechatransf.Visible = False
        ' The transfer date stays hidden and disabled until some other code shows it. It is capped
        ' at today, so future dates can't be picked.
        FechaTransferencia.Enabled = False
        FechaTransferencia.Visible = False
        FechaTransferencia.MaxDate = Date.Today
        FechaTransferencia.Value = Date.Today
        LimpiarControles()
        Me.KeyPreview = True
        Correlativos()
        Txt_correo.ReadOnly = False
        Btn_Imprimir.Enabled = False
        Btn_EstadoCuenta.Enabled = False
        Btn_Anular.Enabled = False
        Btn_Cancelar.Enabled = False
        ' Empty keys return the receipt tables with no rows. Table 1 gives the grid the columns
        ' Darformato expects.
        DatosAnticipo = Ws.GetAnticipoClienteRecibo("", "", "")
        DenominacionEfectivoOM = Ws.GetTablasCobrosDenominacionUsByCodigo("")
        DenominacionEfectivoVueltosOM = Ws.GetTablasCobrosDenominacionUsByCodigo("")
        Grd_Anticipos.DataSource = DatosAnticipo.Tables(1)
        Darformato()
        DatosFormaPago = Ws.GetFormaPagoPorCaja(ConfigCaja.CodCaja)
        DatosBancos = Ws.GetBancoAll()
        ' A missing table and a table with no rows both mean the register has no payment methods,
        ' and the user is told so.
        If DatosFormaPago.Tables.Count > 0 Then
            If DatosFormaPago.Tables(0).Rows.Count > 0 Then
            Else
                FrmMensaje_SoloAceptar.Show("No se han asignado formas de pago a la caja", "Información de sistema")
            End If
        Else
            FrmMensaje_SoloAceptar.Show("No se han asignado formas de pago a la caja", "Información de sistema")
        End If
        Dim botonesFPago = Panel_FormaPago.Controls.OfType(Of RJButton)
        Try
            If DatosFormaPago.Tables.Count > 0 Then
                If DatosFormaPago.Tables(0).Rows.Count > 0 Then
                    ' Each button stores in its Tag the index of the first row whose TipoFPago
                    ' matches its text, ignoring case. For example, rows EFECTIVO (0) and PAGO
                    ' MOVIL (1) give the "Pago Movil" button Tag = 1. A Tag that is already set is
                    ' left unchanged.
                    For Each btn In botonesFPago
                        For i = 0 To DatosFormaPago.Tables(0).Rows.Count - 1
                            If DatosFormaPago.Tables(0).Rows(i).Item("TipoFPago").ToString().ToUpper = btn.Text.ToUpper Then
                                If IsNothing(btn.Tag) Then
                                    btn.Tag = i
                                    Exit For
                                End If
                            End If
                        Next
                    Next
                Else
                    FrmMensaje_SoloAceptar.Show("No se han asignado formas de pago a la caja", "Información de sistema")
                End If
            Else
                FrmMensaje_SoloAceptar.Show("No se han asignado formas de pago a la caja", "Información de sistema")
            End If

        Catch ex As Exception
        End Try
        ' Each button's enabled state comes from HabilitaFPago for its text alone, whether or not
        ' it got a Tag.
        For Each btn As KLK_ComponentesVisuales.Buttons.RJButton In botonesFPago
            If HabilitaFPago(btn.Text) Then
                btn.Enabled = True
            Else
                btn.Enabled = False
            End If
        Next
        ' This runs after the loop, so it overrides HabilitaFPago for Btn_Merchant and
        ' Btn_MegaSoft.
        If ms.MerchantConectado = False Then
            Btn_Merchant.Enabled = False
            Btn_MegaSoft.Enabled = False
        End If
        ' Btn_Cancelar, disabled above, is enabled again here. Print, account statement and void
        ' stay disabled.
        Btn_Eliminar.Enabled = True
        Btn_Agregar.Enabled = True
        Btn_Guardar.Enabled = True
        Btn_Cancelar.Enabled = True
        Btn_Salir.Enabled = True
        Txt_cedula.Focus()
    End Sub

    ''' <summary>
    ''' Every column is hidden first and then only nine are shown by name. A renamed or missing
    ''' column makes these lines fail.
    ''' </summary>
    Private Sub Darformato()
        For i = 0 To Grd_Anticipos.Columns.Count - 1
            Grd_Anticipos.Columns(i).Visible = False
        Next

        Grd_Anticipos.Columns.Item("NroLinea").Visible = True
        Grd_Anticipos.Columns.Item("Monto").Visible = True
        Grd_Anticipos.Columns.Item("NombreBanco").Visible = True
        Grd_Anticipos.Columns.Item("FormadePago").Visible = True
        Grd_Anticipos.Columns.Item("NroTransaccion").Visible = True
        Grd_Anticipos.Columns.Item("NroLote").Visible = True
        Grd_Anticipos.Columns.Item("MontoUsd").Visible = True
        Grd_Anticipos.Columns.Item("MontoOM").Visible = True
        Grd_Anticipos.Columns.Item("CodMoneda").Visible = True

        Grd_Anticipos.Columns("FormadePago").HeaderText = "Forma de pago"
        Grd_Anticipos.Columns("NroLinea").HeaderText = "Linea"
        Grd_Anticipos.Columns("NombreBanco").HeaderText = "Nombre de banco"
        Grd_Anticipos.Columns("NroTransaccion").HeaderText = "Nro. transacción"
        Grd_Anticipos.Columns("Monto").HeaderText = "Monto"
        Grd_Anticipos.Columns("NroLote").HeaderText = "Lote"
        Grd_Anticipos.Columns("MontoUsd").HeaderText = "Monto USD"
        Grd_Anticipos.Columns("MontoOM").HeaderText = "Monto OM"
        Grd_Anticipos.Columns("CodMoneda").HeaderText = "Moneda"

        ' Monto uses VenezuelaFormat only when the configured culture is es-VE in any letter case.
        ' Otherwise it keeps the grid's default culture.
        If UCase(ConfigPOS.InfoCulturalSistema) = UCase("es-VE") Then
            Grd_Anticipos.Columns.Item("Monto").DefaultCellStyle.FormatProvider = VenezuelaFormat
        End If

        ' MontoUsd is always formatted as en-US currency, so 1234.5 shows as $1,234.50 whatever
        ' the system culture. MontoOM uses N2, which gives two decimals and no currency symbol.
        Grd_Anticipos.Columns.Item("MontoUsd").DefaultCellStyle.FormatProvider = CultureInfo.GetCultureInfo("en-US")

        Grd_Anticipos.Columns("Monto").DefaultCellStyle.Format = "C2"
        Grd_Anticipos.Columns("MontoUsd").DefaultCellStyle.Format = "C2"
        Grd_Anticipos.Columns("MontoOM").DefaultCellStyle.Format = "N2"

        Grd_Anticipos.Columns("FormadePago").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        Grd_Anticipos.Columns("NroLinea").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        Grd_Anticipos.Columns("NombreBanco").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        Grd_Anticipos.Columns("Monto").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        Grd_Anticipos.Columns("MontoUsd").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        Grd_Anticipos.Columns("MontoOM").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        Grd_Anticipos.Columns("NroLote").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

        Grd_Anticipos.Columns("NroTransaccion").Width = 130
        Grd_Anticipos.Columns("FormadePago").Width = 200
        Grd_Anticipos.Columns("NroLinea").Width = 45
        Grd_Anticipos.Columns("NombreBanco").Width = 175
        Grd_Anticipos.Columns("Monto").Width = 120
        Grd_Anticipos.Columns("NroLote").Width = 90
        Grd_Anticipos.Columns("MontoUsd").Width = 100
        Grd_Anticipos.Columns("MontoOM").Width = 100
        Grd_Anticipos.Columns("CodMoneda").Width = 100

        Grd_Anticipos.Columns("NroLinea").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_Anticipos.Columns("FormadePago").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_Anticipos.Columns("NombreBanco").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_Anticipos.Columns("NroTransaccion").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_Anticipos.Columns("Monto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        Grd_Anticipos.Columns("MontoUsd").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        Grd_Anticipos.Columns("MontoOM").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        Grd_Anticipos.Columns("CodMoneda").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_Anticipos.Columns("NroLote").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight

        ' Header visual styles must be turned off, or the custom header style assigned below would
        ' be ignored.
        Grd_Anticipos.EnableHeadersVisualStyles = False
        Grd_Anticipos.ColumnHeadersHeight = 33
        Grd_Anticipos.RowTemplate.Height = 53
        Grd_Anticipos.ColumnHeadersDefaultCellStyle = GlobalStyles.EstiloCabeceraGrd("BentoAzul")
        Grd_Anticipos.DefaultCellStyle = GlobalStyles.EstiloFilaGrd("BentoAzul")

    End Sub

    Private Sub Correlativos()
        ' The next receipt number is requested per cash register and kept in Correlativo as well
        ' as shown in the label.
        Correlativo = Ws.GetNextCorrelativoReciboAnticipoCliente(ConfigCaja.CodCaja)
        Lbl_AnticipoCliente.Text = Correlativo
    End Sub

End Class
