''' <summary>
''' Gestiona las notificaciones de expiración de licencia con alertas progresivas
''' </summary>
Public Class LicenseNotificationManager

    ''' <summary>
    ''' Source of the stored expiration date and of the date of the last warning shown; it is
    ''' created once in the constructor and read on every query.
    ''' </summary>
    Private registryManager As LicenseRegistryManager

    ' Días de notificación configurables
    Private Const DIAS_AVISO As Integer = 15  ' Días antes de expirar para mostrar alerta

    ' Eventos para notificar al formulario principal
    Public Event OnError As EventHandler(Of String)
    Public Event OnInfo As EventHandler(Of String)
    Public Event OnWarning As EventHandler(Of String)
    ''' <summary>
    ''' Carries the whole days left, floored, for the warning that was just shown.
    ''' </summary>
    Public Event OnExpirationWarning As EventHandler(Of Integer)
    ''' <summary>
    ''' Raised only after the user has closed the expired-license dialog, because MessageBox.Show
    ''' blocks until then.
    ''' </summary>
    Public Event OnLicenseExpired As EventHandler


    Public Sub New()
        registryManager = New LicenseRegistryManager()

        ' Conectar eventos del registry manager para propagarlos
        AddHandler registryManager.OnError, AddressOf RaiseErrorEvent
        ' Registry messages are re-raised with this manager as sender, so listeners subscribe only
        ' here; the registry's success messages reach them as OnInfo.
        AddHandler registryManager.OnInfo, AddressOf RaiseInfoEvent
        AddHandler registryManager.OnSuccess, AddressOf RaiseInfoEvent
    End Sub

    Private Sub RaiseErrorEvent(sender As Object, message As String)
        RaiseEvent OnError(Me, message)
    End Sub

    Private Sub RaiseInfoEvent(sender As Object, message As String)
        RaiseEvent OnInfo(Me, message)
    End Sub

    Private Sub RaiseWarningMessage(message As String)
        RaiseEvent OnWarning(Me, message)
    End Sub

    Private Sub RaiseError(message As String)
        RaiseEvent OnError(Me, message)
    End Sub

    Private Sub RaiseInfo(message As String)
        RaiseEvent OnInfo(Me, message)
    End Sub

    ''' <summary>
    ''' Verifica y notifica sobre el estado de la licencia
    ''' </summary>
    Public Function CheckAndNotifyExpiration() As Boolean
        Try
            ' With no stored expiration date the method returns False before asking for the server
            ' time.
            Dim expirationDate = registryManager.GetExpirationDate()

            If Not expirationDate.HasValue Then
                RaiseInfo("No hay fecha de expiración configurada")
                Return False
            End If

            ' This server time is the reference clock here and in GetDaysRemaining, so all status
            ' methods judge the same way.
            Dim serverDate As DateTime = Globales.GetServerTimeOrDefault()

            ' Keeps the fraction of a day: an expiration at 00:00 on day 20 checked at 18:00 on
            ' day 19 gives 0.25.
            Dim daysRemaining = (expirationDate.Value - serverDate).TotalDays

            ' CASO 1: Licencia ya expiró
            If daysRemaining < 0 Then
                ' The expired dialog is not throttled by the last-notification date, so it appears
                ' on every call once the license has expired.
                ShowExpiredNotification()
                RaiseEvent OnLicenseExpired(Me, EventArgs.Empty)
                Return True
            End If

            ' CASO 2: Licencia próxima a expirar (dentro del periodo de aviso)
            If daysRemaining <= DIAS_AVISO Then
                ' Verificar si ya se mostró una notificación hoy
                Dim lastNotification = registryManager.GetLastNotificationDate()
                ' Warns at most once per calendar day: a warning shown at 23:00 yesterday does not
                ' block one at 08:00 today, but one shown earlier today does.
                If Not lastNotification.HasValue OrElse lastNotification.Value.Date < serverDate.Date Then
                    ShowExpirationWarning(daysRemaining)
                    ' Saved only after the dialog is dismissed; if showing it throws, nothing is
                    ' saved and the Catch returns False.
                    registryManager.SaveLastNotificationDate(serverDate)
                    ' Math.Floor makes 3.9 days report 3, where a plain Integer conversion would
                    ' round it to 4.
                    RaiseEvent OnExpirationWarning(Me, Math.Floor(daysRemaining))
                    Return True
                End If
            End If

            ' Reached when more than DIAS_AVISO days remain or today's warning was already shown.
            Return False

        Catch ex As Exception
            ' Every failure, including one from the registry or the server time, becomes an
            ' OnError message and a False result.
            RaiseError($"Error en notificación: {ex.Message}")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Muestra notificación de próxima expiración
    ''' </summary>
    Private Sub ShowExpirationWarning(daysRemaining As Double)
        ' The caller passes a value from 0 to DIAS_AVISO, so flooring puts 0.25 in Case 0
        ' ("expires today") and 15.0 in the last band.
        Dim days As Integer = Math.Floor(daysRemaining)
        Dim message As String = ""
        Dim title As String = "Licencia Próxima a Expirar"
        Dim icon As MessageBoxIcon = MessageBoxIcon.Warning

        ' Determinar el mensaje según los días restantes
        Select Case days
            Case 0
                ' Each band reads the expiration date again; if none is stored, the ?. operator
                ' leaves the date text empty.
                message = "¡SU LICENCIA EXPIRA HOY!" & vbCrLf & vbCrLf &
                          "Por favor, renueve su licencia para continuar usando la aplicación." & vbCrLf & vbCrLf &
                          $"Fecha de expiración: {registryManager.GetExpirationDate()?.ToString("dd/MM/yyyy")}"
                icon = MessageBoxIcon.Error

            Case 1 To 5
                message = $"¡SU LICENCIA EXPIRARÁ EN {days} DÍAS!" & vbCrLf & vbCrLf &
                          "Por favor, contacte a su proveedor para renovar la licencia." & vbCrLf & vbCrLf &
                          $"Fecha de expiración: {registryManager.GetExpirationDate()?.ToString("dd/MM/yyyy")}" & vbCrLf &
                          $"Días restantes: {days}"
                icon = MessageBoxIcon.Error

            Case 6 To 10
                message = $"Su licencia expirará en {days} días." & vbCrLf & vbCrLf &
                          "Le recomendamos gestionar la renovación para evitar interrupciones." & vbCrLf & vbCrLf &
                          $"Fecha de expiración: {registryManager.GetExpirationDate()?.ToString("dd/MM/yyyy")}" & vbCrLf &
                          $"Días restantes: {days}"
                icon = MessageBoxIcon.Warning

            ' The upper bound follows DIAS_AVISO, so the bands keep pace with that constant.
            Case 11 To DIAS_AVISO
                message = $"Su licencia expirará en {days} días." & vbCrLf & vbCrLf &
                          "Por favor, considere renovar su licencia próximamente." & vbCrLf & vbCrLf &
                          $"Fecha de expiración: {registryManager.GetExpirationDate()?.ToString("dd/MM/yyyy")}" & vbCrLf &
                          $"Días restantes: {days}"
                icon = MessageBoxIcon.Information
        End Select

        ' Mostrar el mensaje
        MessageBox.Show(message, title, MessageBoxButtons.OK, icon)
        ' O también
        RaiseWarningMessage(message)
    End Sub

    ''' <summary>
    ''' Muestra notificación cuando la licencia ha expirado
    ''' </summary>
    Private Sub ShowExpiredNotification()
        ' The date line is added only when a date is stored; the rest of the text is fixed.
        Dim expirationDate = registryManager.GetExpirationDate()
        Dim message As String = "¡SU LICENCIA HA EXPIRADO!" & vbCrLf & vbCrLf &
                                "La aplicación se cerrará. Por favor, contacte a su proveedor para renovar la licencia." & vbCrLf & vbCrLf

        If expirationDate.HasValue Then
            message &= $"Fecha de expiración: {expirationDate.Value.ToString("dd/MM/yyyy")}" & vbCrLf
        End If

        message &= "Para continuar usando la aplicación, debe renovar su licencia."

        MessageBox.Show(message, "Licencia Expirada",
                       MessageBoxButtons.OK, MessageBoxIcon.Error)

        RaiseWarningMessage("LICENCIA EXPIRADA - La aplicación se cerrará")
    End Sub

    ''' <summary>
    ''' Obtiene los días restantes de la licencia
    ''' </summary>
    Public Function GetDaysRemaining() As Integer?
        ' Flooring sends any negative fraction down: 0.25 days gives 0 and -0.25 gives -1, so a
        ' license a few hours past its end already counts as expired.
        Try
            Dim expirationDate = registryManager.GetExpirationDate()
            Dim sd As DateTime = Globales.GetServerTimeOrDefault()
            If expirationDate.HasValue Then
                Return CInt(Math.Floor((expirationDate.Value - sd).TotalDays))
            End If
        Catch ex As Exception
            ' On failure the error is raised and the function falls through to return Nothing,
            ' just as when no date is stored.
            RaiseError($"Error obteniendo días restantes: {ex.Message}")
        End Try

        Return Nothing
    End Function

    ''' <summary>
    ''' Verifica si la licencia está próxima a expirar (dentro del periodo de aviso)
    ''' </summary>
    Public Function IsLicenseNearExpiration() As Boolean
        Dim days = GetDaysRemaining()
        ' Uses the floored count, so 15.5 days left counts as near here, while
        ' CheckAndNotifyExpiration compares the unfloored 15.5 to DIAS_AVISO and shows no warning.
        Return days.HasValue AndAlso days.Value <= DIAS_AVISO AndAlso days.Value >= 0
    End Function

    ''' <summary>
    ''' Verifica si la licencia ya ha expirado
    ''' </summary>
    Public Function IsLicenseExpired() As Boolean
        Dim days = GetDaysRemaining()
        ' Agrees with CheckAndNotifyExpiration, since a negative fraction always floors to -1 or
        ' less.
        Return days.HasValue AndAlso days.Value < 0
    End Function

    ''' <summary>
    ''' Obtiene el color de estado de la licencia para la UI
    ''' </summary>
    Public Function GetLicenseStatusColor() As Color
        Dim days = GetDaysRemaining()

        If Not days.HasValue Then
            Return Color.Gray
        End If

        ' The expiration day itself (0) is red like an expired license; more than DIAS_AVISO days
        ' is green; Nothing was handled above as gray.
        Select Case days.Value
            Case Is <= 0
                Return Color.Red
            Case 1 To 5
                Return Color.OrangeRed
            Case 6 To DIAS_AVISO
                Return Color.Orange
            Case Else
                Return Color.Green
        End Select
    End Function

    ''' <summary>
    ''' Obtiene el texto de estado de la licencia
    ''' </summary>
    Public Function GetLicenseStatusText() As String
        Dim days = GetDaysRemaining()

        If Not days.HasValue Then
            Return "Licencia no activada"
        End If

        ' The thresholds match GetLicenseStatusColor: negative, today, 1 to 5, then up to
        ' DIAS_AVISO.
        If days.Value < 0 Then
            Return "LICENCIA EXPIRADA"
        ElseIf days.Value = 0 Then
            Return "Expira hoy"
        ElseIf days.Value <= 5 Then
            Return $"Expira en {days.Value} días (URGENTE)"
        ElseIf days.Value <= DIAS_AVISO Then
            Return $"Expira en {days.Value} días"
        Else
            Return $"Licencia válida ({days.Value} días restantes)"
        End If
    End Function

    ''' <summary>
    ''' Obtiene un mensaje completo para mostrar en UI
    ''' </summary>
    Public Function GetDetailedStatusMessage() As String
        Dim days = GetDaysRemaining()
        ' Read separately because the message ends with the exact date, and both values must exist
        ' to build it.
        Dim expirationDate = registryManager.GetExpirationDate()

        If Not days.HasValue OrElse Not expirationDate.HasValue Then
            Return "Licencia no configurada"
        End If

        Dim message As String = ""

        If days.Value < 0 Then
            ' Math.Abs turns -1, a license that ended a few hours ago, into "hace 1 días".
            message = $"LICENCIA EXPIRADA desde hace {Math.Abs(days.Value)} días"
        ElseIf days.Value = 0 Then
            message = "LICENCIA EXPIRA HOY"
        ElseIf days.Value <= 5 Then
            message = $"LICENCIA PRÓXIMA A EXPIRAR - Quedan {days.Value} días"
        ElseIf days.Value <= DIAS_AVISO Then
            message = $"Licencia próxima a expirar - Quedan {days.Value} días"
        Else
            message = $"Licencia activa - Quedan {days.Value} días de vigencia"
        End If

        ' Added in every case, so each message ends with the date in dd/MM/yyyy form.
        message &= $" (Expira: {expirationDate.Value.ToString("dd/MM/yyyy")})"

        Return message
    End Function


End Class
