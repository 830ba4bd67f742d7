Imports System.Data.SqlClient
Imports System.Threading.Tasks
Imports EVSAZA.Transaccion

Partial Public Class WSProxySTDA
    Implements IDisposable

    ''' <summary>
    ''' Every public member hands ExecuteServiceSTDA three things: a delegate calling Globales.Ws, a
    ''' delegate making the same call on Globales.WsSTDA, and the method name as a string literal.
    ''' That literal is not derived from the method, so a rename must update it by hand. Read-only
    ''' members like this one do nothing else.
    ''' </summary>
    Public Function GetAnticipoClienteRecibo(ByVal nrofactura As String, ByVal codcontrato As String, ByVal terminal As String) As System.Data.DataSet
        ' The lambdas capture the parameters, so both delegates send exactly the same values to
        ' their service.
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetAnticipoClienteRecibo(nrofactura, codcontrato, terminal),
                              Function() Globales.WsSTDA.GetAnticipoClienteRecibo(nrofactura, codcontrato, terminal),
                              "GetAnticipoClienteRecibo")
    End Function
    ''' <summary>
    ''' This is the write pattern used by the Create/Update members below, except
    ''' UpdateCotizacionEnviadaCorreo. The central call must reply "0" to count as success. Only
    ''' then is the same write replayed on the standalone service in the background.
    ''' </summary>
    Public Function CreateAnticipoCliente(ByVal dtsAnticipo As DataSet, ByVal esForma100 As Boolean) As String
        Return ExecuteServiceSTDA(Function()
                                      ' result is compared as a string with the literal "0", so a
                                      ' reply such as "00" or " 0" counts as failure. A Nothing
                                      ' reply also fails the test, because VB compares Nothing as
                                      ' an empty string.
                                      Dim result = Globales.Ws.CreateAnticipoCliente(dtsAnticipo, esForma100)
                                      If result = "0" Then
                                          ' The Task is neither awaited nor kept. This method
                                          ' therefore returns before the standalone write
                                          ' finishes, and nothing here waits for it on shutdown.
                                          Task.Run(Sub()
                                                       ' The untyped Catch swallows every exception from
                                                       ' the standalone write. A failed mirror leaves no
                                                       ' trace here and does not change what the caller
                                                       ' receives.
                                                       Try
                                                           ' The background task reads the same DataSet
                                                           ' reference the caller passed in, after this method
                                                           ' has already returned. No copy is taken here.
                                                           Globales.WsSTDA.CreateAnticipoCliente(dtsAnticipo, esForma100)
                                                       Catch
                                                       End Try
                                                   End Sub)
                                          ' This value is returned as soon as the central write
                                          ' succeeds, whatever later happens to the mirror.
                                          Return result
                                      Else
                                          ' A non-"0" reply is raised as an exception whose
                                          ' Message is the reply text itself. For example, a reply
                                          ' "E" becomes Message "E", and a Nothing reply gives an
                                          ' empty Message. The background mirror is never started
                                          ' on this path.
                                          Throw New Exception(String.Format("{0}", result))
                                      End If
                                  End Function,
                                  Function() Globales.WsSTDA.CreateAnticipoCliente(dtsAnticipo, esForma100),
                                  "CreateAnticipoCliente")
    End Function

    ''' <summary>
    ''' This is a read-only pass-through: there is no "0" check and no background write.
    ''' </summary>
    Public Function GetSaldoAFavorCliente(ByVal codcontrato As String) As System.Data.DataSet
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetSaldoAFavorCliente(codcontrato),
                              Function() Globales.WsSTDA.GetSaldoAFavorCliente(codcontrato),
                              "GetSaldoAFavorCliente")
    End Function

    Public Function GetSaldoAFavorCliente_EstadoCuenta(ByVal codcontrato As String) As System.Data.DataSet
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetSaldoAFavorCliente_EstadoCuenta(codcontrato),
                              Function() Globales.WsSTDA.GetSaldoAFavorCliente_EstadoCuenta(codcontrato),
                              "GetSaldoAFavorCliente_EstadoCuenta")
    End Function
    ''' <summary>
    ''' This is a read-only pass-through. The same nrofactura and codcontrato pair goes to whichever
    ''' delegate ExecuteServiceSTDA runs.
    ''' </summary>
    Public Function GetCotizacionEnEspera(ByVal nrofactura As String, ByVal codcontrato As String) As System.Data.DataSet
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetCotizacionEnEspera(nrofactura, codcontrato),
                              Function() Globales.WsSTDA.GetCotizacionEnEspera(nrofactura, codcontrato),
                              "GetCotizacionEnEspera")
    End Function
    '22072021-
    Public Function GetCotizacionLINEEnEsperaNew(ByVal nrofactura As String, ByVal codcontrato As String, ByVal codtienda As String) As System.Data.DataSet
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetCotizacionLINEEnEsperaNew(nrofactura, codcontrato, codtienda),
                              Function() Globales.WsSTDA.GetCotizacionLINEEnEsperaNew(nrofactura, codcontrato, codtienda),
                              "GetCotizacionLINEEnEsperaNew")
    End Function
    ''' <summary>
    ''' codeespera is passed to both services unchanged, together with codcontrato and codtienda.
    ''' </summary>
    Public Function GetTablasCotizacionByCodigoEsperaNew(codeespera As String, ByVal codcontrato As String, ByVal codtienda As String) As DataSet
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetTablasCotizacionByCodigoEsperaNew(codeespera, codcontrato, codtienda),
                              Function() Globales.WsSTDA.GetTablasCotizacionByCodigoEsperaNew(codeespera, codcontrato, codtienda),
                              "GetTablasCotizacionByCodigoEsperaNew")
    End Function
    ''' <summary>
    ''' This follows the same "0"-then-mirror pattern as CreateAnticipoCliente. The four strings are
    ''' replayed in the same order on the standalone service.
    ''' </summary>
    Public Function UpdateCotizacionEnEspera(ByVal codEspera As String, ByVal correoCliente As String, ByVal telfCliente As String, ByVal terminal As String) As String
        Return ExecuteServiceSTDA(Function()
                                      Dim result = Globales.Ws.UpdateCotizacionEnEspera(codEspera, correoCliente, telfCliente, terminal)
                                      If result = "0" Then
                                          ' The mirror starts only after the central update has
                                          ' replied "0", so the standalone service never receives
                                          ' an update the central service rejected through this
                                          ' path.
                                          Task.Run(Sub()
                                                       Try
                                                           Globales.WsSTDA.UpdateCotizacionEnEspera(codEspera, correoCliente, telfCliente, terminal)
                                                       Catch
                                                       End Try
                                                   End Sub)
                                          Return result
                                      Else
                                          Throw New Exception(String.Format("{0}", result))
                                      End If
                                  End Function,
                                  Function() Globales.WsSTDA.UpdateCotizacionEnEspera(codEspera, correoCliente, telfCliente, terminal),
                                  "UpdateCotizacionEnEspera")
    End Function
    ''' <summary>
    ''' This follows the same pattern. The four arguments are replayed in identical order, so
    ''' swapping two string parameters here would go unnoticed by the compiler.
    ''' </summary>
    Public Function UpdateCotizacionProcesada(ByVal codEspera As String, ByVal nroFactura As String, ByVal codContrato As String, ByVal terminal As String) As String
        Return ExecuteServiceSTDA(Function()
                                      Dim result = Globales.Ws.UpdateCotizacionProcesada(codEspera, nroFactura, codContrato, terminal)
                                      If result = "0" Then
                                          Task.Run(Sub()
                                                       Try
                                                           Globales.WsSTDA.UpdateCotizacionProcesada(codEspera, nroFactura, codContrato, terminal)
                                                       Catch
                                                       End Try
                                                   End Sub)
                                          Return result
                                      Else
                                          Throw New Exception(String.Format("{0}", result))
                                      End If
                                  End Function,
                                  Function() Globales.WsSTDA.UpdateCotizacionProcesada(codEspera, nroFactura, codContrato, terminal),
                                  "UpdateCotizacionProcesada")
    End Function
    ''' <summary>
    ''' This is read-only, and no mirror is started. A number handed out by one service is not
    ''' passed to the other by this class.
    ''' </summary>
    Public Function GetNextCorrelativoCotizacion(ByVal codtienda As String) As String
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetNextCorrelativoCotizacion(codtienda),
                              Function() Globales.WsSTDA.GetNextCorrelativoCotizacion(codtienda),
                              "GetNextCorrelativoCotizacion")
    End Function
    '22072021-
    Public Function GetCotizacionLineYHdrNumfactura(ByVal nrofactura As String, ByVal nrofacturaOriginal As String, ByVal codigocontrato As String) As System.Data.DataSet
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetCotizacionLineYHdrNumfactura(nrofactura, nrofacturaOriginal, codigocontrato),
                              Function() Globales.WsSTDA.GetCotizacionLineYHdrNumfactura(nrofactura, nrofacturaOriginal, codigocontrato),
                              "GetCotizacionLineYHdrNumfactura")
    End Function
    ''' <summary>
    ''' The six arguments appear three times below in the same order: central call, background
    ''' mirror and standalone delegate. esInsertNew and esDevolucion are forwarded as given, and
    ''' this class applies no rule between them.
    ''' </summary>
    Public Function CreateUpdateCotizacion(ByVal data As System.Data.DataSet,
                                   ByVal esInsertNew As Boolean,
                                   ByVal esDevolucion As Boolean,
                                   ByVal codigoEspera As String,
                                   ByVal nroFacturaOriginal As String,
                                   ByVal terminal As String) As String
        Return ExecuteServiceSTDA(Function()
                                      Dim result = Globales.Ws.CreateUpdateCotizacion(data, esInsertNew, esDevolucion, codigoEspera, nroFacturaOriginal, terminal)
                                      If result = "0" Then
                                          ' data is the caller's DataSet, read on a pool thread
                                          ' after this method returns. Changes the caller makes to
                                          ' it afterwards can reach the mirrored write.
                                          Task.Run(Sub()
                                                       Try
                                                           Globales.WsSTDA.CreateUpdateCotizacion(data, esInsertNew, esDevolucion, codigoEspera, nroFacturaOriginal, terminal)
                                                       Catch
                                                       End Try
                                                   End Sub)
                                          Return result
                                      Else
                                          Throw New Exception(String.Format("{0}", result))
                                      End If
                                  End Function,
                                  Function() Globales.WsSTDA.CreateUpdateCotizacion(data, esInsertNew, esDevolucion, codigoEspera, nroFacturaOriginal, terminal),
                                  "CreateUpdateCotizacion")
    End Function
    ''' <summary>
    ''' Unlike the other Create/Update members, this one has no "0" check and starts no background
    ''' mirror. Whatever the central call returns is handed back unchanged, including a non-"0"
    ''' reply.
    ''' </summary>
    Public Function UpdateCotizacionEnviadaCorreo(ByVal codEspera As String, ByVal nroFacturaCotizacion As String, ByVal terminal As String, ByVal esInsert As Boolean) As String
        Return ExecuteServiceSTDA(Function() Globales.Ws.UpdateCotizacionEnviadaCorreo(codEspera, nroFacturaCotizacion, terminal, esInsert),
                              Function() Globales.WsSTDA.UpdateCotizacionEnviadaCorreo(codEspera, nroFacturaCotizacion, terminal, esInsert),
                              "UpdateCotizacionEnviadaCorreo")
    End Function



    'Fondo de Caja
    Public Function GetFondoDeCaja(ByVal codTienda As String, ByVal terminal As String, ByVal codApertura As String) As System.Data.DataSet
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetFondoDeCaja(codTienda, terminal, codApertura),
                              Function() Globales.WsSTDA.GetFondoDeCaja(codTienda, terminal, codApertura),
                              "GetFondoDeCaja")
    End Function

    ''' <summary>
    ''' This is read-only, with no mirror.
    ''' </summary>
    Public Function GetNextNumberFDC(ByVal cod_tienda As String) As String
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetNextNumberFDC(cod_tienda),
                              Function() Globales.WsSTDA.GetNextNumberFDC(cod_tienda),
                              "GetNextNumberFDC")
    End Function

    ''' <summary>
    ''' This follows the same "0"-then-mirror pattern. The single DataSet argument is shared, not
    ''' copied, between the central call and the background task.
    ''' </summary>
    Public Function CreateUpdateFondoDeCaja(ByVal data As System.Data.DataSet) As String
        Return ExecuteServiceSTDA(Function()
                                      Dim result = Globales.Ws.CreateUpdateFondoDeCaja(data)
                                      If result = "0" Then
                                          Task.Run(Sub()
                                                       Try
                                                           Globales.WsSTDA.CreateUpdateFondoDeCaja(data)
                                                       Catch
                                                       End Try
                                                   End Sub)
                                          Return result
                                      Else
                                          ' A rejected fund write surfaces here as an exception
                                          ' carrying the reply text, not as a returned string.
                                          Throw New Exception(String.Format("{0}", result))
                                      End If
                                  End Function,
                                  Function() Globales.WsSTDA.CreateUpdateFondoDeCaja(data),
                                  "CreateUpdateFondoDeCaja")
    End Function

    ''' <summary>
    ''' This is a read-only pass-through keyed by store name and opening code.
    ''' </summary>
    Public Function GetTotalFondoCajaByCodApertura(ByVal nombreTienda As String, ByVal codApertura As String) As System.Data.DataSet
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetTotalFondoCajaByCodApertura(nombreTienda, codApertura),
                              Function() Globales.WsSTDA.GetTotalFondoCajaByCodApertura(nombreTienda, codApertura),
                              "GetTotalFondoCajaByCodApertura")
    End Function

    Public Function GetEgresoCorrelativo(ByVal codTienda As String) As System.Data.DataSet
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetEgresoCorrelativo(codTienda),
                              Function() Globales.WsSTDA.GetEgresoCorrelativo(codTienda),
                              "GetEgresoCorrelativo")
    End Function

    ''' <summary>
    ''' The 18 arguments appear three times below in identical order: central call, background
    ''' mirror and standalone delegate. Several neighbours share a type (Decimal amounts, String
    ''' codes), so a reordering in only one place still compiles and sends different records to the
    ''' two services.
    ''' </summary>
    Public Function CreateUpdateArqueoCaja_Egresos(ByVal nro_egreso As String,
                                                   ByVal fecha_operacion As Date,
                                                   ByVal nombre_tienda As String,
                                                   ByVal terminal As String,
                                                   ByVal cod_apertura As String,
                                                   ByVal numero_operacion As Integer,
                                                   ByVal tipo_gasto As String,
                                                   ByVal cod_plan_cuenta As String,
                                                   ByVal desc_tipo_gasto As String,
                                                   ByVal monto_tipo_gasto As Decimal,
                                                   ByVal monto_base_imponible As Decimal,
                                                   ByVal nro_documento As String,
                                                   ByVal cod_proveedor As String,
                                                   ByVal documento_proveedor As String,
                                                   ByVal monto_ret_iva As Decimal,
                                                   ByVal montoIGTF As Decimal,
                                                   ByVal monto_ret_islr As Decimal,
                                                   ByVal cambioDiferenciaOk As Integer) As String
        Return ExecuteServiceSTDA(Function()
                                      ' The amounts are Decimal and are forwarded without rounding
                                      ' or validation here. The same values go to the mirror.
                                      Dim result = Globales.Ws.CreateUpdateArqueoCaja_Egresos(nro_egreso, fecha_operacion, nombre_tienda, terminal, cod_apertura, numero_operacion, tipo_gasto, cod_plan_cuenta, desc_tipo_gasto, monto_tipo_gasto, monto_base_imponible, nro_documento, cod_proveedor, documento_proveedor, monto_ret_iva, montoIGTF, monto_ret_islr, cambioDiferenciaOk)
                                      If result = "0" Then
                                          Task.Run(Sub()
                                                       Try
                                                           Globales.WsSTDA.CreateUpdateArqueoCaja_Egresos(nro_egreso, fecha_operacion, nombre_tienda, terminal, cod_apertura, numero_operacion, tipo_gasto, cod_plan_cuenta, desc_tipo_gasto, monto_tipo_gasto, monto_base_imponible, nro_documento, cod_proveedor, documento_proveedor, monto_ret_iva, montoIGTF, monto_ret_islr, cambioDiferenciaOk)
                                                       Catch
                                                       End Try
                                                   End Sub)
                                          Return result
                                      Else
                                          ' Rejection follows the same path as the other writes:
                                          ' the reply text becomes the exception message and no
                                          ' mirror starts.
                                          Throw New Exception(String.Format("{0}", result))
                                      End If
                                  End Function,
                                  Function() Globales.WsSTDA.CreateUpdateArqueoCaja_Egresos(nro_egreso, fecha_operacion, nombre_tienda, terminal, cod_apertura, numero_operacion, tipo_gasto, cod_plan_cuenta, desc_tipo_gasto, monto_tipo_gasto, monto_base_imponible, nro_documento, cod_proveedor, documento_proveedor, monto_ret_iva, montoIGTF, monto_ret_islr, cambioDiferenciaOk),
                                  "CreateUpdateArqueoCaja_Egresos")
    End Function

    ''' <summary>
    ''' This is a read-only pass-through.
    ''' </summary>
    Public Function GetArqueoCaja_EgresosSinAnular(ByVal cod_tienda As String, cod_Apertura As String) As System.Data.DataSet
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetArqueoCaja_EgresosSinAnular(cod_tienda, cod_Apertura),
                              Function() Globales.WsSTDA.GetArqueoCaja_EgresosSinAnular(cod_tienda, cod_Apertura),
                              "GetArqueoCaja_EgresosSinAnular")
    End Function

    ''' <summary>
    ''' This follows the same "0" check and background mirror as the other writes.
    ''' </summary>
    Public Function UpdateArqueoCajaEgresoAnulado(ByVal nroEgreso As String,
                                                      ByVal terminal As String,
                                                      ByVal aperturaCaja As String) As String
        Return ExecuteServiceSTDA(Function()
                                      Dim result = Globales.Ws.UpdateArqueoCajaEgresoAnulado(nroEgreso, terminal, aperturaCaja)
                                      If result = "0" Then
                                          Task.Run(Sub()
                                                       Try
                                                           ' The standalone cancellation runs only after the
                                                           ' central one has replied "0". If it fails, the
                                                           ' exception is swallowed and the caller still sees
                                                           ' success.
                                                           Globales.WsSTDA.UpdateArqueoCajaEgresoAnulado(nroEgreso, terminal, aperturaCaja)
                                                       Catch
                                                       End Try
                                                   End Sub)
                                          Return result
                                      Else
                                          Throw New Exception(String.Format("{0}", result))
                                      End If
                                  End Function,
                                  Function() Globales.WsSTDA.UpdateArqueoCajaEgresoAnulado(nroEgreso, terminal, aperturaCaja),
                                  "UpdateArqueoCajaEgresoAnulado")
    End Function

    ''' <summary>
    ''' This is a read-only pass-through.
    ''' </summary>
    Public Function GetEfectivoDisponibleEgresosCaja(ByVal cod_tienda As String, ByVal terminal As String) As System.Data.DataSet
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetEfectivoDisponibleEgresosCaja(cod_tienda, terminal),
                              Function() Globales.WsSTDA.GetEfectivoDisponibleEgresosCaja(cod_tienda, terminal),
                              "GetEfectivoDisponibleEgresosCaja")
    End Function

    'Pase a Boveda
    Public Function CreateUpdatePaseBoveda(ByVal data As System.Data.DataSet) As String
        ' This follows the same "0"-then-mirror pattern. data is shared with the background task,
        ' not copied.
        Return ExecuteServiceSTDA(Function()
                                      Dim result = Globales.Ws.CreateUpdatePaseBoveda(data)
                                      If result = "0" Then
                                          Task.Run(Sub()
                                                       Try
                                                           Globales.WsSTDA.CreateUpdatePaseBoveda(data)
                                                       Catch
                                                       End Try
                                                   End Sub)
                                          Return result
                                      Else
                                          ' The reply text becomes the exception message, and the
                                          ' transfer is not mirrored.
                                          Throw New Exception(String.Format("{0}", result))
                                      End If
                                  End Function,
                                  Function() Globales.WsSTDA.CreateUpdatePaseBoveda(data),
                                  "CreateUpdatePaseBoveda")
    End Function

    ''' <summary>
    ''' This is a read-only pass-through.
    ''' </summary>
    Public Function GetPaseBoveda(ByVal cod_tienda As String, ByVal terminal As String) As System.Data.DataSet
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetPaseBoveda(cod_tienda, terminal),
                              Function() Globales.WsSTDA.GetPaseBoveda(cod_tienda, terminal),
                              "GetPaseBoveda")
    End Function

    ''' <summary>
    ''' This is read-only. The correlative comes back as a DataSet here, whereas GetNextNumberFDC
    ''' returns a String.
    ''' </summary>
    Public Function GetPaseBovedaCorrelativo(ByVal cod_tienda As String) As System.Data.DataSet
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetPaseBovedaCorrelativo(cod_tienda),
                              Function() Globales.WsSTDA.GetPaseBovedaCorrelativo(cod_tienda),
                              "GetPaseBovedaCorrelativo")
    End Function

    Public Function GetPasesBovedaSelectAll(ByVal cod_tienda As String, ByVal terminal As String) As System.Data.DataSet
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetPasesBovedaSelectAll(cod_tienda, terminal),
                              Function() Globales.WsSTDA.GetPasesBovedaSelectAll(cod_tienda, terminal),
                              "GetPasesBovedaSelectAll")
    End Function

    'Apertura de caja
    Public Function GetNextAperturaCajaNumberNew(cod_tienda As String) As String
        ' This is read-only, and no mirror is started for the number returned.
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetNextAperturaCajaNumberNew(cod_tienda),
                              Function() Globales.WsSTDA.GetNextAperturaCajaNumberNew(cod_tienda),
                              "GetNextAperturaCajaNumberNew")
    End Function
    ''' <summary>
    ''' This is the only member here returning Boolean. The rest return String or DataSet.
    ''' </summary>
    Public Function VerificaNextAperturaCajaNumberDisponible(cod_apertura As String) As Boolean
        Return ExecuteServiceSTDA(Function() Globales.Ws.VerificaNextAperturaCajaNumberDisponible(cod_apertura),
                              Function() Globales.WsSTDA.VerificaNextAperturaCajaNumberDisponible(cod_apertura),
                              "VerificaNextAperturaCajaNumberDisponible")
    End Function
    ''' <summary>
    ''' The 11 arguments are repeated three times below in the same order. fecha_creacion is a
    ''' String forwarded without parsing, so both services receive the same text.
    ''' </summary>
    Public Function CreateUpdateAperturaCaja(cod_apertura As String,
                                             nombre_caja As String,
                                             nombre_tienda As String,
                                             monto_fondo_caja As Decimal,
                                             terminal As String,
                                             codigo_moneda As String,
                                             usuario As String,
                                             cod_apertura_antes As String,
                                             fecha_creacion As String,
                                             estatus_disponibilidad As Integer,
                                             estatus_transferencia As Integer) As String
        Return ExecuteServiceSTDA(Function()
                                      ' The two Integer status values pass through unchecked.
                                      ' Nothing here limits their range.
                                      Dim result = Globales.Ws.CreateUpdateAperturaCaja(cod_apertura, nombre_caja, nombre_tienda, monto_fondo_caja, terminal, codigo_moneda, usuario, cod_apertura_antes, fecha_creacion, estatus_disponibilidad, estatus_transferencia)
                                      If result = "0" Then
                                          Task.Run(Sub()
                                                       Try
                                                           Globales.WsSTDA.CreateUpdateAperturaCaja(cod_apertura, nombre_caja, nombre_tienda, monto_fondo_caja, terminal, codigo_moneda, usuario, cod_apertura_antes, fecha_creacion, estatus_disponibilidad, estatus_transferencia)
                                                       Catch
                                                       End Try
                                                   End Sub)
                                          Return result
                                      Else
                                          ' A rejected opening raises the reply text as the
                                          ' exception message, and the standalone service is not
                                          ' written by the mirror.
                                          Throw New Exception(String.Format("{0}", result))
                                      End If
                                  End Function,
                                  Function() Globales.WsSTDA.CreateUpdateAperturaCaja(cod_apertura, nombre_caja, nombre_tienda, monto_fondo_caja, terminal, codigo_moneda, usuario, cod_apertura_antes, fecha_creacion, estatus_disponibilidad, estatus_transferencia),
                                  "CreateUpdateAperturaCaja")
    End Function

    Public Function CreateUpdateAperturaCajaUser(cod_apertura As String,
                                             cod_tienda As String,
                                             usuario As String,
                                             estatus_disponibilidad As Integer) As String
        ' This follows the same "0"-then-mirror pattern, with four arguments replayed in the same
        ' order.
        Return ExecuteServiceSTDA(Function()
                                      Dim result = Globales.Ws.CreateUpdateAperturaCajaUser(cod_apertura, cod_tienda, usuario, estatus_disponibilidad)
                                      If result = "0" Then
                                          Task.Run(Sub()
                                                       Try
                                                           Globales.WsSTDA.CreateUpdateAperturaCajaUser(cod_apertura, cod_tienda, usuario, estatus_disponibilidad)
                                                       Catch
                                                       End Try
                                                   End Sub)
                                          Return result
                                      Else
                                          Throw New Exception(String.Format("{0}", result))
                                      End If
                                  End Function,
                                  Function() Globales.WsSTDA.CreateUpdateAperturaCajaUser(cod_apertura, cod_tienda, usuario, estatus_disponibilidad),
                                  "CreateUpdateAperturaCajaUser")
    End Function

    ''' <summary>
    ''' This is a read-only pass-through. esAddProShow is forwarded unchanged.
    ''' </summary>
    Public Function AperturaCaja_VerifyUserAllocate(ByVal codigoUsuario As String, ByVal esAddProShow As Boolean) As System.Data.DataSet
        Return ExecuteServiceSTDA(Function() Globales.Ws.AperturaCaja_VerifyUserAllocate(codigoUsuario, esAddProShow),
                              Function() Globales.WsSTDA.AperturaCaja_VerifyUserAllocate(codigoUsuario, esAddProShow),
                              "AperturaCaja_VerifyUserAllocate")
    End Function

    ''' <summary>
    ''' This returns the service's String reply as is. Nothing here interprets it.
    ''' </summary>
    Public Function GetApertura_VerifyCajaAbierta(ByVal cod_tienda As String) As String
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetApertura_VerifyCajaAbierta(cod_tienda),
                              Function() Globales.WsSTDA.GetApertura_VerifyCajaAbierta(cod_tienda),
                              "GetApertura_VerifyCajaAbierta")
    End Function

    ''' <summary>
    ''' This is read-only. It returns a DataSet, whereas GetArqueoCaja_VerifyCajaArqueoAbierto below
    ''' returns a String for the same cod_tienda.
    ''' </summary>
    Public Function GetArqueoCaja_VerifyCajaArqueoAbierto_Datos(ByVal cod_tienda As String) As System.Data.DataSet
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetArqueoCaja_VerifyCajaArqueoAbierto_Datos(cod_tienda),
                              Function() Globales.WsSTDA.GetArqueoCaja_VerifyCajaArqueoAbierto_Datos(cod_tienda),
                              "GetArqueoCaja_VerifyCajaArqueoAbierto_Datos")
    End Function

    Public Function GetArqueoCaja_VerifyCajaArqueoAbierto(ByVal cod_tienda As String) As String
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetArqueoCaja_VerifyCajaArqueoAbierto(cod_tienda),
                              Function() Globales.WsSTDA.GetArqueoCaja_VerifyCajaArqueoAbierto(cod_tienda),
                              "GetArqueoCaja_VerifyCajaArqueoAbierto")
    End Function

    ''' <summary>
    ''' fecha_inicio and fecha_fin are Strings forwarded unparsed, so any format check happens only
    ''' in the services.
    ''' </summary>
    Public Function GetArqueoCaja_Movimientos(ByVal cod_tienda As String,
                                              ByVal cod_Apertura As String,
                                              ByVal tipo_operacion As Integer,
                                              ByVal fecha_inicio As String,
                                              ByVal fecha_fin As String,
                                              ByVal terminal_operacion As String) As System.Data.DataSet
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetArqueoCaja_Movimientos(cod_tienda, cod_Apertura, tipo_operacion, fecha_inicio, fecha_fin, terminal_operacion),
                              Function() Globales.WsSTDA.GetArqueoCaja_Movimientos(cod_tienda, cod_Apertura, tipo_operacion, fecha_inicio, fecha_fin, terminal_operacion),
                              "GetArqueoCaja_Movimientos")
    End Function

    ''' <summary>
    ''' Unlike GetArqueoCaja_Movimientos, this variant takes no terminal_operacion.
    ''' </summary>
    Public Function GetArqueoCaja_MovimientosNC(ByVal cod_tienda As String,
                                          ByVal cod_Apertura As String,
                                          ByVal tipo_operacion As Integer,
                                          ByVal fecha_inicio As String,
                                          ByVal fecha_fin As String) As System.Data.DataSet
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetArqueoCaja_MovimientosNC(cod_tienda, cod_Apertura, tipo_operacion, fecha_inicio, fecha_fin),
                              Function() Globales.WsSTDA.GetArqueoCaja_MovimientosNC(cod_tienda, cod_Apertura, tipo_operacion, fecha_inicio, fecha_fin),
                              "GetArqueoCaja_MovimientosNC")
    End Function

    ''' <summary>
    ''' This has the same parameter list and order as GetArqueoCaja_Movimientos.
    ''' </summary>
    Public Function GetArqueoCaja_Vueltos(ByVal cod_tienda As String,
                                              ByVal cod_Apertura As String,
                                              ByVal tipo_operacion As Integer,
                                              ByVal fecha_inicio As String,
                                              ByVal fecha_fin As String,
                                              ByVal terminal_operacion As String) As System.Data.DataSet
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetArqueoCaja_Vueltos(cod_tienda, cod_Apertura, tipo_operacion, fecha_inicio, fecha_fin, terminal_operacion),
                              Function() Globales.WsSTDA.GetArqueoCaja_Vueltos(cod_tienda, cod_Apertura, tipo_operacion, fecha_inicio, fecha_fin, terminal_operacion),
                              "GetArqueoCaja_Vueltos")
    End Function

    ''' <summary>
    ''' Like GetArqueoCaja_MovimientosNC, this takes no terminal_operacion.
    ''' </summary>
    Public Function GetArqueoCaja_Vueltos_Efectivo_EOM(ByVal cod_tienda As String,
                                          ByVal cod_Apertura As String,
                                          ByVal tipo_operacion As Integer,
                                          ByVal fecha_inicio As String,
                                          ByVal fecha_fin As String) As System.Data.DataSet
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetArqueoCaja_Vueltos_Efectivo_EOM(cod_tienda, cod_Apertura, tipo_operacion, fecha_inicio, fecha_fin),
                              Function() Globales.WsSTDA.GetArqueoCaja_Vueltos_Efectivo_EOM(cod_tienda, cod_Apertura, tipo_operacion, fecha_inicio, fecha_fin),
                              "GetArqueoCaja_Vueltos_Efectivo_EOM")
    End Function

    ''' <summary>
    ''' This takes no date range. GetArqueoCaja_Egresos, GetArqueoCaja_Reintegros and
    ''' GetArqueoCaja_EgresosNC share this four-parameter list.
    ''' </summary>
    Public Function GetArqueoCaja_FondoDeCaja(ByVal cod_tienda As String,
                                              ByVal cod_Apertura As String,
                                              ByVal tipo_operacion As Integer,
                                              ByVal terminal_operacion As String) As System.Data.DataSet
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetArqueoCaja_FondoDeCaja(cod_tienda, cod_Apertura, tipo_operacion, terminal_operacion),
                              Function() Globales.WsSTDA.GetArqueoCaja_FondoDeCaja(cod_tienda, cod_Apertura, tipo_operacion, terminal_operacion),
                              "GetArqueoCaja_FondoDeCaja")
    End Function

    Public Function GetArqueoCaja_Egresos(ByVal cod_tienda As String,
                                              ByVal cod_Apertura As String,
                                              ByVal tipo_operacion As Integer,
                                              ByVal terminal_operacion As String) As System.Data.DataSet
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetArqueoCaja_Egresos(cod_tienda, cod_Apertura, tipo_operacion, terminal_operacion),
                              Function() Globales.WsSTDA.GetArqueoCaja_Egresos(cod_tienda, cod_Apertura, tipo_operacion, terminal_operacion),
                              "GetArqueoCaja_Egresos")
    End Function
    Public Function GetArqueoCaja_Reintegros(ByVal cod_tienda As String,
                                              ByVal cod_Apertura As String,
                                              ByVal tipo_operacion As Integer,
                                              ByVal terminal_operacion As String) As System.Data.DataSet
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetArqueoCaja_Reintegros(cod_tienda, cod_Apertura, tipo_operacion, terminal_operacion),
                              Function() Globales.WsSTDA.GetArqueoCaja_Reintegros(cod_tienda, cod_Apertura, tipo_operacion, terminal_operacion),
                              "GetArqueoCaja_Reintegros")
    End Function

    Public Function GetArqueoCaja_EgresosNC(ByVal cod_tienda As String,
                                            ByVal cod_Apertura As String,
                                            ByVal tipo_operacion As Integer,
                                            ByVal terminal_operacion As String) As System.Data.DataSet
        Return ExecuteServiceSTDA(Function() Globales.Ws.GetArqueoCaja_EgresosNC(cod_tienda, cod_Apertura, tipo_operacion, terminal_operacion),
                              Function() Globales.WsSTDA.GetArqueoCaja_EgresosNC(cod_tienda, cod_Apertura, tipo_operacion, terminal_operacion),
                              "GetArqueoCaja_EgresosNC")
    End Function

End Class
