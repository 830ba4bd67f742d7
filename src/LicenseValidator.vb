' Keeps one process-wide licence state for the application: whether a licence is currently
' accepted, plus the device, registry and notification managers that fetch, store and report it.
' Initialize builds those managers and a three-hour timer. ValidateInitialLicense runs at start-up
' and sends the user to the activation form on each rejection it detects. ValidateLicense is the
' quieter recheck used by the timer and after activation. Both ask the device manager online, save
' an accepted answer through the registry manager, and fall back to CheckOfflineValidation when
' the online call fails. Most outcomes update _isValidated and raise LicenseStatusChanged so
' subscribers can refresh.
Imports EVSAZA.NORVALOR_Funciones
Imports System.Windows.Forms

Public Module LicenseValidator
    ''' <summary>
    ''' The three managers are created together in Initialize and stay Nothing until then. That is
    ''' why the read-only properties below check for Nothing and report "No inicializado" or no
    ''' value.
    ''' </summary>
    Private _licenseManager As LicenseDeviceManager
    Private _registryManager As LicenseRegistryManager
    Private _notificationManager As LicenseNotificationManager
    ''' <summary>
    ''' Set only after an online success or an activation, never by the offline fallback.
    ''' ShowLicenseInfo therefore shows "Nunca" when the session has only been accepted offline.
    ''' </summary>
    Private _lastValidationTime As DateTime?
    Private _validationTimer As Timer
    ''' <summary>
    ''' Offline grace window in days, compared with TotalDays using &lt;=. A gap of exactly 3.0 days
    ''' since the last online validation still passes, while 3.01 days does not.
    ''' </summary>
    Private Const _MaxDaysOfflineValidation As Integer = 3
    ''' <summary>
    ''' The product id a licence must carry. A licence reporting any other IdProducto is rejected
    ''' both online and offline.
    ''' </summary>
    Private Const _productId As Integer = 2
    ''' <summary>
    ''' The single answer exposed by IsLicenseValid and RequireValidLicense. It is written by the
    ''' validation paths, the expiry handler and ActivateLicense.
    ''' </summary>
    Private _isValidated As Boolean = False
    ''' <summary>
    ''' Guards Initialize so that repeated calls do not build second managers or start a second
    ''' timer.
    ''' </summary>
    Private _isInitialized As Boolean = False

    ' Flag para controlar el comportamiento de la primera validación
    Private _isFirstValidationDone As Boolean = False

    ''' <summary>
    ''' Raised with a Nothing sender because a module has no instance; the args carry a snapshot of
    ''' the status.
    ''' </summary>
    Public Event LicenseStatusChanged As EventHandler(Of LicenseStatusEventArgs)
    Public ReadOnly Property IsLicenseValid As Boolean
        Get
            Return _isValidated
        End Get
    End Property

    Public ReadOnly Property LicenseStatus As String
        Get
            Return If(_notificationManager IsNot Nothing, _notificationManager.GetLicenseStatusText(), "No inicializado")
        End Get
    End Property

    Public ReadOnly Property DaysRemaining As Integer?
        Get
            Return If(_notificationManager IsNot Nothing, _notificationManager.GetDaysRemaining(), Nothing)
        End Get
    End Property

    Public ReadOnly Property ExpirationDate As DateTime?
        Get
            Return If(_registryManager IsNot Nothing, _registryManager.GetExpirationDate(), Nothing)
        End Get
    End Property

    Public ReadOnly Property ProductId As Integer?
        Get
            Return If(_registryManager IsNot Nothing, _registryManager.GetProductId(), Nothing)
        End Get
    End Property


    Public Sub Initialize()
        Try
            ' The flag is set only as the last step. If any construction step throws, the
            ' exception is swallowed and the next call starts over from the beginning.
            If _isInitialized Then Return

            _licenseManager = New LicenseDeviceManager()
            _registryManager = New LicenseRegistryManager()
            _notificationManager = New LicenseNotificationManager()

            ' Warnings only refresh subscribers. Expiry revokes the licence and opens the
            ' activation form.
            AddHandler _notificationManager.OnExpirationWarning, AddressOf HandleExpirationWarning
            AddHandler _notificationManager.OnLicenseExpired, AddressOf HandleLicenseExpired

            ' 180 × 60 × 1000 = 10,800,000 ms, or three hours. This is the Windows Forms timer,
            ' which ticks on the UI message loop, so PeriodicValidation runs there and can show
            ' forms.
            _validationTimer = New Timer With {
                .Interval = 180 * 60 * 1000  '10800000 180 minutos
            }
            AddHandler _validationTimer.Tick, AddressOf PeriodicValidation
            _validationTimer.Start()

            _isInitialized = True
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Accepts the licence from stored data alone when every check holds. The saved company, if
    ''' any, must match the configured company, the stored product id must equal _productId, and
    ''' both dates must exist. The expiration must be after now, and the last validation must fall
    ''' within the offline window. For example, a last validation 2 days ago with expiry next month
    ''' returns True, while 4 days ago returns False. Any exception, such as CInt on a non-numeric
    ''' saved company id, yields False. It sets _isValidated itself, and callers also set it.
    ''' </summary>
    Private Function CheckOfflineValidation() As Boolean
        ' Solo verificar si los datos son válidos y la cuenta no está vencida
        Try
            Dim lastValidation = _registryManager.GetLastValidationDate()
            Dim Expiration = _registryManager.GetExpirationDate()
            Dim savedCompanyId = _registryManager.GetSavedCompanyId()
            Dim productId = _registryManager.GetProductId()
            Dim now = GetServerTimeOrDefault()

            If Not String.IsNullOrEmpty(savedCompanyId) Then
                If Globales.ConfigEmpresa.IdCompaniaLicencia <> CInt(savedCompanyId) Then
                    Return False
                End If
            End If
            If productId <> _productId Then Return False

            If lastValidation.HasValue AndAlso Expiration.HasValue Then
                If Expiration.Value > now Then
                    Dim timeSinceLastVal = now - lastValidation.Value

                    If timeSinceLastVal.TotalDays <= _MaxDaysOfflineValidation Then
                        _isValidated = True
                        Return True
                    End If
                End If
            End If
        Catch ex As Exception
            ' Ignorar errores; la validación sin conexión no se concede
        End Try
        Return False
    End Function

    Private Sub HandleExpirationWarning(sender As Object, daysRemaining As Integer)
        RaiseStatusChangedEvent()
    End Sub

    ''' <summary>
    ''' The licence is revoked before the event is raised so subscribers see it as invalid, and only
    ''' then does the modal activation form open.
    ''' </summary>
    Private Sub HandleLicenseExpired(sender As Object, e As EventArgs)
        _isValidated = False
        RaiseStatusChangedEvent()
        MostrarFormularioActivacion()
    End Sub

    ''' <summary>
    ''' Shows the activation form modally. On OK it reruns ValidateLicense silently, with no
    ''' messages and no form, for the configured company. The True it returns reflects only the
    ''' dialog's OK, not the outcome of that revalidation.
    ''' </summary>
    Private Function MostrarFormularioActivacion() As Boolean
        Dim form As New Frm_ActivacionLicencia()
        Dim result = form.ShowDialog()

        If result = DialogResult.OK Then
            Task.Run(Async Sub() Await ValidateLicense(False, False, Globales.ConfigEmpresa.IdCompaniaLicencia)).Wait()
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Returns False whenever no licence is accepted, even if the user then activates one through
    ''' the form, so the caller must ask again. With mostrarFormulario False the question is still
    ''' shown, but the form never opens.
    ''' </summary>
    Public Function RequireValidLicense(Optional mostrarFormulario As Boolean = True) As Boolean
        If Not _isValidated Then
            Dim result = MessageBox.Show("Se requiere una licencia válida para realizar esta acción. ¿Desea activar una licencia?",
                                       "Licencia Requerida", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)

            If result = DialogResult.Yes AndAlso mostrarFormulario Then
                MostrarFormularioActivacion()
            End If

            Return False
        End If
        Return True
    End Function
    Public Sub ShowLicenseInfo()
        ' Each value that is missing prints "No disponible". Dates use day/month/year with a
        ' 24-hour clock.
        Dim message As String = "=== INFORMACIÓN DE LICENCIA ===" & vbCrLf & vbCrLf &
                              $"Estado: {LicenseStatus}" & vbCrLf &
                              $"ID Producto: {If(ProductId IsNot Nothing, ProductId, "No disponible")}" & vbCrLf &
                              $"Fecha Expiración: {If(ExpirationDate IsNot Nothing, ExpirationDate.Value.ToString("dd/MM/yyyy HH:mm:ss"), "No disponible")}" & vbCrLf &
                              $"Días Restantes: {If(DaysRemaining IsNot Nothing, DaysRemaining, "No disponible")}" & vbCrLf &
                              $"Última Validación: {If(_lastValidationTime IsNot Nothing, _lastValidationTime.Value.ToString("dd/MM/yyyy HH:mm:ss"), "Nunca")}" & vbCrLf & vbCrLf &
                              "Para renovar su licencia, contacte a su proveedor."

        Frm_NotificacionLicense.Show(message, "Detalles de Licencia")
    End Sub

    Private Sub RaiseStatusChangedEvent()
        RaiseEvent LicenseStatusChanged(Nothing,
                    New LicenseStatusEventArgs(_isValidated,
                                             LicenseStatus,
                                             DaysRemaining,
                                             ExpirationDate))
    End Sub

    ''' <summary>
    ''' The timer is stopped first so no tick can start a validation against the disposed device
    ''' manager.
    ''' </summary>
    Public Sub Dispose()
        If _validationTimer IsNot Nothing Then
            _validationTimer.Stop()
            _validationTimer.Dispose()
        End If

        If _licenseManager IsNot Nothing Then
            _licenseManager.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' A snapshot taken when the event is raised; its values do not follow later changes to the
    ''' module's state.
    ''' </summary>
    Public Class LicenseStatusEventArgs
        Inherits EventArgs

        Public Property IsValid As Boolean
        Public Property StatusText As String
        Public Property DaysRemaining As Integer?
        Public Property ExpirationDate As DateTime?

        Public Sub New(isValid As Boolean, statusText As String, daysRemaining As Integer?, expirationDate As DateTime?)
            Me.IsValid = isValid
            Me.StatusText = statusText
            Me.DaysRemaining = daysRemaining
            Me.ExpirationDate = expirationDate
        End Sub
    End Class

    ''' <summary>
    ''' The start-up path. Unlike ValidateLicense, each rejection shows a notice and opens the
    ''' activation form without asking. When the form returns OK, it reruns ValidateLicense and
    ''' returns that result. The online call uses the configured company id.
    ''' </summary>
    Public Async Function ValidateInitialLicense() As Task(Of Boolean)
        Try
            Dim now As DateTime = GetServerTimeOrDefault()
            If Not _isInitialized Then Initialize()

            Dim savedLicenseId = _registryManager.GetSavedLicenseId()
            Dim savedCompanyId = _registryManager.GetSavedCompanyId()

            ' Si no hay licencia configurada, mostrar el formulario de activación
            If String.IsNullOrEmpty(savedLicenseId) Then
                _isValidated = False
                ' Marking the first validation as done here suppresses the messages that later
                ' ValidateLicense calls with showMessages would show, because this path has
                ' already told the user.
                _isFirstValidationDone = True
                RaiseStatusChangedEvent()

                Dim activacionExitosa = MostrarFormularioActivacion()
                If activacionExitosa Then
                    Return Await ValidateLicense(False, False, Globales.ConfigEmpresa.IdCompaniaLicencia)
                Else
                    Return False
                End If
            End If

            Dim verificationResult = Await _licenseManager.ValidateLicenseAsync(savedLicenseId, Globales.ConfigEmpresa.IdCompaniaLicencia)
            ' If the result is Nothing, ?. yields Nothing, which If treats as False, so control
            ' goes to the Else branch.
            If verificationResult?.Success Then
                Dim estado = False
                ' These defaults decide the missing-data cases. Expiration starts at now, so a
                ' missing FechaExpiracion fails the strict > now test. Product id starts at 0, so
                ' a missing Licencia fails the product check (0 ≠ 2) before anything else.
                Dim expirationDate As DateTime = now
                Dim productId As Integer = 0
                Dim ValidcompanyId As Integer = 0

                If verificationResult.Licencia IsNot Nothing Then
                    estado = verificationResult.Licencia.Estado = "Activa" AndAlso verificationResult.Licencia.Activo = "Activo"

                    If Not String.IsNullOrEmpty(verificationResult.Licencia.FechaExpiracion) Then
                        ' DateTime.Parse follows the current culture. Unparsable text throws into
                        ' the Catch, which tries the offline fallback.
                        expirationDate = DateTime.Parse(verificationResult.Licencia.FechaExpiracion)
                    End If

                    productId = verificationResult.Licencia.IdProducto
                    ValidcompanyId = verificationResult.IdCompania
                End If

                If productId <> _productId Then
                    _isValidated = False
                    _isFirstValidationDone = True

                    RaiseStatusChangedEvent()
                    Frm_NotificacionLicense.Show("La licencia suministrada no es valida para esta Aplicacion." & vbCrLf & vbCrLf &
                        "Para continuar utilizando el sistema, contacte al administrador en: soporte@proveedor.example para validar su licencia.",
                                     "Información del Sistema")

                    Dim activacionExitosa = MostrarFormularioActivacion()
                    If activacionExitosa Then
                        Return Await ValidateLicense(False, False, Globales.ConfigEmpresa.IdCompaniaLicencia)
                    Else
                        Return False
                    End If
                End If
                ' Applied only when a company id has been saved; the server's IdCompania is
                ' compared with it. Unlike the other rejection branches here, this one leaves
                ' _isFirstValidationDone unchanged.
                If Not String.IsNullOrEmpty(savedCompanyId) AndAlso ValidcompanyId <> CInt(savedCompanyId) Then
                    _isValidated = False

                    RaiseStatusChangedEvent()
                    Frm_NotificacionLicense.Show("La licencia suministrada no es válida para esta Compañía.",
                                        "Licencia Inválida")

                    Dim activacionExitosa = MostrarFormularioActivacion()
                    If activacionExitosa Then
                        Return Await ValidateLicense(False, False, Globales.ConfigEmpresa.IdCompaniaLicencia)
                    Else
                        Return False
                    End If
                End If

                ' The comparison is strict, so a licence expiring exactly at now is rejected.
                If estado AndAlso expirationDate > now Then
                    _isValidated = True
                    _lastValidationTime = now
                    _isFirstValidationDone = True

                    ' The response is rebuilt from the server data with Activa forced True, since
                    ' the active state was just confirmed. It is saved under the same licence id
                    ' that was read from the registry.
                    Dim validationResponse = New LicenseDeviceManager.LicenseValidationResponse() With {
                    .Activa = True,
                    .FechaActivacion = verificationResult.Licencia.FechaActivacion,
                    .FechaExpiracion = verificationResult.Licencia.FechaExpiracion,
                    .IdProducto = verificationResult.Licencia.IdProducto,
                    .IdCompania = verificationResult.IdCompania,
                    .message = verificationResult.Message
                    }

                    _registryManager.SaveLicenseInfo(savedLicenseId, validationResponse)
                    ' Runs after saving so the expiration check reads the newly stored date.
                    _notificationManager.CheckAndNotifyExpiration()
                    RaiseStatusChangedEvent()
                    Return True
                Else
                    _isValidated = False
                    _isFirstValidationDone = True
                    RaiseStatusChangedEvent()

                    Frm_NotificacionLicense.Show($"Licencia no activa: {verificationResult.Message}. Debe activar una licencia válida.",
                                         "Licencia Inválida")

                    Dim activacionExitosa = MostrarFormularioActivacion()
                    If activacionExitosa Then
                        Return Await ValidateLicense(False, False, Globales.ConfigEmpresa.IdCompaniaLicencia)
                    Else
                        Return False
                    End If
                End If
            Else
                _isValidated = False
                _isFirstValidationDone = True

                ' The offline fallback is tried unless the server said the licence was not found.
                ' A Nothing result gives a Nothing message, which VB string comparison treats as
                ' empty, so the offline check is still attempted.
                If verificationResult?.Message <> "Licencia no encontrada" Then
                    If CheckOfflineValidation() Then
                        _isValidated = True
                        RaiseStatusChangedEvent()
                        Return True
                    End If
                End If

                RaiseStatusChangedEvent()
                Frm_NotificacionLicense.Show($"Error al validar licencia: {If(verificationResult?.Message, "Error desconocido")}.",
                                     "Error Validando Licencia")

                Dim activacionExitosa = MostrarFormularioActivacion()
                If activacionExitosa Then
                    Return Await ValidateLicense(False, False, Globales.ConfigEmpresa.IdCompaniaLicencia)
                Else
                    Return False
                End If
            End If

        Catch ex As Exception
            ' Catches any failure, including network and date-parse errors, and falls back to the
            ' offline check. If that also fails, it shows a notice but opens no activation form
            ' and raises no status event.
            _isValidated = False
            _isFirstValidationDone = True
            If CheckOfflineValidation() Then
                _isValidated = True
                RaiseStatusChangedEvent()
                Return True
            Else
                Frm_NotificacionLicense.Show($"Error de conexión: {ex.Message}. Verifique su conexión a internet.",
                                     "Error de Conexión")
                Return False
            End If
        End Try
    End Function

    ''' <summary>
    ''' Runs the same checks as ValidateInitialLicense, but shows a message only when showMessages
    ''' is set and the first validation is not done yet. showActivation also opens the form after
    ''' the notice. The result of this pass is always the one returned, even if the form is shown.
    ''' idCompania defaults to 0 and goes straight to the online call.
    ''' </summary>
    Public Async Function ValidateLicense(Optional showMessages As Boolean = False,
                                         Optional showActivation As Boolean = False,
                                         Optional idCompania As Integer = 0) As Task(Of Boolean)
        Try
            Dim now As DateTime = GetServerTimeOrDefault()
            If Not _isInitialized Then Initialize()
            Dim savedLicenseId = _registryManager.GetSavedLicenseId()
            Dim savedCompanyId = _registryManager.GetSavedCompanyId()

            If String.IsNullOrEmpty(savedLicenseId) Then
                _isValidated = False
                ' The question appears only before a first validation has completed, so background
                ' rechecks stay silent.
                If showMessages AndAlso Not _isFirstValidationDone Then
                    Dim result = MessageBox.Show("No hay licencia configurada. ¿Desea activar una licencia?",
                                               "Licencia Requerida", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                    If result = DialogResult.Yes AndAlso showActivation Then
                        MostrarFormularioActivacion()
                    End If
                End If
                RaiseStatusChangedEvent()
                Return False
            End If

            ' Uses the idCompania parameter rather than the configured company, so callers must
            ' pass it.
            Dim verificationResult = Await _licenseManager.ValidateLicenseAsync(savedLicenseId, idCompania)
            If verificationResult?.Success Then
                Dim estado = False
                Dim expirationDate As DateTime = now
                Dim productId As Integer = 0
                Dim ValidcompanyId As Integer = 0

                If verificationResult.Licencia IsNot Nothing Then
                    estado = verificationResult.Licencia.Estado = "Activa" AndAlso verificationResult.Licencia.Activo = "Activo"

                    If Not String.IsNullOrEmpty(verificationResult.Licencia.FechaExpiracion) Then
                        expirationDate = DateTime.Parse(verificationResult.Licencia.FechaExpiracion)
                    End If

                    productId = verificationResult.Licencia.IdProducto
                    ValidcompanyId = verificationResult.IdCompania
                End If

                ' A missing Licencia leaves productId at 0 and ends here, rejected as the wrong
                ' product.
                If productId <> _productId Then
                    _isValidated = False
                    If showMessages AndAlso Not _isFirstValidationDone Then
                        Frm_NotificacionLicense.Show("La licencia suministrada no es valida para esta Aplicacion." & vbCrLf & vbCrLf &
                            "Para continuar utilizando el sistema, contacte al administrador en: soporte@proveedor.example para validar su licencia.",
                                         "Información del Sistema")
                        If showActivation Then
                            MostrarFormularioActivacion()
                        End If
                    End If
                    RaiseStatusChangedEvent()
                    Return False
                End If

                ' The saved company id is compared only when one exists. A non-numeric value makes
                ' CInt throw into the Catch.
                If Not String.IsNullOrEmpty(savedCompanyId) Then
                    If ValidcompanyId <> CInt(savedCompanyId) Then
                        _isValidated = False
                        If showMessages AndAlso Not _isFirstValidationDone Then
                            Frm_NotificacionLicense.Show("La licencia suministrada no es valida para esta Compañía.",
                                          "Licencia Inválida")
                            If showActivation Then
                                MostrarFormularioActivacion()
                            End If
                        End If
                        RaiseStatusChangedEvent()
                        Return False
                    End If
                End If

                ' Acceptance needs both Estado "Activa" and Activo "Activo" plus a future
                ' expiration.
                If estado AndAlso expirationDate > now Then
                    _isValidated = True
                    _lastValidationTime = now
                    Dim validationResponse = New LicenseDeviceManager.LicenseValidationResponse() With {
                    .Activa = True,
                    .FechaActivacion = verificationResult.Licencia.FechaActivacion,
                    .FechaExpiracion = verificationResult.Licencia.FechaExpiracion,
                    .IdProducto = verificationResult.Licencia.IdProducto,
                    .IdCompania = verificationResult.IdCompania,
                    .message = verificationResult.Message
                    }

                    _registryManager.SaveLicenseInfo(savedLicenseId, validationResponse)
                    _notificationManager.CheckAndNotifyExpiration()
                    RaiseStatusChangedEvent()
                    Return True
                Else
                    _isValidated = False
                    If showMessages AndAlso Not _isFirstValidationDone Then
                        Frm_NotificacionLicense.Show($"Licencia no activa: {verificationResult.Message}",
                                          "Licencia Inválida")
                        If showActivation Then
                            MostrarFormularioActivacion()
                        End If
                    End If
                    RaiseStatusChangedEvent()
                    Return False
                End If
            Else
                _isValidated = False
                ' A Nothing result produces a Nothing message, which compares as unequal to
                ' "Licencia no encontrada", so the offline check still runs.
                If verificationResult?.Message <> "Licencia no encontrada" Then
                    If CheckOfflineValidation() Then
                        _isValidated = True
                        RaiseStatusChangedEvent()
                        Return True
                    End If
                End If
                If showMessages AndAlso Not _isFirstValidationDone Then
                    Frm_NotificacionLicense.Show($"Error de validación: {If(verificationResult?.Message, "Error desconocido")}",
                                    "Error validando licencia")
                    If showActivation Then
                        MostrarFormularioActivacion()
                    End If
                End If
                RaiseStatusChangedEvent()
                Return False
            End If

        Catch ex As Exception
            ' _isValidated is cleared before the offline check so that a failed fallback leaves
            ' the licence rejected.
            _isValidated = False
            If CheckOfflineValidation() Then
                _isValidated = True
                RaiseStatusChangedEvent()
                Return True
            End If

            If showMessages AndAlso Not _isFirstValidationDone Then
                Frm_NotificacionLicense.Show($"Error de conexión: {ex.Message}. Verifique su conexión a internet.",
                                 "Error de Conexión")
            End If
            RaiseStatusChangedEvent()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' An Async Sub handler, so the timer does not wait for it; the next tick comes three hours
    ''' later regardless. The returned Boolean is discarded, and the outcome surfaces through
    ''' _isValidated and the status event.
    ''' </summary>
    Private Async Sub PeriodicValidation(sender As Object, e As EventArgs)
        Await ValidateLicense(False, False, Globales.ConfigEmpresa.IdCompaniaLicencia)
    End Sub

    ''' <summary>
    ''' Resolves the licence number to its id and requires that licence's company to equal
    ''' idCompania. It then registers the device, validates online, and accepts only an active,
    ''' unexpired licence, which it saves and marks as validated. Each failure returns False without
    ''' touching _isValidated. The default idCompania of 0 passes only for a licence whose company
    ''' is 0.
    ''' </summary>
    Public Async Function ActivateLicense(numeroLicencia As String, Optional idCompania As Integer = 0) As Task(Of Boolean)
        Try
            Dim idLicencia As String = ""
            Dim idLicenciaResult = Await _licenseManager.GetLicenseIdAsync(numeroLicencia)
            If idLicenciaResult IsNot Nothing AndAlso idLicenciaResult.Success Then
                idLicencia = idLicenciaResult.Licencia.Id_Licencia
                ' The company is checked before the device is registered, so a mismatch registers
                ' nothing.
                If idCompania <> idLicenciaResult.Licencia.Id_Compania Then
                    Return False
                End If
                Dim registerResult = Await _licenseManager.RegisterAndValidateDeviceAsync(idLicencia, idCompania)
                If registerResult Then
                    Dim verificationResult = Await _licenseManager.ValidateLicenseAsync(idLicencia, idCompania)
                    If verificationResult?.Success AndAlso verificationResult.Licencia IsNot Nothing Then
                        Dim estaActiva = verificationResult.Licencia.Estado = "Activa" AndAlso verificationResult.Licencia.Activo = "Activo"
                        ' No empty check is made here. An empty or unparsable date throws, the
                        ' Catch swallows it, and the method returns False.
                        Dim expirationDate = DateTime.Parse(verificationResult.Licencia.FechaExpiracion)
                        Dim now As DateTime = GetServerTimeOrDefault()
                        If estaActiva AndAlso expirationDate > now Then
                            Dim validationResponse = New LicenseDeviceManager.LicenseValidationResponse() With {
                            .Activa = True,
                            .FechaActivacion = verificationResult.Licencia.FechaActivacion,
                            .FechaExpiracion = verificationResult.Licencia.FechaExpiracion,
                            .IdProducto = verificationResult.Licencia.IdProducto,
                            .IdCompania = verificationResult.IdCompania,
                            .message = verificationResult.Message
                            }

                            _registryManager.SaveLicenseInfo(idLicencia, validationResponse)
                            _isValidated = True
                            _lastValidationTime = now
                            ' Marking the first validation as done silences the messages in later
                            ' ValidateLicense calls, just like the start-up path.
                            _isFirstValidationDone = True
                            RaiseStatusChangedEvent()
                            Return True
                        End If
                    End If
                End If
            End If

            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

End Module
