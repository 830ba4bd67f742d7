' Loads and sets up the cash-closing (Z) screen, but only after a licence check passes. Load
' subscribes to licence changes and awaits the first validation, guarded by SuscritedPortal so
' this happens once; it then calls CargarTrasLicencia, which resets the printer port, formats the
' screen and reads the amounts. Those reads use CodApertura and Orden, the same shared state that
' AbrirCaja fills. ActivarAlternaNF moves printing to the secondary port for a Z report.
' Unchecking Chk_Alterna moves it back to the principal port.
Imports BarcodeLib
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar.Metro.ColorTables
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports KLK_ComponentesVisuales.UI

Partial Public Class Frm_ArqueoCaja
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Hides the theoretical and difference columns by Tag: "D" and "T" textboxes are hidden, and
    ''' "A" textboxes move to Txt_Efectivo's left edge to fill the freed space. Every TextBox and
    ''' LinkLabel in Panel1 needs a Tag, because Tag.ToString is called on each one.
    ''' </summary>
    Private Sub OcultarTeorico()
        For Each txtBox As TextBox In Panel1.Controls.OfType(Of TextBox)()
            If txtBox.Tag.ToString = "D" Or txtBox.Tag.ToString = "T" Then
                txtBox.Visible = False
            ElseIf txtBox.Tag.ToString = "A" Then
                txtBox.Location = New Point(Me.Txt_Efectivo.Left, txtBox.Top)
            End If
        Next

        For Each linkLabel As LinkLabel In Panel1.Controls.OfType(Of LinkLabel)()
            If linkLabel.Tag.ToString = "L" Then
                linkLabel.Visible = False
            End If
        Next

        'Linea para ocultar los dos labels Subtotales Arqueados y desplazar debajo de efectivo
        Label29.Visible = False
        Label31.Visible = False
        ' Label29 is already hidden, but its Left still gives the column position that Label30
        ' moves into.
        Label30.Location = New Point(Me.Label29.Left, Me.Label30.Top)

        'Ocultar Espacios Textbox SubTotal
        Txt_SubTotalArqueoT.Visible = False
        Txt_SubTotalArqueo2.Visible = False
        ' The subtotal row follows the same pattern as the labels: the theoretical box is hidden
        ' and its position is reused.
        Txt_SubTotalArqueo1.Location = New Point(Me.Txt_SubTotalArqueoT.Left, Me.Txt_SubTotalArqueo1.Top)

        'Ocultar Espacios Textbox Total
        Txt_TotalArqueoTeorico.Visible = False
        Txt_TotalArqueo2.Visible = False
        Txt_TotalArqueo1.Location = New Point(Me.Txt_TotalArqueoTeorico.Left, Me.Txt_TotalArqueo1.Top)
    End Sub

    ''' <summary>
    ''' Returns "0" on success, "Bucle" when no free opening number is found, or the exception
    ''' message. An empty CodApertura creates a new opening; otherwise the current POS vendor is
    ''' attached to the existing opening.
    ''' </summary>
    Private Function AbrirCaja() As String
        Try
            Dim Rst As String
            If CodApertura = "" Then

                Dim MaxBukle As Integer = 0

                ' MaxBukle is checked after each rejected number, so up to 11 numbers are tried
                ' before "Bucle" is returned. CodApertura then keeps the last rejected number, so
                ' a later call takes the Else branch.
                Do
                    CodApertura = Correlativos()
                    If Ws.VerificaNextAperturaCajaNumberDisponible(CodApertura) Then Exit Do
                    MaxBukle += 1
                    If MaxBukle > 10 Then
                        Return "Bucle"
                    End If
                Loop

                Rst = Ws.CreateUpdateAperturaCaja(CodApertura, ConfigCaja.CodCaja, ConfigCaja.NomCaja, MontoApertura, CodigoVendedorSAP, NombreVendedorSAP, CodigoVendedorPOS, NombreVendedorPOS, Usuario, 1, NroTurno)
            Else
                Rst = Ws.CreateUpdateAperturaCajaUser(CodApertura, CodigoVendedorPOS, NombreVendedorPOS, NroTurno)
            End If
            ' Orden is read from the first row of the first table. If that row is missing, the
            ' exception is returned as the message even though the opening was already written.
            Orden = CInt(Ws.AperturaCaja_VerifyUserAllocate(Usuario, False).Tables(0).Rows(0).Item("Orden"))
            Return "0"
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    Private Function Correlativos() As String
        Return Ws.GetNextAperturaCajaNumberNew(ConfigCaja.CodCaja)
    End Function

    Private Sub Btn_AbrirGaveta_Click(sender As Object, e As EventArgs) Handles btn_abrirGaveta.Click
        EjecutarAbrirGaveta()
    End Sub

    ''' <summary>
    ''' The event can arrive off the UI thread. The handler re-invokes itself on the UI thread and
    ''' then exits, so UpdateLicenseUI runs only once, on that thread.
    ''' </summary>
    Private Sub OnLicenseStatusChanged(sender As Object, e As LicenseValidator.LicenseStatusEventArgs)

        If InvokeRequired Then
            Invoke(New Action(Sub() OnLicenseStatusChanged(sender, e)))
            Exit Sub
        End If

        UpdateLicenseUI()

    End Sub

    Private Sub UpdateLicenseUI()

        ' Example: with 7 days left, the title reads "Licencia expira en 7 días" in orange-red.
        ' With 16 days, or no value, it shows plain black text. An invalid licence leaves the UI
        ' unchanged.
        If LicenseValidator.IsLicenseValid Then
            Dim daysUntilExpiration = LicenseValidator.DaysRemaining
            Dim expirationDate = LicenseValidator.ExpirationDate

            ' Advertencia si quedan pocos días
            If daysUntilExpiration.HasValue AndAlso daysUntilExpiration.Value <= 15 Then
                Me.Text = $"Cierre de caja - Licencia expira en {daysUntilExpiration.Value} días"
                Me.ForeColor = Color.OrangeRed
            Else
                Me.Text = "Cierre de caja"
                Me.ForeColor = Color.Black
            End If
        Else
            ' NOTA: No cerrar la aplicación aquí, se maneja en el Load
        End If

    End Sub

    ''' <summary>
    ''' Offers a Z print on the secondary (non-fiscal) port. Showing Chk_Alterna checked marks that
    ''' the port is swapped.
    ''' </summary>
    Public Sub ActivarAlternaNF()
        If ConfigPOS.ManejaDocNoFiscal Then
            If UCase(ConfigCaja.TipoDocNoFiscal) = "F" Then
                Chk_Alterna.Visible = True
                Chk_Alterna.Checked = True
                Dim msj_alerna As Integer = FrmMensaje_AceptarCancelar.Show("¿Desea imprimir el Corte Z?", "Informacion del Sistema", "SI", "NO")
                If msj_alerna = 1 Then
                    Select Case UCase(ConfigCaja.ModeloImpresora)
                        Case UCase("BemaTech")
                            ImpresionBemaTech.CambiarPuertoIniNF()
                        Case Else
                            ConfigCaja.PuertoImpresora = ConfigCaja.PuertoImpresoraSecundaria
                    End Select

                    ImprimirZ(False)

                    ' Unchecking raises Chk_Alterna_CheckedChanged, which restores the principal
                    ' port right after printing.
                    Chk_Alterna.Checked = False
                Else
                    ' Checked goes from True to False here too, so the handler also restores the
                    ' port when the user declines.
                    Chk_Alterna.Visible = False
                    Chk_Alterna.Checked = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Setting Checked to False inside the handler does not raise the event again, because the
    ''' value does not change.
    ''' </summary>
    Private Sub Chk_Alterna_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Alterna.CheckedChanged
        If Chk_Alterna.Checked = False Then
            Chk_Alterna.Visible = False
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

    ''' <summary>
    ''' This is an Async Sub, so Load returns at the Await. The rest of the setup runs after
    ''' validation completes.
    ''' </summary>
    Private Async Sub Frm_ArqueoCaja_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)
        ' If touch-device detection fails, the context menu is left as it was.
        Try
            ' Asignar el menu contextual que abre el teclado
            If TecladoTactilManager.EsDispositivoTactilSinTeclado() AndAlso Not ConfigCaja.SuprimirTecladoVirtual Then
                Me.ContextMenuStrip = ContextMenuStrip1
            Else
                Me.ContextMenuStrip = Nothing
            End If
        Catch

        End Try
        'INICIALIZAR SISTEMA DE LICENCIAS AL INICIO
        If Not SuscritedPortal Then

            ' Suscribirse a cambios en el estado de la licencia
            AddHandler LicenseValidator.LicenseStatusChanged, AddressOf OnLicenseStatusChanged

            Me.Cursor = Cursors.WaitCursor

            ' VALIDACION CRITICA DE LICENCIA
            Dim hasValidLicense As Boolean = Await LicenseValidator.ValidateInitialLicense()


            Me.Cursor = Cursors.Default

            ' Exit Sub stops CargarTrasLicencia from running while the application shuts down.
            If Not hasValidLicense Then
                MessageBox.Show("No se pudo activar una licencia válida. La aplicación se cerrará.",
                       "Licencia Requerida", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Application.Exit()
                Exit Sub
            End If


            ' Mostrar estado inicial de la licencia
            UpdateLicenseUI()

            ' The flag is set only after a successful validation. Later loads then skip both the
            ' subscription and the check.
            SuscritedPortal = True
        End If

        CargarTrasLicencia()
    End Sub

    ' The form's setup once the licence check has passed.
    Private Sub CargarTrasLicencia()
        ' Authorisation is reset and the report type is set to Z before any data is loaded.
        Autorizado = False
        TipoReporte = "Z"
        Try
            ' Restores the principal port, so a swap left by ActivarAlternaNF does not carry into
            ' this session.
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
            ToolTip1.IsBalloon = True
            ToolTip1.UseFading = True
            ToolTip1.ToolTipIcon = ToolTipIcon.Info
            ToolTip1.InitialDelay = 500
            ToolTip1.AutoPopDelay = 5000
            ToolTip1.ReshowDelay = 200

            DarFormatoPantalla()

            If Not ConfigPOS.Interfaces.TeoricoVisible Then
                OcultarTeorico()
            End If

            ' Both queries depend on CodApertura and Orden, so AbrirCaja, or whatever sets them,
            ' must already have run.
            DataMontos = Ws.GetCierre_Z_MovimientosCaja(CodApertura, CodigoVendedorPOS, Orden)
            DataMontosArqueo = Ws.NORVALOR_CIERRE_Z_ArqueosX(CodApertura, ConfigCaja.CodCaja)

            LlenarComboMoneda()
            CargarMontosparaArqueo()
            Correlativo()
            LlenarData()
            Txt_Efectivo1.Focus()
            Txt_Efectivo1.SelectAll()

            ' The index relies on the item order LlenarComboMoneda produces, with USD at position
            ' 1. Loaded becomes True only after this selection is made.
            If ConfigPOS.Interfaces.MonedaVisualizaion = "USD" Then
                cmb_Moneda.SelectedIndex = 1
            Else
                cmb_Moneda.SelectedIndex = 0
            End If
            Loaded = True

            Timer2.Interval = 100
            Timer2.Enabled = True
            Timer2.Start()

            ' VPOS is initialised once per process. The VposInicializado flag stops repeat loads
            ' from doing it again.
            If ms.MerchantConectado Then
                If ms.ms_url <> "" And ms.VposInicializado = False Then
                    InicializarVPOSREST()
                    ms.VposInicializado = True
                End If
            End If
        Catch ex As Exception
            ' A failure skips all later steps, including the timer and VPOS setup, but the form
            ' stays open.
            MessageBox.Show("Error al cargar los datos del arqueo: " & ex.Message, "Informacion del Sistema", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
