' Groups small call objects, each holding one remote operation's arguments in public fields and
' running that operation against one of the two service clients held in Globales. EjecutarWs goes
' to Globales.Ws and EjecutarWsSTDA goes to Globales.WsSTDA, and both pass the same fields in the
' same order. Callers must set the fields before calling either method, because the methods read
' them at call time and never check them. Most classes simply return the DataSet, String or
' Boolean the service gives back. In the five update or create classes that copy their write,
' EjecutarWs treats "0" or True from Globales.Ws as success, starts a background copy of the same
' call against Globales.WsSTDA and returns at once; any other result throws an Exception whose
' message is that result.
Partial Public Class WSProxySTDA
    Implements IDisposable

    Partial Friend NotInheritable Class LlamadaGetUnidadesMedidaByGrupoUM
        ''' <summary>
        ''' Both methods read this field when they are called. Assign it first, because neither
        ''' method checks it for Nothing or empty before sending it.
        ''' </summary>
        Public CodGrupoUnidadMedida As String

        ''' <summary>
        ''' Sends the group code to the primary client and returns its DataSet unchanged. There is
        ''' no Try here, so any exception from the client goes straight to the caller.
        ''' </summary>
        Friend Function EjecutarWs() As DataSet
            Return Globales.Ws.GetUnidadesMedidaByGrupoUM(CodGrupoUnidadMedida)
        End Function

        ''' <summary>
        ''' Makes the same request against the secondary client only. Nothing links this call to
        ''' EjecutarWs, so a caller that needs both answers must call both methods.
        ''' </summary>
        Friend Function EjecutarWsSTDA() As DataSet
            Return Globales.WsSTDA.GetUnidadesMedidaByGrupoUM(CodGrupoUnidadMedida)
        End Function
    End Class

    ''' <summary>
    ''' CodArticulo is the only input. The two methods differ only in which client in Globales they
    ''' use.
    ''' </summary>
    Friend NotInheritable Class LlamadaGetUnidadesMedidaByCodArticulo
        Public CodArticulo As String

        Friend Function EjecutarWs() As DataSet
            Return Globales.Ws.GetUnidadesMedidaByCodArticulo(CodArticulo)
        End Function

        Friend Function EjecutarWsSTDA() As DataSet
            Return Globales.WsSTDA.GetUnidadesMedidaByCodArticulo(CodArticulo)
        End Function
    End Class

    Friend NotInheritable Class LlamadaGetUndMedidaByCodigo
        ''' <summary>
        ''' Sent unchanged as the only argument. A Nothing value is passed on to the service as it
        ''' is.
        ''' </summary>
        Public CodigoUnidadMedida As String

        Friend Function EjecutarWs() As DataSet
            Return Globales.Ws.GetUndMedidaByCodigo(CodigoUnidadMedida)
        End Function

        Friend Function EjecutarWsSTDA() As DataSet
            Return Globales.WsSTDA.GetUndMedidaByCodigo(CodigoUnidadMedida)
        End Function
    End Class

    ''' <summary>
    ''' Needs both the unit code and the article code. They go to both services unit first, then
    ''' article, so the field order below is not the argument order of any other class.
    ''' </summary>
    Friend NotInheritable Class LlamadaGetUndMedidaByCodigoProfit
        Public CodigoUnidadMedida As String
        Public CodArticulo As String

        Friend Function EjecutarWs() As DataSet
            Return Globales.Ws.GetUndMedidaByCodigoProfit(CodigoUnidadMedida, CodArticulo)
        End Function

        Friend Function EjecutarWsSTDA() As DataSet
            Return Globales.WsSTDA.GetUndMedidaByCodigoProfit(CodigoUnidadMedida, CodArticulo)
        End Function
    End Class

    ''' <summary>
    ''' Although the service method names a code lookup, the only argument it receives is the
    ''' article code.
    ''' </summary>
    Friend NotInheritable Class LlamadaGetUndMedidaDeVentaDefaultByCodigo
        Public CodArticulo As String

        Friend Function EjecutarWs() As DataSet
            Return Globales.Ws.GetUndMedidaDeVentaDefaultByCodigo(CodArticulo)
        End Function

        Friend Function EjecutarWsSTDA() As DataSet
            Return Globales.WsSTDA.GetUndMedidaDeVentaDefaultByCodigo(CodArticulo)
        End Function
    End Class

    Friend NotInheritable Class LlamadaConsultarLineaCodigo
        ''' <summary>
        ''' Passed through unchanged. Any validation of the line code is left to the service.
        ''' </summary>
        Public CodLinea As String

        Friend Function EjecutarWs() As DataSet
            Return Globales.Ws.ConsultarLineaCodigo(CodLinea)
        End Function

        Friend Function EjecutarWsSTDA() As DataSet
            Return Globales.WsSTDA.ConsultarLineaCodigo(CodLinea)
        End Function
    End Class

    ''' <summary>
    ''' Both services receive three String keys in the order combo, article, alternate list. Because
    ''' all three are String, swapping two of them would still compile and would silently query the
    ''' wrong key.
    ''' </summary>
    Friend NotInheritable Class LlamadaGetComboGrupoReemplazo
        Public CodCombo As String
        Public CodArticulo As String
        Public CodListaArtAlt As String

        Friend Function EjecutarWs() As DataSet
            Return Globales.Ws.GetComboGrupoReemplazo(CodCombo, CodArticulo, CodListaArtAlt)
        End Function

        Friend Function EjecutarWsSTDA() As DataSet
            Return Globales.WsSTDA.GetComboGrupoReemplazo(CodCombo, CodArticulo, CodListaArtAlt)
        End Function
    End Class

    Friend NotInheritable Class LlamadaGetPromocionLineDetalleByCodigo
        ''' <summary>
        ''' The same promotion code field appears in the header and group-content classes, but each
        ''' class calls a different service method with it.
        ''' </summary>
        Public CodPromocion As String

        Friend Function EjecutarWs() As DataSet
            Return Globales.Ws.GetPromocionLineDetalleByCodigo(CodPromocion)
        End Function

        Friend Function EjecutarWsSTDA() As DataSet
            Return Globales.WsSTDA.GetPromocionLineDetalleByCodigo(CodPromocion)
        End Function
    End Class

    ''' <summary>
    ''' Fetches the header for one promotion code. The line detail comes from
    ''' LlamadaGetPromocionLineDetalleByCodigo, a separate call object that takes the same kind of
    ''' key.
    ''' </summary>
    Friend NotInheritable Class LlamadaGetPromocionHdrSelect
        Public CodPromocion As String

        Friend Function EjecutarWs() As DataSet
            Return Globales.Ws.GetPromocionHdrSelect(CodPromocion)
        End Function

        Friend Function EjecutarWsSTDA() As DataSet
            Return Globales.WsSTDA.GetPromocionHdrSelect(CodPromocion)
        End Function
    End Class

    Friend NotInheritable Class LlamadaGetGrupoPromocionSelectAllByCodigo
        Public CodGrupoPromo As String

        Friend Function EjecutarWs() As DataSet
            Return Globales.Ws.GetGrupoPromocionSelectAllByCodigo(CodGrupoPromo)
        End Function

        Friend Function EjecutarWsSTDA() As DataSet
            Return Globales.WsSTDA.GetGrupoPromocionSelectAllByCodigo(CodGrupoPromo)
        End Function
    End Class

    ''' <summary>
    ''' Sent promotion first, then group. Both are String, so the compiler will not catch them
    ''' passed in the wrong order.
    ''' </summary>
    Friend NotInheritable Class LlamadaGetListaArticuloContenidoPorPromocion
        Public CodPromocion As String
        Public CodGrupoPromo As String

        Friend Function EjecutarWs() As DataSet
            Return Globales.Ws.GetListaArticuloContenidoPorPromocion(CodPromocion, CodGrupoPromo)
        End Function

        Friend Function EjecutarWsSTDA() As DataSet
            Return Globales.WsSTDA.GetListaArticuloContenidoPorPromocion(CodPromocion, CodGrupoPromo)
        End Function
    End Class

    ''' <summary>
    ''' Returns the service's Boolean as it is. Unlike the serial and IMEI update classes, False is
    ''' an ordinary answer here and does not become an exception.
    ''' </summary>
    Friend NotInheritable Class LlamadaGetVerificacionArticuloEnPromocion
        Public CodArticulo As String

        Friend Function EjecutarWs() As Boolean
            Return Globales.Ws.GetVerificacionArticuloEnPromocion(CodArticulo)
        End Function

        Friend Function EjecutarWsSTDA() As Boolean
            Return Globales.WsSTDA.GetVerificacionArticuloEnPromocion(CodArticulo)
        End Function
    End Class

    Friend NotInheritable Class LlamadaGetPromocionesActivasByArticulo
        Public CodArticulo As String

        Friend Function EjecutarWs() As DataSet
            Return Globales.Ws.GetPromocionesActivasByArticulo(CodArticulo)
        End Function

        Friend Function EjecutarWsSTDA() As DataSet
            Return Globales.WsSTDA.GetPromocionesActivasByArticulo(CodArticulo)
        End Function
    End Class

    ''' <summary>
    ''' The service method name is used as it stands. NumTarjeta is the only value sent.
    ''' </summary>
    Friend NotInheritable Class LlamadaGetGitfCardSelect
        Public NumTarjeta As String

        Friend Function EjecutarWs() As DataSet
            Return Globales.Ws.GetGitfCardSelect(NumTarjeta)
        End Function

        Friend Function EjecutarWsSTDA() As DataSet
            Return Globales.WsSTDA.GetGitfCardSelect(NumTarjeta)
        End Function
    End Class

    ''' <summary>
    ''' The first write class that copies its write. The primary service's answer decides success,
    ''' and the secondary service is updated only after the primary one has accepted the change.
    ''' </summary>
    Friend NotInheritable Class LlamadaUpdateSaldoGiftCard
        Public NumTarjeta As String
        Public CodCliente As String
        ''' <summary>
        ''' Sent exactly as assigned to both services. Nothing here rounds or recomputes the
        ''' balance.
        ''' </summary>
        Public SaldoActual As Decimal

        ''' <summary>
        ''' If the primary call returns "0", a background task is queued and "0" is returned without
        ''' waiting for it. If it returns "5", no task starts and an Exception with Message "5" is
        ''' thrown. A Nothing result compares unequal to "0" in Visual Basic, so it also throws,
        ''' with an empty message.
        ''' </summary>
        Friend Function EjecutarWs() As String
            Dim resultado As String = Globales.Ws.UpdateSaldoGiftCard(NumTarjeta, CodCliente, SaldoActual)
            If resultado = "0" Then
                ' The Task is neither awaited nor kept, so the caller never learns whether the
                ' secondary update finished. The empty Catch stops any exception from it from
                ' reaching the caller.
                Task.Run(Sub()
                             Try
                                 ' The lambda reads NumTarjeta, CodCliente and SaldoActual from this
                                 ' instance when the task runs, not when it starts. Changing those
                                 ' fields right after EjecutarWs returns can change what is sent to
                                 ' the secondary service.
                                 Globales.WsSTDA.UpdateSaldoGiftCard(NumTarjeta, CodCliente, SaldoActual)
                             Catch ex As Exception
                             End Try
                         End Sub)
                Return resultado
            Else
                ' Formatting with "{0}" only turns the result into text, so the service's own code
                ' reaches the caller as ex.Message.
                Throw New Exception(String.Format("{0}", resultado))
            End If
        End Function

        ''' <summary>
        ''' Calls only the secondary service and returns its answer unchecked. A non-"0" result does
        ''' not throw, and the primary service is not updated.
        ''' </summary>
        Friend Function EjecutarWsSTDA() As String
            Return Globales.WsSTDA.UpdateSaldoGiftCard(NumTarjeta, CodCliente, SaldoActual)
        End Function
    End Class

    Friend NotInheritable Class LlamadaGetCajaFormaPagoGiftCard
        ''' <summary>
        ''' Looked up by register code alone. The wallet payment-method class further down has the
        ''' same shape and calls the service's underscore-named method the same way.
        ''' </summary>
        Public CodCaja As String

        Friend Function EjecutarWs() As DataSet
            Return Globales.Ws.GetCaja_FormaPagoGiftCard(CodCaja)
        End Function

        Friend Function EjecutarWsSTDA() As DataSet
            Return Globales.WsSTDA.GetCaja_FormaPagoGiftCard(CodCaja)
        End Function
    End Class

    Friend NotInheritable Class LlamadaGetSorteoSelectByCodigo
        ''' <summary>
        ''' Passed as given to both the lookup here and the ticket classes that follow. Each class
        ''' keeps its own copy of the field.
        ''' </summary>
        Public CodSorteo As String

        Friend Function EjecutarWs() As DataSet
            Return Globales.Ws.GetSorteoSelectByCodigo(CodSorteo)
        End Function

        Friend Function EjecutarWsSTDA() As DataSet
            Return Globales.WsSTDA.GetSorteoSelectByCodigo(CodSorteo)
        End Function
    End Class

    Friend NotInheritable Class LlamadaGetNroTicketSorteoNextSorteoNumber
        Public CodSorteo As String

        ''' <summary>
        ''' Returns the service's String untouched, with no parsing or empty check. A caller that
        ''' needs a number must convert it and handle failure itself.
        ''' </summary>
        Friend Function EjecutarWs() As String
            Return Globales.Ws.GetNroTicketSorteoNextSorteoNumber(CodSorteo)
        End Function

        Friend Function EjecutarWsSTDA() As String
            Return Globales.WsSTDA.GetNroTicketSorteoNextSorteoNumber(CodSorteo)
        End Function
    End Class

    ''' <summary>
    ''' Unlike the write classes further down, this create call has no "0" check and no background
    ''' copy. EjecutarWs returns whatever String the service sends.
    ''' </summary>
    Friend NotInheritable Class LlamadaCreateTicketSorteoCodSorteo
        Public CodSorteo As String
        Public CodCliente As String
        Public NumFactura As String
        ''' <summary>
        ''' A DateTime is a value type, so an unassigned Fecha is sent as DateTime's default,
        ''' midnight on 1 January of year 1, not as a missing value.
        ''' </summary>
        Public Fecha As DateTime

        Friend Function EjecutarWs() As String
            Return Globales.Ws.CreateTicketSorteoCodSorteo(CodSorteo, CodCliente, NumFactura, Fecha)
        End Function

        Friend Function EjecutarWsSTDA() As String
            Return Globales.WsSTDA.CreateTicketSorteoCodSorteo(CodSorteo, CodCliente, NumFactura, Fecha)
        End Function
    End Class

    Friend NotInheritable Class LlamadaGetFidelizacionSelectByCodigo
        Public CodFidelizacion As String

        Friend Function EjecutarWs() As DataSet
            Return Globales.Ws.GetFidelizacionSelectByCodigo(CodFidelizacion)
        End Function

        Friend Function EjecutarWsSTDA() As DataSet
            Return Globales.WsSTDA.GetFidelizacionSelectByCodigo(CodFidelizacion)
        End Function
    End Class

    Friend NotInheritable Class LlamadaGetNextNumTicketCashBackCorrelativo
        ''' <summary>
        ''' Only the register code is sent. The String result is returned as is from whichever
        ''' client is used.
        ''' </summary>
        Public CodCaja As String

        Friend Function EjecutarWs() As String
            Return Globales.Ws.GetNextNumTicketCashBackCorrelativo(CodCaja)
        End Function

        Friend Function EjecutarWsSTDA() As String
            Return Globales.WsSTDA.GetNextNumTicketCashBackCorrelativo(CodCaja)
        End Function
    End Class

    Friend NotInheritable Class LlamadaGetTicketCashBackFidelizacion
        ''' <summary>
        ''' Three String keys are sent in the order document, register, opening. This differs from
        ''' the field order in LlamadaBuscarSerialeImeiByFacturaNC, which starts with the article.
        ''' </summary>
        Public NumDoc As String
        Public CodCaja As String
        Public CodApertura As String

        Friend Function EjecutarWs() As DataSet
            Return Globales.Ws.GetTicketCashBackFidelizacion(NumDoc, CodCaja, CodApertura)
        End Function

        Friend Function EjecutarWsSTDA() As DataSet
            Return Globales.WsSTDA.GetTicketCashBackFidelizacion(NumDoc, CodCaja, CodApertura)
        End Function
    End Class

    ''' <summary>
    ''' DatosCashBack and DenominacionEfectivoOM hold references to DataSet objects. The background
    ''' task sends those same objects, so changes the caller makes to them after EjecutarWs returns
    ''' can reach the secondary service.
    ''' </summary>
    Friend NotInheritable Class LlamadaCreateTicketCashBackFidelizacion
        Public DatosCashBack As DataSet
        Public DenominacionEfectivoOM As DataSet
        Public ContabilizarFecha As Boolean

        Friend Function EjecutarWs() As String
            ' ContabilizarFecha is passed unchanged to both services, so the background copy makes
            ' the same kind of change as the main call.
            Dim resultado As String = Globales.Ws.CreateTicketCashBackFidelizacion(DatosCashBack, DenominacionEfectivoOM, ContabilizarFecha)
            ' Success depends on the primary result alone. "0" starts the copy and returns "0";
            ' anything else throws before the secondary service is called.
            If resultado = "0" Then
                Task.Run(Sub()
                             Try
                                 Globales.WsSTDA.CreateTicketCashBackFidelizacion(DatosCashBack, DenominacionEfectivoOM, ContabilizarFecha)
                             Catch ex As Exception
                             End Try
                         End Sub)
                Return resultado
            Else
                ' The thrown message is the primary result itself, so a result of "3" reaches the
                ' caller as ex.Message = "3".
                Throw New Exception(String.Format("{0}", resultado))
            End If
        End Function

        ''' <summary>
        ''' Sends the DataSets straight to the secondary service and returns its result, whatever it
        ''' is, without throwing.
        ''' </summary>
        Friend Function EjecutarWsSTDA() As String
            Return Globales.WsSTDA.CreateTicketCashBackFidelizacion(DatosCashBack, DenominacionEfectivoOM, ContabilizarFecha)
        End Function
    End Class

    Friend NotInheritable Class LlamadaGetWalletSelect
        ''' <summary>
        ''' The only key for the wallet lookup. The result DataSet is returned as the service builds
        ''' it.
        ''' </summary>
        Public CodWallet As String

        Friend Function EjecutarWs() As DataSet
            Return Globales.Ws.GetWalletSelect(CodWallet)
        End Function

        Friend Function EjecutarWsSTDA() As DataSet
            Return Globales.WsSTDA.GetWalletSelect(CodWallet)
        End Function
    End Class

    ''' <summary>
    ''' Sends two balances side by side. Neither is derived from the other here, so the caller must
    ''' keep Saldo and SaldoUsd consistent.
    ''' </summary>
    Friend NotInheritable Class LlamadaUpdateSaldoWallet
        Public CodWallet As String
        Public CodCliente As String
        Public Saldo As Decimal
        Public SaldoUsd As Decimal

        Friend Function EjecutarWs() As String
            ' The success rule matches the gift-card update: only "0" counts. The copy sent to the
            ' secondary service reads all four fields when the task runs, not when it is queued.
            Dim resultado As String = Globales.Ws.UpdateSaldoWallet(CodWallet, CodCliente, Saldo, SaldoUsd)
            If resultado = "0" Then
                Task.Run(Sub()
                             Try
                                 Globales.WsSTDA.UpdateSaldoWallet(CodWallet, CodCliente, Saldo, SaldoUsd)
                             Catch ex As Exception
                             End Try
                         End Sub)
                Return resultado
            Else
                ' Any primary result other than "0" becomes the exception message, and no
                ' secondary call is made.
                Throw New Exception(String.Format("{0}", resultado))
            End If
        End Function

        ''' <summary>
        ''' Updates only the secondary service and returns its result unchecked. Nothing is sent to
        ''' the primary service.
        ''' </summary>
        Friend Function EjecutarWsSTDA() As String
            Return Globales.WsSTDA.UpdateSaldoWallet(CodWallet, CodCliente, Saldo, SaldoUsd)
        End Function
    End Class

    Friend NotInheritable Class LlamadaGetCajaFormaPagoWallet
        ''' <summary>
        ''' Same single-field register lookup as the gift-card payment class, but it calls the
        ''' wallet method of each client.
        ''' </summary>
        Public CodCaja As String

        Friend Function EjecutarWs() As DataSet
            Return Globales.Ws.GetCaja_FormaPagoWallet(CodCaja)
        End Function

        Friend Function EjecutarWsSTDA() As DataSet
            Return Globales.WsSTDA.GetCaja_FormaPagoWallet(CodCaja)
        End Function
    End Class

    Friend NotInheritable Class LlamadaGetWalletsByCodCliente
        ''' <summary>
        ''' One client code is sent, and the DataSet is returned as the service fills it, with no
        ''' filtering here.
        ''' </summary>
        Public CodCliente As String

        Friend Function EjecutarWs() As DataSet
            Return Globales.Ws.GetWalletsByCodCliente(CodCliente)
        End Function

        Friend Function EjecutarWsSTDA() As DataSet
            Return Globales.WsSTDA.GetWalletsByCodCliente(CodCliente)
        End Function
    End Class

    Friend NotInheritable Class LlamadaGetCampaniaDonacionSelectByCodigo
        ''' <summary>
        ''' Passed unchanged as the only argument to either client.
        ''' </summary>
        Public CodCampaniaDonacion As String

        Friend Function EjecutarWs() As DataSet
            Return Globales.Ws.GetCampaniaDonacionSelectByCodigo(CodCampaniaDonacion)
        End Function

        Friend Function EjecutarWsSTDA() As DataSet
            Return Globales.WsSTDA.GetCampaniaDonacionSelectByCodigo(CodCampaniaDonacion)
        End Function
    End Class

    ''' <summary>
    ''' Write class that copies its write but returns a Boolean. Success is True rather than "0";
    ''' otherwise it follows the same queue-then-return path as the String classes.
    ''' </summary>
    Friend NotInheritable Class LlamadaUpdateSerialDisponible
        Public CodArticulo As String
        Public CodAlmacen As String
        Public Serial As String
        Public Disponible As Boolean

        Friend Function EjecutarWs() As Boolean
            ' EjecutarWs never returns False: True starts the background copy and is returned, and
            ' False throws. A caller that tests the return value will therefore only ever see
            ' True.
            Dim resultado As Boolean = Globales.Ws.UpdateSerialDisponible(CodArticulo, CodAlmacen, Serial, Disponible)
            If resultado Then
                Task.Run(Sub()
                             Try
                                 Globales.WsSTDA.UpdateSerialDisponible(CodArticulo, CodAlmacen, Serial, Disponible)
                             Catch ex As Exception
                             End Try
                         End Sub)
                Return resultado
            Else
                ' Formatting a Boolean gives "False", so the exception message is that word and
                ' not a service code.
                Throw New Exception(String.Format("{0}", resultado))
            End If
        End Function

        ''' <summary>
        ''' Returns the secondary service's Boolean directly. A False here is returned, not thrown.
        ''' </summary>
        Friend Function EjecutarWsSTDA() As Boolean
            Return Globales.WsSTDA.UpdateSerialDisponible(CodArticulo, CodAlmacen, Serial, Disponible)
        End Function
    End Class

    Friend NotInheritable Class LlamadaCheckSerialDisponible
        ''' <summary>
        ''' The service receives only the serial. Unlike the VerificaSerialDisponible classes below,
        ''' no article or warehouse narrows the check.
        ''' </summary>
        Public Serial As String

        Friend Function EjecutarWs() As Boolean
            Return Globales.Ws.CheckSerial_Disponible(Serial)
        End Function

        Friend Function EjecutarWsSTDA() As Boolean
            Return Globales.WsSTDA.CheckSerial_Disponible(Serial)
        End Function
    End Class

    Friend NotInheritable Class LlamadaVerificaSerialDisponibleByCodArticulo
        ''' <summary>
        ''' Sent article first, then serial. The warehouse variant below adds CodAlmacen between
        ''' these two.
        ''' </summary>
        Public CodArticulo As String
        Public Serial As String

        Friend Function EjecutarWs() As Boolean
            Return Globales.Ws.VerificaSerialDisponibleByCodArticulo(CodArticulo, Serial)
        End Function

        Friend Function EjecutarWsSTDA() As Boolean
            Return Globales.WsSTDA.VerificaSerialDisponibleByCodArticulo(CodArticulo, Serial)
        End Function
    End Class

    Friend NotInheritable Class LlamadaVerificaSerialDisponibleByCodArticuloAlmacen
        ''' <summary>
        ''' Argument order is article, warehouse, serial, and all three are Strings, so swapping
        ''' fields would compile without warning.
        ''' </summary>
        Public CodArticulo As String
        Public CodAlmacen As String
        Public Serial As String

        Friend Function EjecutarWs() As Boolean
            Return Globales.Ws.VerificaSerialDisponibleByCodArticuloAlmacen(CodArticulo, CodAlmacen, Serial)
        End Function

        Friend Function EjecutarWsSTDA() As Boolean
            Return Globales.WsSTDA.VerificaSerialDisponibleByCodArticuloAlmacen(CodArticulo, CodAlmacen, Serial)
        End Function
    End Class

    Friend NotInheritable Class LlamadaVerificaSerialDisponibleExcluyendoNumPedido
        Public CodArticulo As String
        Public CodAlmacen As String
        Public Serial As String
        ''' <summary>
        ''' NumPedido is the fourth argument, after the serial, and is sent unchanged even when
        ''' Nothing.
        ''' </summary>
        Public NumPedido As String

        Friend Function EjecutarWs() As Boolean
            Return Globales.Ws.VerificaSerialDisponibleExcluyendoNumPedido(CodArticulo, CodAlmacen, Serial, NumPedido)
        End Function

        Friend Function EjecutarWsSTDA() As Boolean
            Return Globales.WsSTDA.VerificaSerialDisponibleExcluyendoNumPedido(CodArticulo, CodAlmacen, Serial, NumPedido)
        End Function
    End Class

    Friend NotInheritable Class LlamadaCheckSerial
        ''' <summary>
        ''' Although the class and service method are named for serials, the value sent is an
        ''' article code.
        ''' </summary>
        Public CodArticulo As String

        Friend Function EjecutarWs() As Boolean
            Return Globales.Ws.CheckSerial(CodArticulo)
        End Function

        Friend Function EjecutarWsSTDA() As Boolean
            Return Globales.WsSTDA.CheckSerial(CodArticulo)
        End Function
    End Class

    ''' <summary>
    ''' Argument order here is article, serial, warehouse, which differs from the article,
    ''' warehouse, serial order of the Verifica classes above.
    ''' </summary>
    Friend NotInheritable Class LlamadaIsSerialExists
        Public CodArticulo As String
        Public Serial As String
        Public CodAlmacen As String

        Friend Function EjecutarWs() As Boolean
            Return Globales.Ws.IsSerialExists(CodArticulo, Serial, CodAlmacen)
        End Function

        Friend Function EjecutarWsSTDA() As Boolean
            Return Globales.WsSTDA.IsSerialExists(CodArticulo, Serial, CodAlmacen)
        End Function
    End Class

    Friend NotInheritable Class LlamadaBuscarSerialIMEIArticulo
        ''' <summary>
        ''' Only the article and the serial are sent; no warehouse narrows the search.
        ''' </summary>
        Public CodArticulo As String
        Public Serial As String

        Friend Function EjecutarWs() As DataSet
            Return Globales.Ws.Buscar_SerialIMEI_Articulo(CodArticulo, Serial)
        End Function

        Friend Function EjecutarWsSTDA() As DataSet
            Return Globales.WsSTDA.Buscar_SerialIMEI_Articulo(CodArticulo, Serial)
        End Function
    End Class

    Friend NotInheritable Class LlamadaBuscarSerialeImeiByCodArticulo
        ''' <summary>
        ''' Sent article first, then warehouse. The DataSet returned is whatever the chosen client
        ''' produces.
        ''' </summary>
        Public CodArticulo As String
        Public CodAlmacen As String

        Friend Function EjecutarWs() As DataSet
            Return Globales.Ws.BuscarSerialeImeiByCodArticulo(CodArticulo, CodAlmacen)
        End Function

        Friend Function EjecutarWsSTDA() As DataSet
            Return Globales.WsSTDA.BuscarSerialeImeiByCodArticulo(CodArticulo, CodAlmacen)
        End Function
    End Class

    ''' <summary>
    ''' All four Strings are sent in field order: article, invoice, register, opening.
    ''' </summary>
    Friend NotInheritable Class LlamadaBuscarSerialeImeiByFacturaNC
        Public CodArticulo As String
        Public NumFactura As String
        Public CodCaja As String
        Public CodApertura As String

        Friend Function EjecutarWs() As DataSet
            Return Globales.Ws.BuscarSerialeImeiByFacturaNC(CodArticulo, NumFactura, CodCaja, CodApertura)
        End Function

        Friend Function EjecutarWsSTDA() As DataSet
            Return Globales.WsSTDA.BuscarSerialeImeiByFacturaNC(CodArticulo, NumFactura, CodCaja, CodApertura)
        End Function
    End Class

    Friend NotInheritable Class LlamadaBuscarSerialeImeiByFacturaNCAgrupado
        Public CodArticulo As String
        Public NumFactura As String
        Public CodCaja As String
        Public CodApertura As String
        ''' <summary>
        ''' Integer field. If it is never assigned it is sent as 0, not omitted.
        ''' </summary>
        Public NroLineaFactura As Integer

        Friend Function EjecutarWs() As DataSet
            Return Globales.Ws.BuscarSerialeImeiByFacturaNCAgrupado(CodArticulo, NumFactura, CodCaja, CodApertura, NroLineaFactura)
        End Function

        Friend Function EjecutarWsSTDA() As DataSet
            Return Globales.WsSTDA.BuscarSerialeImeiByFacturaNCAgrupado(CodArticulo, NumFactura, CodCaja, CodApertura, NroLineaFactura)
        End Function
    End Class

    Friend NotInheritable Class LlamadaGetArticuloConsultaBySerialOrIMEI
        ''' <summary>
        ''' Serial comes first here, ahead of the warehouse, because no article code is involved.
        ''' </summary>
        Public Serial As String
        Public CodAlmacen As String

        Friend Function EjecutarWs() As DataSet
            Return Globales.Ws.GetArticuloConsultaBySerialOrIMEI(Serial, CodAlmacen)
        End Function

        Friend Function EjecutarWsSTDA() As DataSet
            Return Globales.WsSTDA.GetArticuloConsultaBySerialOrIMEI(Serial, CodAlmacen)
        End Function
    End Class

    Friend NotInheritable Class LlamadaGetArticuloTodosBusquedaBySerial
        Public Serial As String
        Public CodAlmacen As String
        ''' <summary>
        ''' The price-list code is the third argument and is sent unchanged to either client.
        ''' </summary>
        Public CodListaPrecio As String

        Friend Function EjecutarWs() As DataSet
            Return Globales.Ws.GetArticuloTodosBusquedaBySerial(Serial, CodAlmacen, CodListaPrecio)
        End Function

        Friend Function EjecutarWsSTDA() As DataSet
            Return Globales.WsSTDA.GetArticuloTodosBusquedaBySerial(Serial, CodAlmacen, CodListaPrecio)
        End Function
    End Class

    Friend NotInheritable Class LlamadaUpdateIMEIDisponible
        Public CodArticulo As String
        Public CodAlmacen As String
        Public Imei As String
        Public Disponible As Boolean

        ''' <summary>
        ''' On True the background copy is queued and True is returned; on False an Exception with
        ''' Message "False" is thrown and the secondary service is not called.
        ''' </summary>
        Friend Function EjecutarWs() As Boolean
            Dim resultado As Boolean = Globales.Ws.UpdateIMEIDisponible(CodArticulo, CodAlmacen, Imei, Disponible)
            If resultado Then
                ' The task reads CodArticulo, CodAlmacen, Imei and Disponible from this instance
                ' when it runs. Any exception it raises is caught and discarded.
                Task.Run(Sub()
                             Try
                                 Globales.WsSTDA.UpdateIMEIDisponible(CodArticulo, CodAlmacen, Imei, Disponible)
                             Catch ex As Exception
                             End Try
                         End Sub)
                Return resultado
            Else
                ' As in the serial update class, this message comes from a Boolean, so it is
                ' always the text "False".
                Throw New Exception(String.Format("{0}", resultado))
            End If
        End Function

        ''' <summary>
        ''' Sends the IMEI update only to the secondary service and returns its Boolean without
        ''' turning False into an exception.
        ''' </summary>
        Friend Function EjecutarWsSTDA() As Boolean
            Return Globales.WsSTDA.UpdateIMEIDisponible(CodArticulo, CodAlmacen, Imei, Disponible)
        End Function
    End Class

    Friend NotInheritable Class LlamadaCheckIMEIDisponible
        ''' <summary>
        ''' The only argument sent; no article or warehouse is included in this check.
        ''' </summary>
        Public Imei As String

        Friend Function EjecutarWs() As Boolean
            Return Globales.Ws.CheckIMEI_Disponible(Imei)
        End Function

        Friend Function EjecutarWsSTDA() As Boolean
            Return Globales.WsSTDA.CheckIMEI_Disponible(Imei)
        End Function
    End Class

    ''' <summary>
    ''' Uses the same article, code, warehouse order as LlamadaIsSerialExists, with Imei in the
    ''' middle position.
    ''' </summary>
    Friend NotInheritable Class LlamadaIsImeiExists
        Public CodArticulo As String
        Public Imei As String
        Public CodAlmacen As String

        Friend Function EjecutarWs() As Boolean
            Return Globales.Ws.IsImeiExists(CodArticulo, Imei, CodAlmacen)
        End Function

        Friend Function EjecutarWsSTDA() As Boolean
            Return Globales.WsSTDA.IsImeiExists(CodArticulo, Imei, CodAlmacen)
        End Function
    End Class

    Friend NotInheritable Class LlamadaCheckImei
        ''' <summary>
        ''' As with LlamadaCheckSerial, the value sent is an article code even though the name
        ''' mentions IMEI.
        ''' </summary>
        Public CodArticulo As String

        Friend Function EjecutarWs() As Boolean
            Return Globales.Ws.CheckImei(CodArticulo)
        End Function

        Friend Function EjecutarWsSTDA() As Boolean
            Return Globales.WsSTDA.CheckImei(CodArticulo)
        End Function
    End Class

    Friend NotInheritable Class LlamadaBuscarIMEISerialArticulo
        ''' <summary>
        ''' Sent article first, then IMEI. The service method name is used as it stands.
        ''' </summary>
        Public CodArticulo As String
        Public Imei As String

        Friend Function EjecutarWs() As DataSet
            Return Globales.Ws.Buscar_IMEISerial_Articulo(CodArticulo, Imei)
        End Function

        Friend Function EjecutarWsSTDA() As DataSet
            Return Globales.WsSTDA.Buscar_IMEISerial_Articulo(CodArticulo, Imei)
        End Function
    End Class

    ''' <summary>
    ''' Here the lot comes first, ahead of the article, while LlamadaGetLotesByCodArticulo begins
    ''' with the article.
    ''' </summary>
    Friend NotInheritable Class LlamadaGetLoteByCodigo
        Public Lote As String
        Public CodArticulo As String
        Public CodAlmacen As String
        Public NumDoc As String

        Friend Function EjecutarWs() As DataSet
            Return Globales.Ws.GetLoteByCodigo(Lote, CodArticulo, CodAlmacen, NumDoc)
        End Function

        Friend Function EjecutarWsSTDA() As DataSet
            Return Globales.WsSTDA.GetLoteByCodigo(Lote, CodArticulo, CodAlmacen, NumDoc)
        End Function
    End Class

    Friend NotInheritable Class LlamadaGetLotesByCodArticulo
        ''' <summary>
        ''' Named CodigoArticulo rather than CodArticulo, and sent as the first argument.
        ''' </summary>
        Public CodigoArticulo As String
        Public CodAlmacen As String
        Public NumDoc As String

        Friend Function EjecutarWs() As DataSet
            Return Globales.Ws.GetLotesByCodArticulo(CodigoArticulo, CodAlmacen, NumDoc)
        End Function

        Friend Function EjecutarWsSTDA() As DataSet
            Return Globales.WsSTDA.GetLotesByCodArticulo(CodigoArticulo, CodAlmacen, NumDoc)
        End Function
    End Class

    ''' <summary>
    ''' Three String keys are sent in field order: lot, article, invoice. No warehouse is included.
    ''' </summary>
    Friend NotInheritable Class LlamadaGetLoteByNumfactura
        Public Lote As String
        Public CodArticulo As String
        Public NumFactura As String

        Friend Function EjecutarWs() As DataSet
            Return Globales.Ws.GetLoteByNumfactura(Lote, CodArticulo, NumFactura)
        End Function

        Friend Function EjecutarWsSTDA() As DataSet
            Return Globales.WsSTDA.GetLoteByNumfactura(Lote, CodArticulo, NumFactura)
        End Function
    End Class

    Friend NotInheritable Class LlamadaGetLotesByCodArticuloNC
        Public CodigoArticulo As String
        Public CodAlmacen As String
        Public NumFactura As String
        ''' <summary>
        ''' Defaults to 0 when not set and is passed as the fourth argument after the invoice
        ''' number.
        ''' </summary>
        Public NroLineaFactura As Integer

        Friend Function EjecutarWs() As DataSet
            Return Globales.Ws.GetLotesByCodArticuloNC(CodigoArticulo, CodAlmacen, NumFactura, NroLineaFactura)
        End Function

        Friend Function EjecutarWsSTDA() As DataSet
            Return Globales.WsSTDA.GetLotesByCodArticuloNC(CodigoArticulo, CodAlmacen, NumFactura, NroLineaFactura)
        End Function
    End Class

    Friend NotInheritable Class LlamadaGetLotesDisponiblesByMetodoGestionInv
        Public CodArticulo As String
        Public CodAlmacen As String
        ''' <summary>
        ''' Passed as a plain String in third place. Nothing here checks it against any fixed set of
        ''' values.
        ''' </summary>
        Public MetodoGestionInv As String
        Public NumDoc As String

        Friend Function EjecutarWs() As DataSet
            Return Globales.Ws.GetLotesDisponiblesByMetodoGestionInv(CodArticulo, CodAlmacen, MetodoGestionInv, NumDoc)
        End Function

        Friend Function EjecutarWsSTDA() As DataSet
            Return Globales.WsSTDA.GetLotesDisponiblesByMetodoGestionInv(CodArticulo, CodAlmacen, MetodoGestionInv, NumDoc)
        End Function
    End Class

    Friend NotInheritable Class LlamadaGetAlmacenByCodigo
        ''' <summary>
        ''' The warehouse code is the only input. The two methods differ only in which client they
        ''' use.
        ''' </summary>
        Public CodAlmacen As String

        Friend Function EjecutarWs() As DataSet
            Return Globales.Ws.GetAlmacenByCodigo(CodAlmacen)
        End Function

        Friend Function EjecutarWsSTDA() As DataSet
            Return Globales.WsSTDA.GetAlmacenByCodigo(CodAlmacen)
        End Function
    End Class

    Friend NotInheritable Class LlamadaGetUbicacionesArticuloByAlmacen
        ''' <summary>
        ''' Sent article, warehouse, document, and returned unchanged from either client.
        ''' </summary>
        Public CodArticulo As String
        Public CodAlmacen As String
        Public NumDoc As String

        Friend Function EjecutarWs() As DataSet
            Return Globales.Ws.GetUbicacionesArticuloByAlmacen(CodArticulo, CodAlmacen, NumDoc)
        End Function

        Friend Function EjecutarWsSTDA() As DataSet
            Return Globales.WsSTDA.GetUbicacionesArticuloByAlmacen(CodArticulo, CodAlmacen, NumDoc)
        End Function
    End Class

    Partial Friend NotInheritable Class kx
        ''' <summary>
        ''' Only String fields are declared here, with no method that sends them to either service.
        ''' </summary>
        Public CodArticulo As String
        Public CodLote As String
        Public CodAlmacen As String
        Public CodUbicacion As String
    End Class

End Class
