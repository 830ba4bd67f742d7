' Exposes each remote operation as a method that wraps one call through ApiService.MakeApiCall.
' Each call hands MakeApiCall two deferred delegates: the first calls the operation on
' Globales.Ws, the second calls the same-named operation on Globales.WsSTDA, and a third argument
' carries the value of ApiService.GetCurrentMethodAndClass. Every method opens a log entry with
' NORVALOR.GenerateLog under its own name before its Try and closes that entry with
' NORVALOR.UpdateLog in Finally, so the entry is updated whether the call returns or throws. Most
' methods pass their arguments straight through and return the service's DataSet, String, Boolean
' or Integer. A few writes do more in the first delegate: they call Globales.Ws, and only when it
' answers "0" they start an unawaited Task.Run that repeats the call on Globales.WsSTDA; any other
' answer becomes an exception.
Partial Public Class WSProxySTDA

    ''' <summary>
    ''' The four codes go unchanged and in the same order to the method of the same name on
    ''' whichever service MakeApiCall invokes. Nothing here trims or validates them, so an empty or
    ''' Nothing code reaches the service as is.
    ''' </summary>
    Public Overloads Function GetExistenciaUbicacionArticuloByCodigo(ByVal CodUbicacion As String, ByVal CodArticulo As String, ByVal CodAlmacen As String, ByVal NumDoc As String) As System.Data.DataSet
        ' GenerateLog runs before the Try, so if it throws, neither service is called and the
        ' UpdateLog in Finally is never reached. The handle it returns is the one UpdateLog later
        ' receives. The string literal is not tied to the method name, so a rename must change
        ' both by hand.
        Dim apicall = NORVALOR.GenerateLog("GetExistenciaUbicacionArticuloByCodigo")
        Try

            ' Both lambdas are only built here, not run, so no remote call happens until
            ' MakeApiCall invokes one of them. ApiService.GetCurrentMethodAndClass, by contrast,
            ' is evaluated right now inside this proxy method, before MakeApiCall starts.
            Return ApiService.MakeApiCall(Function() Globales.Ws.GetExistenciaUbicacionArticuloByCodigo(CodUbicacion, CodArticulo, CodAlmacen, NumDoc), Function() Globales.WsSTDA.GetExistenciaUbicacionArticuloByCodigo(CodUbicacion, CodArticulo, CodAlmacen, NumDoc), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            ' The caught exception is thrown again as the same object, so callers get its original
            ' type and message. The Finally below still runs after this.
            Throw ex
        Finally
            ' Finally runs on both the normal return and the rethrow, so every entry opened by
            ' GenerateLog gets this matching update with the same handle.
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

    ''' <summary>
    ''' NroLineaFactura stays an Integer all the way to both services. The two String arguments are
    ''' captured by both lambdas, so either delegate sends identical values.
    ''' </summary>
    Public Overloads Function GetUbicacionesByCodArticuloNC(ByVal CodArticulo As String, ByVal NumFactura As String, ByVal NroLineaFactura As Integer) As System.Data.DataSet
        Dim apicall = NORVALOR.GenerateLog("GetUbicacionesByCodArticuloNC")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetUbicacionesByCodArticuloNC(CodArticulo, NumFactura, NroLineaFactura), Function() Globales.WsSTDA.GetUbicacionesByCodArticuloNC(CodArticulo, NumFactura, NroLineaFactura), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            ' The log entry is closed even when MakeApiCall throws, so a failed lookup still
            ' leaves an updated entry under "GetUbicacionesByCodArticuloNC".
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

    ''' <summary>
    ''' Returns the service's Boolean. valor is a Decimal sent as received, so no rounding or
    ''' scaling happens in this layer.
    ''' </summary>
    Public Overloads Function GetSerialSolicitado(ByVal codigo As String, ByVal valor As Decimal) As Boolean
        Dim apicall = NORVALOR.GenerateLog("GetSerialSolicitado")
        Try

            ' This is the same two-delegate shape as the DataSet readers: the Ws lambda is first
            ' and the WsSTDA lambda second, and MakeApiCall receives them in that order.
            Return ApiService.MakeApiCall(Function() Globales.Ws.GetSerialSolicitado(codigo, valor), Function() Globales.WsSTDA.GetSerialSolicitado(codigo, valor), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function


#Region "Tasas"

    ''' <summary>
    ''' The square brackets only escape the identifier. Because the name is not a VB keyword, the
    ''' method is called as Get_UltimaTasaCambioByFecha with or without them. fecha is passed as
    ''' received, including its time part and Kind.
    ''' </summary>
    Public Overloads Function [Get_UltimaTasaCambioByFecha](ByVal fecha As DateTime) As System.Data.DataSet
        Dim apicall = NORVALOR.GenerateLog("Get_UltimaTasaCambioByFecha")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.Get_UltimaTasaCambioByFecha(fecha), Function() Globales.WsSTDA.Get_UltimaTasaCambioByFecha(fecha), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

#End Region

#Region "Metodos balanza"

    ''' <summary>
    ''' Looks up by a single String code and returns the service's DataSet untouched. The brackets
    ''' around the name change nothing for callers.
    ''' </summary>
    Public Overloads Function [GetParametrizacionBalanzasSelectByCodigo](ByVal codigo As String) As System.Data.DataSet
        Dim apicall = NORVALOR.GenerateLog("GetParametrizacionBalanzasSelectByCodigo")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetParametrizacionBalanzasSelectByCodigo(codigo), Function() Globales.WsSTDA.GetParametrizacionBalanzasSelectByCodigo(codigo), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function
    ''' <summary>
    ''' Same pass-through pattern as the method above, with a different remote operation. The
    ''' literal given to GenerateLog differs, so the two calls produce separate log entries.
    ''' </summary>
    Public Overloads Function [GetTicketBalanza](ByVal codigo As String) As System.Data.DataSet
        Dim apicall = NORVALOR.GenerateLog("GetTicketBalanza")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetTicketBalanza(codigo), Function() Globales.WsSTDA.GetTicketBalanza(codigo), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

#End Region

#Region "Ubicacion"
    ''' <summary>
    ''' The parameter is called codigo here, but it is simply the only argument of
    ''' GetEstadosByCodPias on both services.
    ''' </summary>
    Public Overloads Function GetEstadosByCodPias(ByVal codigo As String) As System.Data.DataSet
        Dim apicall = NORVALOR.GenerateLog("GetEstadosByCodPias")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetEstadosByCodPias(codigo), Function() Globales.WsSTDA.GetEstadosByCodPias(codigo), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function
#End Region

#Region "Retenciones IVA"
    ''' <summary>
    ''' CodCaja is the only input. The same value is captured by both lambdas, so whichever delegate
    ''' MakeApiCall runs sees the identical code.
    ''' </summary>
    Public Overloads Function GetDocumentosPorComprobanteRetIVA(ByVal CodCaja As String) As System.Data.DataSet
        Dim apicall = NORVALOR.GenerateLog("GetDocumentosPorComprobanteRetIVA")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetDocumentosPorComprobanteRetIVA(CodCaja), Function() Globales.WsSTDA.GetDocumentosPorComprobanteRetIVA(CodCaja), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

    ''' <summary>
    ''' Unlike the readers, the first delegate confirms a write. It calls
    ''' Ws.CreateComprobanteRetencionIVA, treats the exact string "0" as success, and only then
    ''' repeats the call on WsSTDA with the same ten arguments on a background task. For example, a
    ''' reply of "0" is returned to the caller at once, while a reply of "E01" becomes an Exception
    ''' whose Message is "E01".
    ''' </summary>
    Public Overloads Function [CreateComprobanteRetencionIVA](ByVal NumDoc As String, ByVal TipoDoc As String, ByVal Comprobante As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal FechaCompRet As DateTime, ByVal MontoRetencionDoc As Decimal, ByVal MontoRetencionADevolver As Decimal, ByVal TasaUsd As Decimal, ByVal Usuario As String) As String
        Dim apicall = NORVALOR.GenerateLog("CreateComprobanteRetencionIVA")
        Try

            Return ApiService.MakeApiCall(Function()
                                              ' The primary write is synchronous: resultado holds
                                              ' the Ws answer before any replica is started, so
                                              ' the WsSTDA copy can never begin ahead of it.
                                              Dim resultado As String = Globales.Ws.CreateComprobanteRetencionIVA(NumDoc, TipoDoc, Comprobante, CodCaja, CodApertura, FechaCompRet, MontoRetencionDoc, MontoRetencionADevolver, TasaUsd, Usuario)
                                              ' This is an exact String match, so " 0", "00" or
                                              ' Nothing all fail it and take the Throw branch. A
                                              ' Nothing reply yields an Exception with an empty
                                              ' message, because String.Format renders a null
                                              ' argument as an empty string.
                                              If resultado = "0" Then
                                                  ' Task.Run queues the replica on the thread pool and
                                                  ' the returned Task is discarded, so this lambda
                                                  ' returns "0" without waiting. The copy may still be
                                                  ' running when the caller proceeds and when
                                                  ' UpdateLog closes the log entry.
                                                  Task.Run(Sub()
                                                               Try
                                                                   ' Any exception from the replica is caught and
                                                                   ' dropped inside the task. A failed copy on WsSTDA
                                                                   ' is neither returned nor logged here, and it does
                                                                   ' not change the "0" already handed back.
                                                                   Globales.WsSTDA.CreateComprobanteRetencionIVA(NumDoc, TipoDoc, Comprobante, CodCaja, CodApertura, FechaCompRet, MontoRetencionDoc, MontoRetencionADevolver, TasaUsd, Usuario)
                                                               Catch exReplica As Exception
                                                               End Try
                                                           End Sub)
                                                  Return resultado
                                              Else
                                                  ' Throwing inside the delegate hands a non-"0" reply
                                                  ' to MakeApiCall as an exception rather than as a
                                                  ' value. In this branch no replica task is ever
                                                  ' started.
                                                  Throw New Exception(String.Format("{0}", resultado))
                                              End If
                                          End Function, Function() Globales.WsSTDA.CreateComprobanteRetencionIVA(codOperacion, cmprRetencion, cmprAsociado, numDocm, codContrib, fechaEmis, mtoBascnt, igvRter, porcImp, numFact), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            ' For a successful write, this update can run before the background replica has
            ' finished, since nothing waits for that task.
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function
#End Region

#Region "Retenciones ISLR"

    ''' <summary>
    ''' Reads by CodCaja only, like the IVA variant above, and returns the service's DataSet
    ''' unchanged.
    ''' </summary>
    Public Overloads Function GetDocumentosPorComprobanteRetISLR(ByVal CodCaja As String) As System.Data.DataSet
        Dim apicall = NORVALOR.GenerateLog("GetDocumentosPorComprobanteRetISLR")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetDocumentosPorComprobanteRetISLR(CodCaja), Function() Globales.WsSTDA.GetDocumentosPorComprobanteRetISLR(CodCaja), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

    ''' <summary>
    ''' Follows the same confirm-then-mirror flow as CreateComprobanteRetencionIVA, but with the
    ''' ISLR operation on both services. Only "0" from Ws counts as success and triggers the
    ''' background copy.
    ''' </summary>
    Public Overloads Function [CreateComprobanteRetencionISLR](ByVal NumDoc As String, ByVal TipoDoc As String, ByVal Comprobante As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal FechaCompRet As DateTime, ByVal MontoRetencionDoc As Decimal, ByVal MontoRetencionADevolver As Decimal, ByVal TasaUsd As Decimal, ByVal Usuario As String) As String
        Dim apicall = NORVALOR.GenerateLog("CreateComprobanteRetencionISLR")
        Try

            Return ApiService.MakeApiCall(Function()
                                              ' The Ws call completes first, and its reply alone
                                              ' decides whether the WsSTDA copy is attempted.
                                              Dim resultado As String = Globales.Ws.CreateComprobanteRetencionISLR(NumDoc, TipoDoc, Comprobante, CodCaja, CodApertura, FechaCompRet, MontoRetencionDoc, MontoRetencionADevolver, TasaUsd, Usuario)
                                              If resultado = "0" Then
                                                  ' This is fire-and-forget: the replica's outcome
                                                  ' never reaches the caller, and a later read from
                                                  ' WsSTDA may not yet reflect this write.
                                                  Task.Run(Sub()
                                                               Try
                                                                   Globales.WsSTDA.CreateComprobanteRetencionISLR(NumDoc, TipoDoc, Comprobante, CodCaja, CodApertura, FechaCompRet, MontoRetencionDoc, MontoRetencionADevolver, TasaUsd, Usuario)
                                                               Catch exReplica As Exception
                                                               End Try
                                                           End Sub)
                                                  Return resultado
                                              Else
                                                  ' The service's reply text becomes the exception
                                                  ' message unchanged. For example, "12" turns into an
                                                  ' Exception whose Message is "12".
                                                  Throw New Exception(String.Format("{0}", resultado))
                                              End If
                                          End Function, Function() Globales.WsSTDA.CreateComprobanteRetencionISLR(codOperacion, cmprRetencion, cmprAsociado, numDocm, codContrib, fechaEmis, mtoBascnt, mtoRetenc, porcRet, numFact), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

#End Region

#Region "Retenciones Municipales"

    ''' <summary>
    ''' Plain read keyed by CodCaja, returning whatever DataSet the invoked service produces.
    ''' </summary>
    Public Overloads Function GetDocumentosPorComprobanteRetMunicipal(ByVal CodCaja As String) As System.Data.DataSet
        Dim apicall = NORVALOR.GenerateLog("GetDocumentosPorComprobanteRetMunicipal")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetDocumentosPorComprobanteRetMunicipal(CodCaja), Function() Globales.WsSTDA.GetDocumentosPorComprobanteRetMunicipal(CodCaja), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

    ''' <summary>
    ''' This is the third variant of the comprobante write. The ten arguments, the "0"-only success
    ''' rule, the background mirror to WsSTDA and the exception for any other reply all match the
    ''' IVA and ISLR methods.
    ''' </summary>
    Public Overloads Function [CreateComprobanteRetencionMunicipal](ByVal NumDoc As String, ByVal TipoDoc As String, ByVal Comprobante As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal FechaCompRet As DateTime, ByVal MontoRetencionDoc As Decimal, ByVal MontoRetencionADevolver As Decimal, ByVal TasaUsd As Decimal, ByVal Usuario As String) As String
        Dim apicall = NORVALOR.GenerateLog("CreateComprobanteRetencionMunicipal")
        Try

            Return ApiService.MakeApiCall(Function()
                                              Dim resultado As String = Globales.Ws.CreateComprobanteRetencionMunicipal(NumDoc, TipoDoc, Comprobante, CodCaja, CodApertura, FechaCompRet, MontoRetencionDoc, MontoRetencionADevolver, TasaUsd, Usuario)
                                              ' As in the sibling methods, success means exactly
                                              ' "0". Any other text, including an empty string, is
                                              ' raised as an exception.
                                              If resultado = "0" Then
                                                  Task.Run(Sub()
                                                               Try
                                                                   ' The replica reuses the captured parameters, so it
                                                                   ' sends the same values the Ws call just sent, even
                                                                   ' though it runs later on another thread.
                                                                   Globales.WsSTDA.CreateComprobanteRetencionMunicipal(NumDoc, TipoDoc, Comprobante, CodCaja, CodApertura, FechaCompRet, MontoRetencionDoc, MontoRetencionADevolver, TasaUsd, Usuario)
                                                               Catch exReplica As Exception
                                                               End Try
                                                           End Sub)
                                                  Return resultado
                                              Else
                                                  ' On this path no background task exists, so a
                                                  ' rejected write is never copied to WsSTDA.
                                                  Throw New Exception(String.Format("{0}", resultado))
                                              End If
                                          End Function, Function() Globales.WsSTDA.CreateComprobanteRetencionMunicipal(codOperacion, cmprRetencion, cmprAsociado, numDocm, codContrib, fechaEmis, mtoBascnt, mtoRetenc, porcRet, numFact), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

#End Region

#Region "Tipos de Retencion"

    ''' <summary>
    ''' Passes cod unchanged and returns the service's DataSet.
    ''' </summary>
    Public Overloads Function GetRetencionAllByCodigo(ByVal cod As String) As System.Data.DataSet
        Dim apicall = NORVALOR.GenerateLog("GetRetencionAllByCodigo")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetRetencionAllByCodigo(cod), Function() Globales.WsSTDA.GetRetencionAllByCodigo(cod), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

    ''' <summary>
    ''' Both filters are Strings passed in the given order, tipoRet first and TipoContribuyente
    ''' second, to each service.
    ''' </summary>
    Public Overloads Function GetRetencionAllByTipoRet(ByVal tipoRet As String, ByVal TipoContribuyente As String) As System.Data.DataSet
        Dim apicall = NORVALOR.GenerateLog("GetRetencionAllByTipoRet")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetRetencionAllByTipoRet(tipoRet, TipoContribuyente), Function() Globales.WsSTDA.GetRetencionAllByTipoRet(tipoRet, TipoContribuyente), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

#End Region

#Region "Cliente Retenciones"

    ''' <summary>
    ''' CodCliente and TipoRet go unchanged to both services. An empty TipoRet is sent as is,
    ''' because nothing in this layer substitutes a default.
    ''' </summary>
    Public Overloads Function GetRetencionAllByCodCliente(ByVal CodCliente As String, ByVal TipoRet As String) As System.Data.DataSet
        Dim apicall = NORVALOR.GenerateLog("GetRetencionAllByCodCliente")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetRetencionAllByCodCliente(CodCliente, TipoRet), Function() Globales.WsSTDA.GetRetencionAllByCodCliente(CodCliente, TipoRet), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

#End Region

#Region "Cajas"

    ''' <summary>
    ''' Reads by codCaja and returns the DataSet as produced by the invoked service.
    ''' </summary>
    Public Overloads Function GetCajaSelectCorrelativos(ByVal codCaja As String) As System.Data.DataSet
        Dim apicall = NORVALOR.GenerateLog("GetCajaSelectCorrelativos")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetCajaSelectCorrelativos(codCaja), Function() Globales.WsSTDA.GetCajaSelectCorrelativos(codCaja), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function
    ''' <summary>
    ''' Same pass-through read by codCaja, but against the GetCaja_Almacen operation, and logged
    ''' under its own name.
    ''' </summary>
    Public Overloads Function GetCaja_Almacen(ByVal codCaja As String) As System.Data.DataSet
        Dim apicall = NORVALOR.GenerateLog("GetCaja_Almacen")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetCaja_Almacen(codCaja), Function() Globales.WsSTDA.GetCaja_Almacen(codCaja), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function
    ''' <summary>
    ''' The parameter casing differs from its neighbours (CodCaja rather than codCaja), which has no
    ''' effect in VB, since identifiers are case-insensitive.
    ''' </summary>
    Public Overloads Function GetCajaSelect(ByVal CodCaja As String) As System.Data.DataSet
        Dim apicall = NORVALOR.GenerateLog("GetCajaSelect")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetCajaSelect(CodCaja), Function() Globales.WsSTDA.GetCajaSelect(CodCaja), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function
    ''' <summary>
    ''' Pass-through read by codCaja. Its log entry is distinct from GetCaja_Almacen's because the
    ''' GenerateLog literal differs.
    ''' </summary>
    Public Overloads Function GetCaja_AlmacenPredeterminado(ByVal codCaja As String) As System.Data.DataSet
        Dim apicall = NORVALOR.GenerateLog("GetCaja_AlmacenPredeterminado")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetCaja_AlmacenPredeterminado(codCaja), Function() Globales.WsSTDA.GetCaja_AlmacenPredeterminado(codCaja), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

    ''' <summary>
    ''' Returns the service's DataSet for codCaja without inspecting rows or columns, so an empty
    ''' DataSet reaches the caller unchanged.
    ''' </summary>
    Public Overloads Function GetConfiguracionSitefByCaja(ByVal codCaja As String) As System.Data.DataSet
        Dim apicall = NORVALOR.GenerateLog("GetConfiguracionSitefByCaja")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetConfiguracionSitefByCaja(codCaja), Function() Globales.WsSTDA.GetConfiguracionSitefByCaja(codCaja), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

    ''' <summary>
    ''' Same pass-through shape as the configuration read above, with the InstaPago operation on
    ''' both services.
    ''' </summary>
    Public Overloads Function GetConfiguracionInstaPagoByCaja(ByVal codCaja As String) As System.Data.DataSet
        Dim apicall = NORVALOR.GenerateLog("GetConfiguracionInstaPagoByCaja")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetConfiguracionInstaPagoByCaja(codCaja), Function() Globales.WsSTDA.GetConfiguracionInstaPagoByCaja(codCaja), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function


    ''' <summary>
    ''' Returns the service's Integer. This proxy does not increment or cache it, so every call asks
    ''' the invoked service afresh.
    ''' </summary>
    Public Overloads Function GetNextNunSeqTraferenciaInternacionalSitefByCaja(ByVal codCaja As String) As Integer
        Dim apicall = NORVALOR.GenerateLog("GetNextNunSeqTraferenciaInternacionalSitefByCaja")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetNextNunSeqTraferenciaInternacionalSitefByCaja(codCaja), Function() Globales.WsSTDA.GetNextNunSeqTraferenciaInternacionalSitefByCaja(codCaja), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

    ''' <summary>
    ''' Uses the same confirm-then-mirror flow as the comprobante writes: nun_seq is written to Ws
    ''' first, and only a "0" reply starts the background copy to WsSTDA with the same codCaja and
    ''' nun_seq. The second delegate passes those same two arguments straight to WsSTDA.
    ''' </summary>
    Public Overloads Function UpdateNunSeqTraferenciaIntSitefByCaja(ByVal codCaja As String, ByVal nun_seq As Integer) As String
        Dim apicall = NORVALOR.GenerateLog("UpdateNunSeqTraferenciaIntSitefByCaja")
        Try

            Return ApiService.MakeApiCall(Function()
                                              ' The Ws update is awaited synchronously, so the
                                              ' reply is known before this lambda decides between
                                              ' mirroring and throwing.
                                              Dim resultado As String = Globales.Ws.UpdateNunSeqTraferenciaIntSitefByCaja(codCaja, nun_seq)
                                              If resultado = "0" Then
                                                  ' The copy is not awaited. A caller that reads the
                                                  ' sequence from WsSTDA right after this returns may
                                                  ' still see the old value.
                                                  Task.Run(Sub()
                                                               Try
                                                                   Globales.WsSTDA.UpdateNunSeqTraferenciaIntSitefByCaja(codCaja, nun_seq)
                                                               Catch exReplica As Exception
                                                               End Try
                                                           End Sub)
                                                  Return resultado
                                              Else
                                                  ' A non-"0" reply becomes an Exception with that
                                                  ' reply as its message, and no copy is attempted.
                                                  Throw New Exception(String.Format("{0}", resultado))
                                              End If
                                          End Function, Function() Globales.WsSTDA.UpdateNunSeqTraferenciaIntSitefByCaja(codCaja, nun_seq), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

#End Region


#Region "Correo"

    ''' <summary>
    ''' Caso is the only selector. The DataSet comes back exactly as the invoked service returns it.
    ''' </summary>
    Public Overloads Function GetCorreoNotificacion(ByVal Caso As String) As System.Data.DataSet
        Dim apicall = NORVALOR.GenerateLog("GetCorreoNotificacion")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetCorreoNotificacion(Caso), Function() Globales.WsSTDA.GetCorreoNotificacion(Caso), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

#End Region

#Region "MensajeriaSMS"

    ''' <summary>
    ''' Same Caso-keyed pass-through as the mail read above, but for the SMS operation.
    ''' </summary>
    Public Overloads Function GetNumerosNotificacionSMS(ByVal Caso As String) As System.Data.DataSet
        Dim apicall = NORVALOR.GenerateLog("GetNumerosNotificacionSMS")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetNumerosNotificacionSMS(Caso), Function() Globales.WsSTDA.GetNumerosNotificacionSMS(Caso), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function


#End Region

#Region "Login"

    ''' <summary>
    ''' Pass is forwarded unchanged to the Login operation of both services, and this layer neither
    ''' transforms nor checks it. Only the literal "Login" goes to GenerateLog; Pass is not given to
    ''' the logging calls.
    ''' </summary>
    Public Overloads Function Login(ByVal Pass As String) As System.Data.DataSet
        Dim apicall = NORVALOR.GenerateLog("Login")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.Login(Pass), Function() Globales.WsSTDA.Login(Pass), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

    ''' <summary>
    ''' Same single-argument pass-through as Login, with the DataUserLogin operation. Pass is
    ''' captured by both lambdas.
    ''' </summary>
    Public Overloads Function DataUserLogin(ByVal Pass As String) As System.Data.DataSet
        Dim apicall = NORVALOR.GenerateLog("DataUserLogin")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.DataUserLogin(Pass), Function() Globales.WsSTDA.DataUserLogin(Pass), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function
    ''' <summary>
    ''' Returns the service's Boolean for the UserID and Window pair. No result is cached here, so
    ''' each check is a fresh remote call.
    ''' </summary>
    Public Overloads Function HasAccessFRONT(ByVal UserID As String, ByVal Window As String) As Boolean
        Dim apicall = NORVALOR.GenerateLog("HasAccessFRONT")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.HasAccessFRONT(UserID, Window), Function() Globales.WsSTDA.HasAccessFRONT(UserID, Window), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

#End Region

#Region "Componente de Ventas"

    ''' <summary>
    ''' Passes codigo to GetSapVendedoresById on both services and returns the DataSet as is.
    ''' </summary>
    Public Overloads Function GetSapVendedoresById(ByVal codigo As String) As System.Data.DataSet
        Dim apicall = NORVALOR.GenerateLog("GetSapVendedoresById")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetSapVendedoresById(codigo), Function() Globales.WsSTDA.GetSapVendedoresById(codigo), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

    ''' <summary>
    ''' Same pass-through with the GetVendedorPorUsuario operation. The parameter name codigo is
    ''' shared with the method above, but it is sent to a different remote operation.
    ''' </summary>
    Public Overloads Function GetVendedorPorUsuario(ByVal codigo As String) As System.Data.DataSet
        Dim apicall = NORVALOR.GenerateLog("GetVendedorPorUsuario")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetVendedorPorUsuario(codigo), Function() Globales.WsSTDA.GetVendedorPorUsuario(codigo), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

#End Region

#Region "Metodo de imagenes"

    ''' <summary>
    ''' Returns a String, not a DataSet. Codigo and CodListaPrecio go in that order to both
    ''' services, and the text is handed back without decoding.
    ''' </summary>
    Public Overloads Function GetImagenArticulo(ByVal Codigo As String, ByVal CodListaPrecio As String) As String
        Dim apicall = NORVALOR.GenerateLog("GetImagenArticulo")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetImagenArticulo(Codigo, CodListaPrecio), Function() Globales.WsSTDA.GetImagenArticulo(Codigo, CodListaPrecio), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function


    ''' <summary>
    ''' Single-code variant returning the service's String unchanged, under its own log name.
    ''' </summary>
    Public Overloads Function GetImagen(ByVal codigo As String) As String
        Dim apicall = NORVALOR.GenerateLog("GetImagen")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetImagen(codigo), Function() Globales.WsSTDA.GetImagen(codigo), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function


#End Region

#Region "Info App POS"
    ''' <summary>
    ''' Caso-keyed read, following the same pattern as the notification lookups above.
    ''' </summary>
    Public Overloads Function GetInfoAppPOS(ByVal Caso As String) As System.Data.DataSet
        Dim apicall = NORVALOR.GenerateLog("GetInfoAppPOS")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetInfoAppPOS(Caso), Function() Globales.WsSTDA.GetInfoAppPOS(Caso), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

#End Region

#Region "Funciones para Whatsapp"

    ''' <summary>
    ''' Passes Caso to GetInfoPlantillaWhsApp and returns the DataSet untouched.
    ''' </summary>
    Public Overloads Function GetInfoPlantillaWhsApp(ByVal Caso As String) As System.Data.DataSet
        Dim apicall = NORVALOR.GenerateLog("GetInfoPlantillaWhsApp")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetInfoPlantillaWhsApp(Caso), Function() Globales.WsSTDA.GetInfoPlantillaWhsApp(Caso), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

#End Region

#Region "MetodosAgregadosFACTURAS"

    ''' <summary>
    ''' Returns the service's Integer for numcaja. The meaning of the count is left to callers,
    ''' since nothing here compares it to anything.
    ''' </summary>
    Public Overloads Function GetValidarFacturasSinDespachar(ByVal numcaja As String) As Integer
        Dim apicall = NORVALOR.GenerateLog("GetValidarFacturasSinDespachar")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetValidarFacturasSinDespachar(numcaja), Function() Globales.WsSTDA.GetValidarFacturasSinDespachar(numcaja), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function


#End Region

#Region "Metodos para aumentar tamano de varchar en DB"
    ''' <summary>
    ''' Returns the service's String for codigo without parsing it, even though the operation name
    ''' mentions XML.
    ''' </summary>
    Public Overloads Function GetImagenXML(ByVal codigo As String) As String
        Dim apicall = NORVALOR.GenerateLog("GetImagenXML")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetImagenXML(codigo), Function() Globales.WsSTDA.GetImagenXML(codigo), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function
#End Region

#Region "INSERCION AUDITORIA APERTURA CAJA"
    ''' <summary>
    ''' This is a plain pass-through write. Unlike the comprobante methods, the Ws delegate returns
    ''' the service's string as is, with no "0" check, and this method starts no background replica.
    ''' </summary>
    Public Overloads Function [CreateAuditoria](ByVal IdUsuario As String, ByVal Fecha As DateTime, ByVal Modulo As String, ByVal Accion As String, ByVal TipoAccion As String, ByVal AprobadoPor As String) As String
        Dim apicall = NORVALOR.GenerateLog("CreateAuditoria")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.CreateAuditoria(IdUsuario, Fecha, Modulo, Accion, TipoAccion, AprobadoPor), Function() Globales.WsSTDA.CreateAuditoria(IdUsuario, Fecha, Modulo, Accion, TipoAccion, AprobadoPor), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function
#End Region

#Region "FUNCIONES PARA REPORTE DE VENTAS SIN EXISTENCIA"

    ''' <summary>
    ''' cantidad and existencia are Decimals sent as received. As with CreateAuditoria, the reply
    ''' string is returned unchanged, and no replica task is started from here.
    ''' </summary>
    Public Overloads Function [CreateAuditoriaVentasFueraExistencia](ByVal IdUsuario As String, ByVal Sucursal As String, ByVal NroDocumento As String, ByVal CodBarra As String, ByVal Almacen As String, ByVal Descripcion As String, ByVal cantidad As Decimal, ByVal existencia As Decimal, ByVal Fecha As DateTime, ByVal AprobadoPor As String, ByVal Modulo As String, ByVal CodArticulo As String) As String
        Dim apicall = NORVALOR.GenerateLog("CreateAuditoriaVentasFueraExistencia")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.CreateAuditoriaVentasFueraExistencia(IdUsuario, Sucursal, NroDocumento, CodBarra, Descripcion, cantidad, existencia, Fecha, AprobadoPor, Modulo, CodArticulo), Function() Globales.WsSTDA.CreateAuditoriaVentasFueraExistencia(IdUsuario, Sucursal, NroDocumento, CodBarra, Descripcion, cantidad, existencia, Fecha, AprobadoPor, Modulo, CodArticulo), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

    ''' <summary>
    ''' NroDocumento is a String and goes to both services unchanged.
    ''' </summary>
    Public Overloads Function [DeleteAuditoriaVentasExis](ByVal IdUsuario As String, ByVal NroDocumento As String) As String
        ' Deletion takes the same pass-through path as the auditoria creates: whatever string the
        ' invoked service returns is handed back, with no "0" check in this method.
        Dim apicall = NORVALOR.GenerateLog("DeleteAuditoriaVentasExis")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.DeleteAuditoriaVentasExis(IdUsuario, NroDocumento), Function() Globales.WsSTDA.DeleteAuditoriaVentasExis(IdUsuario, NroDocumento), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

#End Region

#Region "FUNCIONES PARA CALIFICACIONES AUTOPAGO"

    ''' <summary>
    ''' This is a pass-through write like CreateAuditoria. Valor and Cedula are Strings sent
    ''' untouched, and the reply is returned without interpretation.
    ''' </summary>
    Public Overloads Function [CreateAuditoriaCalificacionAutopago](ByVal IdUsuario As String, ByVal Fecha As DateTime, ByVal Modulo As String, ByVal Valor As String, ByVal Cedula As String, ByVal Cliente As String) As String
        Dim apicall = NORVALOR.GenerateLog("CreateAuditoriaCalificacionAutopago")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.CreateAuditoriaCalificacionAutopago(IdUsuario, Fecha, Modulo, Valor, Cedula, Cliente), Function() Globales.WsSTDA.CreateAuditoriaCalificacionAutopago(IdUsuario, Fecha, Modulo, Valor, Cedula, Cliente), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

#End Region

#Region "FUNCIONES PARA AUDITORIA DETALLADA"

    ''' <summary>
    ''' TipoAccion and ValorAnterior are Strings passed through unchanged, and nothing here parses or
    ''' checks them.
    ''' </summary>
    Public Overloads Function [CreateAuditoriaDetallada](ByVal IdUsuario As String, ByVal NombreEquipo As String, ByVal IPCliente As String, ByVal Modulo As String, ByVal Accion As String, ByVal TipoAccion As String, ByVal ValorAnterior As String, ByVal ValorNuevo As String, ByVal AprobadoPor As String, ByVal DetallesExtra As String) As String
        ' The ten Strings go in the same order to both services. The reply comes back as is, with
        ' no success code checked and no background copy started.
        Dim apicall = NORVALOR.GenerateLog("CreateAuditoriaDetallada")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.CreateAuditoriaDetallada(IdUsuario, NombreEquipo, IPCliente, Modulo, Accion, TipoAccion, ValorAnterior, ValorNuevo, AprobadoPor, DetallesExtra), Function() Globales.WsSTDA.CreateAuditoriaDetallada(IdUsuario, NombreEquipo, IPCliente, Modulo, Accion, TipoAccion, ValorAnterior, ValorNuevo, AprobadoPor, DetallesExtra), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

#End Region

#Region "FUNCIONES PARA MERCHANT"

    ''' <summary>
    ''' Looks up by idterminal and returns the service's DataSet unchanged.
    ''' </summary>
    Public Overloads Function GetBuscarCtaMerchant(ByVal idterminal As String) As System.Data.DataSet
        Dim apicall = NORVALOR.GenerateLog("GetBuscarCtaMerchant")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetBuscarCtaMerchant(idterminal), Function() Globales.WsSTDA.GetBuscarCtaMerchant(idterminal), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

    ''' <summary>
    ''' All 25 inputs are Strings, including amounts, dates and times, so no formatting or parsing
    ''' happens here. The first delegate applies the same "0"-only success rule and background
    ''' mirror to WsSTDA as the comprobante methods.
    ''' </summary>
    Public Overloads Function [CreateUpdateRespuestaMerchant](ByVal CodRespuesta As String, ByVal MensajeRespuesta As String, ByVal NumSeq As String, ByVal NumeroTarjeta As String, ByVal Cedula As String, ByVal MontoTransaccion As String, ByVal TipoCuenta As String, ByVal TipoTarjeta As String, ByVal FechaTransaccion As String, ByVal HoraTransaccion As String, ByVal TerminalVirtual As String, ByVal TipoTransaccion As String, ByVal NumeroAutorizacion As String, ByVal CodigoAfiliacion As String, ByVal Tid As String, ByVal NumeroReferencia As String, ByVal NombreAutorizador As String, ByVal CodigoAdquiriente As String, ByVal NumeroLote As String, ByVal TipoProducto As String, ByVal TipoMoneda As String, ByVal DescrMoneda As String, ByVal TipoCriptomoneda As String, ByVal DescrCriptomoneda As String, ByVal MontoCriptomoneda As String) As String
        Dim apicall = NORVALOR.GenerateLog("CreateUpdateRespuestaMerchant")
        Try

            Return ApiService.MakeApiCall(Function()
                                              ' The Ws write finishes before the reply is tested,
                                              ' so the mirror can only start after the primary has
                                              ' answered.
                                              Dim resultado As String = Globales.Ws.CreateUpdateRespuestaMerchant(CodRespuesta, MensajeRespuesta, NumSeq, NumeroTarjeta, Cedula, MontoTransaccion, TipoCuenta, TipoTarjeta, FechaTransaccion, HoraTransaccion, TerminalVirtual, TipoTransaccion, NumeroAutorizacion, CodigoAfiliacion, Tid, NumeroReferencia, NombreAutorizador, CodigoAdquiriente, NumeroLote, TipoProducto, TipoMoneda, DescrMoneda, TipoCriptomoneda, DescrCriptomoneda, MontoCriptomoneda)
                                              ' Exact match on "0": any other reply, such as an
                                              ' empty string, skips the mirror and is raised as an
                                              ' exception.
                                              If resultado = "0" Then
                                                  Task.Run(Sub()
                                                               Try
                                                                   ' The replica receives the same 25 arguments in the
                                                                   ' same order as the Ws call above. When a field is
                                                                   ' added, both argument lists must be changed
                                                                   ' identically, or the two services will store
                                                                   ' different data.
                                                                   Globales.WsSTDA.CreateUpdateRespuestaMerchant(CodRespuesta, MensajeRespuesta, NumSeq, NumeroTarjeta, Cedula, MontoTransaccion, TipoCuenta, TipoTarjeta, FechaTransaccion, HoraTransaccion, TerminalVirtual, TipoTransaccion, NumeroAutorizacion, CodigoAfiliacion, Tid, NumeroReferencia, NombreAutorizador, CodigoAdquiriente, NumeroLote, TipoProducto, TipoMoneda, DescrMoneda, TipoCriptomoneda, DescrCriptomoneda, MontoCriptomoneda)
                                                               Catch exReplica As Exception
                                                               End Try
                                                           End Sub)
                                                  Return resultado
                                              Else
                                                  ' The reply text becomes the exception message
                                                  ' verbatim, so callers that catch it can read the
                                                  ' service's code from Message.
                                                  Throw New Exception(String.Format("{0}", resultado))
                                              End If
                                          End Function, Function() Globales.WsSTDA.CreateUpdateRespuestaMerchant(codTerminal, codAfiliado, codResp, mensajeResp, numSeq, batch, numTrans, moneda, totalTrans, tax, tip, autorizacion, refer, cardTerminalID, cardHolderName, applicationLabel, aid, transactionDate, fecha_hora, num_reverso, cod_reverso, usuario, numcaja, idTransSitef, fechaTransSitef), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

#End Region

#Region "ECOMMERCE"
    ''' <summary>
    ''' Sucursal is an Integer, and the result is a String rather than a DataSet, so callers must
    ''' interpret the text themselves.
    ''' </summary>
    Public Overloads Function [GetFacturasApiEcommerce](ByVal Sucursal As Integer) As String
        Dim apicall = NORVALOR.GenerateLog("GetFacturasApiEcommerce")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetFacturasApiEcommerce(Sucursal), Function() Globales.WsSTDA.GetFacturasApiEcommerce(Sucursal), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

    ''' <summary>
    ''' Passes NumFactura unchanged and returns the service's DataSet.
    ''' </summary>
    Public Overloads Function GetPagosEsperaEcommerce(ByVal NumFactura As String) As System.Data.DataSet
        Dim apicall = NORVALOR.GenerateLog("GetPagosEsperaEcommerce")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetPagosEsperaEcommerce(NumFactura), Function() Globales.WsSTDA.GetPagosEsperaEcommerce(NumFactura), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

#End Region

#Region "Token"
    ''' <summary>
    ''' Pass is sent unchanged to GetToken on both services, and the resulting String is returned
    ''' without checks. Only the literal "GetToken" is logged by GenerateLog, not Pass.
    ''' </summary>
    Public Overloads Function GetToken(ByVal Pass As String) As String
        Dim apicall = NORVALOR.GenerateLog("GetToken")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetToken(Pass), Function() Globales.WsSTDA.GetToken(Pass), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

#End Region

#Region "CLIENTE POR ESTRUCTURA"
    ''' <summary>
    ''' Passes cod to GetClienteEstructura on both services and returns the DataSet as produced.
    ''' </summary>
    Public Overloads Function GetClienteEstructura(ByVal cod As String) As System.Data.DataSet
        Dim apicall = NORVALOR.GenerateLog("GetClienteEstructura")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetClienteEstructura(cod), Function() Globales.WsSTDA.GetClienteEstructura(cod), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

    ''' <summary>
    ''' Address read keyed by codcliente. Like every method here, it closes its log entry in Finally
    ''' whether the call succeeds or throws.
    ''' </summary>
    Public Overloads Function GetDireccionesClienteByCodCliente(ByVal codcliente As String) As System.Data.DataSet
        Dim apicall = NORVALOR.GenerateLog("GetDireccionesClienteByCodCliente")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetDireccionesClienteByCodCliente(codcliente), Function() Globales.WsSTDA.GetDireccionesClienteByCodCliente(codcliente), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function
#End Region

End Class
