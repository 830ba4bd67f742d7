Partial Public Class WSProxySTDA
    Implements IDisposable

    ''' <summary>
    ''' ValidaServidorExterno receives the method's own
    ''' name as a string literal, so renaming a method does not change the key it passes; keep the
    ''' literal in step by hand. When it returns False, only Globales.Ws is called. There is no
    ''' fallback and no copy, and any exception from Ws reaches the caller unchanged.
    ''' </summary>
    Public Function GetCantidadDespachoByFactura(Cod_LoteDespacho As String, codProducto As String, bitProductoFisico As String) As System.Data.DataSet

        Dim dtsResult As DataSet

        ' The True branch calls Globales.WsSTDA alone and never calls Globales.Ws on that path.
        If ValidaServidorExterno("GetCantidadDespachoByFactura") Then
            dtsResult = Globales.WsSTDA.GetCantidadDespachoByFactura(Cod_LoteDespacho, codProducto, bitProductoFisico)
        Else
            dtsResult = Globales.Ws.GetCantidadDespachoByFactura(Cod_LoteDespacho, codProducto, bitProductoFisico)
        End If
        Return dtsResult

    End Function

    ''' <summary>
    ''' True when the call must go to the local server (WsSTDA): the mode chosen for a read is
    ''' Local or SoloLectura.
    ''' </summary>
    Private Function ValidaServidorExterno(ByVal nombreOperacion As String) As Boolean
        Dim modo = DeterminarEstrategia(TipoOperacion.Lectura)
        If modo = ModoOperacion.Local OrElse modo = ModoOperacion.SoloLectura Then
            LogInfo($"{nombreOperacion} - Local")
            Return True
        End If
        Return False
    End Function

End Class
