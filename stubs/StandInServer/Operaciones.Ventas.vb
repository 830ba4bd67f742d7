' Handlers of the operations the cashier's selling jobs on Frm_Main call (issue 11): customers,
' articles with their prices, stock and promotions, the sales put on hold, and the checks of the
' sale's processing before the payment.
Partial Public NotInheritable Class Operaciones
    ' The columns a row of the seed leaves without a value get the empty value of their type (or
    ' the one given), as the service's tables have none empty.
    Private Shared Function Completar(t As DataTable, ParamArray omisiones() As Object) As DataTable
        For Each r As DataRow In t.Rows
            For Each c As DataColumn In t.Columns
                Dim i As Integer = Array.IndexOf(omisiones, c.ColumnName)
                If IsDBNull(r(c)) Then r(c) = If(i >= 0, omisiones(i + 1), If(c.DataType Is GetType(String), "", If(c.DataType Is GetType(Date), CObj(Date.MinValue), Convert.ChangeType(0, c.DataType))))
            Next
        Next
        Return t
    End Function

#Region "Clientes"
    ' A customer by RIF or code, written with or without hyphens. A row with no RifCliente answers
    ' with the RIF searched; one with no price list takes the store's.
    Public Shared Function GetClienteSelectRif(Rif As String) As DataSet
        Dim clave As String = Rif.Replace("-", "")
        Dim t As DataTable = Tabla("Clientes", Db.Tables("Clientes").Rows.Cast(Of DataRow)().Where(
            Function(c) {"CodCliente", "RifCliente"}.Any(Function(n) Convert.ToString(c(n)).Replace("-", "").Equals(clave, StringComparison.OrdinalIgnoreCase))))
        Return Conjunto(Completar(t, "RifCliente", Rif, "ListaPrecio", DBNull.Value, "NombreListaPrecio", DBNull.Value))
    End Function

    ' The customer's withholdings, of one type (ISLR, RRMM, IVA) or all.
    Public Shared Function GetRetencionAllByCodCliente(CodCliente As String, TipoRet As String) As DataSet
        Return Conjunto(Tabla("ClienteRetenciones", Filas("ClienteRetenciones", "CodCliente", CodCliente).Where(Function(r) TipoRet = "" OrElse TipoRet.Equals(r("Tipo")))))
    End Function
#End Region

#Region "Artículos"
    ' An article by code or barcode, with its price in the list (0 when the list has none) and, in
    ' a second table, its stock per warehouse. The program reads Pesable as SI/NO and the tax code
    ' as Impuesto; an article the seed leaves unmarked is on sale.
    Public Shared Function GetArticuloConsultaPrecioByListaPrecio(CodigoBarra As String, CodListaPrecio As String) As DataSet
        Dim a As DataRow = If(Fila("Articulos", "CodArticulo", CodigoBarra), Fila("Articulos", "CodBarra", CodigoBarra))
        Dim t As DataTable = Tabla("Articulos", If(a Is Nothing, {}, {a}))
        t.Columns("Pesable").ColumnName = "EsPesable"
        For Each c As String In {"Pesable", "Impuesto", "CodigoListaPrecio"}
            t.Columns.Add(c)
        Next
        t.Columns.Add("Precio", GetType(Decimal))
        t.Columns.Add("PrecioUsd", GetType(Decimal))
        For Each r As DataRow In t.Rows
            Dim p As DataRow = Fila("Precios", "CodArticulo", r("CodArticulo"), "CodigoListaPrecio", CodListaPrecio)
            Asignar(r, "Pesable", If(r("EsPesable") IsNot DBNull.Value AndAlso r("EsPesable"), "SI", "NO"), "Impuesto", r("CodImpuesto"), "CodigoListaPrecio", CodListaPrecio,
                    "Precio", If(p?("Precio"), 0D), "PrecioUsd", If(p?("PrecioUsd"), 0D))
        Next
        Return Conjunto(Completar(t, "ArtVent", True), Tabla("Existencias", If(a Is Nothing, {}, Filas("Existencias", "CodArticulo", a("CodArticulo")))))
    End Function
#End Region
End Class
