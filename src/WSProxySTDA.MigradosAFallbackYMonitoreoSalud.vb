' Exposes web-service calls and reports and maintains the proxy's connection state. Each call goes
' through EjecutarConFallback with an operation kind, two delegates (one on Globales.Ws, one on
' Globales.WsSTDA) and the operation name. GetEstado snapshots the shared fields _modoActual,
' _contadorFallos, _ultimoError, _bloqueadoHasta and _modoForzado and runs both connection probes.
' MonitorearSaludAsync reads and updates those same fields: it moves to Central once the block
' time has passed and the central probe succeeds, and to Local once consecutive central failures
' reach _maxFallosConsecutivos. The async probe wrappers move the blocking checks onto the thread
' pool.
Imports System.Net.Http
Imports Newtonsoft.Json

Partial Public Class WSProxySTDA

    ' =============================================
    ' PROPIEDADES DE ESTADO
    ' =============================================

#Region "Métodos Migrados a Fallback"
    ''' <summary>
    ''' Classed as Escritura. Both delegates receive the same ten arguments unchanged, and the
    ''' String result from whichever path EjecutarConFallback takes is returned as is.
    ''' </summary>
    Public Function CreateAuditoriaDetallada(ByVal IdUsuario As String, ByVal NombreEquipo As String, ByVal IPCliente As String, ByVal Modulo As String, ByVal Accion As String, ByVal TipoAccion As String, ByVal ValorAnterior As String, ByVal ValorNuevo As String, ByVal AprobadoPor As String, ByVal DetallesExtra As String) As String
        Return EjecutarConFallback(Of String)(
            TipoOperacion.Escritura,
            Function() Globales.Ws.CreateAuditoriaDetallada(IdUsuario, NombreEquipo, IPCliente, Modulo, Accion, TipoAccion, ValorAnterior, ValorNuevo, AprobadoPor, DetallesExtra),
            Function() Globales.WsSTDA.CreateAuditoriaDetallada(IdUsuario, NombreEquipo, IPCliente, Modulo, Accion, TipoAccion, ValorAnterior, ValorNuevo, AprobadoPor, DetallesExtra),
            "CreateAuditoriaDetallada")
    End Function

    ''' <summary>
    ''' Classed as Lectura. The DataSet comes back from EjecutarConFallback with no post-processing.
    ''' </summary>
    Public Function GetBuscarCtaMerchant(ByVal Codigo As String) As System.Data.DataSet
        Return EjecutarConFallback(Of System.Data.DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetBuscarCtaMerchant(Codigo),
            Function() Globales.WsSTDA.GetBuscarCtaMerchant(Codigo),
            "GetBuscarCtaMerchant")
    End Function

    ''' <summary>
    ''' Classed as Escritura, with twenty-five string arguments forwarded in the same order to both
    ''' services. Any change to the parameter order must be made identically on both delegate lines.
    ''' </summary>
    Public Function CreateUpdateRespuestaMerchant(ByVal CodRespuesta As String, ByVal MensajeRespuesta As String, ByVal NumSeq As String, ByVal NumeroTarjeta As String, ByVal Cedula As String, ByVal MontoTransaccion As String, ByVal TipoCuenta As String, ByVal TipoTarjeta As String, ByVal FechaTransaccion As String, ByVal HoraTransaccion As String, ByVal TerminalVirtual As String, ByVal TipoTransaccion As String, ByVal NumeroAutorizacion As String, ByVal CodigoAfiliacion As String, ByVal Tid As String, ByVal NumeroReferencia As String, ByVal NombreAutorizador As String, ByVal CodigoAdquiriente As String, ByVal NumeroLote As String, ByVal TipoProducto As String, ByVal TipoMoneda As String, ByVal DescrMoneda As String, ByVal TipoCriptomoneda As String, ByVal DescrCriptomoneda As String, ByVal MontoCriptomoneda As String) As String
        Return EjecutarConFallback(Of String)(
            TipoOperacion.Escritura,
            Function() Globales.Ws.CreateUpdateRespuestaMerchant(CodRespuesta, MensajeRespuesta, NumSeq, NumeroTarjeta, Cedula, MontoTransaccion, TipoCuenta, TipoTarjeta, FechaTransaccion, HoraTransaccion, TerminalVirtual, TipoTransaccion, NumeroAutorizacion, CodigoAfiliacion, Tid, NumeroReferencia, NombreAutorizador, CodigoAdquiriente, NumeroLote, TipoProducto, TipoMoneda, DescrMoneda, TipoCriptomoneda, DescrCriptomoneda, MontoCriptomoneda),
            Function() Globales.WsSTDA.CreateUpdateRespuestaMerchant(CodRespuesta, MensajeRespuesta, NumSeq, NumeroTarjeta, Cedula, MontoTransaccion, TipoCuenta, TipoTarjeta, FechaTransaccion, HoraTransaccion, TerminalVirtual, TipoTransaccion, NumeroAutorizacion, CodigoAfiliacion, Tid, NumeroReferencia, NombreAutorizador, CodigoAdquiriente, NumeroLote, TipoProducto, TipoMoneda, DescrMoneda, TipoCriptomoneda, DescrCriptomoneda, MontoCriptomoneda),
            "CreateUpdateRespuestaMerchant")
    End Function

    Public Function GetBancosMerchantSelectAll() As System.Data.DataSet
        Return EjecutarConFallback(Of System.Data.DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetBancosMerchantSelectAll(),
            Function() Globales.WsSTDA.GetBancosMerchantSelectAll(),
            "GetBancosMerchantSelectAll")
    End Function

    ''' <summary>
    ''' The only call here classed as LecturaMasiva. Sucursal is passed through as an Integer.
    ''' </summary>
    Public Function GetFacturasApiEcommerce(ByVal Sucursal As Integer) As String
        Return EjecutarConFallback(Of String)(
            TipoOperacion.LecturaMasiva,
            Function() Globales.Ws.GetFacturasApiEcommerce(Sucursal),
            Function() Globales.WsSTDA.GetFacturasApiEcommerce(Sucursal),
            "GetFacturasApiEcommerce")
    End Function

    Public Function GetPagosEsperaEcommerce(ByVal NumFactura As String) As System.Data.DataSet
        Return EjecutarConFallback(Of System.Data.DataSet)(
            TipoOperacion.Lectura,
            Function() Globales.Ws.GetPagosEsperaEcommerce(NumFactura),
            Function() Globales.WsSTDA.GetPagosEsperaEcommerce(NumFactura),
            "GetPagosEsperaEcommerce")
    End Function

#End Region

    ''' <summary>
    ''' Both probes run synchronously on the calling thread every time, so reading the state costs
    ''' two connection checks. A null _ultimoError is reported as an empty string.
    ''' </summary>
    Public Function GetEstado() As ProxyEstado
        Return New ProxyEstado With {
            .ModoActual = _modoActual,
            .ContadorFallos = _contadorFallos,
            .UltimoError = If(_ultimoError IsNot Nothing, _ultimoError.Message, ""),
            .BloqueadoHasta = _bloqueadoHasta,
            .ModoForzado = _modoForzado,
            .CentralDisponible = TestConexionCentral(),
            .LocalDisponible = TestConexionLocal(),
            .Timeouts = _timeoutSegundos
        }
    End Function

    ' =============================================
    ' MONITOREO DE SALUD
    ' =============================================
    Private Async Function MonitorearSaludAsync() As Task
        Try
            ' Verificar conexión central si estamos en modo local
            If _modoActual = ModoOperacion.Local AndAlso DateTime.Now > _bloqueadoHasta Then
                ' This check runs only in Local mode after _bloqueadoHasta has passed, so a block
                ' time keeps the proxy in Local even if the central server already answers.
                If Await TestConexionCentralAsync() Then
                    CambiarModo(ModoOperacion.Central, "Conexión restablecida con el servidor central")
                End If
            End If

            ' Verificar estabilidad si estamos en modo central
            If _modoActual = ModoOperacion.Central AndAlso _contadorFallos > 0 Then
                ' This block acts only when failures were already counted, so the monitor confirms
                ' or escalates existing failures rather than starting a count. Example: with a
                ' limit of 3 and a count of 2, a failed probe raises the count to 3 and switches
                ' to Local, while a success clears it to 0.
                If Await TestConexionCentralAsync() Then
                    _contadorFallos = 0
                Else
                    _contadorFallos += 1
                    If _contadorFallos >= Me._maxFallosConsecutivos Then
                        CambiarModo(ModoOperacion.Local, $"Fallos consecutivos: {_contadorFallos}")
                    End If
                End If
            End If
        Catch ex As Exception
            ' Cancellation returns early. Any other exception also ends in this Catch, so no
            ' monitoring error reaches the awaiting caller.
            If TypeOf ex Is OperationCanceledException Then
                Return
            End If
            ' Ignorar errores de monitoreo
        End Try
    End Function

    Public Async Function TestConexionCentralAsync() As Task(Of Boolean)
        Try
            ' Runs the blocking central check on the thread pool. Any exception from it becomes
            ' False, so callers see only whether the server was reachable.
            Return Await Task.Run(Function() TestConexionCentral())
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Mirrors the central wrapper for the local check: the blocking probe runs on the thread pool
    ''' and exceptions are reported as False.
    ''' </summary>
    Public Async Function TestConexionLocalAsync() As Task(Of Boolean)
        Try
            Return Await Task.Run(Function() TestConexionLocal())
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
