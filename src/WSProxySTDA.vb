' Wraps each call in the WebService methods region so it chooses between the central proxy
' Globales.Ws and the local proxy Globales.WsSTDA, and falls back to local when central fails.
' Each wrapper passes an operation type and two lambdas to EjecutarConFallback. That method asks
' DeterminarEstrategia for a mode, then either runs central under a time limit or runs local
' directly. Failures raise FalloTransitorio or ErrorCritico, and two connection-type failures in a
' row switch the shared mode to Local through CambiarModo, which raises ModoCambiado and holds
' local for five minutes. A timer started in the constructor schedules a health check every 30
' seconds until Dispose cancels it.
Imports System.Threading

Partial Public Class WSProxySTDA
    Implements IDisposable

    ' ? NUEVO: Variables para manejo de estado y errores
    Private _modoActual As ModoOperacion
    Private _ultimoError As Exception
    ''' <summary>
    ''' Counts central failures in a row. Any central success and every mode change reset it to 0,
    ''' and it is compared with _maxFallosConsecutivos only for connection-type errors.
    ''' </summary>
    Private _contadorFallos As Integer = 0
    Private _fechaUltimoIntento As DateTime = DateTime.MinValue
    ''' <summary>
    ''' End of the local hold. It is set only when CambiarModo switches into Local, and
    ''' DeterminarEstrategia checks it only while the current mode is Local.
    ''' </summary>
    Private _bloqueadoHasta As DateTime = DateTime.MinValue
    ''' <summary>
    ''' With 2, the first connection failure falls back to local for that call only; the second in a
    ''' row switches the mode to Local.
    ''' </summary>
    Private ReadOnly _maxFallosConsecutivos As Integer = 2
    Private ReadOnly _tiempoBloqueoMinutos As Integer = 5
    ''' <summary>
    ''' Used both as the first delay and as the period of the health-check timer.
    ''' </summary>
    Private ReadOnly _intervaloReintentoSegundos As Integer = 30
    ''' <summary>
    ''' Automatico means there is no override; DeterminarEstrategia returns any other value as it
    ''' is, for every call.
    ''' </summary>
    Private _modoForzado As ModoOperacion = ModoOperacion.Automatico
    'Mejor timeout para poder ver que sucede en la red
    Private _timeoutSegundos As Integer = 10

    ' ? NUEVO: Eventos para notificar al UI
    Public Event ModoCambiado As ModoCambiadoEventHandler
    ''' <summary>
    ''' Raised with the exception and an operation label such as "GetToken - Local" when local
    ''' fails, when a call is refused, or when construction fails.
    ''' </summary>
    Public Event ErrorCritico As ErrorCriticoEventHandler
    ''' <summary>
    ''' Raised for each central failure with the unwrapped exception, before any fallback is tried.
    ''' </summary>
    Public Event FalloTransitorio As FalloTransitorioEventHandler

    ' Variables para monitoreo de salud
    Private _timerMonitoreo As System.Threading.Timer
    ''' <summary>
    ''' Dispose cancels this source, so the timer callback stops scheduling work and background
    ''' tasks that have not yet started are cancelled.
    ''' </summary>
    Private _cancellationTokenSource As CancellationTokenSource
    Private _disposed As Boolean = False

    ' ? NUEVO: Constructor con timeout configurable
    Public Sub New(Optional timeoutSegundos As Integer = 90)
        ' The 90-second default replaces the field's initial 10, and every timeout restore in this
        ' class uses this value times 1000.
        Me._timeoutSegundos = timeoutSegundos
        ' ConfigureTimeouts swallows its own errors, so this Catch starts the instance in Local
        ' mode only when setting up the monitoring timer throws.
        Try
            ConfigureTimeouts()
            Me._modoActual = ModoOperacion.Central
            Me.IniciarMonitoreoSalud()
        Catch ex As Exception
            Me._modoActual = ModoOperacion.Local
            Me._ultimoError = ex
            RaiseEvent ErrorCritico(ex, "Constructor")
        End Try
    End Sub

    ' ? MEJORADO: Configurar timeouts más realistas
    Private Sub ConfigureTimeouts()
        Try
            ' These ServicePointManager settings apply to the whole process: no Expect:
            ' 100-continue handshake before request bodies, up to 100 connections per host, and
            ' small requests sent without Nagle buffering.
            System.Net.ServicePointManager.Expect100Continue = False
            System.Net.ServicePointManager.DefaultConnectionLimit = 100
            System.Net.ServicePointManager.UseNagleAlgorithm = False

            ' For example, the default of 90 s gives 90000 ms on each proxy.
            Dim timeoutMs = Me._timeoutSegundos * 1000

            ' Configurar timeouts para instancias existentes
            If Globales.Ws IsNot Nothing Then
                ' Only proxies that already exist get this timeout; a proxy assigned to Globales
                ' later keeps its own value.
                Globales.Ws.Timeout = timeoutMs
            End If

            If Globales.WsSTDA IsNot Nothing Then
                Globales.WsSTDA.Timeout = timeoutMs
            End If

        Catch ex As Exception
            ' Log sin lanzar excepción para no bloquear la inicialización
            Console.WriteLine($"Error configurando timeouts: {ex.Message}")
        End Try
    End Sub

    ' ? MEJORADO: Monitoreo de salud optimizado
    Private Sub IniciarMonitoreoSalud()
        Me._cancellationTokenSource = New CancellationTokenSource()
        ' The first tick comes after 30 s and then every 30 s, on a thread-pool thread.
        Me._timerMonitoreo = New System.Threading.Timer(AddressOf MonitorearSaludCallback, Nothing,
                                   TimeSpan.FromSeconds(Me._intervaloReintentoSegundos),
                                   TimeSpan.FromSeconds(Me._intervaloReintentoSegundos))
    End Sub

    Private Sub MonitorearSaludCallback(state As Object)
        ' Returns early once Dispose has requested cancellation.
        If Me._cancellationTokenSource?.Token.IsCancellationRequested = True Then Return

        ' The work is handed to Task.Run and not awaited, so the timer thread returns at once; any
        ' error while scheduling falls into one of the Catch blocks and is dropped.
        Try
            ' Ejecutar en background sin bloquear el timer
            Task.Run(Function() MonitorearSaludAsync(), Me._cancellationTokenSource.Token)
        Catch ex As OperationCanceledException
            ' Ignorar cancelaciones normales
        Catch ex As Exception
        End Try
    End Sub

    ' ? MEJORADO: Test de conexión con timeout reducido y manejo de errores
    Public Function TestConexionCentral() As Boolean
        ' The probe runs on a pool thread so the caller can give up after 1.5 s even if the
        ' request hangs; the proxy's own 1000 ms timeout normally ends it first.
        Try
            ' Test más rápido con timeout reducido
            Dim testTask = Task.Run(Function()
                                        Try
                                            ' Configurar timeout más corto para el test
                                            Globales.Ws.Timeout = 1000 ' 1 segundos para el test

                                            ' Any answer from GetFechaServidor counts as success;
                                            ' the date itself is not used.
                                            Dim fecha = Globales.Ws.GetFechaServidor()
                                            Return True
                                        Catch
                                            Return False
                                        Finally
                                            ' Restaurar timeout original
                                            Globales.Ws.Timeout = Me._timeoutSegundos * 1000
                                        End Try
                                    End Function)

            ' Esperar máximo 1.5 segundos
            Return testTask.Wait(1500) AndAlso testTask.Result

        Catch
            Return False
        Finally
            ' Asegurar que siempre se restaure el timeout
            Globales.Ws.Timeout = Me._timeoutSegundos * 1000
        End Try
    End Function

    ' ? MEJORADO: Test de conexión local con timeout
    Public Function TestConexionLocal() As Boolean
        ' Same probe as TestConexionCentral, run against the local proxy; neither test changes the
        ' mode by itself.
        Try
            Dim testTask = Task.Run(Function()
                                        Try
                                            ' Configurar timeout más corto para el test
                                            Globales.WsSTDA.Timeout = 1000 ' 1 segundos para el test

                                            Dim fecha = Globales.WsSTDA.GetFechaServidor()
                                            Return True
                                        Catch
                                            Return False
                                        Finally
                                            ' Restaurar timeout original
                                            Globales.WsSTDA.Timeout = Me._timeoutSegundos * 1000
                                        End Try
                                    End Function)

            ' AndAlso reads Result only when the task finished within 1500 ms; a probe still
            ' running yields False and is left to finish on its own.
            Return testTask.Wait(1500) AndAlso testTask.Result

        Catch
            Return False
        Finally
            ' Asegurar que siempre se restaure el timeout
            Globales.WsSTDA.Timeout = Me._timeoutSegundos * 1000
        End Try
    End Function

    ' ? NUEVO: Cambiar modo con evento
    Private Sub CambiarModo(nuevoModo As ModoOperacion, razon As String)
        ' Setting the mode it already has does nothing: the counter, the hold and the event all
        ' stay as they are.
        If Me._modoActual <> nuevoModo Then
            Me._modoActual = nuevoModo
            Me._contadorFallos = 0

            If nuevoModo = ModoOperacion.Local Then
                ' Switching at time t holds local until t plus 5 minutes; switching back to
                ' Central leaves this value alone, and it matters only while the mode is Local.
                Me._bloqueadoHasta = DateTime.Now.AddMinutes(Me._tiempoBloqueoMinutos)
            End If

            RaiseEvent ModoCambiado(nuevoModo, razon)
            LogInfo($"Cambio de modo: {nuevoModo.ToString()} - {razon}")
        End If
    End Sub

    ' ? NUEVO: Forzar modo manualmente (útil para mantenimiento)
    Public Sub ForzarModo(modo As ModoOperacion)
        ' Stored first so DeterminarEstrategia uses the forced mode on the next call, even if
        ' CambiarModo below finds nothing to change.
        Me._modoForzado = modo
        ' Automatico clears the override and probes central synchronously, blocking for up to 1.5
        ' s, to pick the starting mode.
        If modo = ModoOperacion.Automatico Then
            ' Si cambias a automático, probar central inmediatamente
            If TestConexionCentral() Then
                CambiarModo(ModoOperacion.Central, "Modo forzado a Automático - Central disponible")
            Else
                CambiarModo(ModoOperacion.Local, "Modo forzado a Automático - Central no disponible")
            End If
        Else
            ' Forcing Local also starts the five-minute hold, but only if the mode was not already
            ' Local.
            CambiarModo(modo, $"Modo forzado por usuario: {modo.ToString()}")
        End If
    End Sub

    ' ? NUEVO: Obtener estado actual (para mostrar en UI)
    Public Function GetModoActual() As ModoOperacion
        Return Me._modoActual
    End Function

    ' ? NUEVO: Método principal que decide la estrategia
    Private Function DeterminarEstrategia(tipo As TipoOperacion) As ModoOperacion
        ' Si hay modo forzado, usarlo
        If Me._modoForzado <> ModoOperacion.Automatico Then
            ' The operation type is not consulted here; a forced SoloLectura is what lets
            ' EjecutarConFallback refuse writes.
            Return Me._modoForzado
        End If

        ' Si estamos bloqueados en modo local, continuar local hasta que pase el tiempo
        If Me._modoActual = ModoOperacion.Local AndAlso DateTime.Now < Me._bloqueadoHasta Then
            ' Inside the hold the mode stays Local with no central attempt. Outside it the current
            ' mode is returned, so Local remains until CambiarModo or ForzarModo changes it.
            Return ModoOperacion.Local
        End If

        ' En modo automático: intentar lo que funcione mejor
        Return Me._modoActual
    End Function

    ' ? MEJORADO: Método genérico para ejecutar con fallback inteligente
    Private Function EjecutarConFallback(Of T)(
       tipo As TipoOperacion,
       operacionCentral As Func(Of T),
       operacionLocal As Func(Of T),
       nombreOperacion As String) As T

        ' For example, unforced in mode Central the call goes to central with a time limit; in
        ' mode Local within the hold it goes only to local.
        Dim modoEstrategia = DeterminarEstrategia(tipo)

        Try
            Select Case modoEstrategia
                Case ModoOperacion.Central
                    Return EjecutarCentralConFallback(tipo, operacionCentral, operacionLocal, nombreOperacion)

                Case ModoOperacion.Local
                    Return EjecutarLocalConFallback(operacionLocal, nombreOperacion)

                ' Under SoloLectura only Escritura is refused; Lectura, Mixta and LecturaMasiva
                ' all run on local only.
                Case ModoOperacion.SoloLectura
                    If tipo = TipoOperacion.Escritura Then
                        Throw New InvalidOperationException("Modo Solo Lectura - No se permiten operaciones de escritura")
                    End If
                    Return EjecutarLocalConFallback(operacionLocal, nombreOperacion)

                ' Automatico, and any other value, is handled the same way as Central.
                Case Else ' Automático
                    Return EjecutarCentralConFallback(tipo, operacionCentral, operacionLocal, nombreOperacion)
            End Select
        Catch ex As Exception
            ' Anything that escapes the chosen path is recorded, reported through ErrorCritico
            ' with the operation name and rethrown with its stack intact. A local failure inside
            ' the central path therefore raises ErrorCritico here as well as at its own level.
            Me._ultimoError = ex
            RaiseEvent ErrorCritico(ex, nombreOperacion)
            Throw
        End Try
    End Function

    ' ? MEJORADO: Ejecutar en central con fallback inteligente que respeta timeouts
    Private Function EjecutarCentralConFallback(Of T)(
    tipo As TipoOperacion,
    operacionCentral As Func(Of T),
    operacionLocal As Func(Of T),
    nombreOperacion As String) As T

        Try
            Dim timeoutTotalSegundos As Integer
            ' These limits bound how long the caller waits on reads, apart from the proxy Timeout.
            ' With the default 90 s proxy timeout, a Lectura call still gives up after 10 s and a
            ' LecturaMasiva call after 60 s, while an Escritura or Mixta call keeps waiting past
            ' 40 s until central finishes. Any other type gets 3 s.
            Select Case tipo
                Case TipoOperacion.Lectura
                    timeoutTotalSegundos = 10
                Case TipoOperacion.Escritura, TipoOperacion.Mixta
                    timeoutTotalSegundos = 40
                Case TipoOperacion.LecturaMasiva
                    timeoutTotalSegundos = 60
                Case Else
                    timeoutTotalSegundos = 3
            End Select

            ' The central call runs on a pool thread so the wait below can stop at the per-type
            ' limit.
            Dim tareaCentral = Task.Run(Function() operacionCentral())

            ' For a failed central call, Result rethrows the error wrapped in an
            ' AggregateException, which the Catch unwraps.
            If tareaCentral.Wait(TimeSpan.FromSeconds(timeoutTotalSegundos)) OrElse tipo = TipoOperacion.Escritura OrElse tipo = TipoOperacion.Mixta Then
                Dim res = tareaCentral.Result
                ' Only a central success resets the failure count; local successes reached through
                ' the Catch leave it unchanged.
                Me._contadorFallos = 0
                Return res
            Else
                ' The central task is not cancelled and keeps running in the background. This
                ' message contains "timeout", so EsErrorDeConexion treats it as a connection
                ' error.
                Throw New TimeoutException("Timeout forzado de red: El servidor central no respondió a tiempo.")
            End If

        Catch ex As Exception
            ' --- BLOQUE MEJORADO PARA CAPTURAR EL ERROR REAL ---
            Dim excepcionReal As Exception = ex
            ' Only one level is unwrapped, which covers the single task read through Result.
            If TypeOf ex Is AggregateException AndAlso ex.InnerException IsNot Nothing Then
                excepcionReal = ex.InnerException
            End If

            ' Counted for every kind of central failure, though only connection errors can trigger
            ' the switch below.
            Me._contadorFallos += 1
            Me._ultimoError = excepcionReal ' Guardamos el error real para saber si fue de conexión

            RaiseEvent FalloTransitorio(excepcionReal, $"{nombreOperacion} - Central")

            ' Lógica de Fallback (Contingencia) si es error de conexión
            If EsErrorDeConexion(excepcionReal) Then
                ' Example: after the first connection failure the count is 1 and nothing switches;
                ' a second one makes it 2, switches to Local, and CambiarModo resets it to 0. The
                ' current call uses local in both cases.
                If Me._contadorFallos >= Me._maxFallosConsecutivos Then
                    CambiarModo(ModoOperacion.Local, $"Fallos consecutivos en Central: {Me._contadorFallos}")
                End If

                Try
                    Dim resultadoLocal = operacionLocal()
                    Return resultadoLocal
                Catch exLocal As Exception
                    ' The combined exception keeps the central error as InnerException; the local
                    ' error survives only in the message.
                    RaiseEvent ErrorCritico(exLocal, $"{nombreOperacion} - Local")
                    ' Lanza el error detallado combinado
                    Throw New Exception($"Fallo en Central y Local: {excepcionReal.Message} | {exLocal.Message}", excepcionReal)
                End Try
            End If

            ' Si no es un error de conexión (ej. no tienes permiso para leer la tabla), saltamos directo a local
            Try
                ' Non-connection errors also go to local, but they never change the mode or raise
                ' ErrorCritico at this level; if local fails too, both messages are combined.
                Return operacionLocal()
            Catch exLocal As Exception
                ' SI FALLA LOCAL, LANZAMOS AMBOS ERRORES PARA SABER QUÉ PASÓ
                Throw New Exception($"Error en Central y Local: {excepcionReal.Message} | {exLocal.Message}", excepcionReal)
            End Try
        End Try
    End Function

    ' ? NUEVO: Ejecutar en local con manejo de errores
    Private Function EjecutarLocalConFallback(Of T)(
        operacionLocal As Func(Of T),
        nombreOperacion As String) As T

        Try
            ' Errors are not retried on central; they are recorded, reported and rethrown
            ' unchanged.
            Return operacionLocal()
        Catch ex As Exception
            Me._ultimoError = ex
            RaiseEvent ErrorCritico(ex, $"{nombreOperacion} - Local")
            Throw
        End Try
    End Function

    ' ? MEJORADO: Determinar si es error de conexión vs error de lógica
    Private Function EsErrorDeConexion(ex As Exception) As Boolean
        ' Matching is a substring test on the lowercased message, so short entries such as "500"
        ' also match longer text that contains them, such as "1500".
        Dim mensaje = ex.Message.ToLower()
        Dim erroresConexion = {
           "connection", "timeout", "network", "socket",
           "connection refused", "unable to connect", "server not found",
           "host not found", "connect failed", "transport", "tcp", "named pipe",
           "provider", "404", "500", "503", "gateway", "webexception",
           "the remote server returned an error", "webexceptionstatus.connectionclosed",
           "webexceptionstatus.connectfailure", "webexceptionstatus.receivefailure",
           "webexceptionstatus.sendfailure", "webexceptionstatus.timeout",
           "the operation has timed out"
       }

        ' The first hit returns True. If this message has no hit, the inner exception chain is
        ' checked recursively, ending in False at the innermost exception.
        For Each error_term In erroresConexion
            If mensaje.Contains(error_term) Then
                Return True
            End If
        Next

        ' También verificar el InnerException si existe
        If ex.InnerException IsNot Nothing Then
            Return EsErrorDeConexion(ex.InnerException)
        End If

        Return False
    End Function

    ' ? NUEVO: Logging para debugging
    Private Sub LogInfo(mensaje As String)
        Try ' Evita que una falla en el log detenga al programa
            ' Each line goes to both the Trace listeners and the console, stamped with local time.
            Trace.WriteLine($"{DateTime.Now:yyyy-MM-dd HH:mm:ss} [INFO] {mensaje}")
            Console.WriteLine($"{DateTime.Now:yyyy-MM-dd HH:mm:ss} [INFO] {mensaje}")
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Writes only the exception's message, not its type, stack trace or inner exceptions.
    ''' </summary>
    Private Sub LogError(mensaje As String, ex As Exception)
        Try ' Evita que una falla en el log detenga al programa
            Trace.WriteLine($"{DateTime.Now:yyyy-MM-dd HH:mm:ss} [ERROR] {mensaje}")
            Trace.WriteLine($"  {ex.Message}")
            Console.WriteLine($"{DateTime.Now:yyyy-MM-dd HH:mm:ss} [ERROR] {mensaje}")
            Console.WriteLine($"  {ex.Message}")
        Catch
        End Try
    End Sub

    ' ? NUEVO: Propiedades de estado para UI
    Public ReadOnly Property ModoActual As ModoOperacion
        Get
            ' Same value as GetModoActual.
            Return Me._modoActual
        End Get
    End Property

    Public ReadOnly Property EstaEnModoLocal As Boolean
        Get
            ' SoloLectura makes both this property and EstaEnModoCentral False.
            Return Me._modoActual = ModoOperacion.Local
        End Get
    End Property

    Public ReadOnly Property EstaEnModoCentral As Boolean
        Get
            Return Me._modoActual = ModoOperacion.Central
        End Get
    End Property

    ' ? NUEVO: Dispose pattern mejorado
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' Runs only once; a second call finds _disposed already set and does nothing.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me._disposed Then
            If disposing Then
                Try
                    ' Cancelar token y limpiar recursos
                    If Me._cancellationTokenSource IsNot Nothing Then
                        ' Cancelling first means a timer tick that fires during teardown sees the
                        ' request and returns.
                        Me._cancellationTokenSource.Cancel()
                        Me._cancellationTokenSource.Dispose()
                        Me._cancellationTokenSource = Nothing
                    End If

                    If Me._timerMonitoreo IsNot Nothing Then
                        Me._timerMonitoreo.Dispose()
                        Me._timerMonitoreo = Nothing
                    End If

                    ' Limpiar instancias de WebService
                    If Globales.Ws IsNot Nothing Then
                        ' No liberar Globales.Ws si es compartida
                        Globales.Ws = Nothing
                    End If
                    ' Clearing these shared globals affects every other user of Globales.Ws and
                    ' Globales.WsSTDA, including other instances of this class; the proxies
                    ' themselves are not disposed here.
                    If Globales.WsSTDA IsNot Nothing Then
                        ' No liberar Globales.WsSTDA si es compartida
                        Globales.WsSTDA = Nothing
                    End If
                Catch ex As Exception
                    ' A failure here is only written to the console, and _disposed is still set
                    ' below.
                    Console.WriteLine($"Error en Dispose: {ex.Message}")
                End Try
            End If
            Me._disposed = True
        End If
    End Sub

#Region "WebService methods"

    ''' <summary>
    ''' Lectura: central gets 10 s before local is tried.
    ''' </summary>
    Public Function GetToken(ByVal Pass As String) As String
        Return Me.EjecutarConFallback(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetToken(Pass),
            Function() Globales.WsSTDA.GetToken(Pass),
            "GetToken")
    End Function

    Public Function GetClienteEstructura(ByVal CodCliente As String) As System.Data.DataSet
        Return Me.EjecutarConFallback(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetClienteEstructura(CodCliente),
            Function() Globales.WsSTDA.GetClienteEstructura(CodCliente),
            "GetClienteEstructura")
    End Function

    Public Function GetDireccionesClienteByCodCliente(ByVal CodCliente As String) As System.Data.DataSet
        Return Me.EjecutarConFallback(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetDireccionesClienteByCodCliente(CodCliente),
            Function() Globales.WsSTDA.GetDireccionesClienteByCodCliente(CodCliente),
            "GetDireccionesClienteByCodCliente")
    End Function

    ''' <summary>
    ''' Escritura: waits for central with no limit from this class, and is refused under
    ''' SoloLectura.
    ''' </summary>
    Public Function CreateUpdateCliente(ByVal DatosCliente As System.Data.DataSet) As String
        Return Me.EjecutarConFallback(
            TipoOperacion.Escritura,
            Function() Globales.Ws.CreateUpdateCliente(DatosCliente),
            Function() Globales.WsSTDA.CreateUpdateCliente(DatosCliente),
            "CreateUpdateCliente")
    End Function

    Public Function GetClienteSelectRif(ByVal Rif As String) As System.Data.DataSet
        Return Me.EjecutarConFallback(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetClienteSelectRif(Rif),
            Function() Globales.WsSTDA.GetClienteSelectRif(Rif),
            "GetClienteSelectRif")
    End Function

    Public Function GetDatosCreditoByCodCliente(ByVal CodCliente As String) As System.Data.DataSet
        Return Me.EjecutarConFallback(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetDatosCreditoByCodCliente(CodCliente),
            Function() Globales.WsSTDA.GetDatosCreditoByCodCliente(CodCliente),
            "GetDatosCreditoByCodCliente")
    End Function


    ''' <summary>
    ''' LecturaMasiva gives central 60 s, for a call that returns every client.
    ''' </summary>
    Public Function GetClienteSelectAll() As System.Data.DataSet
        Return Me.EjecutarConFallback(
            TipoOperacion.LecturaMasiva,
            Function() Globales.Ws.GetClienteSelectAll(),
            Function() Globales.WsSTDA.GetClienteSelectAll(),
            "GetClienteSelectAll")
    End Function

    Public Function GetTipoClienteAll() As System.Data.DataSet
        Return Me.EjecutarConFallback(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetTipoClienteAll(),
            Function() Globales.WsSTDA.GetTipoClienteAll(),
            "GetTipoClienteAll")
    End Function

    Public Function GetDiferencialCambiarioCobradoAcumuladoByCliente(ByVal CodCliente As String) As System.Data.DataSet
        Return Me.EjecutarConFallback(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetDiferencialCambiarioCobradoAcumuladoByCliente(CodCliente),
            Function() Globales.WsSTDA.GetDiferencialCambiarioCobradoAcumuladoByCliente(CodCliente),
            "GetDiferencialCambiarioCobradoAcumuladoByCliente")
    End Function

    ''' <summary>
    ''' Also LecturaMasiva, so central gets 60 s before the local fallback.
    ''' </summary>
    Public Function GetDocumentoFiscalReimpresion(ByVal CodCaja As String, ByVal TipoDoc As String) As System.Data.DataSet
        Return Me.EjecutarConFallback(
            TipoOperacion.LecturaMasiva,
            Function() Globales.Ws.GetDocumentoFiscalReimpresion(CodCaja, TipoDoc),
            Function() Globales.WsSTDA.GetDocumentoFiscalReimpresion(CodCaja, TipoDoc),
            "GetDocumentoFiscalReimpresion")
    End Function

    Public Function GetDocumentoReimpresionBusqueda(ByVal Filtro As String, ByVal CodCaja As String, ByVal TipoDoc As String) As System.Data.DataSet
        Return Me.EjecutarConFallback(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetDocumentoReimpresionBusqueda(Filtro, CodCaja, TipoDoc),
            Function() Globales.WsSTDA.GetDocumentoReimpresionBusqueda(Filtro, CodCaja, TipoDoc),
            "GetDocumentoReimpresionBusqueda")
    End Function

    Public Function GetDocmentoReimpresionByBuscadorEspecifico(ByVal NDocumento As String, ByVal Caja As String, ByVal CodApertura As String, ByVal TipoDoc As String) As System.Data.DataSet
        Return Me.EjecutarConFallback(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetDocmentoReimpresionByBuscadorEspecifico(NDocumento, Caja, CodApertura, TipoDoc),
            Function() Globales.WsSTDA.GetDocmentoReimpresionByBuscadorEspecifico(NDocumento, Caja, CodApertura, TipoDoc),
            "GetDocmentoReimpresionByBuscadorEspecifico")
    End Function

    Public Function GetDocmentoReimpresionSeleccion(ByVal NDocumento As String, ByVal Caja As String, ByVal CodApertura As String, ByVal TipoDoc As String) As System.Data.DataSet
        Return Me.EjecutarConFallback(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetDocmentoReimpresionSeleccion(NDocumento, Caja, CodApertura, TipoDoc),
            Function() Globales.WsSTDA.GetDocmentoReimpresionSeleccion(NDocumento, Caja, CodApertura, TipoDoc),
            "GetDocmentoReimpresionSeleccion")
    End Function

    Public Function GetTablasDocumentoByCodigoReimprimir(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal TipoDoc As String) As System.Data.DataSet
        Return Me.EjecutarConFallback(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetTablasDocumentoByCodigoReimprimir(NDocumento, CodCaja, CodApertura, TipoDoc),
            Function() Globales.WsSTDA.GetTablasDocumentoByCodigoReimprimir(NDocumento, CodCaja, CodApertura, TipoDoc),
            "GetTablasDocumentoByCodigoReimprimir")
    End Function

    ''' <summary>
    ''' Classed as Lectura, so central is abandoned after 10 s and the local proxy supplies the
    ''' control number instead.
    ''' </summary>
    Public Function GetNextNroControl(ByVal CodCaja As String) As String
        Return Me.EjecutarConFallback(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetNextNroControl(CodCaja),
            Function() Globales.WsSTDA.GetNextNroControl(CodCaja),
            "GetNextNroControl")
    End Function

    ''' <summary>
    ''' The Boolean result passes through the generic T of EjecutarConFallback unchanged.
    ''' </summary>
    Public Function GetVerificarNcontrolDocRegistrado(ByVal NroControl As String) As Boolean
        Return Me.EjecutarConFallback(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetVerificarNcontrolDocRegistrado(NroControl),
            Function() Globales.WsSTDA.GetVerificarNcontrolDocRegistrado(NroControl),
            "GetVerificarNcontrolDocRegistrado")
    End Function

    ''' <summary>
    ''' Marked Escritura, so central is waited for until it finishes and is refused with InvalidOperationException
    ''' under SoloLectura.
    ''' </summary>
    Public Function UpdateCorrelativoCajaNroControl(ByVal CodCaja As String, ByVal NumActualNroControl As String) As String
        Return Me.EjecutarConFallback(
            TipoOperacion.Escritura,
            Function() Globales.Ws.UpdateCorrelativoCajaNroControl(CodCaja, NumActualNroControl),
            Function() Globales.WsSTDA.UpdateCorrelativoCajaNroControl(CodCaja, NumActualNroControl),
            "UpdateCorrelativoCajaNroControl")
    End Function

    ''' <summary>
    ''' Escritura, like CreateUpdateCliente: if central fails, the record is written to local
    ''' instead, and the mode switches only after repeated connection errors.
    ''' </summary>
    Public Function CreateFormaLibreDeterriorada(ByVal NroControl As String, ByVal TipoDoc As String, ByVal Motivo As String, ByVal Fecha As DateTime, ByVal Usuario As String, ByVal NomUsuario As String) As String
        Return Me.EjecutarConFallback(
            TipoOperacion.Escritura,
            Function() Globales.Ws.CreateFormaLibreDeterriorada(NroControl, TipoDoc, Motivo, Fecha, Usuario, NomUsuario),
            Function() Globales.WsSTDA.CreateFormaLibreDeterriorada(NroControl, TipoDoc, Motivo, Fecha, Usuario, NomUsuario),
            "CreateFormaLibreDeterriorada")
    End Function

#End Region

End Class
