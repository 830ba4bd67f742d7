' Handlers of the operations Frm_Main calls as it opens (its setup behind the licence check): the
' register's warehouses, its correlatives and printer, the sellers, and the empty structures of an
' invoice and of foreign-cash denominations.
Partial Public NotInheritable Class Operaciones
    Public Shared Function GetCaja_Almacen(CodCaja As String) As DataSet
        Return Consulta("CajaAlmacen", "CodCaja", CodCaja)
    End Function

    Public Shared Function GetCaja_AlmacenPredeterminado(CodCaja As String) As DataSet
        Return Consulta("CajaAlmacen", "CodCaja", CodCaja, "Predeterminado", True)
    End Function

    Public Shared Function GetAlmacenByCodigo(codigo As String) As DataSet
        Return Consulta("Almacenes", "CodigoAlmacen", codigo)
    End Function

    Public Shared Function GetCajaSelectCorrelativos(CodCaja As String) As DataSet
        Return Consulta("CajaCorrelativos", "CodCaja", CodCaja)
    End Function

    Public Shared Function GetVendedorActivosAll() As DataSet
        Return Consulta("Vendedores", "Activo", True)
    End Function

    ' An invoice's tables (HDR, LINE, SERIAL, UBICACIONES, LOTES); with no number, empty: the structure
    ' a new sale is built in.
    Public Shared Function GetTablasFacturasByCodigo(NDocumento As String, CodCaja As String) As DataSet
        Return Conjunto({"HDR", "LINE", "SERIAL", "UBICACIONES", "LOTES"}.Select(Function(t) Tabla(t, Filas("Factura" & t, "NumFactura", NDocumento), "Factura" & t)).ToArray())
    End Function

    Public Shared Function GetTablasCobrosDenominacionUsByCodigo(NCobro As String) As DataSet
        Return Conjunto(Tabla("LINE", Filas("DenominacionLINE", "NCobro", NCobro), "DenominacionLINE"))
    End Function
End Class
