' ============================================================================
' Clase: LicenseRegistryManager
' Descripción: Gestiona el almacenamiento encriptado de los datos de licencia
'              en el registro de Windows.
' ============================================================================
Imports Microsoft.Win32

''' <summary>
''' Stores the license record as string values under one HKEY_LOCAL_MACHINE subkey in the 64-bit
''' registry view. Each value goes through Globales.Encripta on write and Globales.DesEncripta on
''' read. Each public method opens and disposes its own key handles, so no state is held between
''' calls. Exceptions are caught and reported through OnError rather than rethrown, so callers get
''' Nothing or False instead of an exception.
''' </summary>
Public Class LicenseRegistryManager

#Region "Constantes"

    ''' <summary>
    ''' The path is relative to HKEY_LOCAL_MACHINE. A process that cannot write there gets an
    ''' exception from CreateSubKey, and that failure is visible only as an OnError event.
    ''' </summary>
    Private Const REGISTRY_PATH As String = "SOFTWARE\GALBERO C.A.\FRONT\LICENSE"
    ''' <summary>
    ''' These value names are the full record. ClearLicenseData compares against each of the seven
    ''' names explicitly, so any new name must also be added to its condition or it will survive a
    ''' clear.
    ''' </summary>
    Private Const LAST_VALIDATION_KEY As String = "LastValidationDate"
    Private Const COMPANY_ID_KEY As String = "CompanyId"
    Private Const LICENSE_ID_KEY As String = "LicenseId"
    Private Const DEVICE_REGISTERED_KEY As String = "DeviceRegistered"

    Private Const FECHA_EXPIRACION_KEY As String = "FechaExpiracion"
    Private Const ID_PRODUCTO_KEY As String = "IdProducto"
    ' Solo para rastrear notificaciones, no afecta validación
    Private Const ULTIMA_NOTIFICACION_KEY As String = "UltimaNotificacion"

#End Region

#Region "Eventos"

    ''' <summary>
    ''' Each event passes the instance and a readable message. Because no method rethrows, OnError
    ''' is the only way a caller learns that a read or write failed.
    ''' </summary>
    Public Event OnError As EventHandler(Of String)
    Public Event OnInfo As EventHandler(Of String)
    Public Event OnSuccess As EventHandler(Of String)

#End Region

#Region "Métodos Públicos - Guardar"


    ''' <summary>
    ''' Guarda la información de licencia en el registro de Windows
    ''' </summary>
    Public Sub SaveLicenseInfo(idLicencia As String, validationResponse As LicenseDeviceManager.LicenseValidationResponse)
        Try
            ' RegistryView.Registry64 makes a 32-bit and a 64-bit process use the same key.
            ' Without it, a 32-bit process on a 64-bit system would be redirected to the
            ' WOW6432Node copy.
            Using baseKey As RegistryKey = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry64)
                ' CreateSubKey opens the path if it exists and creates it otherwise. In both cases
                ' it returns a writable key, so a first-time save needs no separate setup.
                Using key As RegistryKey = baseKey.CreateSubKey(REGISTRY_PATH, True)
                    If key IsNot Nothing Then

                        ' The values are written one by one. If a SetValue throws partway through,
                        ' the values before it remain written, the ones after it are not, and
                        ' RaiseSuccess is skipped.
                        key.SetValue(COMPANY_ID_KEY, Globales.Encripta(CStr(validationResponse.IdCompania)), RegistryValueKind.String)
                        key.SetValue(LICENSE_ID_KEY, Globales.Encripta(idLicencia), RegistryValueKind.String)

                        ' 1. Guardar la última validación encriptada
                        Dim lastCheck As String = Globales.GetServerTimeOrDefault().ToString("yyyy-MM-dd HH:mm:ss")
                        ' The timestamp uses the fixed pattern year-month-day hour:minute:second
                        ' on a 24-hour clock. GetLastValidationDate reads it back with
                        ' DateTime.TryParse, and SaveLastValidationDate writes the same pattern.
                        key.SetValue(LAST_VALIDATION_KEY, Globales.Encripta(lastCheck), RegistryValueKind.String)

                        ' FechaExpiracion is stored as given, without formatting.
                        ' GetExpirationDate later parses it with DateTime.TryParse under the
                        ' current culture, so text that does not parse makes that getter return
                        ' Nothing.
                        key.SetValue(FECHA_EXPIRACION_KEY, Globales.Encripta(validationResponse.FechaExpiracion), RegistryValueKind.String)
                        ' The product id is stored as its ToString text and read back by
                        ' GetProductId with Integer.TryParse.
                        key.SetValue(ID_PRODUCTO_KEY, Globales.Encripta(validationResponse.IdProducto.ToString()), RegistryValueKind.String)

                        ' 2. Marcar el dispositivo como registrado
                        key.SetValue(DEVICE_REGISTERED_KEY, Globales.Encripta("True"), RegistryValueKind.String)
                        ' Reached only after all six values have been written without an
                        ' exception.
                        RaiseSuccess("Información de licencia guardada correctamente en el registro nativo.")
                    End If
                End Using
            End Using
        Catch ex As Exception
            ' Only the exception message is reported; the stack trace is lost.
            RaiseError($"Error guardando información de licencia: {ex.Message}")
        End Try
    End Sub

    ''' <summary>
    ''' Guarda la fecha de última validación en el registro ENCRIPTADA
    ''' </summary>
    Public Sub SaveLastValidationDate(validationDate As DateTime)
        Try
            ' Only the last-validation value is replaced; every other value in the record is left
            ' as it was. The key is created if it does not exist, as in SaveLicenseInfo.
            Using baseKey As RegistryKey = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry64)
                Using key As RegistryKey = baseKey.CreateSubKey(REGISTRY_PATH, True)
                    If key IsNot Nothing Then
                        ' 1. Encriptar antes de guardar
                        Dim validationString As String = validationDate.ToString("yyyy-MM-dd HH:mm:ss")
                        Dim encryptedDate As String = Globales.Encripta(validationString)

                        ' The pattern matches the one SaveLicenseInfo writes, so
                        ' GetLastValidationDate reads either source the same way.
                        key.SetValue(LAST_VALIDATION_KEY, encryptedDate, RegistryValueKind.String)
                        RaiseInfo("Fecha de última validación actualizada")
                    End If
                End Using
            End Using
        Catch ex As Exception
            RaiseError($"Error guardando fecha de validación: {ex.Message}")
        End Try
    End Sub

    ''' <summary>
    ''' Actualiza la fecha de última validación con la hora del servidor
    ''' </summary>
    Public Sub UpdateLastValidationDate()
        ' Stamps the date with the same server-time source SaveLicenseInfo uses, rather than with
        ' a date from the caller.
        SaveLastValidationDate(Globales.GetServerTimeOrDefault())
    End Sub

    ''' <summary>
    ''' Guarda la fecha de la última notificación en el registro ENCRIPTADA
    ''' </summary>
    Public Sub SaveLastNotificationDate(notificationDate As DateTime)
        Try
            Using baseKey As RegistryKey = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry64)
                Using key As RegistryKey = baseKey.CreateSubKey(REGISTRY_PATH, True)
                    If key IsNot Nothing Then
                        ' Only the date part is kept, so GetLastNotificationDate returns midnight
                        ' of that day. A successful save raises no event, unlike the other save
                        ' methods.
                        key.SetValue(ULTIMA_NOTIFICACION_KEY, Globales.Encripta(notificationDate.ToString("yyyy-MM-dd")), RegistryValueKind.String)
                    End If
                End Using
            End Using
        Catch ex As Exception
            RaiseError($"Error guardando fecha de notificación: {ex.Message}")
        End Try
    End Sub



    ''' <summary>
    ''' Obtiene la fecha de última validación desde el registro y la desencripta
    ''' </summary>
    Public Function GetLastValidationDate() As DateTime?
        Try
            Using baseKey As RegistryKey = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry64)
                ' The key is opened read-only. The method returns Nothing when the key or value is
                ' missing or empty, or when the decoded text does not parse. Only an exception
                ' raises OnError; a parse failure does not.
                Using key As RegistryKey = baseKey.OpenSubKey(REGISTRY_PATH, False)
                    If key IsNot Nothing Then
                        Dim value = key.GetValue(LAST_VALIDATION_KEY)?.ToString()
                        If Not String.IsNullOrEmpty(value) Then
                            ' 1. Desencriptar después de leer
                            Dim decryptedValue As String = Globales.DesEncripta(value)
                            Dim validationDate As DateTime
                            ' TryParse uses the current culture. The stored pattern puts the year
                            ' first, so it does not depend on the order of day and month.
                            If DateTime.TryParse(decryptedValue, validationDate) Then
                                Return validationDate
                            End If
                        End If
                    End If
                End Using
            End Using
        Catch ex As Exception
            RaiseError($"Error obteniendo fecha de validación: {ex.Message}")
        End Try
        ' In a function returning DateTime?, Nothing gives a null value, not DateTime.MinValue.
        Return Nothing
    End Function

    ''' <summary>
    ''' Obtiene la fecha de expiración desde el registro (DESENCRIPTADA)
    ''' </summary>
    Public Function GetExpirationDate() As DateTime?
        Try
            Using baseKey As RegistryKey = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry64)
                Using key As RegistryKey = baseKey.OpenSubKey(REGISTRY_PATH, False)
                    If key IsNot Nothing Then
                        ' Follows the same lookup, decode and parse steps as
                        ' GetLastValidationDate, applied to the expiration value.
                        Dim value = key.GetValue(FECHA_EXPIRACION_KEY)?.ToString()
                        If Not String.IsNullOrEmpty(value) Then
                            Dim decrypted As String = Globales.DesEncripta(value)
                            Dim fecha As DateTime
                            If DateTime.TryParse(decrypted, fecha) Then
                                Return fecha
                            End If
                        End If
                    End If
                End Using
            End Using
        Catch ex As Exception
            RaiseError($"Error obteniendo fecha de expiración: {ex.Message}")
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Obtiene el ID de producto desde el registro (DESENCRIPTADO)
    ''' </summary>
    Public Function GetProductId() As Integer?
        Try
            Using baseKey As RegistryKey = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry64)
                Using key As RegistryKey = baseKey.OpenSubKey(REGISTRY_PATH, False)
                    If key IsNot Nothing Then
                        ' A missing value and a non-numeric decoded value both end in Nothing, so
                        ' a caller cannot tell them apart.
                        Dim value = key.GetValue(ID_PRODUCTO_KEY)?.ToString()
                        If Not String.IsNullOrEmpty(value) Then
                            Dim decrypted As String = Globales.DesEncripta(value)
                            Dim id As Integer
                            If Integer.TryParse(decrypted, id) Then
                                Return id
                            End If
                        End If
                    End If
                End Using
            End Using
        Catch ex As Exception
            RaiseError($"Error obteniendo ID de producto: {ex.Message}")
        End Try
        Return Nothing
    End Function


    ''' <summary>
    ''' Returns the decoded text without parsing it. The text came from CStr of the company id in
    ''' SaveLicenseInfo. The result is Nothing when the key or value is absent or empty.
    ''' </summary>
    Public Function GetSavedCompanyId() As String
        Try
            Using baseKey As RegistryKey = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry64)
                Using key As RegistryKey = baseKey.OpenSubKey(REGISTRY_PATH, False)
                    If key IsNot Nothing Then
                        Dim companyIdEnc = key.GetValue(COMPANY_ID_KEY)?.ToString()
                        If Not String.IsNullOrEmpty(companyIdEnc) Then
                            Return Globales.DesEncripta(companyIdEnc)
                        End If
                    End If
                End Using
            End Using
        Catch ex As Exception
            RaiseError($"Error obteniendo ID de Compañia: {ex.Message}")
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Same lookup as GetSavedCompanyId, applied to the license id that SaveLicenseInfo received as
    ''' idLicencia.
    ''' </summary>
    Public Function GetSavedLicenseId() As String
        Try
            Using baseKey As RegistryKey = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry64)
                Using key As RegistryKey = baseKey.OpenSubKey(REGISTRY_PATH, False)
                    If key IsNot Nothing Then
                        Dim licenseIdEnc = key.GetValue(LICENSE_ID_KEY)?.ToString()

                        If Not String.IsNullOrEmpty(licenseIdEnc) Then
                            Return Globales.DesEncripta(licenseIdEnc)
                        End If
                    End If
                End Using
            End Using
        Catch ex As Exception
            RaiseError($"Error obteniendo ID de licencia: {ex.Message}")
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Because SaveLastNotificationDate keeps only the date, a successful read always has a time of
    ''' midnight.
    ''' </summary>
    Public Function GetLastNotificationDate() As DateTime?
        Try
            Using baseKey As RegistryKey = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry64)
                Using key As RegistryKey = baseKey.OpenSubKey(REGISTRY_PATH, False)
                    If key IsNot Nothing Then
                        Dim value = key.GetValue(ULTIMA_NOTIFICACION_KEY)?.ToString()
                        If Not String.IsNullOrEmpty(value) Then
                            Dim decrypted As String = Globales.DesEncripta(value)
                            Dim fecha As DateTime
                            If DateTime.TryParse(decrypted, fecha) Then
                                Return fecha
                            End If
                        End If
                    End If
                End Using
            End Using
        Catch ex As Exception
            RaiseError($"Error obteniendo fecha de notificación: {ex.Message}")
        End Try
        Return Nothing
    End Function

#End Region


#Region "Métodos Públicos - Verificar Estado"

    ''' <summary>
    ''' Verifica si el dispositivo está registrado
    ''' </summary>
    Public Function IsDeviceRegistered() As Boolean
        Try
            Using baseKey As RegistryKey = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry64)
                Using key As RegistryKey = baseKey.OpenSubKey(REGISTRY_PATH, False)
                    ' Only the decoded text "true", in any letter case, counts as registered. Any
                    ' other decoded text, an empty value or a missing key returns False, as does a
                    ' caught exception.
                    If key IsNot Nothing Then
                        ' 1. Leer el valor encriptado
                        Dim registeredValueEnc As String = key.GetValue(DEVICE_REGISTERED_KEY)?.ToString()

                        ' 2. Desencriptar si existe el valor
                        If Not String.IsNullOrEmpty(registeredValueEnc) Then
                            Dim registeredValue As String = Globales.DesEncripta(registeredValueEnc)
                            ' 3. Comparar con el valor desencriptado
                            Return registeredValue.ToLower() = "true"
                        End If
                    End If
                End Using
            End Using
        Catch ex As Exception
            RaiseError($"Error verificando registro: {ex.Message}")
        End Try

        ' Retorno por defecto si hay error o la clave no existe
        Return False
    End Function

#End Region

#Region "Métodos Públicos - Limpiar"

    ''' <summary>
    ''' Elimina todos los datos de licencia del registro
    ''' </summary>
    Public Sub ClearLicenseData()
        Try
            Using baseKey As RegistryKey = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry64)
                ' OpenSubKey never creates the key. If it does not exist, nothing is deleted and
                ' no success event is raised.
                Using key As RegistryKey = baseKey.OpenSubKey(REGISTRY_PATH, True)
                    If key IsNot Nothing Then
                        ' Only the seven known names are deleted; any other values and the key
                        ' itself stay. DeleteValue with False does not throw when a name has
                        ' already been removed.
                        For Each valueName As String In key.GetValueNames()
                            ' Eliminar todas las claves de licencia
                            If valueName = LAST_VALIDATION_KEY OrElse
                              valueName = COMPANY_ID_KEY OrElse
                              valueName = LICENSE_ID_KEY OrElse
                              valueName = DEVICE_REGISTERED_KEY OrElse
                              valueName = FECHA_EXPIRACION_KEY OrElse
                              valueName = ID_PRODUCTO_KEY OrElse
                              valueName = ULTIMA_NOTIFICACION_KEY Then

                                key.DeleteValue(valueName, False)
                            End If
                        Next
                        ' Raised whenever the key exists, even if none of the seven names were
                        ' present.
                        RaiseSuccess("Datos de licencia eliminados correctamente")
                    End If
                End Using
            End Using
        Catch ex As Exception
            RaiseError($"Error eliminando datos: {ex.Message}")
        End Try
    End Sub

#End Region

#Region "Métodos Privados - Eventos"

    ''' <summary>
    ''' In Visual Basic, RaiseEvent does nothing when no handler is attached, so these helpers need
    ''' no null check.
    ''' </summary>
    Private Sub RaiseError(message As String)
        RaiseEvent OnError(Me, message)
    End Sub

    Private Sub RaiseInfo(message As String)
        RaiseEvent OnInfo(Me, message)
    End Sub

    Private Sub RaiseSuccess(message As String)
        RaiseEvent OnSuccess(Me, message)
    End Sub

#End Region

End Class
