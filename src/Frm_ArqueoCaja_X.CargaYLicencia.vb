' Links the bank-payment amount fields to a per-type breakdown dialog, writes edited totals back
' into the form's bank-transaction table, and runs the form's load sequence. Label clicks and
' textbox double-clicks all go through CargarTransaccionesBancaria, which filters the
' TRANS_BANCARIA rows of DataArqueo by payment type and shows Frm_BancoArqueo modally. After the
' dialog closes, it replays an Enter key on the matching field and calls UpdateArqueoItem. Loading
' checks the licence once while SuscritedPortal is False and continues to CargarTrasLicencia only
' on success. ActivarAlternaNF and Chk_Alterna switch the non-fiscal printer between its secondary
' and principal ports.
Imports System.ComponentModel
Imports KLK_ComponentesVisuales.UI.UiUtils

Partial Public Class Frm_ArqueoCaja_X
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each label click and its field's double-click pass the same payment-type string, which must
    ''' equal both the TipoFormaPago values stored in TRANS_BANCARIA and a Case label in
    ''' CargarTransaccionesBancaria.
    ''' </summary>
    Private Sub Lbl_Transferencia_Click(sender As Object, e As EventArgs) Handles Lbl_Transferencia.Click
        CargarTransaccionesBancaria("Transferencia", Lbl_Transferencia.Text, Txt_Transferencia1)
    End Sub

    Private Sub Txt_Transferencia1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles Txt_Transferencia1.MouseDoubleClick
        CargarTransaccionesBancaria("Transferencia", Lbl_Transferencia.Text, Txt_Transferencia1)
    End Sub

    Private Sub Lbl_TransferenciaOM_Click(sender As Object, e As EventArgs) Handles Lbl_TransferenciaOM.Click
        CargarTransaccionesBancaria("Transferencia OM", Lbl_TransferenciaOM.Text, Txt_TransferenciaUSD1)
    End Sub

    Private Sub Txt_TransferenciaUSD1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles Txt_TransferenciaUSD1.MouseDoubleClick
        CargarTransaccionesBancaria("Transferencia OM", Lbl_TransferenciaOM.Text, Txt_TransferenciaUSD1)
    End Sub

    Private Sub Lbl_Merchant_Click(sender As Object, e As EventArgs) Handles Lbl_Merchant.Click
        CargarTransaccionesBancaria("Merchant", Lbl_Merchant.Text, Txt_Merchant1)
    End Sub

    Private Sub Txt_Merchant1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles Txt_Merchant1.MouseDoubleClick
        CargarTransaccionesBancaria("Merchant", Lbl_Merchant.Text, Txt_Merchant1)
    End Sub

    Private Sub Lbl_TransferanciaMerchant_Click(sender As Object, e As EventArgs) Handles Lbl_TransferanciaMerchant.Click
        ' The "Transferencia Merchant" type is paired with the Txt_Megasoft1 field, not with a
        ' field named after merchant transfers.
        CargarTransaccionesBancaria("Transferencia Merchant", Lbl_TransferanciaMerchant.Text, Txt_Megasoft1)
    End Sub

    Private Sub Txt_Megasoft1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles Txt_Megasoft1.MouseDoubleClick
        CargarTransaccionesBancaria("Transferencia Merchant", Lbl_TransferanciaMerchant.Text, Txt_Megasoft1)
    End Sub
    ''' <summary>
    ''' Does nothing unless DesglosarArqueoTransBancaria is on. TipoFormaPago picks both the rows
    ''' shown and the field updated afterwards, EtiquetaTipoFormaPago only sets the dialog's
    ''' caption, and ControlFoco gets focus and is passed as the sender of the replayed key event.
    ''' </summary>
    Private Sub CargarTransaccionesBancaria(TipoFormaPago As String, EtiquetaTipoFormaPago As String, ControlFoco As Control)
        Dim ets As String = TipoFormaPago

        If Globales.ConfigPOS.Interfaces.DesglosarArqueoTransBancaria = True Then
            ' If the dialog already exists, it is only brought forward and given the new Caso; no
            ' rows are filtered, no dialog is shown and no field is updated on that path.
            If Frm_BancoArqueo.Created = False Then
                Frm_BancoArqueo.StartPosition = FormStartPosition.CenterScreen
                Frm_BancoArqueo.Caso = ets
                Frm_BancoArqueo.TopMost = True
                Frm_BancoArqueo.Label1.Text = EtiquetaTipoFormaPago
                Dim rows As DataRow()
                Dim dtFiltrado As New DataTable
                ' Clone copies only the schema, so with no matching rows the dialog still gets an
                ' empty table with the right columns; CopyToDataTable throws on an empty sequence,
                ' which is why it is guarded by the Length check.
                dtFiltrado = DataArqueo.Tables("TRANS_BANCARIA").Clone
                ' CopyToDataTable builds new rows, so edits made in the dialog do not reach
                ' DataArqueo directly; ActualizarRegistrosTransBancaria copies the totals back by
                ' key.
                rows = DataArqueo.Tables("TRANS_BANCARIA").AsEnumerable().Where(Function(x) x.Field(Of String)("TipoFormaPago") = ets).ToArray()
                If rows.Length > 0 Then
                    dtFiltrado = rows.CopyToDataTable()
                End If

                Frm_BancoArqueo.Dt_TransaccionesBanco = dtFiltrado
                ' ShowDialog blocks until the dialog closes, so the field refresh below always
                ' sees its final state.
                Frm_BancoArqueo.ShowDialog()


                ControlFoco.Focus()
                If TypeOf (ControlFoco) Is TextBox Then
                    Dim ctrl As TextBox = ControlFoco
                    ' A synthetic Enter is sent to the field's own KeyDown handler, then
                    ' UpdateArqueoItem gets the field trio and its item key. For every call made
                    ' in this file, ctrl is the same textbox the Case names. A type with no Case
                    ' only moves the focus.
                    Select Case ets
                        Case "Tarjeta débito"
                            Txt_TarjDebito1_KeyDown(ctrl, New KeyEventArgs(Keys.Enter))
                            UpdateArqueoItem(Txt_TarjDebito1, Txt_TarjDebito, Txt_TarjDebito2, "Debito")
                        Case "Tarjeta crédito"
                            Txt_TarjCredito1_KeyDown(ctrl, New KeyEventArgs(Keys.Enter))
                            UpdateArqueoItem(Txt_TarjCredito1, Txt_TarjCredito, Txt_TarjCredito2, "Credito")
                        Case "Tarjeta OM"
                            Txt_TarjetaUSD1_KeyDown(ctrl, New KeyEventArgs(Keys.Enter))
                            UpdateArqueoItem(Txt_TarjetaUSD1, Txt_TarjetaUSD, Txt_TarjetaUSD2, "TarjetaUSD")
                        Case "Transferencia"
                            Txt_Transferencia1_KeyDown(ctrl, New KeyEventArgs(Keys.Enter))
                            UpdateArqueoItem(Txt_Transferencia1, Txt_Transferencia, Txt_Transferencia2, "Transferencia")
                        Case "Transferencia OM"
                            Txt_TransferenciaUSD1_KeyDown(ctrl, New KeyEventArgs(Keys.Enter))
                            UpdateArqueoItem(Txt_TransferenciaUSD1, Txt_TransferenciaUSD, Txt_TransferenciaUSD2, "TransferenciaUSD")
                        Case "Merchant"
                            Txt_Merchant1_KeyDown(ctrl, New KeyEventArgs(Keys.Enter))
                            UpdateArqueoItem(Txt_Merchant1, Txt_Merchant, Txt_Merchant2, "TotalMerchant")
                        Case "Transferencia Merchant"
                            Txt_Megasoft1_KeyDown(ctrl, New KeyEventArgs(Keys.Enter))
                            UpdateArqueoItem(Txt_Megasoft1, Txt_Megasoft, Txt_Megasoft2, "TotalMegaSoft")
                    End Select
                End If
            Else
                Frm_BancoArqueo.BringToFront()
                Frm_BancoArqueo.Caso = ets
                Frm_BancoArqueo.TopMost = True

            End If
        End If
    End Sub

    ''' <summary>
    ''' For each incoming row, every stored row with the same TipoFormaPago and CodFormaPago gets
    ''' its Total; other columns stay as they are. Incoming rows with no match are ignored, and
    ''' stored rows with no incoming match keep their old Total. Example: incoming (Transferencia,
    ''' 05, 120) sets Total to 120 on all stored Transferencia/05 rows. Exits quietly if either
    ''' table is missing.
    ''' </summary>
    Public Sub ActualizarRegistrosTransBancaria(dtFiltrado As DataTable)
        If DataArqueo.Tables("TRANS_BANCARIA") Is Nothing OrElse dtFiltrado Is Nothing Then
            Exit Sub
        End If

        Dim dt As DataTable = DataArqueo.Tables("TRANS_BANCARIA")


        For Each rowFiltrado As DataRow In dtFiltrado.AsEnumerable()
            Dim tipoPagoDet = rowFiltrado.Field(Of String)("TipoFormaPago")
            Dim codFormaPagoDet = rowFiltrado.Field(Of String)("CodFormaPago")

            For Each rowFiltradoCon As DataRow In dt.AsEnumerable().Where(Function(r) r.Field(Of String)("TipoFormaPago") = tipoPagoDet AndAlso r.Field(Of String)("CodFormaPago") = codFormaPagoDet).Select(Function(r) r)
                rowFiltradoCon("Total") = rowFiltrado("Total")
            Next
        Next

        ' AcceptChanges commits the new totals, so the rows no longer show as Modified or keep
        ' their previous values.
        DataArqueo.Tables("TRANS_BANCARIA").AcceptChanges()
    End Sub

    Private Sub Btn_AbrirGaveta_Click(sender As Object, e As EventArgs) Handles Btn_AbrirGaveta.Click
        Globales.EjecutarAbrirGaveta()
    End Sub
    ''' <summary>
    ''' The event may be raised off the UI thread; Invoke re-enters this method on the UI thread,
    ''' where InvokeRequired is False, and blocks the raising thread until the UI update finishes.
    ''' </summary>
    Private Sub OnLicenseStatusChanged(sender As Object, e As LicenseValidator.LicenseStatusEventArgs)
        If Me.InvokeRequired Then
            Me.Invoke(Sub() OnLicenseStatusChanged(sender, e))
        Else
            UpdateLicenseUI()
        End If
    End Sub

    ''' <summary>
    ''' With a valid licence, 15 or fewer days remaining shows the count in the caption in
    ''' OrangeRed. For example, 15 warns while 16 gives the plain title. A null day count also gives
    ''' the plain title, and an invalid licence leaves the caption unchanged.
    ''' </summary>
    Private Sub UpdateLicenseUI()
        If LicenseValidator.IsLicenseValid Then
            Dim days As Integer? = LicenseValidator.DaysRemaining
            Dim expirationDate As DateTime? = LicenseValidator.ExpirationDate


            If days.HasValue AndAlso days.Value <= 15 Then
                Me.Text = $"Cierre de caja X - Licencia expira en {days.Value} días"
                Me.ForeColor = Color.OrangeRed

            Else
                Me.Text = "Cierre de caja X"
                Me.ForeColor = Color.Black
            End If
        Else

        End If
    End Sub

    Private Sub EnableMainControls(enabled As Boolean)
    End Sub


    ''' <summary>
    ''' Acts only when non-fiscal documents are handled and TipoDocNoFiscal is "F" in any case. It
    ''' shows and checks Chk_Alterna and moves printing to the secondary port, through
    ''' CambiarPuertoIniNF for BemaTech or by copying PuertoImpresoraSecundaria otherwise.
    ''' </summary>
    Sub ActivarAlternaNF()
        If ConfigPOS.ManejaDocNoFiscal Then
            If UCase(ConfigCaja.TipoDocNoFiscal) = "F" Then
                Chk_Alterna.Visible = True
                Chk_Alterna.Checked = True
                Select Case UCase(ConfigCaja.ModeloImpresora)
                    Case UCase("BemaTech")
                        ImpresionBemaTech.CambiarPuertoIniNF()
                    Case Else
                        ConfigCaja.PuertoImpresora = ConfigCaja.PuertoImpresoraSecundaria
                End Select
            End If
        End If
    End Sub
    ''' <summary>
    ''' Mirror of ActivarAlternaNF, acting only on uncheck: it hides the box and restores the
    ''' principal port. Checking the box takes no action here.
    ''' </summary>
    Private Sub Chk_Alterna_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Alterna.CheckedChanged
        If Chk_Alterna.Checked = False Then
            Chk_Alterna.Visible = False
            ' Checked is already False, so this assignment raises no second CheckedChanged.
            Chk_Alterna.Checked = False
            If ConfigPOS.ManejaDocNoFiscal Then
                If UCase(ConfigCaja.TipoDocNoFiscal) = "F" Then
                    Select Case UCase(ConfigCaja.ModeloImpresora)
                        Case UCase("BemaTech")
                            ImpresionBemaTech.RestaurarPuertoIni()
                        Case Else
                            ConfigCaja.PuertoImpresora = ConfigCaja.PuertoImpresoraPrincipal
                    End Select
                End If
            End If
        End If
    End Sub
    Private Sub MenuTacladoEnPantalla_Click(sender As Object, e As EventArgs) Handles MenuTacladoEnPantalla.Click
        TecladoTactilManager.AbrirTecladoGlobal("DEFAULT", True, False)
    End Sub
    Private Async Sub Frm_ArqueoCaja_X_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)
        ' Layout stays suspended until the end of CargarTrasLicencia, which resumes it.
        Me.SuspendLayout() ' Suspender layout al inicio
        Try
            ' --- Configuración de acceso táctil ---
            If TecladoTactilManager.EsDispositivoTactilSinTeclado AndAlso Not ConfigCaja.SuprimirTecladoVirtual Then
                Me.ContextMenuStrip = Me.ContextMenuStrip1
            Else
                Me.ContextMenuStrip = Nothing
            End If
        Catch
            ' En entornos como Citrix o sin interacción directa, no es necesario interrumpir el proceso
        End Try

        ' The licence handler is added and validation runs only while SuscritedPortal is False; it
        ' becomes True only after a successful check, so later loads skip both steps.
        If SuscritedPortal = False Then
            AddHandler LicenseValidator.LicenseStatusChanged, AddressOf OnLicenseStatusChanged
            Me.Cursor = Cursors.WaitCursor
            ' Await returns control to the message loop during validation; the wait cursor covers
            ' that time.
            Dim isValid As Boolean = Await LicenseValidator.ValidateInitialLicense()
            Me.Cursor = Cursors.Default
            If Not isValid Then
                MessageBox.Show("No se pudo activar una licencia válida. La aplicación se cerrará.", "Licencia Requerida", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Application.Exit()
                ' Return stops the load so CargarTrasLicencia never runs when the licence is
                ' invalid.
                Return
            Else
                UpdateLicenseUI()
                SuscritedPortal = True
            End If
        End If


        CargarTrasLicencia()
    End Sub

    ' The form's setup once the licence check has passed.
    Private Sub CargarTrasLicencia()
        Autorizado = False
        Try
            ' Resets to the principal printer port on every load, as unchecking Chk_Alterna does,
            ' so the form starts there whatever the earlier alternate state was.
            If ConfigPOS.ManejaDocNoFiscal Then
                If UCase(ConfigCaja.TipoDocNoFiscal) = "F" Then
                    Select Case UCase(ConfigCaja.ModeloImpresora)
                        Case UCase("BemaTech")
                            ImpresionBemaTech.RestaurarPuertoIni()
                        Case Else
                            ConfigCaja.PuertoImpresora = ConfigCaja.PuertoImpresoraPrincipal
                    End Select
                End If
            End If
            CargarLitasObtjetosEspeciales()

            ToolTip1.IsBalloon = True ' Mensaje tipo globo
            ToolTip1.UseFading = True ' Efecto de desvanecimiento al mostrar u ocultar
            ToolTip1.ToolTipIcon = ToolTipIcon.Info ' Se utiliza un icono de información
            ToolTip1.InitialDelay = 500
            ToolTip1.AutoPopDelay = 5000
            ToolTip1.ReshowDelay = 200

            LlenarComboMoneda()
            DarFormatoPantalla()

            If ConfigPOS.Interfaces.TeoricoVisible = False Then
                OcultarTeorico()
            End If

            TipoReporte = "X"

            ' With the denomination calculator on, the dollar, euro and peso fields become
            ' disabled and read-only; with it off, they are enabled and editable.
            If ConfigPOS.Interfaces.CalculadorDenomEfectivo = True Then
                Txt_Dolares1.Enabled = False
                Txt_Dolares1.ReadOnly = True
                Txt_Euros1.Enabled = False
                Txt_Euros1.ReadOnly = True
                Txt_Pesos1.Enabled = False
                Txt_Pesos1.ReadOnly = True
            Else
                Txt_Dolares1.Enabled = True
                Txt_Dolares1.ReadOnly = False
                Txt_Euros1.Enabled = True
                Txt_Euros1.ReadOnly = False
                Txt_Pesos1.Enabled = True
                Txt_Pesos1.ReadOnly = False
            End If


            ' With the breakdown on, the bank fields are locked so their amounts change only
            ' through CargarTransaccionesBancaria. There is no Else branch, so with the option off
            ' these fields keep whatever state they already have.
            If ConfigPOS.Interfaces.DesglosarArqueoTransBancaria = True Then
                Txt_TarjDebito1.Enabled = False
                Txt_TarjDebito1.ReadOnly = True
                Txt_TarjCredito1.Enabled = False
                Txt_TarjCredito1.ReadOnly = True
                Txt_TarjetaUSD1.Enabled = False
                Txt_TarjetaUSD1.ReadOnly = True
                Txt_Transferencia1.Enabled = False
                Txt_Transferencia1.ReadOnly = True
                Txt_TransferenciaUSD1.Enabled = False
                Txt_TransferenciaUSD1.ReadOnly = True
                Txt_Merchant1.Enabled = False
                Txt_Merchant1.ReadOnly = True
                Txt_Megasoft1.Enabled = False
                Txt_Megasoft1.ReadOnly = True
            End If

            ' DataMontos must be filled by opening code, seller and shift before
            ' CargarMontosparaArqueo reads it.
            DataMontos = Ws.GetArqueoCaja_MontosporVendedor(CodApertura, CodigoVendedorPOS, NroTurno)
            CargarMontosparaArqueo()

            Txt_Efectivo1.Focus()
            Txt_Efectivo1.SelectAll()
            Correlativo()


            Timer2.Interval = 100
            Timer2.Enabled = True
            Timer2.Start()

            ' Amounts and data are loaded first, then the counted, theoretical and printer sums
            ' are computed, then the initial formatting is applied; the sums rely on the loaded
            ' values.
            CargarMontos2()
            LlenarData()
            SumaArqueo()
            SumaArqueoTeorico()
            SumaTeoricoImpresora()
            FormatearMontosCargaInicial()


            ' Index 1 is used for USD and 0 for anything else, which depends on the item order
            ' LlenarComboMoneda set up earlier in this method.
            If ConfigPOS.Interfaces.MonedaVisualizaion = "USD" Then
                cmb_Moneda.SelectedIndex = 1
            Else
                cmb_Moneda.SelectedIndex = 0
            End If
            ' Loaded becomes True only after the currency index is set, so it is still False while
            ' that selection changes.
            Loaded = True
            ' The X-cut prompt appears only for the six listed models, and a result of 1 (the
            ' Aceptar button) prints. Ticket, PrinterX and unlisted models get no prompt.
            Select Case UCase(ConfigCaja.ModeloImpresora)

                Case UCase("Desarrollos PNP")
                    If FrmMensaje_AceptarCancelar.Show("¿Desea imprimir un corte X?", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then
                        Imprimir_X()
                    End If

                Case UCase("Factory HKA")
                    If FrmMensaje_AceptarCancelar.Show("¿Desea imprimir un corte X?", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then
                        Imprimir_X()
                    End If

                Case UCase("VMAX")
                    If FrmMensaje_AceptarCancelar.Show("¿Desea imprimir un corte X?", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then
                        Imprimir_X()
                    End If
                Case UCase("TORBEVO")
                    If FrmMensaje_AceptarCancelar.Show("¿Desea imprimir un corte X?", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then
                        Imprimir_X()
                    End If

                Case UCase("BemaTech")
                    If FrmMensaje_AceptarCancelar.Show("¿Desea imprimir un corte X?", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then
                        Imprimir_X()
                    End If

                Case UCase("AEG")
                    If FrmMensaje_AceptarCancelar.Show("¿Desea imprimir un corte X?", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then
                        Imprimir_X()
                    End If

                Case UCase("Ticket")


                Case UCase("PrinterX")

            End Select
        Catch ex As Exception
            ' Any failure in the setup steps is shown as a message, and layout is still resumed
            ' afterwards.
            MessageBox.Show(ex.Message, "Información del Sistema", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
