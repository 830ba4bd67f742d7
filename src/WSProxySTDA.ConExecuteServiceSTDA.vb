' Wraps cash-register service operations (customer advances and balances, quotations on hold, cash
' fund, expenses, vault transfers, register openings and cash-count reports) so that each public
' method hands ExecuteServiceSTDA two delegates and the operation's name. The first delegate
' always calls Globales.Ws and the second calls Globales.WsSTDA; which one runs, and how its value
' or exception reaches the caller, is decided inside ExecuteServiceSTDA. Most Create/Update
' wrappers build a first delegate with the same shape: call Globales.Ws, accept only the string
' "0" as success, start a background Task that repeats the same call on Globales.WsSTDA and
' ignores its outcome, then return "0". Any other result is thrown as an Exception whose message
' is that result. The read wrappers, UpdateCotizacionEnviadaCorreo among the writes, and the
' operations themselves keep no state of their own beyond what Globales exposes.
Imports System.Data.SqlClient
Imports System.Threading.Tasks
Imports EVSAZA.Transaccion

Partial Public Class WSProxySTDA
    Implements IDisposable

    ''' <summary>
    ''' Read wrapper: NumDoc, CodCaja and CodApertura are sent unchanged and in the same order to
    ''' both services, so any validation or lookup rule lives in the services.
    ''' </summary>
    Public Function GetAnticipoClienteRecibo(ByVal NumDoc As String, ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
        ' The string literal repeats the method name; besides the two delegates it is the only
        ' value ExecuteServiceSTDA receives that identifies this operation.
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetAnticipoClienteRecibo(NumDoc, CodCaja, CodApertura),
                              Function() Globales.WsSTDA.GetAnticipoClienteRecibo(NumDoc, CodCaja, CodApertura),
                              "GetAnticipoClienteRecibo")
    End Function
    ''' <summary>
    ''' Write wrapper: the DataSet and the Boolean are captured by both lambdas, and the Globales.Ws
    ''' lambda turns the service's string reply into either a return value or an exception.
    ''' </summary>
    Public Function CreateAnticipoCliente(ByVal DatosAnticipo As DataSet, ByVal ContabilizarFecha As Boolean) As String
        Return ExecuteServiceSTDA(Function()
                                      ' result is the raw String from the central service; the
                                      ' next line makes this reply decide whether the mirror write
                                      ' starts at all.
                                      Dim result = Globales.Ws.CreateAnticipoCliente(DatosAnticipo, ContabilizarFecha)
                                      ' Only the exact text "0" counts as success: "00", " 0" or a
                                      ' message text all go to the Else branch and are thrown.
                                      If result = "0" Then
                                          ' Task.Run queues the mirror call on a thread-pool
                                          ' thread, and the returned Task is not kept or awaited.
                                          ' This lambda therefore returns without waiting for
                                          ' Globales.WsSTDA, and the mirror starts only after the
                                          ' central write has already reported "0".
                                          Task.Run(Sub()
                                                       Try
                                                           ' The empty Catch below discards any exception from
                                                           ' this call, so a mirror failure never reaches the
                                                           ' caller and leaves no trace in this class, and the
                                                           ' two services can end up holding different data.
                                                           Globales.WsSTDA.CreateAnticipoCliente(DatosAnticipo, ContabilizarFecha)
                                                       Catch
                                                       End Try
                                                   End Sub)
                                          ' The caller receives "0" even while the mirror call may
                                          ' still be running or may later fail.
                                          Return result
                                      Else
                                          ' String.Format("{0}", result) yields the reply text
                                          ' itself: a reply of "12" becomes an Exception with
                                          ' Message "12". What ExecuteServiceSTDA does with that
                                          ' exception is decided there.
                                          Throw New Exception(String.Format("{0}", result))
                                      End If
                                  End Function,
                                  Function() Globales.WsSTDA.CreateAnticipoCliente(dtsAnticipo, esForma100),
                                  "CreateAnticipoCliente")
    End Function

    ''' <summary>
    ''' Read wrapper keyed only by CodCliente; the returned DataSet is whatever the chosen service
    ''' builds.
    ''' </summary>
    Public Function GetSaldoAFavorCliente(ByVal CodCliente As String) As System.Data.DataSet
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetSaldoAFavorCliente(CodCliente),
                              Function() Globales.WsSTDA.GetSaldoAFavorCliente(CodCliente),
                              "GetSaldoAFavorCliente")
    End Function

    ''' <summary>
    ''' Takes the same CodCliente as GetSaldoAFavorCliente but calls the _EstadoCuenta service
    ''' method. Both return a DataSet, and nothing here merges or compares the two.
    ''' </summary>
    Public Function GetSaldoAFavorCliente_EstadoCuenta(ByVal CodCliente As String) As System.Data.DataSet
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetSaldoAFavorCliente_EstadoCuenta(CodCliente),
                              Function() Globales.WsSTDA.GetSaldoAFavorCliente_EstadoCuenta(CodCliente),
                              "GetSaldoAFavorCliente_EstadoCuenta")
    End Function
    ''' <summary>
    ''' This is a read-only pass-through. The same CodCaja and CodApertura pair goes to whichever
    ''' delegate ExecuteServiceSTDA runs.
    ''' </summary>
    Public Function GetCotizacionEnEspera(ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetCotizacionEnEspera(CodCaja, CodApertura),
                              Function() Globales.WsSTDA.GetCotizacionEnEspera(CodCaja, CodApertura),
                              "GetCotizacionEnEspera")
    End Function
    '22072021-
    Public Function GetCotizacionLINEEnEsperaNew(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
        ' Takes the register and opening pair used by GetCotizacionEnEspera plus NDocumento in
        ' first position, and passes all three unchanged to both services.
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetCotizacionLINEEnEsperaNew(NDocumento, CodCaja, CodApertura),
                              Function() Globales.WsSTDA.GetCotizacionLINEEnEsperaNew(NDocumento, CodCaja, CodApertura),
                              "GetCotizacionLINEEnEsperaNew")
    End Function
    ''' <summary>
    ''' NDocumento is passed to both services unchanged, together with CodCaja and CodApertura.
    ''' </summary>
    Public Function GetTablasCotizacionByCodigoEsperaNew(NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String) As DataSet
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetTablasCotizacionByCodigoEsperaNew(NDocumento, CodCaja, CodApertura),
                              Function() Globales.WsSTDA.GetTablasCotizacionByCodigoEsperaNew(NDocumento, CodCaja, CodApertura),
                              "GetTablasCotizacionByCodigoEsperaNew")
    End Function
    ''' <summary>
    ''' Write wrapper with the same success rule as CreateAnticipoCliente. Rif travels in third
    ''' position and CodApertura in fourth, in the central call and the mirror alike, so reordering
    ''' the parameters here must be matched in both calls.
    ''' </summary>
    Public Function UpdateCotizacionEnEspera(ByVal NDocumento As String, ByVal CodCaja As String, ByVal Rif As String, ByVal CodApertura As String) As String
        Return ExecuteServiceSTDA(Function()
                                      ' Nothing is mirrored until this central update returns; a
                                      ' thrown exception from this call leaves the lambda before
                                      ' Task.Run is reached.
                                      Dim result = Globales.Ws.UpdateCotizacionEnEspera(NDocumento, CodCaja, Rif, CodApertura)
                                      If result = "0" Then
                                          ' The closure captures the four String parameters. Since
                                          ' the method has already returned by the time the task
                                          ' runs, the mirror sends exactly the values this call
                                          ' received.
                                          Task.Run(Sub()
                                                       Try
                                                           Globales.WsSTDA.UpdateCotizacionEnEspera(NDocumento, CodCaja, Rif, CodApertura)
                                                       Catch
                                                       End Try
                                                   End Sub)
                                          ' Worked case: a reply of "0" returns "0" here while the
                                          ' mirror update runs on its own; a reply such as "5"
                                          ' skips the mirror and throws with Message "5".
                                          Return result
                                      Else
                                          ' The central service's reply text becomes the exception
                                          ' message unchanged, so callers that inspect the message
                                          ' see the service's own code or wording.
                                          Throw New Exception(String.Format("{0}", result))
                                      End If
                                  End Function,
                                  Function() Globales.WsSTDA.UpdateCotizacionEnEspera(codEspera, correoCliente, telfCliente, terminal),
                                  "UpdateCotizacionEnEspera")
    End Function
    ''' <summary>
    ''' Same four-argument shape as UpdateCotizacionEnEspera, with NCotizacion in first position
    ''' instead of NDocumento.
    ''' </summary>
    Public Function UpdateCotizacionProcesada(ByVal NCotizacion As String, ByVal CodCaja As String, ByVal Rif As String, ByVal CodApertura As String) As String
        Return ExecuteServiceSTDA(Function()
                                      Dim result = Globales.Ws.UpdateCotizacionProcesada(NCotizacion, CodCaja, Rif, CodApertura)
                                      ' The mirror below runs only when this exact "0" comes back;
                                      ' any other reply, including a success message worded
                                      ' differently, is treated as failure.
                                      If result = "0" Then
                                          Task.Run(Sub()
                                                       Try
                                                           ' Any exception here is discarded by the empty
                                                           ' Catch, so a failed mirror of a processed quotation
                                                           ' cannot undo or signal against the central update.
                                                           Globales.WsSTDA.UpdateCotizacionProcesada(NCotizacion, CodCaja, Rif, CodApertura)
                                                       Catch
                                                       End Try
                                                   End Sub)
                                          ' Returning here does not depend on the background task,
                                          ' whose completion is never observed.
                                          Return result
                                      Else
                                          Throw New Exception(String.Format("{0}", result))
                                      End If
                                  End Function,
                                  Function() Globales.WsSTDA.UpdateCotizacionProcesada(codEspera, nroFactura, codContrato, terminal),
                                  "UpdateCotizacionProcesada")
    End Function
    ''' <summary>
    ''' Returns the next correlative as a String taken straight from whichever service ran; this
    ''' wrapper neither increments nor reserves the number.
    ''' </summary>
    Public Function GetNextCorrelativoCotizacion(ByVal CodCaja As String) As String
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetNextCorrelativoCotizacion(CodCaja),
                              Function() Globales.WsSTDA.GetNextCorrelativoCotizacion(CodCaja),
                              "GetNextCorrelativoCotizacion")
    End Function
    '22072021-
    Public Function GetCotizacionLineYHdrNumfactura(ByVal NumDoc As String, ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
        ' Same three-key read shape as GetCotizacionLINEEnEsperaNew, but keyed by NumDoc and
        ' calling GetCotizacionLineYHdrNumfactura.
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetCotizacionLineYHdrNumfactura(NumDoc, CodCaja, CodApertura),
                              Function() Globales.WsSTDA.GetCotizacionLineYHdrNumfactura(NumDoc, CodCaja, CodApertura),
                              "GetCotizacionLineYHdrNumfactura")
    End Function
    ''' <summary>
    ''' The six arguments appear three times below in the same order: central call, background
    ''' mirror and standalone delegate. ContabilizarFecha and NuevoDocumento are forwarded as given, and
    ''' this class applies no rule between them.
    ''' </summary>
    Public Function CreateUpdateCotizacion(ByVal DatosCotizacion As System.Data.DataSet,
                                   ByVal ContabilizarFecha As Boolean,
                                   ByVal NuevoDocumento As Boolean,
                                   ByVal NumDocAnt As String,
                                   ByVal CodCajaAnt As String,
                                   ByVal CodAperturaAnt As String) As String
        Return ExecuteServiceSTDA(Function()
                                      ' All six arguments reach the central service before
                                      ' anything else happens; the reply string alone decides the
                                      ' branch below.
                                      Dim result = Globales.Ws.CreateUpdateCotizacion(DatosCotizacion, ContabilizarFecha, NuevoDocumento, NumDocAnt, CodCajaAnt, CodAperturaAnt)
                                      If result = "0" Then
                                          ' DatosCotizacion is the caller's DataSet, read on a pool thread
                                          ' after this method returns. Changes the caller makes to
                                          ' it afterwards can reach the mirrored write.
                                          Task.Run(Sub()
                                                       Try
                                                           ' The mirror repeats the six-argument call with the
                                                           ' values captured from this invocation.
                                                           Globales.WsSTDA.CreateUpdateCotizacion(DatosCotizacion, ContabilizarFecha, NuevoDocumento, NumDocAnt, CodCajaAnt, CodAperturaAnt)
                                                       Catch
                                                       End Try
                                                   End Sub)
                                          ' "0" is returned once the task has been queued, not
                                          ' once the mirror has completed.
                                          Return result
                                      Else
                                          ' A non-"0" reply becomes the Exception message, so for
                                          ' example a reply of "ERR" surfaces as Message "ERR".
                                          Throw New Exception(String.Format("{0}", result))
                                      End If
                                  End Function,
                                  Function() Globales.WsSTDA.CreateUpdateCotizacion(data, esInsertNew, esDevolucion, codigoEspera, nroFacturaOriginal, terminal),
                                  "CreateUpdateCotizacion")
    End Function
    ''' <summary>
    ''' Although it changes data, this wrapper passes the service's String back as is, with no "0"
    ''' test and no background mirror. Status is a Boolean forwarded unchanged to whichever service
    ''' runs.
    ''' </summary>
    Public Function UpdateCotizacionEnviadaCorreo(ByVal NumDoc As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal Status As Boolean) As String
        Return ExecuteServiceSTDA(Function() Globales.Ws.UpdateCotizacionEnviadaCorreo(NumDoc, CodCaja, CodApertura, Status),
                              Function() Globales.WsSTDA.UpdateCotizacionEnviadaCorreo(NumDoc, CodCaja, CodApertura, Status),
                              "UpdateCotizacionEnviadaCorreo")
    End Function



    'Fondo de Caja
    Public Function GetFondoDeCaja(ByVal CodCaja As String, ByVal CodApertura As String, ByVal CodVendedorPOS As String) As System.Data.DataSet
        ' Read keyed by register, opening and POS seller code, in that order; all three are
        ' Strings, so swapping two of them at a call site still compiles.
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetFondoDeCaja(CodCaja, CodApertura, CodVendedorPOS),
                              Function() Globales.WsSTDA.GetFondoDeCaja(CodCaja, CodApertura, CodVendedorPOS),
                              "GetFondoDeCaja")
    End Function

    ''' <summary>
    ''' Like GetNextCorrelativoCotizacion, it returns the service's String for CodCaja without
    ''' computing or reserving anything here.
    ''' </summary>
    Public Function GetNextNumberFDC(ByVal CodCaja As String) As String
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetNextNumberFDC(CodCaja),
                              Function() Globales.WsSTDA.GetNextNumberFDC(CodCaja),
                              "GetNextNumberFDC")
    End Function

    ''' <summary>
    ''' Write wrapper whose only argument is a DataSet; both delegates and the mirror send this same
    ''' DataSet reference.
    ''' </summary>
    Public Function CreateUpdateFondoDeCaja(ByVal data As System.Data.DataSet) As String
        Return ExecuteServiceSTDA(Function()
                                      Dim result = Globales.Ws.CreateUpdateFondoDeCaja(data)
                                      ' Success rule is again the exact string "0"; the central
                                      ' service decides what in the DataSet makes it succeed.
                                      If result = "0" Then
                                          ' The background call reads data after this method has
                                          ' returned, so it sees the DataSet as it is when the
                                          ' pool thread runs, not a snapshot taken here.
                                          Task.Run(Sub()
                                                       Try
                                                           Globales.WsSTDA.CreateUpdateFondoDeCaja(data)
                                                       Catch
                                                       End Try
                                                   End Sub)
                                          ' The caller gets "0" with no indication of whether the
                                          ' mirror write later succeeded.
                                          Return result
                                      Else
                                          ' The failure text from the central service becomes the
                                          ' exception message unchanged.
                                          Throw New Exception(String.Format("{0}", result))
                                      End If
                                  End Function,
                                  Function() Globales.WsSTDA.CreateUpdateFondoDeCaja(data),
                                  "CreateUpdateFondoDeCaja")
    End Function

    ''' <summary>
    ''' This is a read-only pass-through keyed by opening code and POS seller code.
    ''' </summary>
    Public Function GetTotalFondoCajaByCodApertura(ByVal CodApertura As String, ByVal CodVendedorPOS As String) As System.Data.DataSet
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetTotalFondoCajaByCodApertura(CodApertura, CodVendedorPOS),
                              Function() Globales.WsSTDA.GetTotalFondoCajaByCodApertura(CodApertura, CodVendedorPOS),
                              "GetTotalFondoCajaByCodApertura")
    End Function

    ''' <summary>
    ''' Unlike the String-returning next-number methods above, this correlative comes back as a
    ''' DataSet, so callers must read it from a table.
    ''' </summary>
    Public Function GetEgresoCorrelativo(ByVal CodCaja As String) As System.Data.DataSet
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetEgresoCorrelativo(CodCaja),
                              Function() Globales.WsSTDA.GetEgresoCorrelativo(CodCaja),
                              "GetEgresoCorrelativo")
    End Function

    ''' <summary>
    ''' Write wrapper with 18 positional parameters: Date, Decimal and Integer values are forwarded
    ''' without rounding, conversion or range checks in this class.
    ''' </summary>
    Public Function CreateUpdateArqueoCaja_Egresos(ByVal CodEgreso As String,
                                                   ByVal Fecha As Date,
                                                   ByVal CodApertura As String,
                                                   ByVal CodCaja As String,
                                                   ByVal CodigoVendedorPOS As String,
                                                   ByVal Orden As Integer,
                                                   ByVal CodTipoEgreso As String,
                                                   ByVal TipoEgreso As String,
                                                   ByVal CuentaContable As String,
                                                   ByVal Monto As Decimal,
                                                   ByVal MontoUsd As Decimal,
                                                   ByVal Id_Usuario As String,
                                                   ByVal NombreUsuario As String,
                                                   ByVal Comentario As String,
                                                   ByVal TasaUSD As Decimal,
                                                   ByVal TasaEUR As Decimal,
                                                   ByVal TasaCOP As Decimal,
                                                   ByVal NroTurno As Integer) As String
        Return ExecuteServiceSTDA(Function()
                                      ' Argument order here must match the service signature
                                      ' exactly. Adjacent values of the same type, such as Monto
                                      ' and MontoUsd or TasaUSD, TasaEUR and TasaCOP, would still
                                      ' compile if swapped and would send wrong amounts.
                                      Dim result = Globales.Ws.CreateUpdateArqueoCaja_Egresos(CodEgreso, Fecha, CodApertura, CodCaja, CodigoVendedorPOS, Orden, CodTipoEgreso, TipoEgreso, CuentaContable, Monto, MontoUsd, Id_Usuario, NombreUsuario, Comentario, TasaUSD, TasaEUR, TasaCOP, NroTurno)
                                      ' Worked case: a reply of "0" starts the mirror and returns
                                      ' "0"; a reply such as "-1" skips the mirror and throws with
                                      ' Message "-1".
                                      If result = "0" Then
                                          ' The closure captures all 18 parameters; Date, Decimal
                                          ' and Integer are value types, so the mirror sends the
                                          ' same values the central call received.
                                          Task.Run(Sub()
                                                       Try
                                                           ' Any exception from the mirror is swallowed by the
                                                           ' empty Catch below, so the two stores can diverge
                                                           ' for this expense entry without the caller knowing.
                                                           Globales.WsSTDA.CreateUpdateArqueoCaja_Egresos(CodEgreso, Fecha, CodApertura, CodCaja, CodigoVendedorPOS, Orden, CodTipoEgreso, TipoEgreso, CuentaContable, Monto, MontoUsd, Id_Usuario, NombreUsuario, Comentario, TasaUSD, TasaEUR, TasaCOP, NroTurno)
                                                       Catch
                                                       End Try
                                                   End Sub)
                                          Return result
                                      Else
                                          ' The reply string is carried unchanged as the exception
                                          ' message.
                                          Throw New Exception(String.Format("{0}", result))
                                      End If
                                  End Function,
                                  Function() Globales.WsSTDA.CreateUpdateArqueoCaja_Egresos(nro_egreso, fecha_operacion, nombre_tienda, terminal, cod_apertura, numero_operacion, tipo_gasto, cod_plan_cuenta, desc_tipo_gasto, monto_tipo_gasto, monto_base_imponible, nro_documento, cod_proveedor, documento_proveedor, monto_ret_iva, montoIGTF, monto_ret_islr, cambioDiferenciaOk),
                                  "CreateUpdateArqueoCaja_Egresos")
    End Function

    ''' <summary>
    ''' Parameter order is CodApertura then CodCaja, the reverse of GetCotizacionEnEspera; both are
    ''' Strings, so a swapped call still compiles.
    ''' </summary>
    Public Function GetArqueoCaja_EgresosSinAnular(ByVal CodApertura As String, CodCaja As String) As System.Data.DataSet
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetArqueoCaja_EgresosSinAnular(CodApertura, CodCaja),
                              Function() Globales.WsSTDA.GetArqueoCaja_EgresosSinAnular(CodApertura, CodCaja),
                              "GetArqueoCaja_EgresosSinAnular")
    End Function

    ''' <summary>
    ''' Write wrapper taking three Strings that reach the central call, the mirror and the second
    ''' delegate in the same order.
    ''' </summary>
    Public Function UpdateArqueoCajaEgresoAnulado(ByVal nroEgreso As String,
                                                      ByVal terminal As String,
                                                      ByVal aperturaCaja As String) As String
        Return ExecuteServiceSTDA(Function()
                                      ' The central update runs first; only its exact "0" reply
                                      ' lets the mirror start.
                                      Dim result = Globales.Ws.UpdateArqueoCajaEgresoAnulado(nroEgreso, terminal, aperturaCaja)
                                      If result = "0" Then
                                          Task.Run(Sub()
                                                       Try
                                                           ' The same three values go to Globales.WsSTDA on a
                                                           ' pool thread, and failures there are discarded.
                                                           Globales.WsSTDA.UpdateArqueoCajaEgresoAnulado(nroEgreso, terminal, aperturaCaja)
                                                       Catch
                                                       End Try
                                                   End Sub)
                                          ' "0" is returned without waiting for the mirror task.
                                          Return result
                                      Else
                                          ' A failure reply becomes the exception message text.
                                          Throw New Exception(String.Format("{0}", result))
                                      End If
                                  End Function,
                                  Function() Globales.WsSTDA.UpdateArqueoCajaEgresoAnulado(nroEgreso, terminal, aperturaCaja),
                                  "UpdateArqueoCajaEgresoAnulado")
    End Function

    ''' <summary>
    ''' Read keyed by opening code then register code, the same order as
    ''' GetArqueoCaja_EgresosSinAnular.
    ''' </summary>
    Public Function GetEfectivoDisponibleEgresosCaja(ByVal CodApertura As String, ByVal CodCaja As String) As System.Data.DataSet
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetEfectivoDisponibleEgresosCaja(CodApertura, CodCaja),
                              Function() Globales.WsSTDA.GetEfectivoDisponibleEgresosCaja(CodApertura, CodCaja),
                              "GetEfectivoDisponibleEgresosCaja")
    End Function

    'Pase a Boveda
    Public Function CreateUpdatePaseBoveda(ByVal data As System.Data.DataSet) As String
        ' Write wrapper for a single DataSet, built the same way as CreateUpdateFondoDeCaja:
        ' central call, "0" check, background mirror with the same DataSet reference.
        Return ExecuteServiceSTDA(Function()
                                      Dim result = Globales.Ws.CreateUpdatePaseBoveda(data)
                                      ' Any reply other than the exact "0" goes to the throw
                                      ' branch, and no mirror is attempted.
                                      If result = "0" Then
                                          Task.Run(Sub()
                                                       Try
                                                           ' This call reads data on a pool thread after the
                                                           ' method has returned, and its exceptions are
                                                           ' discarded by the empty Catch.
                                                           Globales.WsSTDA.CreateUpdatePaseBoveda(data)
                                                       Catch
                                                       End Try
                                                   End Sub)
                                          ' The caller sees "0" whatever happens to the mirror
                                          ' write.
                                          Return result
                                      Else
                                          ' The central service's reply becomes the exception
                                          ' message unchanged.
                                          Throw New Exception(String.Format("{0}", result))
                                      End If
                                  End Function,
                                  Function() Globales.WsSTDA.CreateUpdatePaseBoveda(data),
                                  "CreateUpdatePaseBoveda")
    End Function

    ''' <summary>
    ''' Read keyed by document number and register code, both forwarded unchanged.
    ''' </summary>
    Public Function GetPaseBoveda(ByVal NDocumento As String, ByVal CodCaja As String) As System.Data.DataSet
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetPaseBoveda(NDocumento, CodCaja),
                              Function() Globales.WsSTDA.GetPaseBoveda(NDocumento, CodCaja),
                              "GetPaseBoveda")
    End Function

    ''' <summary>
    ''' Returns the correlative as a DataSet, like GetEgresoCorrelativo, rather than as a String.
    ''' </summary>
    Public Function GetPaseBovedaCorrelativo(ByVal CodCaja As String) As System.Data.DataSet
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetPaseBovedaCorrelativo(CodCaja),
                              Function() Globales.WsSTDA.GetPaseBovedaCorrelativo(CodCaja),
                              "GetPaseBovedaCorrelativo")
    End Function

    ''' <summary>
    ''' Read keyed by register then opening code, the same order as GetCotizacionEnEspera.
    ''' </summary>
    Public Function GetPasesBovedaSelectAll(ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetPasesBovedaSelectAll(CodCaja, CodApertura),
                              Function() Globales.WsSTDA.GetPasesBovedaSelectAll(CodCaja, CodApertura),
                              "GetPasesBovedaSelectAll")
    End Function

    'Apertura de caja
    Public Function GetNextAperturaCajaNumberNew(CodCaja As String) As String
        ' Returns the next opening number as a String from whichever service ran; nothing here
        ' reserves it.
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetNextAperturaCajaNumberNew(CodCaja),
                              Function() Globales.WsSTDA.GetNextAperturaCajaNumberNew(CodCaja),
                              "GetNextAperturaCajaNumberNew")
    End Function
    ''' <summary>
    ''' The only wrapper in this class typed Boolean: it returns the service's answer for
    ''' cod_apertura without interpreting it.
    ''' </summary>
    Public Function VerificaNextAperturaCajaNumberDisponible(cod_apertura As String) As Boolean
        Return ExecuteServiceSTDA(Function() Globales.Ws.VerificaNextAperturaCajaNumberDisponible(cod_apertura),
                              Function() Globales.WsSTDA.VerificaNextAperturaCajaNumberDisponible(cod_apertura),
                              "VerificaNextAperturaCajaNumberDisponible")
    End Function
    ''' <summary>
    ''' The 11 arguments are repeated three times below in the same order.
    ''' </summary>
    Public Function CreateUpdateAperturaCaja(CodApertura As String,
                                             CodCaja As String,
                                             NomCaja As String,
                                             MontoApertura As Decimal,
                                             CodigoVendedorSAP As String,
                                             NombreVendedorSAP As String,
                                             CodigoVendedorPOS As String,
                                             NombreVendedorPOS As String,
                                             Usuario As String,
                                             Orden As Integer,
                                             NroTurno As Integer) As String
        Return ExecuteServiceSTDA(Function()
                                      ' MontoApertura is a Decimal and Orden and NroTurno are
                                      ' Integers, forwarded without rounding or range checks; the
                                      ' reply string alone decides the branch below.
                                      Dim result = Globales.Ws.CreateUpdateAperturaCaja(CodApertura, CodCaja, NomCaja, MontoApertura, CodigoVendedorSAP, NombreVendedorSAP, CodigoVendedorPOS, NombreVendedorPOS, Usuario, Orden, NroTurno)
                                      If result = "0" Then
                                          ' The mirror reuses the eleven values captured from this
                                          ' call and runs only after the central write has
                                          ' reported "0".
                                          Task.Run(Sub()
                                                       Try
                                                           ' Exceptions here are discarded, so an opening
                                                           ' recorded centrally may be missing from the
                                                           ' mirrored service.
                                                           Globales.WsSTDA.CreateUpdateAperturaCaja(CodApertura, CodCaja, NomCaja, MontoApertura, CodigoVendedorSAP, NombreVendedorSAP, CodigoVendedorPOS, NombreVendedorPOS, Usuario, Orden, NroTurno)
                                                       Catch
                                                       End Try
                                                   End Sub)
                                          ' The returned "0" reflects only the central write.
                                          Return result
                                      Else
                                          ' The failure reply becomes the exception message, so
                                          ' for example "1" surfaces as Message "1".
                                          Throw New Exception(String.Format("{0}", result))
                                      End If
                                  End Function,
                                  Function() Globales.WsSTDA.CreateUpdateAperturaCaja(cod_apertura, nombre_caja, nombre_tienda, monto_fondo_caja, terminal, codigo_moneda, usuario, cod_apertura_antes, fecha_creacion, estatus_disponibilidad, estatus_transferencia),
                                  "CreateUpdateAperturaCaja")
    End Function

    ''' <summary>
    ''' Write wrapper with four arguments, NroTurno being the only non-String, following the same
    ''' "0"-then-mirror shape as CreateUpdateAperturaCaja.
    ''' </summary>
    Public Function CreateUpdateAperturaCajaUser(CodApertura As String,
                                             CodigoVendedorPOS As String,
                                             NombreVendedorPOS As String,
                                             NroTurno As Integer) As String
        Return ExecuteServiceSTDA(Function()
                                      ' The reply from the central service is the only success
                                      ' signal; no other check is made on the arguments here.
                                      Dim result = Globales.Ws.CreateUpdateAperturaCajaUser(CodApertura, CodigoVendedorPOS, NombreVendedorPOS, NroTurno)
                                      If result = "0" Then
                                          ' The mirror call is queued and not awaited, so the
                                          ' caller may continue before Globales.WsSTDA has been
                                          ' updated.
                                          Task.Run(Sub()
                                                       Try
                                                           ' Any exception from this mirror is discarded by the
                                                           ' empty Catch below.
                                                           Globales.WsSTDA.CreateUpdateAperturaCajaUser(CodApertura, CodigoVendedorPOS, NombreVendedorPOS, NroTurno)
                                                       Catch
                                                       End Try
                                                   End Sub)
                                          ' "0" is returned as soon as the task is queued.
                                          Return result
                                      Else
                                          ' The central reply text is passed on as the exception
                                          ' message.
                                          Throw New Exception(String.Format("{0}", result))
                                      End If
                                  End Function,
                                  Function() Globales.WsSTDA.CreateUpdateAperturaCajaUser(cod_apertura, cod_tienda, usuario, estatus_disponibilidad),
                                  "CreateUpdateAperturaCajaUser")
    End Function

    ''' <summary>
    ''' This is a read-only pass-through. Cerrado is forwarded unchanged.
    ''' </summary>
    Public Function AperturaCaja_VerifyUserAllocate(ByVal CodigoVendedorPOS As String, ByVal Cerrado As Boolean) As System.Data.DataSet
        Return ExecuteServiceSTDA(Function() Globales.Ws.AperturaCaja_VerifyUserAllocate(CodigoVendedorPOS, Cerrado),
                              Function() Globales.WsSTDA.AperturaCaja_VerifyUserAllocate(CodigoVendedorPOS, Cerrado),
                              "AperturaCaja_VerifyUserAllocate")
    End Function

    Public Function GetApertura_VerifyCajaAbierta(ByVal CodCaja As String) As String
        ' Returns a String for CodCaja directly from the service, without interpreting it.
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetApertura_VerifyCajaAbierta(CodCaja),
                              Function() Globales.WsSTDA.GetApertura_VerifyCajaAbierta(CodCaja),
                              "GetApertura_VerifyCajaAbierta")
    End Function

    ''' <summary>
    ''' This is read-only. It returns a DataSet, whereas GetArqueoCaja_VerifyCajaArqueoAbierto below
    ''' returns a String for the same CodApertura.
    ''' </summary>
    Public Function GetArqueoCaja_VerifyCajaArqueoAbierto_Datos(ByVal CodApertura As String) As System.Data.DataSet
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetArqueoCaja_VerifyCajaArqueoAbierto_Datos(CodApertura),
                              Function() Globales.WsSTDA.GetArqueoCaja_VerifyCajaArqueoAbierto_Datos(CodApertura),
                              "GetArqueoCaja_VerifyCajaArqueoAbierto_Datos")
    End Function

    Public Function GetArqueoCaja_VerifyCajaArqueoAbierto(ByVal CodApertura As String) As String
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetArqueoCaja_VerifyCajaArqueoAbierto(CodApertura),
                              Function() Globales.WsSTDA.GetArqueoCaja_VerifyCajaArqueoAbierto(CodApertura),
                              "GetArqueoCaja_VerifyCajaArqueoAbierto")
    End Function

    ''' <summary>
    ''' TipoCobro and TipoReporte are Strings forwarded unchanged, so any check on them happens only
    ''' in the services.
    ''' </summary>
    Public Function GetArqueoCaja_Movimientos(ByVal CodApertura As String,
                                              ByVal CodigoVendedorPOS As String,
                                              ByVal NroTurno As Integer,
                                              ByVal TipoCobro As String,
                                              ByVal TipoReporte As String,
                                              ByVal TipoMoneda As String) As System.Data.DataSet
        ' NroTurno is an Integer passed unchecked, so zero or negative values reach the services
        ' as given.
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetArqueoCaja_Movimientos(CodApertura, CodigoVendedorPOS, NroTurno, TipoCobro, TipoReporte, TipoMoneda),
                              Function() Globales.WsSTDA.GetArqueoCaja_Movimientos(CodApertura, CodigoVendedorPOS, NroTurno, TipoCobro, TipoReporte, TipoMoneda),
                              "GetArqueoCaja_Movimientos")
    End Function

    ''' <summary>
    ''' Unlike GetArqueoCaja_Movimientos, this variant takes no TipoMoneda.
    ''' </summary>
    Public Function GetArqueoCaja_MovimientosNC(ByVal CodApertura As String,
                                          ByVal CodigoVendedorPOS As String,
                                          ByVal NroTurno As Integer,
                                          ByVal TipoCobro As String,
                                          ByVal TipoReporte As String) As System.Data.DataSet
        ' Same argument order as GetArqueoCaja_Movimientos minus the last parameter; the result is
        ' passed back untouched.
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetArqueoCaja_MovimientosNC(CodApertura, CodigoVendedorPOS, NroTurno, TipoCobro, TipoReporte),
                              Function() Globales.WsSTDA.GetArqueoCaja_MovimientosNC(CodApertura, CodigoVendedorPOS, NroTurno, TipoCobro, TipoReporte),
                              "GetArqueoCaja_MovimientosNC")
    End Function

    Public Function GetArqueoCaja_Vueltos(ByVal CodApertura As String,
                                              ByVal CodigoVendedorPOS As String,
                                              ByVal NroTurno As Integer,
                                              ByVal TipoCobro As String,
                                              ByVal TipoCobro2 As String,
                                              ByVal TipoReporte As String) As System.Data.DataSet
        ' TipoCobro and TipoCobro2 are adjacent Strings, so swapping them at a call site compiles
        ' and silently changes the query sent to the service.
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetArqueoCaja_Vueltos(CodApertura, CodigoVendedorPOS, NroTurno, TipoCobro, TipoCobro2, TipoReporte),
                              Function() Globales.WsSTDA.GetArqueoCaja_Vueltos(CodApertura, CodigoVendedorPOS, NroTurno, TipoCobro, TipoCobro2, TipoReporte),
                              "GetArqueoCaja_Vueltos")
    End Function

    ''' <summary>
    ''' Like GetArqueoCaja_MovimientosNC, this takes no TipoCobro.
    ''' </summary>
    Public Function GetArqueoCaja_Vueltos_Efectivo_EOM(ByVal CodApertura As String,
                                          ByVal CodigoVendedorPOS As String,
                                          ByVal NroTurno As Integer,
                                          ByVal TipoReporte As String,
                                          ByVal TipoMoneda As String) As System.Data.DataSet
        ' TipoReporte comes before TipoMoneda here, the same relative order as in
        ' GetArqueoCaja_Movimientos.
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetArqueoCaja_Vueltos_Efectivo_EOM(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte, TipoMoneda),
                              Function() Globales.WsSTDA.GetArqueoCaja_Vueltos_Efectivo_EOM(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte, TipoMoneda),
                              "GetArqueoCaja_Vueltos_Efectivo_EOM")
    End Function

    ''' <summary>
    ''' This takes neither TipoCobro nor TipoMoneda. GetArqueoCaja_Egresos, GetArqueoCaja_Reintegros and
    ''' GetArqueoCaja_EgresosNC share this four-parameter list.
    ''' </summary>
    Public Function GetArqueoCaja_FondoDeCaja(ByVal CodApertura As String,
                                              ByVal CodigoVendedorPOS As String,
                                              ByVal NroTurno As Integer,
                                              ByVal TipoReporte As String) As System.Data.DataSet
        ' All four values go to either service in the order CodApertura, CodigoVendedorPOS,
        ' NroTurno, TipoReporte.
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetArqueoCaja_FondoDeCaja(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte),
                              Function() Globales.WsSTDA.GetArqueoCaja_FondoDeCaja(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte),
                              "GetArqueoCaja_FondoDeCaja")
    End Function

    Public Function GetArqueoCaja_Egresos(ByVal CodApertura As String,
                                              ByVal CodigoVendedorPOS As String,
                                              ByVal NroTurno As Integer,
                                              ByVal TipoReporte As String) As System.Data.DataSet
        ' Same four-argument shape as GetArqueoCaja_FondoDeCaja, calling the Egresos report on
        ' either service.
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetArqueoCaja_Egresos(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte),
                              Function() Globales.WsSTDA.GetArqueoCaja_Egresos(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte),
                              "GetArqueoCaja_Egresos")
    End Function
    Public Function GetArqueoCaja_Reintegros(ByVal CodApertura As String,
                                              ByVal CodigoVendedorPOS As String,
                                              ByVal NroTurno As Integer,
                                              ByVal TipoReporte As String) As System.Data.DataSet
        ' Same four-argument shape, calling the Reintegros report; the DataSet comes back
        ' unchanged.
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetArqueoCaja_Reintegros(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte),
                              Function() Globales.WsSTDA.GetArqueoCaja_Reintegros(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte),
                              "GetArqueoCaja_Reintegros")
    End Function

    Public Function GetArqueoCaja_EgresosNC(ByVal CodApertura As String,
                                            ByVal CodigoVendedorPOS As String,
                                            ByVal NroTurno As Integer,
                                            ByVal TipoReporte As String) As System.Data.DataSet
        ' Same four-argument shape, calling the EgresosNC report on whichever service
        ' ExecuteServiceSTDA runs.
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetArqueoCaja_EgresosNC(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte),
                              Function() Globales.WsSTDA.GetArqueoCaja_EgresosNC(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte),
                              "GetArqueoCaja_EgresosNC")
    End Function

End Class
