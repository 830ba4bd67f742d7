' Supervisor options form for a point-of-sale till: function keys and buttons open the cash
' drawer, print an X report on the configured fiscal printer, or start a till count. On load it
' sets up shortcuts and the touch-keyboard menu, checks the license once per session, reloads the
' till's printer and numbering settings from the web service into Globales.ConfigCaja, and then
' enables the count button from a service check. ImprimirX picks a printer routine by model and
' returns success, passing error text back through ByRef parameters to both report buttons. Ctrl+N
' switches printing to the secondary port for non-fiscal documents, and unchecking Chk_Alterna
' restores the primary port.
Imports KLK_ComponentesVisuales.UI

Public Class Frm_OpcionesSupervisor


#Region "KEYS"

    ''' <summary>
    ''' Shortcuts call PerformClick so they run exactly the same handlers as clicking; F2 and F3 are
    ''' reserved and do nothing. The Ctrl+N test sits outside the Select because N matches none of
    ''' its cases.
    ''' </summary>
    Private Sub Frm_OpcionesSupervisor_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown

        Select Case e.KeyCode
            Case Keys.F1 'Abrir Gaveta
                Btn_AbrirGaveta.PerformClick()
            Case Keys.F4 'Arqueo X
                btn_ArqueoX.PerformClick()
            Case Keys.F5 'REPORTE X
                btn_corteX.PerformClick()
            Case Keys.Escape
                btn_cancelar.PerformClick()
            Case Keys.F2
                ' ----------------------- F2 ----------------------
            Case Keys.F3
                ' ----------------------- F3 ----------------------
        End Select
        If e.Control And e.KeyCode = Keys.N Then
            ' ActivarAlternaNF repeats this check and also requires TipoDocNoFiscal "F", so
            ' passing here alone may still change nothing.
            If Globales.ConfigPOS.ManejaDocNoFiscal Then
                ActivarAlternaNF()
            End If
        End If

    End Sub

#End Region

#Region "FUNCIONES"

    ''' <summary>
    ''' Copies the first row returned for this till into the shared Globales.ConfigCaja, which later
    ''' code such as ImprimirX reads for model and port. An empty result leaves the settings
    ''' untouched. Any exception is swallowed, so fields assigned before the failing item keep their
    ''' new values and the rest keep their old ones.
    ''' </summary>
    Public Sub Correlativo()
        Try
            Dim dts As DataSet = New DataSet
            dts = Globales.Ws.GetCajaSelectCorrelativos(Globales.ConfigCaja.CodCaja)
            If dts.Tables(0).Rows.Count > 0 Then
                Globales.ConfigCaja.SerieSAP = dts.Tables(0).Rows(0).Item("SerieSAP")
                Globales.ConfigCaja.TicketFiscal = dts.Tables(0).Rows(0).Item("NTicketFiscal")
                Globales.ConfigCaja.ModeloImpresora = dts.Tables(0).Rows(0).Item("ModeloImpresora")
                Globales.ConfigCaja.NumActualFactura = dts.Tables(0).Rows(0).Item("NumActualFact")
                Globales.ConfigCaja.NumNCActual = dts.Tables(0).Rows(0).Item("NumActualNC")
                Globales.ConfigCaja.SerialImpresora = dts.Tables(0).Rows(0).Item("SerialImpresora")
                Globales.ConfigCaja.PuertoImpresora = dts.Tables(0).Rows(0).Item("PuertoImpresora")
                ' The same column also fills PuertoImpresoraPrincipal, which
                ' Chk_Alterna_CheckedChanged copies back into PuertoImpresora after a switch to
                ' the secondary port.
                Globales.ConfigCaja.PuertoImpresoraPrincipal = dts.Tables(0).Rows(0).Item("PuertoImpresora")
                Globales.ConfigCaja.IpImpresora = dts.Tables(0).Rows(0).Item("IpImpresoraFiscal")
                Globales.ConfigCaja.ImpresoraPorRed = dts.Tables(0).Rows(0).Item("ImpresoraFiscalPorRed")
                ' Null columns get defaults here: FacturaCredito "SI", ValidarFechaN "NO",
                ' SolicitarVendedor True.
                If IsDBNull(dts.Tables(0).Rows(0).Item("FacturaCredito")) Then
                    Globales.ConfigCaja.FacturaCredito = "SI"
                Else
                    Globales.ConfigCaja.FacturaCredito = dts.Tables(0).Rows(0).Item("FacturaCredito")
                End If
                If IsDBNull(dts.Tables(0).Rows(0).Item("ValidarFechaN")) Then
                    Globales.ConfigCaja.ValidarFechaN = "NO"
                Else
                    Globales.ConfigCaja.ValidarFechaN = dts.Tables(0).Rows(0).Item("ValidarFechaN")
                End If
                If IsDBNull(dts.Tables(0).Rows(0).Item("SolicitarVendedor")) Then
                    Globales.ConfigCaja.SolicitarVendedor = True
                Else
                    ' Comparison is case-insensitive, so "si" or "Si" gives True and any other
                    ' text, for example "NO", gives False.
                    Globales.ConfigCaja.SolicitarVendedor = If(dts.Tables(0).Rows(0).Item("SolicitarVendedor").ToString.ToUpper = "SI", True, False)
                End If
            Else

            End If
        Catch


        End Try
    End Sub

#End Region

#Region "BOTONES"
    Private Sub btn_cancelar_Click(sender As Object, e As EventArgs) Handles btn_cancelar.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' With back-office closing on, a successful X report marks a count as required for the current
    ''' opening, updates the opening record with empty strings and the shift number, then disables
    ''' sales buttons on Frm_Main and Frm_Opciones, leaving options, opening, Z-cut and cancel
    ''' usable. Otherwise control passes to the count form instead.
    ''' </summary>
    Private Sub btn_ArqueoX_Click(sender As Object, e As EventArgs) Handles btn_ArqueoX.Click
        If Globales.ConfigPOS.CierreCajaBackoffice Then
            Dim MensageError As String = ""
            Dim TituloError As String = ""
            If ImprimirX(MensageError, TituloError) Then
                Globales.Ws.UpdateArqueoCajaRequerido(Globales.CodApertura)
                Globales.Ws.CreateUpdateAperturaCajaUser(Globales.CodApertura, "", "", Globales.NroTurno)
                Frm_Main.btn_consultar.Enabled = False
                Frm_Main.btn_borrar.Enabled = False
                Frm_Main.btn_cancelar.Enabled = False
                Frm_Main.btn_VentaenEspera.Enabled = False
                Frm_Main.btn_recuperar.Enabled = False
                Frm_Main.btn_procesar.Enabled = False
                Frm_Main.btn_opciones.Enabled = True
                Frm_Main.btn_bloquear.Enabled = False
                Frm_Main.txt_cedula.Enabled = False
                Frm_Opciones.btn_abrir.Enabled = True
                Frm_Opciones.btn_cortez.Enabled = True
                Frm_Opciones.btn_cancelar.Enabled = True
                Frm_Opciones.btn_descuento.Enabled = False
                Frm_Opciones.btn_retencion.Enabled = False
                Frm_Opciones.btn_contingencia.Enabled = False
                Frm_Opciones.btn_ArqueoX.Enabled = False
                Frm_Opciones.btn_ncredito.Enabled = False
                Frm_Opciones.Btn_Egreso.Enabled = False
                FrmMensaje_SoloAceptar.Show("Corte X generado satisfactoriamente, Proceda al Arqueo de caja", "Información del sistema")
            Else
                FrmMensaje_SoloAceptar.Show(MensageError, TituloError)
            End If
        Else
            ' The flag is read before Frm_ArqueoCaja closes, so the value comes from the instance
            ' currently open.
            Frm_ArqueoCaja_X.CerrarDiaAnterior = Frm_ArqueoCaja.CerrarDiaAnterior
            Frm_ArqueoCaja.Close()

            ' An already created count form is shown modelessly; otherwise it opens as a modal
            ' dialog and this handler waits until it closes.
            If Frm_ArqueoCaja_X.Created = True Then
                Frm_ArqueoCaja_X.Show()
            Else
                Frm_ArqueoCaja_X.ShowDialog()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same report as the count path but with no service calls or button changes afterwards.
    ''' </summary>
    Private Sub btn_corteX_Click(sender As Object, e As EventArgs) Handles btn_corteX.Click
        Dim MensageError As String = ""
        Dim TituloError As String = ""
        If ImprimirX(MensageError, TituloError) Then
            FrmMensaje_SoloAceptar.Show("Corte X generado satisfactoriamente", "Información del sistema")
        Else
            FrmMensaje_SoloAceptar.Show(MensageError, TituloError)
        End If
    End Sub

    ''' <summary>
    ''' Each branch follows the same order: close any port left open (errors ignored), open the
    ''' port, check printer status, run the X cut, close the port, then open the drawer if
    ''' AbrirGavetaImpresionReptX is set. On failure it returns False with Mensage and Titulo filled
    ''' for the caller's message box.
    ''' </summary>
    Private Function ImprimirX(ByRef Mensage As String, ByRef Titulo As String) As Boolean
        Dim ModeloImp As String = UCase(Globales.ConfigCaja.ModeloImpresora)
        Select Case ModeloImp

            Case UCase("Desarrollos PNP")

                If ImpresionPNP.AbrirpuertoPNP(Globales.ConfigCaja.PuertoImpresora) Then
                    ' The loop repeats the print until ImprimirCierre reports success or the
                    ' operator answers OK to the question of whether the document printed;
                    ' answering Cancel retries the print.
                    Do
                        If ImpresionPNP.ImprimirCierre("X") = True Then
                            ImpresionPNP.CerrarpuertoPNP()
                            Exit Do
                        End If
                        If FrmMensaje_AceptarCancelar.Show("¿SE IMPRIMIÒ EL DOCUMENTO?", "Información del Sistema", "Aceptar", "Cancelar") = DialogResult.OK Then
                            ImpresionPNP.CerrarpuertoPNP()
                            If Globales.ConfigPOS.ImpresoraFiscal.AbrirGavetaImpresionReptX Then EjecutarAbrirGaveta()
                            Return True
                        End If
                    Loop
                Else
                    Try
                        Globales.CerrarSplashRobusto()
                    Catch

                    End Try

                    Me.btn_corteX.Enabled = True
                    Mensage = "Error abriendo puerto: " + Globales.ConfigCaja.PuertoImpresora + " por favor verifique"
                    Titulo = Globales.msg_app_error
                    Return False

                End If

            ' Any port still open from earlier use is closed first so the open below does not fail
            ' on a busy port.
            Case UCase("Factory HKA")

                Try
                    CerrarPuertoFHKA()
                Catch ex As Exception

                End Try

                ' For this driver, True from the open call means the port opened.
                If AbrirPuertoFHKA(Globales.ConfigCaja.PuertoImpresora) <> False Then
                    Dim cStatus As Int32
                    Dim cErrStatus As Int32
                    Dim cStringErrors As String = ""
                    ' A bad status stops before printing; ErrorPrinter turns the two status codes
                    ' into the text shown to the user.
                    If ImpresionHKA.ValidarStatus(cStatus, cErrStatus) <> True Then
                        cStringErrors = ErrorPrinter(cStatus, cErrStatus)
                        Mensage = "Error en Impresora Fiscal:" + vbNewLine + cStringErrors
                        Titulo = "Información del sistema"
                        CerrarPuertoFHKA()
                        Return False
                    End If
                    If ImpresionHKA.CorteXFHKA(Globales.ConfigCaja.PuertoImpresora) = True Then
                        CerrarPuertoFHKA()
                        If Globales.ConfigPOS.ImpresoraFiscal.AbrirGavetaImpresionReptX Then EjecutarAbrirGaveta()
                        Return True
                    Else
                        CerrarPuertoFHKA()
                        Mensage = "Error ejecutando corte x, por favor verifique"
                        Titulo = Globales.msg_app_error
                        Return False
                    End If

                Else
                    Mensage = "Error abriendo puerto: " + Globales.ConfigCaja.PuertoImpresora + " por favor verifique"
                    Titulo = Globales.msg_app_error
                    Return False
                End If

            ' The VMAX routines use integer results in which 0 means success, both for opening the
            ' port and for the cut.
            Case UCase("VMAX")

                Try
                    CerrarpuertoVMAX()
                Catch ex As Exception

                End Try

                If AbrirpuertoVMAX(Globales.ConfigCaja.PuertoImpresora) = 0 Then
                    Dim Errore As String = ""
                    Dim respStatus As Integer = 0
                    respStatus = ImpresionVMAX.ValidarStatus()
                    If respStatus <> 0 Then
                        ' ValoresEstados maps the nonzero status code to readable text for the
                        ' error message.
                        Errore = ValoresEstados(respStatus)
                        Try
                            Globales.CerrarSplashRobusto()
                        Catch

                        End Try
                        Mensage = "Error en Impresora Fiscal:" + vbNewLine + Errore
                        Titulo = "Información del sistema"
                        CerrarpuertoVMAX()
                        Return False
                    End If
                    If ImpresionVMAX.CorteXVMAX(Globales.ConfigCaja.PuertoImpresora) = 0 Then
                        CerrarpuertoVMAX()
                        If Globales.ConfigPOS.ImpresoraFiscal.AbrirGavetaImpresionReptX Then EjecutarAbrirGaveta()
                        Return True
                    Else
                        Mensage = "Error ejecutando corte x, por favor verifique"
                        Titulo = Globales.msg_app_error
                        CerrarpuertoVMAX()
                        Return False
                    End If
                Else
                    Mensage = "Error abriendo puerto: " + Globales.ConfigCaja.PuertoImpresora + " por favor verifique"
                    Titulo = Globales.msg_app_error
                    Return False
                End If


            ' The splash screen is closed on each failure path here so the error message is not
            ' hidden behind it.
            Case UCase("BemaTech")

                Try
                    CerrarPuertoBemaTech()
                Catch ex As Exception

                End Try

                If AbrirPuertoBemaTech(Globales.ConfigCaja.PuertoImpresora) Then
                    If CorteX_BemeTech() Then
                        CerrarPuertoBemaTech()
                        If Globales.ConfigPOS.ImpresoraFiscal.AbrirGavetaImpresionReptX Then EjecutarAbrirGaveta()
                        Return True
                    Else
                        Try
                            Globales.CerrarSplashRobusto()
                        Catch

                        End Try

                        Mensage = "Error ejecutando corte x, por favor verifique"
                        Titulo = Globales.msg_app_error
                        CerrarPuertoBemaTech()
                        Return False
                    End If
                Else
                    Try
                        Globales.CerrarSplashRobusto()
                    Catch

                    End Try

                    Mensage = "Error abriendo puerto: " + Globales.ConfigCaja.PuertoImpresora + " por favor verifique"
                    Titulo = Globales.msg_app_error
                    Return False
                End If

            ' This branch opens and closes no port. On a failed status check it returns False
            ' without setting Mensage or Titulo, so callers show the empty strings they passed in.
            Case UCase("AEG")
                If ImpresionAEG.ValidarStatus() <> True Then
                    Return False
                End If
                If ImpresionAEG.CorteX_AEG() Then
                    If Globales.ConfigPOS.ImpresoraFiscal.AbrirGavetaImpresionReptX Then EjecutarAbrirGaveta()
                    Return True
                Else
                    Try
                        Globales.CerrarSplashRobusto()
                    Catch

                    End Try
                    Mensage = "Error ejecutando corte x, por favor verifique"
                    Titulo = Globales.msg_app_error
                    Return False
                End If

            ' Both callers then act as after a successful print, including the back-office
            ' lockdown in btn_ArqueoX_Click.
            Case Else
                'Este es para que no salgas si tienes mas de una impresora fiscal asociada.
                Return True

        End Select

        ' Reached only from the PNP branch after ImprimirCierre succeeds and Exit Do leaves the
        ' loop; that path skips the drawer step.
        Return True

    End Function

#End Region

#Region "ABRIR  GAVETA"

    Private Sub Btn_AbrirGaveta_Click(sender As Object, e As EventArgs) Handles Btn_AbrirGaveta.Click
        EjecutarAbrirGaveta()
    End Sub

#End Region

#Region "CLOSE"
    ''' <summary>
    ''' When the main form has not been created, closing this form stops the PNP and BemaTech
    ''' helpers; failures are ignored so the form always closes.
    ''' </summary>
    Private Sub Frm_OpcionesSupervisor_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        If Frm_Main.Created = False Then
            Try
                ImpresionPNP.DetenerHelperPNP()

            Catch ex As Exception

            End Try
            Try
                ImpresionBemaTech.DetenerHelpeBematech()
            Catch

            End Try
        End If

    End Sub

#End Region

#Region "Validación de Licencia"

    ''' <summary>
    ''' The license event may arrive on a worker thread, so the call is sent back to the UI thread
    ''' with Invoke before the form is touched.
    ''' </summary>
    Private Sub OnLicenseStatusChanged(sender As Object, e As LicenseValidator.LicenseStatusEventArgs)
        If Me.InvokeRequired Then
            Me.Invoke(Sub() OnLicenseStatusChanged(sender, e))
        Else
            UpdateLicenseUI()
        End If
    End Sub

    ''' <summary>
    ''' With 15 days or fewer left (for example 10), the title shows the warning and the text turns
    ''' orange-red; no value or more days restores the plain title. An invalid license leaves the
    ''' form unchanged.
    ''' </summary>
    Private Sub UpdateLicenseUI()
        If LicenseValidator.IsLicenseValid Then
            Dim days = LicenseValidator.DaysRemaining
            Dim expDate = LicenseValidator.ExpirationDate

            If days.HasValue AndAlso days.Value <= 15 Then
                Me.Text = $"Arquear caja - Licencia expira en {days.Value} días"
                Me.ForeColor = Color.OrangeRed
            Else
                Me.Text = "Arquear caja"
                Me.ForeColor = Color.Black
            End If
        Else
        End If
    End Sub

#End Region

#Region "Desarrollos Nuevos"

    ''' <summary>
    ''' Only acts for non-fiscal document type "F". BemaTech changes its port through
    ''' CambiarPuertoIniNF, while other models copy the secondary port into PuertoImpresora, which
    ''' ImprimirX then uses.
    ''' </summary>
    Public Sub ActivarAlternaNF()

        If Globales.ConfigPOS.ManejaDocNoFiscal AndAlso UCase(Globales.ConfigCaja.TipoDocNoFiscal) = "F" Then
            Me.Chk_Alterna.Visible = True
            Me.Chk_Alterna.Checked = True
            Select Case UCase(Globales.ConfigCaja.ModeloImpresora)
                Case UCase("BemaTech")
                    CambiarPuertoIniNF()
                Case Else
                    Globales.ConfigCaja.PuertoImpresora = Globales.ConfigCaja.PuertoImpresoraSecundaria
            End Select
        End If

    End Sub
    ''' <summary>
    ''' Only unchecking does anything. Setting Checked to False again raises no second event because
    ''' the value is unchanged. The port is restored under the same condition under which
    ''' ActivarAlternaNF switched it.
    ''' </summary>
    Private Sub Chk_Alterna_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Alterna.CheckedChanged
        If Chk_Alterna.Checked = False Then
            Chk_Alterna.Visible = False
            Chk_Alterna.Checked = False

            If Globales.ConfigPOS.ManejaDocNoFiscal AndAlso UCase(Globales.ConfigCaja.TipoDocNoFiscal) = "F" Then
                Select Case UCase(Globales.ConfigCaja.ModeloImpresora)
                    Case UCase("BemaTech")
                        RestaurarPuertoIni()
                    Case Else
                        Globales.ConfigCaja.PuertoImpresora = Globales.ConfigCaja.PuertoImpresoraPrincipal
                End Select

            End If
        End If

    End Sub

    ''' <summary>
    ''' Opens the on-screen keyboard from the context menu, which is attached only on touch devices.
    ''' </summary>
    Private Sub MenuTacladoEnPantalla_Click(sender As Object, e As EventArgs) Handles MenuTacladoEnPantalla.Click
        Call TecladoTactilManager.AbrirTecladoGlobal("DEFAULT", True, False)
    End Sub

#End Region


    ''' <summary>
    ''' Order matters: the license must pass before the settings are refreshed from the service, and
    ''' the refresh runs before the count button's state is set.
    ''' </summary>
    Private Async Sub Frm_OpcionesSupervisor_Load(sender As Object, e As EventArgs) Handles Me.Load

        UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)

        Try
            ' The keyboard context menu is attached only on a touch device with no keyboard when
            ' the virtual keyboard is not suppressed. An exception leaves the current menu in
            ' place.
            If (TecladoTactilManager.EsDispositivoTactilSinTeclado AndAlso Not Globales.ConfigCaja.SuprimirTecladoVirtual) Then
                Me.ContextMenuStrip = ContextMenuStrip1
            Else
                Me.ContextMenuStrip = Nothing
            End If
        Catch

        End Try

        ' The license is checked once per session; SuscritedPortal becomes True only after
        ' success, so later loads skip this block. The handler is added before the await so status
        ' changes during validation already update the title.
        If Not Globales.SuscritedPortal Then
            Dim isLicenseValid As Boolean = False
            AddHandler LicenseValidator.LicenseStatusChanged, AddressOf OnLicenseStatusChanged
            Me.Cursor = Cursors.WaitCursor
            isLicenseValid = Await LicenseValidator.ValidateInitialLicense()
            Me.Cursor = Cursors.Default

            ' A failed validation ends the whole application rather than just this form.
            If Not isLicenseValid Then
                MessageBox.Show("No se pudo activar una licencia válida. La aplicación se cerrará.", "Licencia Requerida", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Application.Exit()
                Exit Sub
            End If

            Call UpdateLicenseUI()
            Globales.SuscritedPortal = True
        End If

        Me.Correlativo()

        ' A result of 0 from the service check for the current opening disables the count button;
        ' any other value enables it.
        If Globales.Ws.GetArqueoCaja_VerifyCajaArqueoAbierto(Globales.CodApertura) = 0 Then
            Me.btn_ArqueoX.Enabled = False
        Else
            Me.btn_ArqueoX.Enabled = True
        End If


    End Sub

End Class
