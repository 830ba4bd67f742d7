' Handlers of the operations the cashier's selling jobs on Frm_Main call:
' customers, articles with their prices, units, stock and promotions, the reasons of a price
' change, the sales put on hold, and the checks of the sale's processing before the payment.
Partial Public NotInheritable Class Operaciones
    ' The columns a row of the seed leaves without a value get the empty value of their type (or
    ' the one given), as the service's tables have none empty; dates stay unset.
    Private Shared Function Completar(t As DataTable, ParamArray omisiones() As Object) As DataTable
        For Each r As DataRow In t.Rows
            For Each c As DataColumn In t.Columns
                Dim i As Integer = Array.IndexOf(omisiones, c.ColumnName)
                If IsDBNull(r(c)) AndAlso (i >= 0 OrElse (c.DataType IsNot GetType(Date) AndAlso c.DataType IsNot GetType(TimeSpan))) Then r(c) = If(i >= 0, omisiones(i + 1), If(c.DataType Is GetType(String), "", Convert.ChangeType(0, c.DataType)))
            Next
        Next
        Return t
    End Function

#Region "Clientes"
    ' A customer by RIF or code, written with or without hyphens, with the names of its price list
    ' and seller. A row with no RifCliente answers with its code as a RIF (V-12345678); one with
    ' no price list takes the store's.
    Public Shared Function GetClienteSelectRif(Rif As String) As DataSet
        Dim clave As String = Rif.Replace("-", "")
        Dim t As DataTable = Tabla("Clientes", Db.Tables("Clientes").Rows.Cast(Of DataRow)().Where(
            Function(c) {"CodCliente", "RifCliente"}.Any(Function(n) Convert.ToString(c(n)).Replace("-", "").Equals(clave, StringComparison.OrdinalIgnoreCase))))
        If clave.Length > 1 Then Completar(t, "RifCliente", clave.Substring(0, 1).ToUpper() & "-" & clave.Substring(1), "ListaPrecio", DBNull.Value, "NombreListaPrecio", DBNull.Value)
        For Each r As DataRow In t.Rows
            If r("ListaPrecio") IsNot DBNull.Value Then r("NombreListaPrecio") = If(Fila("ListasPrecio", "CodigoListaPrecio", r("ListaPrecio"))?("NombreListaPrecio"), DBNull.Value)
            r("NombreVendedor") = If(Fila("Vendedores", "CodigoVendedor", r("CodigoVendedorAsignado"))?("NombreVendedor"), DBNull.Value)
        Next
        Return Conjunto(t)
    End Function

    ' A customer's record, withholdings and addresses, as the program fills them in to save it.
    Public Shared Function GetClienteEstructura(CodCliente As String) As DataSet
        Return Conjunto(Tabla("GENERAL", Filas("Clientes", "CodCliente", CodCliente), "Clientes"), Tabla("RETENCIONES", Filas("ClienteRetenciones", "CodCliente", CodCliente), "ClienteRetenciones"),
                        Tabla("DIRECCIONES", Filas("ClienteDirecciones", "CodCliente", CodCliente), "ClienteDirecciones"))
    End Function

    ' Creates or updates customers, each with its withholdings and addresses.
    Public Shared Function CreateUpdateCliente(DatosCliente As DataSet) As String
        For Each g As DataRow In DatosCliente.Tables("GENERAL").Rows
            Dim cod As String = g("CodCliente")
            Copiar(g, If(Fila("Clientes", "CodCliente", cod), Agregar("Clientes")))
            For Each parte As String In {"RETENCIONES", "DIRECCIONES"}
                Dim tabla As String = If(parte = "RETENCIONES", "ClienteRetenciones", "ClienteDirecciones")
                For Each r As DataRow In Filas(tabla, "CodCliente", cod)
                    r.Delete()
                Next
                For Each r As DataRow In DatosCliente.Tables(parte).Rows.Cast(Of DataRow)().Where(Function(x) cod.Equals(x("CodCliente")))
                    Copiar(r, Agregar(tabla))
                Next
            Next
        Next
        Guardar()
        Return "SUCCESSFULL"
    End Function

    Public Shared Function GetDireccionesClienteByCodCliente(CodCliente As String) As DataSet
        Return Consulta("ClienteDirecciones", "CodCliente", CodCliente)
    End Function

    Public Shared Function GetTipoContribuyentesAll() As DataSet
        Return Tablas("TiposContribuyente")
    End Function

    Public Shared Function GetTipoClienteAll() As DataSet
        Return Tablas("TiposCliente")
    End Function

    Public Shared Function GetParametrizacionFidelizacion() As DataSet
        Return Tablas("ParametrizacionFidelizacion")
    End Function

    Public Shared Function GetFidelizacionesActivasSelectAll() As DataSet
        Return Consulta("Fidelizaciones", "Bloqueado", False)
    End Function

    Public Shared Function GetSapVendedoresById(CodigoVendedor As String) As DataSet
        Return Consulta("Vendedores", "CodigoVendedor", CodigoVendedor)
    End Function

    ' A page of the customers whose RIF or name holds the text.
    Public Shared Function GetClientesPaginadosFront(filtroTexto As String, paginaActual As Integer, tamanoPagina As Integer) As DataSet
        Return Conjunto(Completar(Tabla("Clientes", Db.Tables("Clientes").Rows.Cast(Of DataRow)().Where(Function(r) {"CodCliente", "RifCliente", "NomCliente"}.Any(
            Function(c) Convert.ToString(r(c)).IndexOf(filtroTexto, StringComparison.OrdinalIgnoreCase) >= 0)).Skip((paginaActual - 1) * tamanoPagina).Take(tamanoPagina))))
    End Function

    Public Shared Function Listar_Clientes_Paginados(paginaActual As Integer, tamanoPagina As Integer) As DataSet
        Return GetClientesPaginadosFront("", paginaActual, tamanoPagina)
    End Function

    Public Shared Function Listar_Clientes_Paginados(paginaActual As Integer, tamanoPagina As Integer, filtroTexto As String) As DataSet
        Return GetClientesPaginadosFront(filtroTexto, paginaActual, tamanoPagina)
    End Function

    ' The customer's withholdings, of one type (ISLR, RRMM, IVA) or all.
    Public Shared Function GetRetencionAllByCodCliente(CodCliente As String, TipoRet As String) As DataSet
        Return Conjunto(Tabla("ClienteRetenciones", Filas("ClienteRetenciones", "CodCliente", CodCliente).Where(Function(r) TipoRet = "" OrElse TipoRet.Equals(r("Tipo")))))
    End Function
#End Region

#Region "Artículos"
    ' An article by code or barcode, with its price in the list (0 when the list has none). The
    ' program reads Pesable as SI/NO and the tax code as Impuesto; an article the seed leaves
    ' unmarked is on sale.
    Private Shared Function Articulo(Codigo As String, CodListaPrecio As String) As DataTable
        Dim a As DataRow = If(Fila("Articulos", "CodArticulo", Codigo), Fila("Articulos", "CodBarra", Codigo))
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
        Return Completar(t, "ArtVent", True)
    End Function

    ' The article, and in a second table its stock per warehouse.
    Public Shared Function GetArticuloConsultaPrecioByListaPrecio(CodigoBarra As String, CodListaPrecio As String) As DataSet
        Dim t As DataTable = Articulo(CodigoBarra, CodListaPrecio)
        Return Conjunto(t, Tabla("Existencias", Filas("Existencias", "CodArticulo", If(t.Rows.Count > 0, t.Rows(0)("CodArticulo"), "-"))))
    End Function

    Public Shared Function GetListasDePrecioVenta() As DataSet
        Return Tablas("ListasPrecio")
    End Function

    ' A page of the articles whose code, barcode or name holds the text, with their price in the list,
    ' their stock in the warehouse and what the search filters by.
    Private Shared Function Productos(filtro As String, pagina As Integer, tamano As Integer, CodAlmacen As String, CodListaPrecio As String) As DataSet
        Dim t As DataTable = Articulo("-", "")
        t.Columns.Add("Existencia", GetType(Decimal))
        For Each a As DataRow In Db.Tables("Articulos").Rows.Cast(Of DataRow)().Where(Function(r) {"CodArticulo", "CodBarra", "NomArticulo"}.Any(
                Function(c) Convert.ToString(r(c)).IndexOf(filtro, StringComparison.OrdinalIgnoreCase) >= 0)).Skip((pagina - 1) * tamano).Take(tamano)
            t.Merge(Articulo(a("CodArticulo"), CodListaPrecio))
            t.Rows(t.Rows.Count - 1)("Existencia") = If(Fila("Existencias", "CodArticulo", a("CodArticulo"), "CodigoAlmacen", CodAlmacen)?("Existencia"), 0D)
        Next
        For Each c As String() In {({"Marca", "NombreMarca"}), ({"CodMarca", "NombreMarca"}), ({"GrpArticulo", "NomGrpArticulo"}), ({"CodigoAlmacen", ""}), ({"CodDepartamento", ""}), ({"Cod_Categoria", ""})}
            t.Columns.Add(c(0), GetType(String), If(c(1) = "", "'" & If(c(0) = "CodigoAlmacen", CodAlmacen, "") & "'", c(1)))
        Next
        Return Conjunto(t)
    End Function

    Public Shared Function GetProductosPaginadosFront(filtroTexto As String, paginaActual As Integer, tamanoPagina As Integer, CodAlmacen As String, CodListaPrecio As String) As DataSet
        Return Productos(filtroTexto, paginaActual, tamanoPagina, CodAlmacen, CodListaPrecio)
    End Function

    Public Shared Function Listar_Productos_Paginados(CodAlmacen As String, CodListaPrecio As String, paginaActual As Integer, tamanoPagina As Integer) As DataSet
        Return Productos("", paginaActual, tamanoPagina, CodAlmacen, CodListaPrecio)
    End Function

    Public Shared Function Listar_Productos_Paginados(CodAlmacen As String, CodListaPrecio As String, filtroTexto As String, TipoBusqueda As String) As DataSet
        Return Productos(filtroTexto, 1, Integer.MaxValue, CodAlmacen, CodListaPrecio)
    End Function

    ' The filters of the article search: brands and groups of the articles; no departments or
    ' categories are kept.
    Private Shared Function Distintos(nombre As String, codigo As String, descripcion As String, columna As String) As DataSet
        Dim t As New DataTable(nombre)
        t.Columns.Add(codigo)
        t.Columns.Add(descripcion)
        If columna <> "" Then
            For Each v As String In Db.Tables("Articulos").Rows.Cast(Of DataRow)().Select(Function(r) Convert.ToString(r(columna))).Where(Function(x) x <> "").Distinct()
                t.Rows.Add(v, v)
            Next
        End If
        Return Conjunto(t)
    End Function

    Public Shared Function GetMarcaAll() As DataSet
        Return Distintos("Marcas", "Codigo", "Nombre", "NombreMarca")
    End Function

    Public Shared Function GetGrupoArticuloSAPB1All() As DataSet
        Return Distintos("Grupos", "id", "Descripcion", "NomGrpArticulo")
    End Function

    Public Shared Function GetDepartamentoSelectAll() As DataSet
        Return Distintos("Departamentos", "CodDepartamento", "Descripcion", "")
    End Function

    Public Shared Function GetCategoriasAll() As DataSet
        Return Distintos("Categorias", "IdCategoria", "NombreCategoria", "")
    End Function

    ' The article in the store's price list.
    Public Shared Function GetArticuloConsultaPrecio(CodigoBarra As String) As DataSet
        Return GetArticuloConsultaPrecioByListaPrecio(CodigoBarra, Db.Tables("Principal").Rows(0)("CodListaPrecio").ToString())
    End Function

    ' The article's stock in the warehouse.
    Public Shared Function GetExistenciaDisponibleByCodigo(CodArticulo As String, CodAlmacen As String, NumDoc As String, NumPicking As String) As DataSet
        Return Consulta("Existencias", "CodArticulo", CodArticulo, "CodigoAlmacen", CodAlmacen)
    End Function

    ' Whether an article is a service (kept out of the stock).
    Public Shared Function GetArticuloServicio(Codigo As String) As Boolean
        Return Articulo(Codigo, "").Rows.Cast(Of DataRow)().Any(Function(r) Not r("ArtInv"))
    End Function

    ' The stock of each article and warehouse on a document's lines (its second table), and the
    ' lots held there.
    Public Shared Function GetExistenciaPOS(DatosArticulo As DataSet) As DataSet
        Dim l = DatosArticulo.Tables(1).Rows.Cast(Of DataRow)()
        Dim enLineas As Func(Of DataRow, Boolean) = Function(x) l.Any(Function(r) x("CodArticulo").Equals(r("CodArticulo")) AndAlso x("CodigoAlmacen").Equals(r("CodigoAlmacen")))
        Dim t As New DataTable("ExistenciaPOS")
        t.Columns.Add("CodArticulo")
        t.Columns.Add("CodigoAlmacen")
        t.Columns.Add("Exist_Disponible", GetType(Decimal))
        For Each e As DataRow In Db.Tables("Existencias").Rows.Cast(Of DataRow)().Where(enLineas)
            t.Rows.Add(e("CodArticulo"), e("CodigoAlmacen"), e("Existencia"))
        Next
        Return Conjunto(t, Tabla("Lotes", Db.Tables("Lotes").Rows.Cast(Of DataRow)().Where(enLineas)))
    End Function

    Public Shared Function GetExistenciaDisponiblePOS(DatosArticulo As DataSet, NumPedido As String) As DataSet
        Return GetExistenciaPOS(DatosArticulo)
    End Function

    ' The units of a group of units of measure, each of FactorUndMd base units.
    Public Shared Function GetUnidadesMedidaByGrupoUM(CodGrpUM As String) As DataSet
        Return Consulta("UnidadesMedida", "IDGrpUndMedida", CodGrpUM)
    End Function

    ' The article's own sale unit (UMVenta), the one its lines take by default.
    Public Shared Function GetUndMedidaDeVentaDefaultByCodigo(CodArticulo As String) As DataSet
        Return Conjunto(Articulo(CodArticulo, ""))
    End Function
#End Region

#Region "Cambio de precio"
    ' The reasons the cashier may give for a line's new price.
    Public Shared Function GetMotivosCambioPrecioActivos() As DataSet
        Return Consulta("MotivosCambioPrecio", "Activo", True)
    End Function
#End Region

#Region "Procesar la venta"
    ' The articles sold only on a prescription or order.
    Public Shared Function GetArticulosVentaControlada() As DataSet
        Return Tablas("ArticulosVentaControlada")
    End Function

    ' What the register's invoices of a Z count add up to.
    Public Shared Function GetTotalVentaPorZ(NCorteZ As String) As DataSet
        Dim t As New DataTable("Table")
        t.Columns.Add("Column1", GetType(Decimal))
        t.Rows.Add(Filas("FacturaHDR", "NCorteZ", NCorteZ).Sum(Function(h) If(IsDBNull(h("Total")), 0D, CDec(h("Total")))))
        Return Conjunto(t)
    End Function
#End Region

#Region "Fecha de contabilización"
    ' The exchange rates in force on a date: the last ones set on or before it.
    Public Shared Function Get_UltimaTasaCambioByFecha(Fecha As Date) As DataSet
        Return Conjunto(Tabla("TasasCambio", Db.Tables("TasasCambio").Rows.Cast(Of DataRow)().Where(Function(r) CDate(r("Fecha")) <= Fecha).OrderBy(Function(r) CDate(r("Fecha"))).Reverse().Take(1)))
    End Function
#End Region

#Region "Copiar una factura"
    Public Shared Function GetFacturasCopiarPorFecha(FechaDesde As Date, FechaHasta As Date) As DataSet
        Return Conjunto(Tabla("FacturaHDR", Db.Tables("FacturaHDR").Rows.Cast(Of DataRow)().Where(Function(h) Not IsDBNull(h("FechaFactura")) AndAlso CDate(h("FechaFactura")).Date >= FechaDesde.Date AndAlso CDate(h("FechaFactura")).Date <= FechaHasta.Date)))
    End Function

    ' An invoice to copy into a new sale: its tables, with the articles of its lines as they stand now.
    Public Shared Function GetTablasFacturasByCodigoACopiar(NDocumento As String) As DataSet
        Dim ds As DataSet = GetTablasFacturasByCodigo(NDocumento, "")
        Completar(ds.Tables("LINE"))
        Return Conjunto(ds.Tables.Cast(Of DataTable)().Select(Function(t) t.Copy()).Concat(ArticulosDe(ds.Tables("LINE"))).ToArray())
    End Function
#End Region

#Region "Ventas en espera"
    ' The tables of the sales on hold: those of an invoice (Partes), the header with its permanent-hold mark.
    Private Shared Function Espera(parte As String) As DataTable
        If Not Db.Tables.Contains("Espera" & parte) Then
            Dim t As DataTable = Db.Tables("Factura" & parte).Clone()
            t.TableName = "Espera" & parte
            If parte = "HDR" Then t.Columns.Add("EsperaPermanente", GetType(Boolean))
            Db.Tables.Add(t)
        End If
        Return ColumnasDeFactura(Db.Tables("Espera" & parte), parte)
    End Function

    Private Shared Sub BorrarEspera(NumFactura As String)
        For Each parte As String In Partes
            For Each r As DataRow In Filas(Espera(parte).TableName, "NumFactura", NumFactura)
                r.Delete()
            Next
        Next
    End Sub

    ' Holds a sale: a sale recalled from hold and held again replaces the one it came from.
    Public Shared Function CreateUpdateFacturaenEsperaTrans(DatosFactura As DataSet, ContabilizarFecha As Boolean, DatosDocRecuperado As DataTable) As String
        Dim h As DataRow = DatosFactura.Tables("HDR").Rows(0)
        If DatosDocRecuperado IsNot Nothing AndAlso DatosDocRecuperado.Rows.Count > 0 AndAlso "FA".Equals(DatosDocRecuperado.Rows(0)("TipoDoc")) Then BorrarEspera(DatosDocRecuperado.Rows(0)("NumDoc"))
        BorrarEspera(h("NumFactura"))
        For Each parte As String In Partes
            For Each r As DataRow In DatosFactura.Tables(parte).Rows
                Dim n As DataRow = Espera(parte).NewRow()
                Copiar(r, n)
                Espera(parte).Rows.Add(n)
            Next
        Next
        Fila("EsperaHDR", "NumFactura", h("NumFactura"))("EsperaPermanente") = False
        Guardar()
        Return "0"
    End Function

    Public Shared Function GetVerificaFacturaEnEspera(NDocumento As String) As DataSet
        Return Conjunto(Tabla("EsperaHDR", Filas(Espera("HDR").TableName, "NumFactura", NDocumento)))
    End Function

    ' The register's sales on hold: those of the opening and those held for good.
    Public Shared Function GetFacturasenEsperaNuevo(CodCaja As String, CodApertura As String) As DataSet
        Return Conjunto(Tabla("EsperaHDR", Filas(Espera("HDR").TableName, "CodCaja", CodCaja).Where(Function(h) CodApertura.Equals(h("CodApertura")) OrElse True.Equals(h("EsperaPermanente")))))
    End Function

    Public Shared Function GetFacturaLineEnEsperaNew(NDocumento As String, CodCaja As String, CodApertura As String) As DataSet
        Return Conjunto(Tabla("EsperaLINE", Filas(Espera("LINE").TableName, "NumFactura", NDocumento, "CodCaja", CodCaja)))
    End Function

    ' Frm_Main's counters and its Z check: the seller's invoices of the opening, the register's sales
    ' on hold, their total, and whether the opening waits for its closing (RequiereCierre).
    Public Shared Function GetTotalFacturadoPorCaja(CodApertura As String, CodigoVendedorPOS As String, Orden As Integer) As DataSet
        Dim facturas = Filas("FacturaHDR", "CodApertura", CodApertura).Where(Function(h) Not h.Table.Columns.Contains("CodigoVendedorPOS") OrElse CodigoVendedorPOS.Equals(h("CodigoVendedorPOS"))).ToArray()
        Dim valores() As Decimal = {facturas.Length, Filas(Espera("HDR").TableName, "CodApertura", CodApertura).Count(),
            facturas.Sum(Function(h) If(IsDBNull(h("Total")), 0D, CDec(h("Total")))), Filas("AperturaCaja", "CodApertura", CodApertura).Count(Function(a) True.Equals(a("RequiereCierre")))}
        Dim ds As New DataSet()
        For Each v In valores
            ds.Tables.Add().Columns.Add("Column1", GetType(Decimal))
            ds.Tables(ds.Tables.Count - 1).Rows.Add(v)
        Next
        Return ds
    End Function

    ' A sale on hold, with the articles of its lines as they stand now in their price lists.
    Public Shared Function GetTablasFacturasByCodigoEspera(NDocumento As String) As DataSet
        Dim ds As DataSet = Conjunto(Partes.Select(Function(p) Tabla(p, Filas(Espera(p).TableName, "NumFactura", NDocumento), "Espera" & p)).ToArray())
        ds.Tables.AddRange(ArticulosDe(ds.Tables("LINE")))
        Return ds
    End Function

    ' The articles of a document's lines in their price lists, and its combos' articles (none kept).
    Private Shared Function ArticulosDe(lineas As DataTable) As DataTable()
        Dim a As DataTable = Articulo("-", "")
        a.TableName = "DatosArticulos"
        For Each l As DataRow In lineas.Rows
            a.Merge(Articulo(l("CodArticulo"), l("CodigoListaPrecio").ToString()))
        Next
        Return {a, New DataTable("DatosArticulosCombo")}
    End Function

    Public Shared Function DeleteFacturasEnEspera(NumFactura As String, Rif As String, CodApertura As String) As String
        BorrarEspera(NumFactura)
        Guardar()
        Return "0"
    End Function

    Public Shared Function UpdateFacturaEsperaPermanente(NumFactura As String, CodCaja As String, CodApertura As String, Valor As Boolean) As String
        For Each h As DataRow In Filas(Espera("HDR").TableName, "NumFactura", NumFactura, "CodCaja", CodCaja)
            h("EsperaPermanente") = Valor
        Next
        Guardar()
        Return "0"
    End Function
#End Region

#Region "Promociones"
    ' The active promotions an article takes part in: among the articles of the promotion's group
    ' and not excluded from it.
    Private Shared Function PromocionesDe(CodArticulo As String) As IEnumerable(Of DataRow)
        Return Filas("Promociones", "Activa", True).Where(Function(p) CDate(p("FechaInicio")) <= Now AndAlso Today <= CDate(p("FechaFin")) AndAlso
            Filas("GrupoPromocionArticulos", "CodGrupoPromo", p("CodGrupoPromo"), "CodArticulo", CodArticulo, "Excluido", False).Any())
    End Function

    Public Shared Function GetVerificacionArticuloEnPromocion(CodArticulo As String) As Boolean
        Return PromocionesDe(CodArticulo).Any()
    End Function

    Public Shared Function GetPromocionesActivasByArticulo(CodArticulo As String) As DataSet
        Return Conjunto(Completar(Tabla("Promociones", PromocionesDe(CodArticulo))))
    End Function

    Public Shared Function GetPromocionHdrSelect(Codigo As String) As DataSet
        Return Conjunto(Completar(Tabla("Promociones", Filas("Promociones", "Codigo", Codigo))))
    End Function

    Public Shared Function GetPromocionLineDetalleByCodigo(CodigoPromocion As String) As DataSet
        Return Consulta("PromocionLINE", "CodPromocion", CodigoPromocion)
    End Function

    ' What Ctrl+P lists: the promotions in force and the combos (articles of the COMBO group).
    Public Shared Function GetListaCombosyPromocionesActivas() As DataSet
        Dim t As New DataTable("Activas")
        For Each c As String In {"Codigo", "Nombre", "Tipo"}
            t.Columns.Add(c)
        Next
        For Each p As DataRow In Filas("Promociones", "Activa", True).Where(Function(x) CDate(x("FechaInicio")) <= Now AndAlso Today <= CDate(x("FechaFin")))
            t.Rows.Add(p("Codigo"), p("Descripcion"), "PROMOCION")
        Next
        For Each a As DataRow In Filas("Articulos", "NomGrpArticulo", "COMBO")
            t.Rows.Add(a("CodArticulo"), a("NomArticulo"), "COMBO")
        Next
        Return Conjunto(t)
    End Function

    Public Shared Function GetParametrizacionPromociones() As DataSet
        Return Tablas("ParametrizacionPromociones")
    End Function

    ' A promotion group: its conditions, the articles it takes and those it leaves out.
    Public Shared Function GetGrupoPromocionSelectAllByCodigo(Codigo As String) As DataSet
        Return Conjunto(Tabla("GruposPromocion", Filas("GruposPromocion", "CodGrupoPromo", Codigo)),
                        Tabla("Articulos", Filas("GrupoPromocionArticulos", "CodGrupoPromo", Codigo, "Excluido", False), "GrupoPromocionArticulos"),
                        Tabla("Excluidos", Filas("GrupoPromocionArticulos", "CodGrupoPromo", Codigo, "Excluido", True), "GrupoPromocionArticulos"))
    End Function
#End Region
End Class
