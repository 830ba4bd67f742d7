Partial Public Class WSProxySTDA

    ''' <summary>
    ''' Every method in this class has the same shape. It opens a log entry and hands
    ''' ApiService.MakeApiCall a call to Globales.Ws and the same call to Globales.WsSTDA. It then
    ''' closes the log entry in Finally. Both lambdas pass the same arguments in the same order, so
    ''' either service gets an identical request.
    ''' </summary>
    Public Overloads Function GetExistenciaUbicacionArticuloByCodigo(ByVal codigo As String, ByVal almacen As String, ByVal ubicacion As String, ByVal lote As String) As System.Data.DataSet
        ' GenerateLog runs before Try, so if it throws, no entry exists and UpdateLog is never
        ' reached. The label string matches the method name and has to be renamed along with it.
        Dim apicall = NORVALOR.GenerateLog("GetExistenciaUbicacionArticuloByCodigo")
        Try

            ' Nothing runs here: these lambdas are only built and handed over, and MakeApiCall
            ' decides which of them is invoked.
            Return ApiService.MakeApiCall(Function() Globales.Ws.GetExistenciaUbicacionArticuloByCodigo(codigo, almacen, ubicacion, lote), Function() Globales.WsSTDA.GetExistenciaUbicacionArticuloByCodigo(codigo, almacen, ubicacion, lote), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            ' An exception that escapes MakeApiCall goes back to the caller, and Finally closes
            ' the log entry first.
            Throw ex
        Finally
            ' This runs on success and on failure, so each GenerateLog entry is updated exactly
            ' once per call.
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

    Public Overloads Function GetUbicacionesByCodArticuloNC(ByVal codigo As String, ByVal almacen As String, ByVal activo As Integer) As System.Data.DataSet
        Dim apicall = NORVALOR.GenerateLog("GetUbicacionesByCodArticuloNC")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetUbicacionesByCodArticuloNC(codigo, almacen, activo), Function() Globales.WsSTDA.GetUbicacionesByCodArticuloNC(codigo, almacen, activo), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

    Public Overloads Function GetSerialSolicitado(ByVal codigo As String, ByVal valor As Decimal) As Boolean
        Dim apicall = NORVALOR.GenerateLog("GetSerialSolicitado")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetSerialSolicitado(codigo, valor), Function() Globales.WsSTDA.GetSerialSolicitado(codigo, valor), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function


#Region "Tasas"

    ''' <summary>
    ''' The brackets only escape the identifier; callers use the plain name. The same holds for the
    ''' other bracketed methods in this class.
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
    Public Overloads Function GetDocumentosPorComprobanteRetIVA(ByVal cmprRet As String) As System.Data.DataSet
        Dim apicall = NORVALOR.GenerateLog("GetDocumentosPorComprobanteRetIVA")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetDocumentosPorComprobanteRetIVA(cmprRet), Function() Globales.WsSTDA.GetDocumentosPorComprobanteRetIVA(cmprRet), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

    ''' <summary>
    ''' Writes a VAT withholding receipt. Unlike the plain reads, the primary lambda checks the
    ''' reply and copies a successful write to the standalone service.
    ''' </summary>
    Public Overloads Function [CreateComprobanteRetencionIVA](ByVal codOperacion As String, ByVal cmprRetencion As String, ByVal cmprAsociado As String, ByVal numDocm As String, ByVal codContrib As String, ByVal fechaEmis As DateTime, ByVal mtoBascnt As Decimal, ByVal igvRter As Decimal, ByVal porcImp As Decimal, ByVal numFact As String) As String
        Dim apicall = NORVALOR.GenerateLog("CreateComprobanteRetencionIVA")
        Try

            ' Only this first lambda makes the background copy. If MakeApiCall ends up running the
            ' second lambda, the receipt is written to WsSTDA alone, and nothing here sends it to
            ' the main service afterwards.
            Return ApiService.MakeApiCall(Function()
                                              Dim resultado As String = Globales.Ws.CreateComprobanteRetencionIVA(codOperacion, cmprRetencion, cmprAsociado, numDocm, codContrib, fechaEmis, mtoBascnt, igvRter, porcImp, numFact)
                                              ' "0" is the only reply accepted as success. A
                                              ' Nothing reply compares equal to "" in Visual
                                              ' Basic, so it also takes the Else branch.
                                              If resultado = "0" Then
                                                  ' The copy is fire-and-forget because the task is
                                                  ' never awaited. The caller gets "0" before the
                                                  ' standalone service has the receipt, and still gets
                                                  ' it if that copy never succeeds.
                                                  Task.Run(Sub()
                                                               Try
                                                                   ' The parameters are ByVal and never reassigned, so
                                                                   ' the background call sends exactly the values the
                                                                   ' main service received. Any exception from this
                                                                   ' call is swallowed, with no retry or log.
                                                                   Globales.WsSTDA.CreateComprobanteRetencionIVA(codOperacion, cmprRetencion, cmprAsociado, numDocm, codContrib, fechaEmis, mtoBascnt, igvRter, porcImp, numFact)
                                                               Catch exReplica As Exception
                                                               End Try
                                                           End Sub)
                                                  ' Returned without waiting for the task started
                                                  ' above.
                                                  Return resultado
                                              Else
                                                  ' A non-"0" reply becomes an exception whose message
                                                  ' is the reply text. For example, "E12" gives
                                                  ' Message "E12", and Nothing gives an empty message.
                                                  ' Callers therefore never receive a non-"0" string
                                                  ' from the main service, only an exception or
                                                  ' whatever the second lambda returns.
                                                  Throw New Exception(String.Format("{0}", resultado))
                                              End If
                                          End Function, Function() Globales.WsSTDA.CreateComprobanteRetencionIVA(codOperacion, cmprRetencion, cmprAsociado, numDocm, codContrib, fechaEmis, mtoBascnt, igvRter, porcImp, numFact), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function
#End Region

#Region "Retenciones ISLR"

    Public Overloads Function GetDocumentosPorComprobanteRetISLR(ByVal cmprRet As String) As System.Data.DataSet
        Dim apicall = NORVALOR.GenerateLog("GetDocumentosPorComprobanteRetISLR")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetDocumentosPorComprobanteRetISLR(cmprRet), Function() Globales.WsSTDA.GetDocumentosPorComprobanteRetISLR(cmprRet), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

    ''' <summary>
    ''' Follows the same rules as CreateComprobanteRetencionIVA: only "0" counts as success, and
    ''' success starts an unawaited, error-swallowing copy to WsSTDA. Any other reply is thrown as
    ''' an exception carrying the reply text.
    ''' </summary>
    Public Overloads Function [CreateComprobanteRetencionISLR](ByVal codOperacion As String, ByVal cmprRetencion As String, ByVal cmprAsociado As String, ByVal numDocm As String, ByVal codContrib As String, ByVal fechaEmis As DateTime, ByVal mtoBascnt As Decimal, ByVal mtoRetenc As Decimal, ByVal porcRet As Decimal, ByVal numFact As String) As String
        Dim apicall = NORVALOR.GenerateLog("CreateComprobanteRetencionISLR")
        Try

            ' The copy to the standalone service happens only on this path. A result produced by
            ' the second lambda is not sent to the main service.
            Return ApiService.MakeApiCall(Function()
                                              Dim resultado As String = Globales.Ws.CreateComprobanteRetencionISLR(codOperacion, cmprRetencion, cmprAsociado, numDocm, codContrib, fechaEmis, mtoBascnt, mtoRetenc, porcRet, numFact)
                                              If resultado = "0" Then
                                                  ' The caller can see "0" while the standalone copy
                                                  ' is still pending, or after it has failed silently.
                                                  Task.Run(Sub()
                                                               Try
                                                                   Globales.WsSTDA.CreateComprobanteRetencionISLR(codOperacion, cmprRetencion, cmprAsociado, numDocm, codContrib, fechaEmis, mtoBascnt, mtoRetenc, porcRet, numFact)
                                                               Catch exReplica As Exception
                                                               End Try
                                                           End Sub)
                                                  Return resultado
                                              Else
                                                  ' The reply text becomes the exception message
                                                  ' unchanged.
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

    Public Overloads Function GetDocumentosPorComprobanteRetMunicipal(ByVal cmprRet As String) As System.Data.DataSet
        Dim apicall = NORVALOR.GenerateLog("GetDocumentosPorComprobanteRetMunicipal")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetDocumentosPorComprobanteRetMunicipal(cmprRet), Function() Globales.WsSTDA.GetDocumentosPorComprobanteRetMunicipal(cmprRet), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

    ''' <summary>
    ''' This is the municipal variant of the same write. It has the same "0" rule, background copy,
    ''' and exception on any other reply.
    ''' </summary>
    Public Overloads Function [CreateComprobanteRetencionMunicipal](ByVal codOperacion As String, ByVal cmprRetencion As String, ByVal cmprAsociado As String, ByVal numDocm As String, ByVal codContrib As String, ByVal fechaEmis As DateTime, ByVal mtoBascnt As Decimal, ByVal mtoRetenc As Decimal, ByVal porcRet As Decimal, ByVal numFact As String) As String
        Dim apicall = NORVALOR.GenerateLog("CreateComprobanteRetencionMunicipal")
        Try

            ' Only this primary path sends the background copy to WsSTDA.
            Return ApiService.MakeApiCall(Function()
                                              Dim resultado As String = Globales.Ws.CreateComprobanteRetencionMunicipal(codOperacion, cmprRetencion, cmprAsociado, numDocm, codContrib, fechaEmis, mtoBascnt, mtoRetenc, porcRet, numFact)
                                              If resultado = "0" Then
                                                  ' This task is not awaited, and its failure is
                                                  ' swallowed, so success here does not prove the
                                                  ' standalone service holds the receipt.
                                                  Task.Run(Sub()
                                                               Try
                                                                   Globales.WsSTDA.CreateComprobanteRetencionMunicipal(codOperacion, cmprRetencion, cmprAsociado, numDocm, codContrib, fechaEmis, mtoBascnt, mtoRetenc, porcRet, numFact)
                                                               Catch exReplica As Exception
                                                               End Try
                                                           End Sub)
                                                  Return resultado
                                              Else
                                                  ' A non-"0" reply is thrown and never returned as a
                                                  ' value.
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

    Public Overloads Function GetRetencionAllByTipoRet(ByVal tipoRet As String, ByVal cod As String) As System.Data.DataSet
        Dim apicall = NORVALOR.GenerateLog("GetRetencionAllByTipoRet")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetRetencionAllByTipoRet(tipoRet, cod), Function() Globales.WsSTDA.GetRetencionAllByTipoRet(tipoRet, cod), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

#End Region

#Region "Cliente Retenciones"

    Public Overloads Function GetRetencionAllByCodCliente(ByVal tipoRet As String, ByVal codCliente As String) As System.Data.DataSet
        Dim apicall = NORVALOR.GenerateLog("GetRetencionAllByCodCliente")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetRetencionAllByCodCliente(tipoRet, codCliente), Function() Globales.WsSTDA.GetRetencionAllByCodCliente(tipoRet, codCliente), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

#End Region

#Region "Cajas"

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
    Public Overloads Function GetCajaSelect(ByVal usuario As String) As System.Data.DataSet
        Dim apicall = NORVALOR.GenerateLog("GetCajaSelect")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetCajaSelect(usuario), Function() Globales.WsSTDA.GetCajaSelect(usuario), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function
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
    ''' This read and UpdateNunSeqTraferenciaIntSitefByCaja are separate service calls. The update's
    ''' copy to WsSTDA runs in the background, so a read answered by the standalone service just
    ''' after an update can still return the old number.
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
    ''' Stores the sequence number for the till. Like the withholding writes, it accepts only "0",
    ''' copies to WsSTDA without waiting, and throws the reply text otherwise.
    ''' </summary>
    Public Overloads Function UpdateNunSeqTraferenciaIntSitefByCaja(ByVal codCaja As String, ByVal nun_seq As Integer) As String
        Dim apicall = NORVALOR.GenerateLog("UpdateNunSeqTraferenciaIntSitefByCaja")
        Try

            ' The background copy is made only from this lambda. A value written through the
            ' second lambda stays on the standalone service only.
            Return ApiService.MakeApiCall(Function()
                                              Dim resultado As String = Globales.Ws.UpdateNunSeqTraferenciaIntSitefByCaja(codCaja, nun_seq)
                                              If resultado = "0" Then
                                                  ' The copy is not awaited, and any error from it is
                                                  ' discarded, so the two services can hold different
                                                  ' sequence numbers for the same till.
                                                  Task.Run(Sub()
                                                               Try
                                                                   Globales.WsSTDA.UpdateNunSeqTraferenciaIntSitefByCaja(codCaja, nun_seq)
                                                               Catch exReplica As Exception
                                                               End Try
                                                           End Sub)
                                                  Return resultado
                                              Else
                                                  ' Any reply other than "0", including Nothing, ends
                                                  ' up here as an exception.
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

    Public Overloads Function GetCorreoNotificacion(ByVal codCaja As String) As System.Data.DataSet
        Dim apicall = NORVALOR.GenerateLog("GetCorreoNotificacion")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetCorreoNotificacion(codCaja), Function() Globales.WsSTDA.GetCorreoNotificacion(codCaja), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

#End Region

#Region "MensajeriaSMS"

    Public Overloads Function GetNumerosNotificacionSMS(ByVal codCaja As String) As System.Data.DataSet
        Dim apicall = NORVALOR.GenerateLog("GetNumerosNotificacionSMS")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetNumerosNotificacionSMS(codCaja), Function() Globales.WsSTDA.GetNumerosNotificacionSMS(codCaja), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function


#End Region

#Region "Login"

    ''' <summary>
    ''' Login, DataUserLogin and HasAccessFRONT can each be answered by either service. The second
    ''' lambda only gives the same outcome if the user's data exists on the standalone service too.
    ''' </summary>
    Public Overloads Function Login(ByVal user As String) As System.Data.DataSet
        Dim apicall = NORVALOR.GenerateLog("Login")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.Login(user), Function() Globales.WsSTDA.Login(user), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

    Public Overloads Function DataUserLogin(ByVal user As String) As System.Data.DataSet
        Dim apicall = NORVALOR.GenerateLog("DataUserLogin")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.DataUserLogin(user), Function() Globales.WsSTDA.DataUserLogin(user), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function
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

    Public Overloads Function GetImagenArticulo(ByVal codigoarticulo As String, ByVal Almacen As String) As String
        Dim apicall = NORVALOR.GenerateLog("GetImagenArticulo")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetImagenArticulo(codigoarticulo, Almacen), Function() Globales.WsSTDA.GetImagenArticulo(codigoarticulo, Almacen), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function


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
    Public Overloads Function GetInfoAppPOS(ByVal ip_pc As String) As System.Data.DataSet
        Dim apicall = NORVALOR.GenerateLog("GetInfoAppPOS")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetInfoAppPOS(ip_pc), Function() Globales.WsSTDA.GetInfoAppPOS(ip_pc), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

#End Region

#Region "Funciones para Whatsapp"

    Public Overloads Function GetInfoPlantillaWhsApp(ByVal doc_sap As String) As System.Data.DataSet
        Dim apicall = NORVALOR.GenerateLog("GetInfoPlantillaWhsApp")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetInfoPlantillaWhsApp(doc_sap), Function() Globales.WsSTDA.GetInfoPlantillaWhsApp(doc_sap), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

#End Region

#Region "MetodosAgregadosFACTURAS"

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
    ''' The reply is returned as is, with no "0" check and no background copy. This audit record
    ''' reaches WsSTDA only when MakeApiCall runs the second lambda. The same applies to the other
    ''' audit methods below.
    ''' </summary>
    Public Overloads Function [CreateAuditoria](ByVal numcaja As String, ByVal fechapertura As DateTime, ByVal e_itv As String, ByVal s_itv As String, ByVal t_itv As String, ByVal cant_star As String) As String
        Dim apicall = NORVALOR.GenerateLog("CreateAuditoria")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.CreateAuditoria(numcaja, fechapertura, e_itv, s_itv, t_itv, cant_star), Function() Globales.WsSTDA.CreateAuditoria(numcaja, fechapertura, e_itv, s_itv, t_itv, cant_star), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function
#End Region

#Region "FUNCIONES PARA REPORTE DE VENTAS SIN EXISTENCIA"

    ''' <summary>
    ''' There is no reply check and no background copy, so the record is stored on whichever service
    ''' handles the call.
    ''' </summary>
    Public Overloads Function [CreateAuditoriaVentasFueraExistencia](ByVal numcaja As String, ByVal codarticulo As String, ByVal desarticulo As String, ByVal usuario As String, ByVal Almacen As String, ByVal umedida As String, ByVal cantidad As Decimal, ByVal existencia As Decimal, ByVal fechatransaccion As DateTime, ByVal hora_transaccion As String, ByVal cotteo_venta As String, ByVal documeno_venta As String) As String
        Dim apicall = NORVALOR.GenerateLog("CreateAuditoriaVentasFueraExistencia")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.CreateAuditoriaVentasFueraExistencia(numcaja, codarticulo, desarticulo, usuario, umedida, cantidad, existencia, fechatransaccion, hora_transaccion, cotteo_venta, documeno_venta), Function() Globales.WsSTDA.CreateAuditoriaVentasFueraExistencia(numcaja, codarticulo, desarticulo, usuario, umedida, cantidad, existencia, fechatransaccion, hora_transaccion, cotteo_venta, documeno_venta), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

    ''' <summary>
    ''' fechat is a String and goes to both services unchanged, so both must accept the same text
    ''' format.
    ''' </summary>
    Public Overloads Function [DeleteAuditoriaVentasExis](ByVal itemcode As String, ByVal fechat As String) As String
        Dim apicall = NORVALOR.GenerateLog("DeleteAuditoriaVentasExis")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.DeleteAuditoriaVentasExis(itemcode, fechat), Function() Globales.WsSTDA.DeleteAuditoriaVentasExis(itemcode, fechat), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

#End Region

#Region "FUNCIONES PARA CALIFICACIONES AUTOPAGO"

    ''' <summary>
    ''' There is no reply check or background copy, so the rating is stored only where the call is
    ''' handled.
    ''' </summary>
    Public Overloads Function [CreateAuditoriaCalificacionAutopago](ByVal idTransSitef As String, ByVal fechaTransSitef As DateTime, ByVal numCaja As String, ByVal calificacion As String, ByVal usuario As String, ByVal opcion As String) As String
        Dim apicall = NORVALOR.GenerateLog("CreateAuditoriaCalificacionAutopago")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.CreateAuditoriaCalificacionAutopago(idTransSitef, fechaTransSitef, numCaja, calificacion, usuario, opcion), Function() Globales.WsSTDA.CreateAuditoriaCalificacionAutopago(idTransSitef, fechaTransSitef, numCaja, calificacion, usuario, opcion), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

#End Region

#Region "FUNCIONES PARA AUDITORIA DETALLADA"

    ''' <summary>
    ''' monto and fechatransaccion are Strings passed through unchanged, and nothing here parses or
    ''' checks them.
    ''' </summary>
    Public Overloads Function [CreateAuditoriaDetallada](ByVal num_doc As String, ByVal cod_trans As String, ByVal usuario As String, ByVal num_caja As String, ByVal desc_transac As String, ByVal monto As String, ByVal fechatransaccion As String, ByVal hora_transac As String, ByVal num_doc_cont As String, ByVal asesor As String) As String
        Dim apicall = NORVALOR.GenerateLog("CreateAuditoriaDetallada")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.CreateAuditoriaDetallada(num_doc, cod_trans, usuario, num_caja, desc_transac, monto, fechatransaccion, hora_transac, num_doc_cont, asesor), Function() Globales.WsSTDA.CreateAuditoriaDetallada(num_doc, cod_trans, usuario, num_caja, desc_transac, monto, fechatransaccion, hora_transac, num_doc_cont, asesor), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

#End Region

#Region "FUNCIONES PARA MERCHANT"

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
    ''' Stores a card-payment response. Its 25 parameters appear in the same order in three places:
    ''' the primary call, the background copy and the second lambda. Adding or reordering one means
    ''' editing all three.
    ''' </summary>
    Public Overloads Function [CreateUpdateRespuestaMerchant](ByVal codTerminal As String, ByVal codAfiliado As String, ByVal codResp As String, ByVal mensajeResp As String, ByVal numSeq As String, ByVal batch As String, ByVal numTrans As String, ByVal moneda As String, ByVal totalTrans As String, ByVal tax As String, ByVal tip As String, ByVal autorizacion As String, ByVal refer As String, ByVal cardTerminalID As String, ByVal cardHolderName As String, ByVal applicationLabel As String, ByVal aid As String, ByVal transactionDate As String, ByVal fecha_hora As String, ByVal num_reverso As String, ByVal cod_reverso As String, ByVal usuario As String, ByVal numcaja As String, ByVal idTransSitef As String, ByVal fechaTransSitef As String) As String
        Dim apicall = NORVALOR.GenerateLog("CreateUpdateRespuestaMerchant")
        Try

            ' The success rule and copy are the same as the withholding writes. Only the primary
            ' path copies to WsSTDA, and only when the reply is "0".
            Return ApiService.MakeApiCall(Function()
                                              Dim resultado As String = Globales.Ws.CreateUpdateRespuestaMerchant(codTerminal, codAfiliado, codResp, mensajeResp, numSeq, batch, numTrans, moneda, totalTrans, tax, tip, autorizacion, refer, cardTerminalID, cardHolderName, applicationLabel, aid, transactionDate, fecha_hora, num_reverso, cod_reverso, usuario, numcaja, idTransSitef, fechaTransSitef)
                                              If resultado = "0" Then
                                                  ' The task is not awaited, and its exception is
                                                  ' swallowed. The caller can get "0" while the
                                                  ' standalone service never receives this response.
                                                  Task.Run(Sub()
                                                               Try
                                                                   Globales.WsSTDA.CreateUpdateRespuestaMerchant(codTerminal, codAfiliado, codResp, mensajeResp, numSeq, batch, numTrans, moneda, totalTrans, tax, tip, autorizacion, refer, cardTerminalID, cardHolderName, applicationLabel, aid, transactionDate, fecha_hora, num_reverso, cod_reverso, usuario, numcaja, idTransSitef, fechaTransSitef)
                                                               Catch exReplica As Exception
                                                               End Try
                                                           End Sub)
                                                  Return resultado
                                              Else
                                                  ' The non-"0" reply text becomes the exception
                                                  ' message and is never returned as a value.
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
    Public Overloads Function [GetFacturasApiEcommerce](ByVal usuario As Integer) As String
        Dim apicall = NORVALOR.GenerateLog("GetFacturasApiEcommerce")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetFacturasApiEcommerce(usuario), Function() Globales.WsSTDA.GetFacturasApiEcommerce(usuario), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

    Public Overloads Function GetPagosEsperaEcommerce(ByVal Num_Caja As String) As System.Data.DataSet
        Dim apicall = NORVALOR.GenerateLog("GetPagosEsperaEcommerce")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetPagosEsperaEcommerce(Num_Caja), Function() Globales.WsSTDA.GetPagosEsperaEcommerce(Num_Caja), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

#End Region

#Region "Token"
    Public Overloads Function GetToken(ByVal user As String) As String
        Dim apicall = NORVALOR.GenerateLog("GetToken")
        Try

            Return ApiService.MakeApiCall(Function() Globales.Ws.GetToken(user), Function() Globales.WsSTDA.GetToken(user), ApiService.GetCurrentMethodAndClass)

        Catch ex As Exception
            Throw ex
        Finally
            NORVALOR.UpdateLog(apicall)
        End Try
    End Function

#End Region

#Region "CLIENTE POR ESTRUCTURA"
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
