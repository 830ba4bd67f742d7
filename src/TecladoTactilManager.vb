Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Diagnostics
Imports System.IO
Imports System.Runtime.CompilerServices
Imports System.Management

''' <summary>
''' Shared state only: gives text fields on every open form an input scope and launches the external
''' on-screen keyboard when they are clicked.
''' </summary>
Public NotInheritable Class TecladoTactilManager
    ' 1. Declaración de la importación de la API de Windows para InputScopes
    Private Enum InputScopeName
        DefaultLayout = 0
        Number = 29
        CurrencyAmount = 21
        TelephoneNumber = 32
    End Enum

    ' msctf's SetInputScope and user32's GetSystemMetrics can't be called under Mono: the same result
    ' here through managed code (no text service takes the hint, and no touch digitizer is present).
    Private Shared Function SetInputScope(ByVal hwnd As IntPtr, ByVal inputScope As InputScopeName) As Integer
        Return 0
    End Function

    ' Propiedades para verificar el estado del teclado y el dispositivo
    Private Const SM_DIGITIZER As Integer = 94
    Private Shared Function GetSystemMetrics(ByVal nIndex As Integer) As Integer
        Return 0
    End Function
    <DllImport("user32.dll")>
    Private Shared Function GetKeyboardType(nType As Integer) As Integer
    End Function

    ''' <summary>
    ''' Keys are held weakly, so marking a form or control as seen does not keep it alive after it
    ''' closes. The stored Object is only a marker.
    ''' </summary>
    Private Shared ReadOnly FormulariosMapeados As New ConditionalWeakTable(Of Form, Object)
    Private Shared ReadOnly ControlesMapeados As New ConditionalWeakTable(Of Control, Object)

    Public Shared Property OmitirSiHayTecladoFisico As Boolean = True

#Region "Control on_screen_keyboard"
    ''' <summary>
    ''' Detecta si hay un digitizer (pantalla táctil) y si el sistema está en modo "tablet puro" 
    ''' (es decir, sin teclado físico conectado ni laptop).
    ''' </summary>
    Public Shared Function EsDispositivoTactilSinTeclado() As Boolean
        Dim digitizerFlags As Integer = GetSystemMetrics(SM_DIGITIZER)
        Dim hasDigitizer As Boolean = (digitizerFlags And 128) > 0

        ' Without a digitizer the remaining checks are skipped.
        If Not hasDigitizer Then Return False

        ' Verificamos si el sistema está en modo tableta
        Dim hasTouchOnly As Boolean = GetSystemMetrics(&H2003) = 0

        ' Detección de teclado físico
        Dim hasPhysicalKeyboard As Boolean = False

        ' Método 1: Consultar tipo de teclado reportado
        Dim keyboardType = GetKeyboardType(0)
        ' A keyboard counts as physical only when both type and subtype are non-zero.
        If keyboardType > 0 Then
            Dim keyboardSubtype = GetKeyboardType(1)
            If keyboardSubtype > 0 Then
                hasPhysicalKeyboard = True
            End If
        End If

        ' Método 2: Verificar dispositivos de teclado a través de WMI
        If Not hasPhysicalKeyboard Then
            ' WMI is queried only when the API check found no keyboard. Any WMI error is swallowed
            ' and leaves the flag False, so the device is then treated as keyboard-less.
            Try
                Using searcher As New ManagementObjectSearcher("SELECT * FROM Win32_Keyboard WHERE Status='OK'")
                    Dim keyboardCount As Integer = 0

                    For Each device As ManagementObject In searcher.Get()
                        Dim deviceName As String = device("Name")?.ToString()
                        Dim pnpId As String = device("PNPDeviceID")?.ToString()

                        ' Extensión: Detectar si es un lector de códigos de barras
                        If Not deviceName.Contains("Virtual") AndAlso
                           Not deviceName.Contains("HID-compliant") AndAlso
                           Not EsLectorCodigosBarras(deviceName, pnpId) Then
                            ' Barcode readers are not counted, so a scanner that types like a
                            ' keyboard does not block the on-screen keyboard.
                            keyboardCount += 1
                        End If
                    Next
                    hasPhysicalKeyboard = keyboardCount > 0
                End Using
            Catch
                ' Manejar errores (no crítico para el flujo principal)
            End Try
        End If

        ' All three must hold: digitizer present, tablet check passed, no physical keyboard found.
        Return hasDigitizer AndAlso hasTouchOnly AndAlso Not hasPhysicalKeyboard
    End Function

    ''' <summary>
    ''' Determina si un dispositivo USB es posiblemente un lector de códigos de barras
    ''' </summary>
    ''' <param name="nombre">Nombre del dispositivo</param>
    ''' <param name="pnpId">Identificador PnP del dispositivo</param>
    ''' <returns>True si es probablemente un lector de códigos de barras</returns>
    Private Shared Function EsLectorCodigosBarras(nombre As String, pnpId As String) As Boolean
        ' Palabras clave comunes en lectores de códigos de barras
        Dim keywords As String() = {
            "Barcode", "Scanner", "Bar Code", "BarCode",
            "Code Reader", "Handheld", "USB Reader",
            "Symbol", "Zebra", "Honeywell", "Datalogic",
            "Intermec", "Motorola", "Scanner"
        }

        ' Vendor IDs comunes para dispositivos USB de captura
        Dim posibleScanner_VID As New HashSet(Of String)({
            "27DD", ' Marca genérica
            "05E0", ' Symbol/Zebra
            "0C2E", ' Honeywell
            "0536", ' Hand Held Products
            "0B33", ' Datalogic
            "0456", ' Intermec
            "15A9", ' Motorola Symbol
            "0A5F"  ' Teklogix/Psion
        })

        ' Verificar por palabras clave en el nombre
        If Not String.IsNullOrEmpty(nombre) Then
            For Each keyword As String In keywords
                ' Contains here is case-sensitive, so "barcode" in lower case does not match.
                If nombre.Contains(keyword) Then
                    Return True
                End If
            Next
        End If

        ' Verificar por Vendor ID en el PnPId
        If Not String.IsNullOrEmpty(pnpId) AndAlso pnpId.Contains("VID_") AndAlso pnpId.Contains("PID_") Then
            ' Vendor ids are checked only when the PnP id has both "VID_" and "PID_". The match is
            ' also case-sensitive.
            For Each vid As String In posibleScanner_VID
                If pnpId.Contains($"VID_{vid}") Then
                    Return True
                End If
            Next
        End If

        ' No se cumplió ninguna condición, no se considera lector de códigos
        Return False
    End Function

    ''' <summary>
    ''' Inicializa el monitoreo global de controles y formularios para asignar automáticamente InputScopes.
    ''' </summary>
    Public Shared Sub IniciarMonitoreoGlobal()
        ' Runs on every idle pass of the UI thread. Each call adds another handler.
        AddHandler Application.Idle, AddressOf DetectarYVincularNuevosFormularios
    End Sub

    ''' <summary>
    ''' Detecta nuevos formularios abiertos y evalúa recursivamente sus controles existentes.
    ''' </summary>
    Private Shared Sub DetectarYVincularNuevosFormularios(sender As Object, e As EventArgs)
        If Application.OpenForms.Count = 0 Then Return

        ' The list is copied first so that forms opening or closing during the loop do not break
        ' the enumeration.
        Dim formularios As Form() = (From f As Form In Application.OpenForms).ToArray()

        For Each Formulario As Form In formularios
            Dim refe As Object = Nothing
            ' Each form is scanned and wired only once. Controls added later are caught through
            ' ControlAdded.
            If Not FormulariosMapeados.TryGetValue(Formulario, refe) Then
                FormulariosMapeados.Add(Formulario, New Object)
                EvaluarYRegistrarControlRecurrente(Formulario)
                AddHandler Formulario.Click, AddressOf LevantarTecladoWindows
            End If
        Next
    End Sub

    ''' <summary>
    ''' Evalúa un control dado para establecer su InputScope y buscar en controles hijos.
    ''' </summary>
    Private Shared Sub EvaluarYRegistrarControlRecurrente(control As Control)
        If control Is Nothing Then Return

        Dim refe As Object = Nothing

        If Not ControlesMapeados.TryGetValue(control, refe) Then
            If TypeOf control Is TextBox OrElse TypeOf control Is ComboBox OrElse TypeOf control Is RichTextBox Then
                ControlesMapeados.Add(control, New Object)
                ' Establecer tipo de entrada basado en el tag del control
                If control.Tag IsNot Nothing AndAlso {"MONTO", "A"}.Contains(control.Tag.ToString().ToUpper()) Then
                    SetInputScope(control.Handle, InputScopeName.CurrencyAmount)
                ElseIf control.Tag IsNot Nothing AndAlso {"NUMERIC"}.Contains(control.Tag.ToString().ToUpper()) Then
                    SetInputScope(control.Handle, InputScopeName.Number)
                ElseIf control.Tag IsNot Nothing AndAlso {"TELF"}.Contains(control.Tag.ToString().ToUpper()) Then
                    SetInputScope(control.Handle, InputScopeName.TelephoneNumber)
                Else
                    SetInputScope(control.Handle, InputScopeName.DefaultLayout)
                End If

                AddHandler control.Click, AddressOf LevantarTecladoWindows
            End If
            ' Every control gets this handler, so controls inserted after the scan are still
            ' evaluated.
            AddHandler control.ControlAdded, AddressOf OnControlAddedDinamico
        End If

        If control.HasChildren Then
            For Each child As Control In control.Controls
                EvaluarYRegistrarControlRecurrente(child)
            Next
        End If
    End Sub

    Private Shared Sub OnControlAddedDinamico(sender As Object, e As ControlEventArgs)
        EvaluarYRegistrarControlRecurrente(e.Control)
    End Sub

    Private Shared Sub LevantarTecladoWindows(sender As Object, e As EventArgs)
        If ConfigCaja.SuprimirTecladoVirtual Then Exit Sub
        ' The cheap config flag is checked first. The device check may run a WMI query on every
        ' click.
        If OmitirSiHayTecladoFisico AndAlso Not EsDispositivoTactilSinTeclado() Then Exit Sub
        Dim ctrl As Control = DirectCast(sender, Control)
        ' Tag "monto" produces the arguments "MONTO False True": context menu off, close on Enter
        ' on.
        Dim tipoDistribucion As String = If(ctrl.Tag IsNot Nothing, ctrl.Tag.ToString().ToUpper(), "DEFAULT")
        Try
            Dim tecladoPath As String = Path.Combine(Application.StartupPath, "TecladoVirtual\NORVALOR_TecladoVirtual.exe")
            ' A missing executable is skipped silently.
            If File.Exists(tecladoPath) Then
                Dim arguments As String = String.Format("{0} {1} {2}",
                    tipoDistribucion,
                    False,
                    True
                )
                Process.Start(tecladoPath, arguments)
            End If
        Catch ex As Exception
            ' Log opcional
        End Try
    End Sub

    ''' <summary>
    ''' Checks neither the device nor whether the file exists. Failures are shown to the user.
    ''' AbrirTecladoGlobal("NUMERIC") passes "NUMERIC True False".
    ''' </summary>
    Public Shared Sub AbrirTecladoGlobal(tipoDistribucion As String, Optional ContextMenu As Boolean = True, Optional CloseOnEnter As Boolean = False)
        Try
            If ConfigCaja.SuprimirTecladoVirtual Then Exit Sub
            Dim tecladoPath As String = Path.Combine(Application.StartupPath, "TecladoVirtual\NORVALOR_TecladoVirtual.exe")

            ' Agrupar los parámetros como una cadena
            Dim arguments As String = String.Format("{0} {1} {2}",
            tipoDistribucion,
            ContextMenu,
            CloseOnEnter
            )

            ' Iniciar el proceso con los argumentos en una sola cadena
            Process.Start(tecladoPath, arguments)
        Catch ex As Exception
            MessageBox.Show("No se pudo iniciar el teclado virtual: " & ex.Message)
        End Try
    End Sub

#End Region
End Class
