Partial Public Class WSProxySTDA
    Implements IDisposable

    ''' <summary>
    ''' Every method here follows one of two routes. ValidaServidorExterno receives the method's own
    ''' name as a string literal, so renaming a method does not change the key it passes; keep the
    ''' literal in step by hand. When it returns False, only Globales.Ws is called. There is no
    ''' fallback and no copy, and any exception from Ws reaches the caller unchanged.
    ''' </summary>
    Public Function GetCantidadDespachoByFactura(Cod_LoteDespacho As String, codProducto As String, bitProductoFisico As String) As System.Data.DataSet

        Dim dtsResult As DataSet

        ' Unlike the other reads in this class, the True branch here calls Globales.WsSTDA alone.
        ' It does not go through EjecutarSTDA and never calls Globales.Ws on that path.
        If ValidaServidorExterno("GetCantidadDespachoByFactura") Then
            dtsResult = Globales.WsSTDA.GetCantidadDespachoByFactura(Cod_LoteDespacho, codProducto, bitProductoFisico)
        Else
            dtsResult = Globales.Ws.GetCantidadDespachoByFactura(Cod_LoteDespacho, codProducto, bitProductoFisico)
        End If
        Return dtsResult

    End Function

    ''' <summary>
    ''' This is the read pattern used by the remaining Get methods. With the alternate path on,
    ''' EjecutarSTDA receives the Ws call first and the WsSTDA call second, and which one runs is
    ''' decided inside EjecutarSTDA. Reads are never copied between servers. A read answered by
    ''' WsSTDA right after a write can miss that write, because writes reach WsSTDA only through a
    ''' background copy.
    ''' </summary>
    Public Function GetDenominaciosByCodMoneda(codMoneda As String) As System.Data.DataSet

        Dim dtsResult As DataSet

        ' Keep the argument order as it is, with Ws first and WsSTDA second, matching every other
        ' EjecutarSTDA and EjecutarSTDAEscritura call in this file.
        If ValidaServidorExterno("GetDenominaciosByCodMoneda") Then
            dtsResult = EjecutarSTDA(Function() Globales.Ws.GetDenominaciosByCodMoneda(codMoneda), Function() Globales.WsSTDA.GetDenominaciosByCodMoneda(codMoneda))
        Else
            dtsResult = Globales.Ws.GetDenominaciosByCodMoneda(codMoneda)
        End If
        Return dtsResult
    End Function

    ''' <summary>
    ''' The Boolean comes back through the same EjecutarSTDA route. With the alternate path off, it
    ''' is whatever Ws returns.
    ''' </summary>
    Public Function GetValidacionPagoMovilManual(codMoneda As String, codCaja As String, Fecha As String) As Boolean

        Dim bitResult As Boolean

        If ValidaServidorExterno("GetValidacionPagoMovilManual") Then
            bitResult = EjecutarSTDA(Function() Globales.Ws.GetValidacionPagoMovilManual(codMoneda, codCaja, Fecha), Function() Globales.WsSTDA.GetValidacionPagoMovilManual(codMoneda, codCaja, Fecha))
        Else
            bitResult = Globales.Ws.GetValidacionPagoMovilManual(codMoneda, codCaja, Fecha)
        End If
        Return bitResult

    End Function

    Public Function GetTablaCobrosByCodigo(Codigo As String) As System.Data.DataSet

        Dim dtsResult As DataSet

        If ValidaServidorExterno("GetTablaCobrosByCodigo") Then
            dtsResult = EjecutarSTDA(Function() Globales.Ws.GetTablaCobrosByCodigo(Codigo), Function() Globales.WsSTDA.GetTablaCobrosByCodigo(Codigo))
        Else
            dtsResult = Globales.Ws.GetTablaCobrosByCodigo(Codigo)
        End If
        Return dtsResult

    End Function

    ''' <summary>
    ''' The number comes from one server only. Nothing in this method tells the other server which
    ''' number was handed out.
    ''' </summary>
    Public Function GetNextNumCobro(codCaja As String) As String

        Dim Result As String

        If ValidaServidorExterno("GetNextNumCobro") Then
            Result = EjecutarSTDA(Function() Globales.Ws.GetNextNumCobro(codCaja), Function() Globales.WsSTDA.GetNextNumCobro(codCaja))
        Else
            Result = Globales.Ws.GetNextNumCobro(codCaja)
        End If
        Return Result

    End Function

    ''' <summary>
    ''' This is the write pattern shared by every Update and Create method below. Ws is written
    ''' first, and only after Ws answers "0" is the same call repeated on WsSTDA. Through this
    ''' function, WsSTDA never receives a write that Ws rejected.
    ''' </summary>
    Public Function UpdateNCreditoAplicado(cod_nota_credito As String, cod_factura As String, num_nc_aplicado As String) As String

        Dim Result As String

        If ValidaServidorExterno("UpdateNCreditoAplicado") Then
            ' The second function passed to EjecutarSTDAEscritura writes to WsSTDA alone. If
            ' EjecutarSTDAEscritura invokes it, nothing here copies that write to Ws.
            Result = EjecutarSTDAEscritura(Function()
                                               Dim resultadoWs As String = Globales.Ws.UpdateNCreditoAplicado(cod_nota_credito, cod_factura, num_nc_aplicado)
                                               ' The result is compared as text, and only the exact
                                               ' string "0" counts as success. For example, "0"
                                               ' passes, while "00", " 0" and "-1" do not. A
                                               ' Nothing result compares as an empty string, so it
                                               ' fails too.
                                               If resultadoWs = "0" Then
                                                   ' Task.Run is not awaited. The caller gets "0" back
                                                   ' before the WsSTDA copy has finished, possibly
                                                   ' before it has started. The copy is tried once,
                                                   ' with no retry.
                                                   Task.Run(Sub()
                                                                Try
                                                                    ' Any exception from the copy is swallowed here. A
                                                                    ' failed copy leaves WsSTDA without this write, and
                                                                    ' nothing reports it to the caller or to
                                                                    ' EjecutarSTDAEscritura.
                                                                    Globales.WsSTDA.UpdateNCreditoAplicado(cod_nota_credito, cod_factura, num_nc_aplicado)
                                                                Catch ex As Exception
                                                                End Try
                                                            End Sub)
                                                   ' The value is always "0" at this point.
                                                   Return resultadoWs
                                               Else
                                                   ' A non-"0" result leaves this function as an
                                                   ' exception whose message is the result text. It
                                                   ' therefore reaches EjecutarSTDAEscritura as a
                                                   ' thrown failure rather than a returned value. For a
                                                   ' Nothing result the message is empty.
                                                   Throw New Exception(String.Format("{0}", resultadoWs))
                                               End If
                                           End Function, Function() Globales.WsSTDA.UpdateNCreditoAplicado(cod_nota_credito, cod_factura, num_nc_aplicado))
        Else
            ' With the alternate path off, a non-"0" result is returned to the caller as a plain
            ' string instead of being thrown. Callers must check the value on this route.
            Result = Globales.Ws.UpdateNCreditoAplicado(cod_nota_credito, cod_factura, num_nc_aplicado)
        End If
        Return Result

    End Function

    ''' <summary>
    ''' The correlative is read like any other value. No update of the correlative happens in this
    ''' method on either server.
    ''' </summary>
    Public Function GetNextCorrelativoReciboCobro(Cod_Caja As String) As String
        Dim _Result As String

        If ValidaServidorExterno("GetNextCorrelativoReciboCobro") Then
            _Result = EjecutarSTDA(Function() Globales.Ws.GetNextCorrelativoReciboCobro(Cod_Caja), Function() Globales.WsSTDA.GetNextCorrelativoReciboCobro(Cod_Caja))
        Else
            _Result = Globales.Ws.GetNextCorrelativoReciboCobro(Cod_Caja)
        End If

        Return _Result
    End Function

    Public Function GetTablasReciboCobroByCodigo(Codigo As String, Cod_Caja As String) As System.Data.DataSet
        Dim _Result As DataSet

        If ValidaServidorExterno("GetTablasReciboCobroByCodigo") Then
            _Result = EjecutarSTDA(Function() Globales.Ws.GetTablasReciboCobroByCodigo(Codigo, Cod_Caja), Function() Globales.WsSTDA.GetTablasReciboCobroByCodigo(Codigo, Cod_Caja))
        Else
            _Result = Globales.Ws.GetTablasReciboCobroByCodigo(Codigo, Cod_Caja)
        End If

        Return _Result

    End Function

    ''' <summary>
    ''' These reimpresion reads only look up existing receipts and change nothing on either server.
    ''' </summary>
    Public Function GetReciboCobroReimpresion(num_recibo As String) As System.Data.DataSet
        Dim _Result As DataSet

        If ValidaServidorExterno("GetReciboCobroReimpresion") Then
            _Result = EjecutarSTDA(Function() Globales.Ws.GetReciboCobroReimpresion(num_recibo), Function() Globales.WsSTDA.GetReciboCobroReimpresion(num_recibo))
        Else
            _Result = Globales.Ws.GetReciboCobroReimpresion(num_recibo)
        End If

        Return _Result
    End Function

    Public Function GetReciboCobroDetalleReimpresion(num_recibo As String, cod_Caja As String, cod_cobro As String) As System.Data.DataSet
        Dim _Result As DataSet

        If ValidaServidorExterno("GetReciboCobroDetalleReimpresion") Then
            _Result = EjecutarSTDA(Function() Globales.Ws.GetReciboCobroDetalleReimpresion(num_recibo, cod_Caja, cod_cobro), Function() Globales.WsSTDA.GetReciboCobroDetalleReimpresion(num_recibo, cod_Caja, cod_cobro))
        Else
            _Result = Globales.Ws.GetReciboCobroDetalleReimpresion(num_recibo, cod_Caja, cod_cobro)
        End If

        Return _Result
    End Function

    Public Function GetTablasReciboCobroByCodigoReimpresion(num_recibo As String, cod_Caja As String, cod_cobro As String) As System.Data.DataSet
        Dim _Result As DataSet

        If ValidaServidorExterno("GetTablasReciboCobroByCodigoReimpresion") Then
            _Result = EjecutarSTDA(Function() Globales.Ws.GetTablasReciboCobroByCodigoReimpresion(num_recibo, cod_Caja, cod_cobro), Function() Globales.WsSTDA.GetTablasReciboCobroByCodigoReimpresion(num_recibo, cod_Caja, cod_cobro))
        Else
            _Result = Globales.Ws.GetTablasReciboCobroByCodigoReimpresion(num_recibo, cod_Caja, cod_cobro)
        End If

        Return _Result
    End Function

    Public Function GetTablaVueltosSelectRow(Cod_sencilla As String, num_recibo As String, Cod_Caja As String) As System.Data.DataSet
        Dim _Result As DataSet

        If ValidaServidorExterno("GetTablaVueltosSelectRow") Then
            _Result = EjecutarSTDA(Function() Globales.Ws.GetTablaVueltosSelectRow(Cod_sencilla, num_recibo, Cod_Caja), Function() Globales.WsSTDA.GetTablaVueltosSelectRow(Cod_sencilla, num_recibo, Cod_Caja))
        Else
            _Result = Globales.Ws.GetTablaVueltosSelectRow(Cod_sencilla, num_recibo, Cod_Caja)
        End If

        Return _Result
    End Function

    Public Function GetNextNumReintegro(codCaja As String) As String
        Dim Result As String

        If ValidaServidorExterno("GetNextNumReintegro") Then
            Result = EjecutarSTDA(Function() Globales.Ws.GetNextNumReintegro(codCaja), Function() Globales.WsSTDA.GetNextNumReintegro(codCaja))
        Else
            Result = Globales.Ws.GetNextNumReintegro(codCaja)
        End If

        Return Result
    End Function

    Public Function GetTablaReitegroByCodigo(Codigo As String, Cod_Caja As String) As System.Data.DataSet
        Dim _Result As DataSet

        If ValidaServidorExterno("GetTablaReitegroByCodigo") Then
            _Result = EjecutarSTDA(Function() Globales.Ws.GetTablaReitegroByCodigo(Codigo, Cod_Caja), Function() Globales.WsSTDA.GetTablaReitegroByCodigo(Codigo, Cod_Caja))
        Else
            _Result = Globales.Ws.GetTablaReitegroByCodigo(Codigo, Cod_Caja)
        End If

        Return _Result
    End Function

    Public Function GetTablasNCreditoByCodigo(codigo As String, cod_Caja As String) As System.Data.DataSet
        Dim _Result As DataSet

        If ValidaServidorExterno("GetTablasNCreditoByCodigo") Then
            _Result = EjecutarSTDA(Function() Globales.Ws.GetTablasNCreditoByCodigo(codigo, cod_Caja), Function() Globales.WsSTDA.GetTablasNCreditoByCodigo(codigo, cod_Caja))
        Else
            _Result = Globales.Ws.GetTablasNCreditoByCodigo(codigo, cod_Caja)
        End If

        Return _Result
    End Function

    Public Function GetTablasFacturasByCodigoNC(numFactura As String, cod_Caja As String, Cod_Deposito As String) As System.Data.DataSet
        Dim _Result As DataSet

        If ValidaServidorExterno("GetTablasFacturasByCodigoNC") Then
            _Result = EjecutarSTDA(Function() Globales.Ws.GetTablasFacturasByCodigoNC(numFactura, cod_Caja, Cod_Deposito), Function() Globales.WsSTDA.GetTablasFacturasByCodigoNC(numFactura, cod_Caja, Cod_Deposito))
        Else
            _Result = Globales.Ws.GetTablasFacturasByCodigoNC(numFactura, cod_Caja, Cod_Deposito)
        End If

        Return _Result
    End Function

    Public Function GetCodCajaByFactura(codCliente As String) As System.Data.DataSet
        Dim _Result As DataSet

        If ValidaServidorExterno("GetCodCajaByFactura") Then
            _Result = EjecutarSTDA(Function() Globales.Ws.GetCodCajaByFactura(codCliente), Function() Globales.WsSTDA.GetCodCajaByFactura(codCliente))
        Else
            _Result = Globales.Ws.GetCodCajaByFactura(codCliente)
        End If

        Return _Result
    End Function

    Public Function GetListaFacturasByCodCajaNC(cod_caja As String, cod_Deposito As String) As System.Data.DataSet
        Dim _Result As DataSet

        If ValidaServidorExterno("GetListaFacturasByCodCajaNC") Then
            _Result = EjecutarSTDA(Function() Globales.Ws.GetListaFacturasByCodCajaNC(cod_caja, cod_Deposito), Function() Globales.WsSTDA.GetListaFacturasByCodCajaNC(cod_caja, cod_Deposito))
        Else
            _Result = Globales.Ws.GetListaFacturasByCodCajaNC(cod_caja, cod_Deposito)
        End If

        Return _Result
    End Function

    ''' <summary>
    ''' The background copy sends these same DataSet instances to WsSTDA, possibly after this method
    ''' has returned. Changes the caller makes to them afterwards can reach the copy, so WsSTDA may
    ''' get different rows than Ws did.
    ''' </summary>
    Public Function CreateUpdateNotaCreditoTrans(ByVal DtsNotaCreditoEnca As DataSet, ByVal DtsNotaCreditoDeta As DataSet, ByVal DtsNC_Aplicada As DataSet, ByVal DtsSALIDA_inv_deta As DataSet, ByVal DtsSALIDA_inv_seriales As DataSet, EsEdicion As Boolean, cargoSobreVenta As Boolean, isFacturado As Boolean, esAjuste As Boolean, existeEquivalencia As Boolean, esPorUnidadVenta As Boolean) As String
        Dim _Result As String

        If ValidaServidorExterno("CreateUpdateNotaCreditoTrans") Then
            _Result = EjecutarSTDAEscritura(Function()
                                                Dim resultadoWs As String = Globales.Ws.CreateUpdateNotaCreditoTrans(DtsNotaCreditoEnca, DtsNotaCreditoDeta, DtsNC_Aplicada, DtsSALIDA_inv_deta, DtsSALIDA_inv_seriales, EsEdicion, cargoSobreVenta, isFacturado, esAjuste, existeEquivalencia, esPorUnidadVenta)
                                                ' The same "0" rule and the same
                                                ' exception-on-failure behaviour apply here as in
                                                ' UpdateNCreditoAplicado.
                                                If resultadoWs = "0" Then
                                                    Task.Run(Sub()
                                                                 Try
                                                                     ' All eleven arguments go to WsSTDA exactly as they
                                                                     ' went to Ws. None of the Boolean flags is read or
                                                                     ' changed in this class.
                                                                     Globales.WsSTDA.CreateUpdateNotaCreditoTrans(DtsNotaCreditoEnca, DtsNotaCreditoDeta, DtsNC_Aplicada, DtsSALIDA_inv_deta, DtsSALIDA_inv_seriales, EsEdicion, cargoSobreVenta, isFacturado, esAjuste, existeEquivalencia, esPorUnidadVenta)
                                                                 Catch ex As Exception
                                                                 End Try
                                                             End Sub)
                                                    Return resultadoWs
                                                Else
                                                    Throw New Exception(String.Format("{0}", resultadoWs))
                                                End If
                                            End Function, Function() Globales.WsSTDA.CreateUpdateNotaCreditoTrans(DtsNotaCreditoEnca, DtsNotaCreditoDeta, DtsNC_Aplicada, DtsSALIDA_inv_deta, DtsSALIDA_inv_seriales, EsEdicion, cargoSobreVenta, isFacturado, esAjuste, existeEquivalencia, esPorUnidadVenta))
        Else
            ' With the alternate path off, the note is written to Ws only, and its result string
            ' is returned even when it is not "0".
            _Result = Globales.Ws.CreateUpdateNotaCreditoTrans(DtsNotaCreditoEnca, DtsNotaCreditoDeta, DtsNC_Aplicada, DtsSALIDA_inv_deta, DtsSALIDA_inv_seriales, EsEdicion, cargoSobreVenta, isFacturado, esAjuste, existeEquivalencia, esPorUnidadVenta)
        End If

        Return _Result
    End Function

    ''' <summary>
    ''' The same num_nc is sent to both servers. Because the WsSTDA copy is unconfirmed, the
    ''' correlative stored on WsSTDA can stay behind the one on Ws.
    ''' </summary>
    Public Function UpdateCorrelativoCajaNotaCredito(cod_caja As String, num_nc As String, cod_fact As String, EsEdicion As Boolean) As String
        Dim Result As String

        If ValidaServidorExterno("UpdateCorrelativoCajaNotaCredito") Then
            Result = EjecutarSTDAEscritura(Function()
                                               Dim resultadoWs As String = Globales.Ws.UpdateCorrelativoCajaNotaCredito(cod_caja, num_nc, cod_fact, EsEdicion)
                                               If resultadoWs = "0" Then
                                                   Task.Run(Sub()
                                                                Try
                                                                    Globales.WsSTDA.UpdateCorrelativoCajaNotaCredito(cod_caja, num_nc, cod_fact, EsEdicion)
                                                                Catch ex As Exception
                                                                End Try
                                                            End Sub)
                                                   Return resultadoWs
                                               Else
                                                   Throw New Exception(String.Format("{0}", resultadoWs))
                                               End If
                                           End Function, Function() Globales.WsSTDA.UpdateCorrelativoCajaNotaCredito(cod_caja, num_nc, cod_fact, EsEdicion))
        Else
            Result = Globales.Ws.UpdateCorrelativoCajaNotaCredito(cod_caja, num_nc, cod_fact, EsEdicion)
        End If

        Return Result
    End Function

    ''' <summary>
    ''' This follows the same Ws-first write with a background copy. num_ne_dev reaches WsSTDA only
    ''' if Ws answered "0".
    ''' </summary>
    Public Function UpdateCorrelativoCajaDevolucionNotaEntrega(cod_caja As String, num_ne_dev As String, cod_ne As String, EsEdicion As Boolean) As String
        Dim Result As String

        If ValidaServidorExterno("UpdateCorrelativoCajaDevolucionNotaEntrega") Then
            Result = EjecutarSTDAEscritura(Function()
                                               Dim resultadoWs As String = Globales.Ws.UpdateCorrelativoCajaDevolucionNotaEntrega(cod_caja, num_ne_dev, cod_ne, EsEdicion)
                                               If resultadoWs = "0" Then
                                                   Task.Run(Sub()
                                                                Try
                                                                    Globales.WsSTDA.UpdateCorrelativoCajaDevolucionNotaEntrega(cod_caja, num_ne_dev, cod_ne, EsEdicion)
                                                                Catch ex As Exception
                                                                End Try
                                                            End Sub)
                                                   Return resultadoWs
                                               Else
                                                   Throw New Exception(String.Format("{0}", resultadoWs))
                                               End If
                                           End Function, Function() Globales.WsSTDA.UpdateCorrelativoCajaDevolucionNotaEntrega(cod_caja, num_ne_dev, cod_ne, EsEdicion))
        Else
            Result = Globales.Ws.UpdateCorrelativoCajaDevolucionNotaEntrega(cod_caja, num_ne_dev, cod_ne, EsEdicion)
        End If

        Return Result
    End Function

    ''' <summary>
    ''' monto_nc and monto_nc_base reach WsSTDA exactly as they were sent to Ws, and nothing is
    ''' recomputed for the copy. The copy is a single call, so WsSTDA gets this adjustment at most
    ''' once from this method.
    ''' </summary>
    Public Function UpdateFacturaCreditoMontoPendiente(cod_cliente As String, num_factura As String, cod_Deposito As String, cod_caja As String, monto_nc As System.Decimal, monto_nc_base As System.Decimal) As String
        Dim Result As String

        If ValidaServidorExterno("UpdateFacturaCreditoMontoPendiente") Then
            Result = EjecutarSTDAEscritura(Function()
                                               Dim resultadoWs As String = Globales.Ws.UpdateFacturaCreditoMontoPendiente(cod_cliente, num_factura, cod_Deposito, cod_caja, monto_nc, monto_nc_base)
                                               If resultadoWs = "0" Then
                                                   Task.Run(Sub()
                                                                Try
                                                                    Globales.WsSTDA.UpdateFacturaCreditoMontoPendiente(cod_cliente, num_factura, cod_Deposito, cod_caja, monto_nc, monto_nc_base)
                                                                Catch ex As Exception
                                                                End Try
                                                            End Sub)
                                                   Return resultadoWs
                                               Else
                                                   Throw New Exception(String.Format("{0}", resultadoWs))
                                               End If
                                           End Function, Function() Globales.WsSTDA.UpdateFacturaCreditoMontoPendiente(cod_cliente, num_factura, cod_Deposito, cod_caja, monto_nc, monto_nc_base))
        Else
            ' On this route the adjustment is applied on Ws only and is never copied to WsSTDA.
            Result = Globales.Ws.UpdateFacturaCreditoMontoPendiente(cod_cliente, num_factura, cod_Deposito, cod_caja, monto_nc, monto_nc_base)
        End If

        Return Result
    End Function

    ''' <summary>
    ''' This follows the same Ws-first write with a background copy. If Ws answers anything but "0",
    ''' nothing is sent to WsSTDA from the first function.
    ''' </summary>
    Public Function UpdateFacturaCreditoAnulada(num_nc_aplicado As String, num_factura As String, cod_Deposito As String, cod_caja As String) As String
        Dim Result As String

        If ValidaServidorExterno("UpdateFacturaCreditoAnulada") Then
            Result = EjecutarSTDAEscritura(Function()
                                               Dim resultadoWs As String = Globales.Ws.UpdateFacturaCreditoAnulada(num_nc_aplicado, num_factura, cod_Deposito, cod_caja)
                                               If resultadoWs = "0" Then
                                                   Task.Run(Sub()
                                                                Try
                                                                    Globales.WsSTDA.UpdateFacturaCreditoAnulada(num_nc_aplicado, num_factura, cod_Deposito, cod_caja)
                                                                Catch ex As Exception
                                                                End Try
                                                            End Sub)
                                                   Return resultadoWs
                                               Else
                                                   Throw New Exception(String.Format("{0}", resultadoWs))
                                               End If
                                           End Function, Function() Globales.WsSTDA.UpdateFacturaCreditoAnulada(num_nc_aplicado, num_factura, cod_Deposito, cod_caja))
        Else
            Result = Globales.Ws.UpdateFacturaCreditoAnulada(num_nc_aplicado, num_factura, cod_Deposito, cod_caja)
        End If

        Return Result
    End Function

    ''' <summary>
    ''' nPosicion is passed through unchanged to whichever server answers. No range is checked here.
    ''' </summary>
    Public Function GetFacturaLineExistenciaNC(CodArticulo As String, CodAlmacen As String, numFactura As String, codDeposito As String, nPosicion As Integer) As System.Data.DataSet
        Dim _Result As DataSet

        If ValidaServidorExterno("GetFacturaLineExistenciaNC") Then
            _Result = EjecutarSTDA(Function() Globales.Ws.GetFacturaLineExistenciaNC(CodArticulo, CodAlmacen, numFactura, codDeposito, nPosicion), Function() Globales.WsSTDA.GetFacturaLineExistenciaNC(CodArticulo, CodAlmacen, numFactura, codDeposito, nPosicion))
        Else
            _Result = Globales.Ws.GetFacturaLineExistenciaNC(CodArticulo, CodAlmacen, numFactura, codDeposito, nPosicion)
        End If

        Return _Result
    End Function

    Public Function GetArticulosNC(Cod_Articulo As String, CodAlmacen As String, numFactura As String) As System.Data.DataSet
        Dim _Result As DataSet

        If ValidaServidorExterno("GetArticulosNC") Then
            _Result = EjecutarSTDA(Function() Globales.Ws.GetArticulosNC(Cod_Articulo, CodAlmacen, numFactura), Function() Globales.WsSTDA.GetArticulosNC(Cod_Articulo, CodAlmacen, numFactura))
        Else
            _Result = Globales.Ws.GetArticulosNC(Cod_Articulo, CodAlmacen, numFactura)
        End If

        Return _Result
    End Function

    Public Function GetCantidadSerialesDespachadosByNumfacturaNC(cod_articulo As String, codAlmacen As String, numFactura As String) As System.Data.DataSet
        Dim _Result As DataSet

        If ValidaServidorExterno("GetCantidadSerialesDespachadosByNumfacturaNC") Then
            _Result = EjecutarSTDA(Function() Globales.Ws.GetCantidadSerialesDespachadosByNumfacturaNC(cod_articulo, codAlmacen, numFactura), Function() Globales.WsSTDA.GetCantidadSerialesDespachadosByNumfacturaNC(cod_articulo, codAlmacen, numFactura))
        Else
            _Result = Globales.Ws.GetCantidadSerialesDespachadosByNumfacturaNC(cod_articulo, codAlmacen, numFactura)
        End If

        Return _Result
    End Function

    Public Function GetTablasNotaDebitoByCodigo(Codigo As String, cod_Caja As String) As System.Data.DataSet
        Dim _Result As DataSet

        If ValidaServidorExterno("GetTablasNotaDebitoByCodigo") Then
            _Result = EjecutarSTDA(Function() Globales.Ws.GetTablasNotaDebitoByCodigo(Codigo, cod_Caja), Function() Globales.WsSTDA.GetTablasNotaDebitoByCodigo(Codigo, cod_Caja))
        Else
            _Result = Globales.Ws.GetTablasNotaDebitoByCodigo(Codigo, cod_Caja)
        End If

        Return _Result
    End Function

    ''' <summary>
    ''' DtsFacturasNotaDebito is shared with the background copy. Changes made to it after this call
    ''' returns can reach the WsSTDA copy.
    ''' </summary>
    Public Function CreateNotaDebitoTrans(ByVal DtsFacturasNotaDebito As DataSet, EsEdicion As Boolean, cargoSobreVenta As Boolean, isFacturado As Boolean) As String
        Dim _Result As String

        If ValidaServidorExterno("CreateNotaDebitoTrans") Then
            _Result = EjecutarSTDAEscritura(Function()
                                                Dim resultadoWs As String = Globales.Ws.CreateNotaDebitoTrans(DtsFacturasNotaDebito, EsEdicion, cargoSobreVenta, isFacturado)
                                                If resultadoWs = "0" Then
                                                    Task.Run(Sub()
                                                                 Try
                                                                     Globales.WsSTDA.CreateNotaDebitoTrans(DtsFacturasNotaDebito, EsEdicion, cargoSobreVenta, isFacturado)
                                                                 Catch ex As Exception
                                                                 End Try
                                                             End Sub)
                                                    Return resultadoWs
                                                Else
                                                    Throw New Exception(String.Format("{0}", resultadoWs))
                                                End If
                                            End Function, Function() Globales.WsSTDA.CreateNotaDebitoTrans(DtsFacturasNotaDebito, EsEdicion, cargoSobreVenta, isFacturado))
        Else
            _Result = Globales.Ws.CreateNotaDebitoTrans(DtsFacturasNotaDebito, EsEdicion, cargoSobreVenta, isFacturado)
        End If

        Return _Result
    End Function

    Public Function GetFacturasNotaDebitoByFactura(Num_Factura As String) As System.Data.DataSet
        Dim _Result As DataSet

        If ValidaServidorExterno("GetFacturasNotaDebitoByFactura") Then
            _Result = EjecutarSTDA(Function() Globales.Ws.GetFacturasNotaDebitoByFactura(Num_Factura), Function() Globales.WsSTDA.GetFacturasNotaDebitoByFactura(Num_Factura))
        Else
            _Result = Globales.Ws.GetFacturasNotaDebitoByFactura(Num_Factura)
        End If

        Return _Result
    End Function

    Public Function GetTablasFacturasByCodigoNotaDebito(numFactura As String, cod_Caja As String, Cod_Deposito As String) As System.Data.DataSet
        Dim _Result As DataSet

        If ValidaServidorExterno("GetTablasFacturasByCodigoNotaDebito") Then
            _Result = EjecutarSTDA(Function() Globales.Ws.GetTablasFacturasByCodigoNotaDebito(numFactura, cod_Caja, Cod_Deposito), Function() Globales.WsSTDA.GetTablasFacturasByCodigoNotaDebito(numFactura, cod_Caja, Cod_Deposito))
        Else
            _Result = Globales.Ws.GetTablasFacturasByCodigoNotaDebito(numFactura, cod_Caja, Cod_Deposito)
        End If

        Return _Result
    End Function

    ''' <summary>
    ''' The control number is read here, and UpdateCorrelativoCajaNroControlNotaDebito writes the
    ''' correlative separately. The two calls can be answered by different servers.
    ''' </summary>
    Public Function GetNextNroControlNotaDebito(codCaja As String) As String
        Dim _Result As String

        If ValidaServidorExterno("GetNextNroControlNotaDebito") Then
            _Result = EjecutarSTDA(Function() Globales.Ws.GetNextNroControlNotaDebito(codCaja), Function() Globales.WsSTDA.GetNextNroControlNotaDebito(codCaja))
        Else
            _Result = Globales.Ws.GetNextNroControlNotaDebito(codCaja)
        End If

        Return _Result

    End Function

    ''' <summary>
    ''' This write follows the same rules as UpdateNCreditoAplicado. The correlative on WsSTDA is
    ''' updated only by the unconfirmed background copy.
    ''' </summary>
    Public Function UpdateCorrelativoCajaNroControlNotaDebito(cod_caja As String, num_nota_debito As String) As String
        Dim Result As String

        If ValidaServidorExterno("UpdateCorrelativoCajaNroControlNotaDebito") Then
            Result = EjecutarSTDAEscritura(Function()
                                               Dim resultadoWs As String = Globales.Ws.UpdateCorrelativoCajaNroControlNotaDebito(cod_caja, num_nota_debito)
                                               If resultadoWs = "0" Then
                                                   Task.Run(Sub()
                                                                Try
                                                                    Globales.WsSTDA.UpdateCorrelativoCajaNroControlNotaDebito(cod_caja, num_nota_debito)
                                                                Catch ex As Exception
                                                                End Try
                                                            End Sub)
                                                   Return resultadoWs
                                               Else
                                                   Throw New Exception(String.Format("{0}", resultadoWs))
                                               End If
                                           End Function, Function() Globales.WsSTDA.UpdateCorrelativoCajaNroControlNotaDebito(cod_caja, num_nota_debito))
        Else
            Result = Globales.Ws.UpdateCorrelativoCajaNroControlNotaDebito(cod_caja, num_nota_debito)
        End If

        Return Result
    End Function

    ''' <summary>
    ''' This follows the same Ws-first write with a background copy. EsEdicion is passed unchanged
    ''' to both servers.
    ''' </summary>
    Public Function UpdateCorrelativoCajaNotaDebito(cod_caja As String, num_nota_debito As String, cod_factura As String, EsEdicion As Boolean) As String
        Dim Result As String

        If ValidaServidorExterno("UpdateCorrelativoCajaNotaDebito") Then
            Result = EjecutarSTDAEscritura(Function()
                                               Dim resultadoWs As String = Globales.Ws.UpdateCorrelativoCajaNotaDebito(cod_caja, num_nota_debito, cod_factura, EsEdicion)
                                               If resultadoWs = "0" Then
                                                   Task.Run(Sub()
                                                                Try
                                                                    Globales.WsSTDA.UpdateCorrelativoCajaNotaDebito(cod_caja, num_nota_debito, cod_factura, EsEdicion)
                                                                Catch ex As Exception
                                                                End Try
                                                            End Sub)
                                                   Return resultadoWs
                                               Else
                                                   Throw New Exception(String.Format("{0}", resultadoWs))
                                               End If
                                           End Function, Function() Globales.WsSTDA.UpdateCorrelativoCajaNotaDebito(cod_caja, num_nota_debito, cod_factura, EsEdicion))
        Else
            Result = Globales.Ws.UpdateCorrelativoCajaNotaDebito(cod_caja, num_nota_debito, cod_factura, EsEdicion)
        End If

        Return Result
    End Function

    ''' <summary>
    ''' Both amounts are Decimal and go to WsSTDA as sent to Ws. A failed copy leaves the pending
    ''' amount on WsSTDA different from Ws, with no report.
    ''' </summary>
    Public Function UpdateFacturaCreditoMontoPendienteNotaDebito(cod_cliente As String, num_factura As String, cod_Deposito As String, cod_caja As String, MontoNotaDebito As System.Decimal, MontoNotaDebito_base As System.Decimal) As String
        Dim returnResult As String

        If ValidaServidorExterno("UpdateFacturaCreditoMontoPendienteNotaDebito") Then
            returnResult = EjecutarSTDAEscritura(Function()
                                                     Dim resultadoWs As String = Globales.Ws.UpdateFacturaCreditoMontoPendienteNotaDebito(cod_cliente, num_factura, cod_Deposito, cod_caja, MontoNotaDebito, MontoNotaDebito_base)
                                                     If resultadoWs = "0" Then
                                                         Task.Run(Sub()
                                                                      Try
                                                                          Globales.WsSTDA.UpdateFacturaCreditoMontoPendienteNotaDebito(cod_cliente, num_factura, cod_Deposito, cod_caja, MontoNotaDebito, MontoNotaDebito_base)
                                                                      Catch ex As Exception
                                                                      End Try
                                                                  End Sub)
                                                         Return resultadoWs
                                                     Else
                                                         Throw New Exception(String.Format("{0}", resultadoWs))
                                                     End If
                                                 End Function, Function() Globales.WsSTDA.UpdateFacturaCreditoMontoPendienteNotaDebito(cod_cliente, num_factura, cod_Deposito, cod_caja, MontoNotaDebito, MontoNotaDebito_base))
        Else
            returnResult = Globales.Ws.UpdateFacturaCreditoMontoPendienteNotaDebito(cod_cliente, num_factura, cod_Deposito, cod_caja, MontoNotaDebito, MontoNotaDebito_base)
        End If

        Return returnResult
    End Function

    Public Function GetTablasNotaDeEntregaByCodigo(Codigo As String, cod_Deposito As String, cod_Caja As String) As System.Data.DataSet

        Dim _Result As DataSet

        If ValidaServidorExterno("GetTablasNotaDeEntregaByCodigo") Then
            _Result = EjecutarSTDA(Function() Globales.Ws.GetTablasNotaDeEntregaByCodigo(Codigo, cod_Deposito, cod_Caja), Function() Globales.WsSTDA.GetTablasNotaDeEntregaByCodigo(Codigo, cod_Deposito, cod_Caja))
        Else
            _Result = Globales.Ws.GetTablasNotaDeEntregaByCodigo(Codigo, cod_Deposito, cod_Caja)
        End If
        Return _Result

    End Function

    ''' <summary>
    ''' Both DtsNotaEntregaEnca and DtSIN_Exento are shared with the background copy. The same
    ''' caution about later changes to them applies.
    ''' </summary>
    Public Function CreateUpdateNotaDeEntregaTrans(ByVal DtsNotaEntregaEnca As DataSet, EsEdicion As Boolean, cargoSobreVenta As Boolean, isModifica As Boolean, DtSIN_Exento As DataTable, ByVal pExisteEquivalencia As Boolean) As String

        Dim _Result As String


        If ValidaServidorExterno("CreateUpdateNotaDeEntregaTrans") Then
            _Result = EjecutarSTDAEscritura(Function()
                                                ' The copy to WsSTDA starts only after this Ws call
                                                ' returns exactly "0".
                                                Dim resultadoWs As String = Globales.Ws.CreateUpdateNotaDeEntregaTrans(DtsNotaEntregaEnca, EsEdicion, cargoSobreVenta, isModifica, DtSIN_Exento, pExisteEquivalencia)
                                                If resultadoWs = "0" Then
                                                    Task.Run(Sub()
                                                                 Try
                                                                     Globales.WsSTDA.CreateUpdateNotaDeEntregaTrans(DtsNotaEntregaEnca, EsEdicion, cargoSobreVenta, isModifica, DtSIN_Exento, pExisteEquivalencia)
                                                                 Catch ex As Exception
                                                                 End Try
                                                             End Sub)
                                                    Return resultadoWs
                                                Else
                                                    Throw New Exception(String.Format("{0}", resultadoWs))
                                                End If
                                            End Function, Function() Globales.WsSTDA.CreateUpdateNotaDeEntregaTrans(DtsNotaEntregaEnca, EsEdicion, cargoSobreVenta, isModifica, DtSIN_Exento, pExisteEquivalencia))
        Else
            ' With the alternate path off, the note is written to Ws only, and a non-"0" result
            ' comes back as a string rather than an exception.
            _Result = Globales.Ws.CreateUpdateNotaDeEntregaTrans(DtsNotaEntregaEnca, EsEdicion, cargoSobreVenta, isModifica, DtSIN_Exento, pExisteEquivalencia)
        End If

        Return _Result


    End Function

    ''' <summary>
    ''' This follows the same Ws-first write with a background copy. cod_caja and cod_caja_hist are
    ''' passed unchanged to both servers.
    ''' </summary>
    Public Function UpdateCorrelativoCajaNotaEntrega(cod_caja As String, num_ne As String, cod_caja_hist As String, EsEdicion As Boolean) As String
        Dim Result As String


        If ValidaServidorExterno("UpdateCorrelativoCajaNotaEntrega") Then
            Result = EjecutarSTDAEscritura(Function()
                                               Dim resultadoWs As String = Globales.Ws.UpdateCorrelativoCajaNotaEntrega(cod_caja, num_ne, cod_caja_hist, EsEdicion)
                                               If resultadoWs = "0" Then
                                                   Task.Run(Sub()
                                                                Try
                                                                    Globales.WsSTDA.UpdateCorrelativoCajaNotaEntrega(cod_caja, num_ne, cod_caja_hist, EsEdicion)
                                                                Catch ex As Exception
                                                                End Try
                                                            End Sub)
                                                   Return resultadoWs
                                               Else
                                                   Throw New Exception(String.Format("{0}", resultadoWs))
                                               End If
                                           End Function, Function() Globales.WsSTDA.UpdateCorrelativoCajaNotaEntrega(cod_caja, num_ne, cod_caja_hist, EsEdicion))
        Else
            Result = Globales.Ws.UpdateCorrelativoCajaNotaEntrega(cod_caja, num_ne, cod_caja_hist, EsEdicion)
        End If

        Return Result

    End Function

    ''' <summary>
    ''' This is a plain read. Nothing here marks notes as facturada on either server.
    ''' </summary>
    Public Function GetNotaDeEntregaPorFacturar(cod_caja As String, cod_deposito As String) As System.Data.DataSet
        Dim _Result As DataSet

        If ValidaServidorExterno("GetNotaDeEntregaPorFacturar") Then
            _Result = EjecutarSTDA(Function() Globales.Ws.GetNotaDeEntregaPorFacturar(cod_caja, cod_deposito), Function() Globales.WsSTDA.GetNotaDeEntregaPorFacturar(cod_caja, cod_deposito))
        Else
            _Result = Globales.Ws.GetNotaDeEntregaPorFacturar(cod_caja, cod_deposito)
        End If

        Return _Result
    End Function

    Public Function GetNotaDeEntregaPorFacturarDetalle(Cod_Caja As String, Cod_Deposito As String, NumFactura As String) As System.Data.DataSet
        Dim _Result As DataSet

        If ValidaServidorExterno("GetNotaDeEntregaPorFacturarDetalle") Then
            _Result = EjecutarSTDA(Function() Globales.Ws.GetNotaDeEntregaPorFacturarDetalle(Cod_Caja, Cod_Deposito, NumFactura), Function() Globales.WsSTDA.GetNotaDeEntregaPorFacturarDetalle(Cod_Caja, Cod_Deposito, NumFactura))
        Else
            _Result = Globales.Ws.GetNotaDeEntregaPorFacturarDetalle(Cod_Caja, Cod_Deposito, NumFactura)
        End If

        Return _Result
    End Function

    Public Function GetTablasNotaDeEntregaPorFacturar(Cod_Caja As String, Cod_Deposito As String, NumFactura As String) As System.Data.DataSet
        Dim _Result As DataSet

        If ValidaServidorExterno("GetTablasNotaDeEntregaPorFacturar") Then
            _Result = EjecutarSTDA(Function() Globales.Ws.GetTablasNotaDeEntregaPorFacturar(Cod_Caja, Cod_Deposito, NumFactura), Function() Globales.WsSTDA.GetTablasNotaDeEntregaPorFacturar(Cod_Caja, Cod_Deposito, NumFactura))
        Else
            _Result = Globales.Ws.GetTablasNotaDeEntregaPorFacturar(Cod_Caja, Cod_Deposito, NumFactura)
        End If

        Return _Result
    End Function

    ''' <summary>
    ''' As with the other correlative reads, the returned number is not written back or announced to
    ''' the other server by this method.
    ''' </summary>
    Public Function GetNextCorrelativoReciboAnticipoCliente(Cod_Caja As String) As String
        Dim _Result As String

        If ValidaServidorExterno("GetNextCorrelativoReciboAnticipoCliente") Then
            _Result = EjecutarSTDA(Function() Globales.Ws.GetNextCorrelativoReciboAnticipoCliente(Cod_Caja), Function() Globales.WsSTDA.GetNextCorrelativoReciboAnticipoCliente(Cod_Caja))
        Else
            _Result = Globales.Ws.GetNextCorrelativoReciboAnticipoCliente(Cod_Caja)
        End If

        Return _Result
    End Function

End Class
