' Handlers of the delivery orders (notas de entrega), quotes (cotizaciones), the invoices made from
' them, the withholding vouchers customers hand in, and the import from the ERP. The ERP's P2K8WS and
' P2K12WS services are stood in for here too: they serve the ERP's pending orders and quotes
' (ERPDocumentos, ERPLineas) and mark each as taken once the POS has parked it as a sale.
' A kind of document keeps the invoice's tables and columns: OrdenEntregaHDR ... OrdenEntregaLOTES,
' CotizacionHDR ..., EsperaHDR ... (parked sales, as the sale put on hold keeps them).
Partial Public NotInheritable Class Operaciones
    Private Shared ReadOnly Partes() As String = {"HDR", "LINE", "SERIAL", "UBICACIONES", "LOTES"}

    ' The tables of a kind of document, with the columns of the invoice's (added to a table another
    ' job's seed made with fewer).
    Private Shared Function Piezas(tipo As String) As String()
        For Each p As String In Partes
            Dim t As DataTable = If(Db.Tables(tipo & p), Db.Tables.Add(tipo & p))
            For Each c As DataColumn In Db.Tables("Factura" & p).Columns.Cast(Of DataColumn)().Where(Function(x) Not t.Columns.Contains(x.ColumnName)).ToArray()
                t.Columns.Add(c.ColumnName, c.DataType)
            Next
            ' The forms' totals read a line's quantity from its sixth column (Cells(5)).
            If p = "LINE" Then t.Columns("Cantidad").SetOrdinal(5)
        Next
        For Each p As String In Partes
            ColumnasDeFactura(Db.Tables(tipo & p), p)
        Next
        Return Partes
    End Function

    ' A document's tables as the program reads them (HDR, LINE, ...), chosen by column/value pairs;
    ' with articulos, also the current prices of its articles and whether they are still sold and not
    ' blocked (DatosArticulos, DatosArticulosCombo).
    Private Shared Function DocTablas(tipo As String, articulos As Boolean, ParamArray filtro() As Object) As DataSet
        Dim ds As DataSet = Conjunto(Piezas(tipo).Select(Function(p) Tabla(p, Filas(tipo & p, filtro), tipo & p)).ToArray())
        If Not articulos Then Return ds
        Dim a As New DataTable("DatosArticulos"), c As New DataTable("DatosArticulosCombo")
        For Each n As String In {"CodArticulo", "CodigoListaPrecio", "PrecioUsd", "PorcImpuesto"}
            a.Columns.Add(n, If(n.StartsWith("Cod"), GetType(String), GetType(Decimal)))
            c.Columns.Add(If(n = "CodArticulo", "CodProducto", If(n = "PrecioUsd", "PrecioComboDolares", If(n = "CodigoListaPrecio", "CodCombo", n))), a.Columns(n).DataType)
        Next
        a.Columns.Add("ArtVent", GetType(Boolean))
        a.Columns.Add("Bloqueado", GetType(Boolean))
        For Each l As DataRow In ds.Tables("LINE").Rows
            Dim p As DataRow = Fila("Precios", "CodArticulo", l("CodArticulo"), "CodigoListaPrecio", l("CodigoListaPrecio"))
            Dim art As DataRow = Fila("Articulos", "CodArticulo", l("CodArticulo"))
            If p IsNot Nothing AndAlso art IsNot Nothing Then a.Rows.Add(l("CodArticulo"), l("CodigoListaPrecio"), p("PrecioUsd"), art("PorcImpuesto"), Not False.Equals(art("ArtVent")), True.Equals(art("Bloqueado")))
        Next
        ds.Tables.AddRange({a, c})
        Return ds
    End Function

    Private Shared Function Lineas(tipo As String, ParamArray filtro() As Object) As DataSet
        Piezas(tipo)
        Return Conjunto(Tabla("LINE", Filas(tipo & "LINE", filtro), tipo & "LINE"))
    End Function

    ' Stores the tables the program sent in place of the document's earlier copy (column/value pairs);
    ' a value the program left empty takes the empty value of its type, as the database's defaults do.
    Private Shared Sub DocGuardar(tipo As String, ds As DataSet, ParamArray clave() As Object)
        For Each p As String In Piezas(tipo)
            For Each r As DataRow In Filas(tipo & p, clave)
                Db.Tables(tipo & p).Rows.Remove(r)
            Next
            If ds.Tables.Contains(p) Then
                For Each r As DataRow In ds.Tables(p).Rows.Cast(Of DataRow)().Where(Function(x) x.RowState <> DataRowState.Deleted)
                    Dim n As DataRow = Agregar(tipo & p)
                    For Each c As DataColumn In r.Table.Columns.Cast(Of DataColumn)().Where(Function(x) Not IsDBNull(r(x)) AndAlso n.Table.Columns.Contains(x.ColumnName))
                        n(c.ColumnName) = r(c)
                    Next
                Next
            End If
        Next
    End Sub

    ' Whether an invoice was made from the document: its header names it as base (DocumentoBase NE or
    ' CT, with the number in NCotizacion or among the comma-joined NumDocBase).
    Private Shared Function Facturado(tipo As String, numero As Object) As Boolean
        Return Filas("FacturaHDR", "DocumentoBase", tipo).Any(Function(f) f("NCotizacion").ToString() = numero.ToString() OrElse f("NumDocBase").ToString().Split(","c).Contains(numero.ToString()))
    End Function

    ' The next number of a series such as C1-01-00000001: its last digits plus one.
    Private Shared Function Mas1(numero As String) As String
        Dim m As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(numero, "\d+$")
        Return numero.Substring(0, m.Index) & (If(m.Success, CLng(m.Value), 0) + 1).ToString().PadLeft(m.Length, "0"c)
    End Function

    ' Whether a saved document of any kind (an ...HDR table with NroControl) bears the control number.
    Private Shared Function NroControlRegistrado(nro As String) As Boolean
        Return nro <> "" AndAlso Db.Tables.Cast(Of DataTable)().Any(Function(t) t.TableName.EndsWith("HDR") AndAlso t.Columns.Contains("NroControl") AndAlso Fila(t.TableName, "NroControl", nro) IsNot Nothing)
    End Function

    Private Shared Function Dec(v As Object) As Decimal
        Return If(IsDBNull(v), 0D, Convert.ToDecimal(v))
    End Function

#Region "Órdenes de entrega"
    Public Shared Function GetTablasNotaDeEntregaByCodigo(NDocumento As String, CodCaja As String, CodApertura As String) As DataSet
        Return DocTablas("OrdenEntrega", False, "NumFactura", NDocumento, "CodCaja", CodCaja, "CodApertura", CodApertura)
    End Function

    ' Saves the order once: its number and fiscal number then move on in the register's correlatives,
    ' and on a free-form printer its control number is taken.
    Public Shared Function CreateUpdateNotaDeEntregaTrans(DatosNotaEntrega As DataSet, Manual As Boolean, FormaLibre As Boolean, DespacharSeriales As Boolean, DatosDocRecuperado As DataTable, ContabilizarFecha As Boolean) As String
        Dim h As DataRow = DatosNotaEntrega.Tables("HDR").Rows(0)
        Piezas("OrdenEntrega")
        If Fila("OrdenEntregaHDR", "NumFactura", h("NumFactura"), "CodCaja", h("CodCaja")) IsNot Nothing Then Return $"La orden de entrega {h("NumFactura")} ya existe"
        If FormaLibre AndAlso NroControlRegistrado(h("NroControl").ToString()) Then Return $"El número de control {h("NroControl")} ya fue registrado"
        DocGuardar("OrdenEntrega", DatosNotaEntrega, "NumFactura", h("NumFactura"), "CodCaja", h("CodCaja"), "CodApertura", h("CodApertura"))
        Agregar("NotasEntrega", "NumNotaEntrega", h("NumFactura"), "CodCaja", h("CodCaja"), "CodCliente", h("CodCliente"), "Fecha", Now, "Total", h("Total"))
        Dim c As DataRow = Fila("CajaCorrelativos", "CodCaja", h("CodCaja"))
        If c IsNot Nothing Then Asignar(c, "NumActualNotaEntregaPOS", Mas1(h("NumFactura")), "NumActualNotaEntrega", Mas1(h("NumTicketFiscal")))
        If FormaLibre Then Consumir("NroControl", h("CodCaja"), h("NroControl"))
        Guardar()
        Return "0"
    End Function

    ' The register's orders of the opening not yet invoiced, each with its selection box (Checked).
    Public Shared Function GetNotaDeEntregaPorFacturar(CodCaja As String, CodApertura As String) As DataSet
        Piezas("OrdenEntrega")
        Dim t As DataTable = Tabla("HDR", Filas("OrdenEntregaHDR", "CodCaja", CodCaja, "CodApertura", CodApertura).Where(Function(h) Not Facturado("NE", h("NumFactura"))), "OrdenEntregaHDR")
        t.Columns.Add("Checked", GetType(Boolean)).SetOrdinal(0)
        For Each r As DataRow In t.Rows
            r("Checked") = False
        Next
        t.AcceptChanges()
        Return Conjunto(t)
    End Function

    Public Shared Function GetNotaDeEntregaPorFacturarDetalle(NDocumento As String, CodCaja As String, CodApertura As String) As DataSet
        Return Lineas("OrdenEntrega", "NumFactura", NDocumento, "CodCaja", CodCaja, "CodApertura", CodApertura)
    End Function

    Public Shared Function GetTablasNotaDeEntregaPorFacturar(NDocumento As String, CodCaja As String, CodApertura As String) As DataSet
        Return DocTablas("OrdenEntrega", True, "NumFactura", NDocumento, "CodCaja", CodCaja, "CodApertura", CodApertura)
    End Function
#End Region

#Region "Cotizaciones"
    Public Shared Function GetNextCorrelativoCotizacion(CodCaja As String) As String
        Return Siguiente("Cotizacion", CodCaja)
    End Function

    Public Shared Function GetCotizacionLineYHdrNumfactura(NumDoc As String, CodCaja As String, CodApertura As String) As DataSet
        Return DocTablas("Cotizacion", False, "NumFactura", NumDoc, "CodCaja", CodCaja, "CodApertura", CodApertura)
    End Function

    ' A new quote takes its number from the register's series; a reopened one replaces its earlier copy.
    Public Shared Function CreateUpdateCotizacion(DatosCotizacion As DataSet, ContabilizarFecha As Boolean, NuevoDocumento As Boolean, NumDocAnt As String, CodCajaAnt As String, CodAperturaAnt As String) As String
        Dim h As DataRow = DatosCotizacion.Tables("HDR").Rows(0)
        Piezas("Cotizacion")
        If NuevoDocumento Then
            If Fila("CotizacionHDR", "NumFactura", h("NumFactura"), "CodCaja", h("CodCaja")) IsNot Nothing Then Return $"La cotización {h("NumFactura")} ya existe"
            Consumir("Cotizacion", h("CodCaja"), h("NumFactura"))
            DocGuardar("Cotizacion", DatosCotizacion, "NumFactura", h("NumFactura"), "CodCaja", h("CodCaja"), "CodApertura", h("CodApertura"))
        ElseIf Fila("CotizacionHDR", "NumFactura", NumDocAnt, "CodCaja", CodCajaAnt, "CodApertura", CodAperturaAnt) Is Nothing Then
            Return $"No existe la cotización {NumDocAnt}"
        Else
            DocGuardar("Cotizacion", DatosCotizacion, "NumFactura", NumDocAnt, "CodCaja", CodCajaAnt, "CodApertura", CodAperturaAnt)
        End If
        Guardar()
        Return "0"
    End Function

    ' Records that the quote is to be sent by e-mail or WhatsApp (Status: whether it has been sent).
    Public Shared Function UpdateCotizacionEnviadaCorreo(NumDoc As String, CodCaja As String, CodApertura As String, Status As Boolean) As String
        Piezas("Cotizacion")
        Dim t As DataTable = Db.Tables("CotizacionHDR")
        If Not t.Columns.Contains("EnviadaCorreo") Then t.Columns.Add("EnviadaCorreo", GetType(Boolean)) : t.Columns.Add("FechaEnvioCorreo", GetType(Date))
        Dim h As DataRow = Fila("CotizacionHDR", "NumFactura", NumDoc, "CodCaja", CodCaja, "CodApertura", CodApertura)
        If h Is Nothing Then Return $"No existe la cotización {NumDoc}"
        Asignar(h, "EnviadaCorreo", Status, "FechaEnvioCorreo", Now)
        Guardar()
        Return "0"
    End Function

    ' Every quote, number first, as the quote search lists them.
    Public Shared Function GetCotizacionesHDR() As DataSet
        Piezas("Cotizacion")
        Return Conjunto(Db.Tables("CotizacionHDR").DefaultView.ToTable("Cotizaciones", False, "NumFactura", "Rif", "NomCliente", "FechaFactura", "Total", "CodCaja", "CodApertura"))
    End Function

    ' The register's quotes of the opening not yet invoiced.
    Public Shared Function GetCotizacionEnEspera(CodCaja As String, CodApertura As String) As DataSet
        Piezas("Cotizacion")
        Return Conjunto(Tabla("HDR", Filas("CotizacionHDR", "CodCaja", CodCaja, "CodApertura", CodApertura).Where(Function(h) Not Facturado("CT", h("NumFactura"))), "CotizacionHDR"))
    End Function

    Public Shared Function GetCotizacionLINEEnEsperaNew(NDocumento As String, CodCaja As String, CodApertura As String) As DataSet
        Return Lineas("Cotizacion", "NumFactura", NDocumento, "CodCaja", CodCaja, "CodApertura", CodApertura)
    End Function

    Public Shared Function GetTablasCotizacionByCodigoEsperaNew(NDocumento As String, CodCaja As String, CodApertura As String) As DataSet
        Return DocTablas("Cotizacion", True, "NumFactura", NDocumento, "CodCaja", CodCaja, "CodApertura", CodApertura)
    End Function
#End Region

#Region "Comprobantes de retención"
    ' The register's invoices whose customer withheld (the column of the kind: Retencion, MontoISLR,
    ' MontoRRMM) with no voucher of that kind yet; Retencion holds the amount withheld.
    Private Shared Function PorComprobante(tipo As String, columna As String, CodCaja As String) As DataSet
        Dim t As New DataTable("Documentos")
        For Each c As String In {"RowId", "Rif", "NomCliente", "TipoDoc", "NumDoc", "NumTicketFiscal", "CodCaja", "CodApertura", "Total", "MontoImpuesto", "Retencion", "MontoSinAplicar"}
            t.Columns.Add(c, If(c = "RowId", GetType(Integer), If(t.Columns.Count > 7, GetType(Decimal), GetType(String))))
        Next
        For Each f As DataRow In Filas("FacturaHDR", "CodCaja", CodCaja).Where(Function(h) Dec(h(columna)) > 0 AndAlso Fila("ComprobantesRetencion", "Tipo", tipo, "NumDoc", h("NumFactura"), "CodCaja", h("CodCaja")) Is Nothing)
            t.Rows.Add(t.Rows.Count + 1, f("Rif"), f("NomCliente"), "FA", f("NumFactura"), f("NumTicketFiscal"), f("CodCaja"), f("CodApertura"), Dec(f("Total")), Dec(f("MontoImpuesto")), Dec(f(columna)), Dec(f("MontoSinAplicar")))
        Next
        Return Conjunto(t)
    End Function

    Public Shared Function GetDocumentosPorComprobanteRetIVA(CodCaja As String) As DataSet
        Return PorComprobante("IVA", "Retencion", CodCaja)
    End Function

    Public Shared Function GetDocumentosPorComprobanteRetISLR(CodCaja As String) As DataSet
        Return PorComprobante("ISLR", "MontoISLR", CodCaja)
    End Function

    Public Shared Function GetDocumentosPorComprobanteRetMunicipal(CodCaja As String) As DataSet
        Return PorComprobante("RRMM", "MontoRRMM", CodCaja)
    End Function

    ' Registers a voucher against a saved invoice: one voucher of each kind a document, each number once.
    Private Shared Function Comprobante(tipo As String, NumDoc As String, TipoDoc As String, Numero As String, CodCaja As String, CodApertura As String, Fecha As Date, Monto As Decimal, ADevolver As Decimal, TasaUsd As Decimal, Usuario As String) As String
        Dim f As DataRow = Fila("FacturaHDR", "NumFactura", NumDoc, "CodCaja", CodCaja, "CodApertura", CodApertura)
        If f Is Nothing Then Return $"No existe el documento {NumDoc}"
        If Fila("ComprobantesRetencion", "Tipo", tipo, "Comprobante", Numero) IsNot Nothing Then Return $"El comprobante {Numero} ya fue registrado"
        If Fila("ComprobantesRetencion", "Tipo", tipo, "NumDoc", NumDoc, "CodCaja", CodCaja) IsNot Nothing Then Return $"El documento {NumDoc} ya tiene comprobante de retención {tipo}"
        Agregar("ComprobantesRetencion", "Tipo", tipo, "NumDoc", NumDoc, "TipoDoc", TipoDoc, "Comprobante", Numero, "CodCaja", CodCaja, "CodApertura", CodApertura,
                "Fecha", Fecha, "Monto", Monto, "MontoADevolver", ADevolver, "TasaUsd", TasaUsd, "Usuario", Usuario, "FechaRegistro", Now)
        If tipo = "IVA" Then f("Comprobante") = Numero
        Guardar()
        Return "0"
    End Function

    Public Shared Function CreateComprobanteRetencionIVA(NumDoc As String, TipoDoc As String, Comprobante As String, CodCaja As String, CodApertura As String, FechaCompRet As Date, MontoRetencionDoc As Decimal, MontoRetencionADevolver As Decimal, TasaUsd As Decimal, Usuario As String) As String
        Return Operaciones.Comprobante("IVA", NumDoc, TipoDoc, Comprobante, CodCaja, CodApertura, FechaCompRet, MontoRetencionDoc, MontoRetencionADevolver, TasaUsd, Usuario)
    End Function

    Public Shared Function CreateComprobanteRetencionISLR(NumDoc As String, TipoDoc As String, Comprobante As String, CodCaja As String, CodApertura As String, FechaCompRet As Date, MontoRetencionDoc As Decimal, MontoRetencionADevolver As Decimal, TasaUsd As Decimal, Usuario As String) As String
        Return Operaciones.Comprobante("ISLR", NumDoc, TipoDoc, Comprobante, CodCaja, CodApertura, FechaCompRet, MontoRetencionDoc, MontoRetencionADevolver, TasaUsd, Usuario)
    End Function

    Public Shared Function CreateComprobanteRetencionMunicipal(NumDoc As String, TipoDoc As String, Comprobante As String, CodCaja As String, CodApertura As String, FechaCompRet As Date, MontoRetencionDoc As Decimal, MontoRetencionADevolver As Decimal, TasaUsd As Decimal, Usuario As String) As String
        Return Operaciones.Comprobante("RRMM", NumDoc, TipoDoc, Comprobante, CodCaja, CodApertura, FechaCompRet, MontoRetencionDoc, MontoRetencionADevolver, TasaUsd, Usuario)
    End Function
#End Region

#Region "ERP (P2K8WS y P2K12WS): pedidos y cotizaciones pendientes"
    ' The ERP's documents of a version (Caso 2K8 / 2K12) and kind (SubCaso PEDIDO / COTIZACION) for the
    ' branch, not yet taken by the POS; at most FechaMinima days old (0: any date).
    Public Shared Function ProfitGetPedidosOrCotizaciones(FechaMinima As Integer, IdSucursal As String, Caso As String, SubCaso As String) As DataSet
        Return Conjunto(Tabla("Documentos", Filas("ERPDocumentos", "Version", Caso, "Tipo", SubCaso, "IdSucursal", IdSucursal, "Enviado", False).
            Where(Function(d) FechaMinima <= 0 OrElse CDate(d("Fecha")) >= Today.AddDays(-FechaMinima)), "ERPDocumentos"))
    End Function

    ' One document: its lines, priced in the document's currency, then its header.
    Public Shared Function ProfitGetPedidosOrCotizacionDsALL(NumFactura As String, IdSucursal As String, Caso As String, SubCaso As String, Moneda As String) As DataSet
        Dim d As DataRow = Fila("ERPDocumentos", "Version", Caso, "Tipo", SubCaso, "NumFactura", NumFactura, "IdSucursal", IdSucursal)
        Return Conjunto(Tabla("Lineas", If(d Is Nothing, {}, Filas("ERPLineas", "Version", Caso, "Tipo", SubCaso, "NumFactura", NumFactura)), "ERPLineas"),
                        Tabla("Documento", If(d Is Nothing, {}, {d}), "ERPDocumentos"))
    End Function

    Public Shared Function ProfitGetPedidosOrCotizacionDsALL2k12(NumFactura As String, IdSucursal As String, Caso As String, SubCaso As String, Moneda As String) As DataSet
        Return ProfitGetPedidosOrCotizacionDsALL(NumFactura, IdSucursal, Caso, SubCaso, Moneda)
    End Function

    ' Marks the document as taken by the POS, so it is offered no more.
    Public Shared Function UpdatePedidosOrCotizacionEnviadoAKLKProfit2k12(NumFactura As String, CodCliente As String, Caso As String, SubCaso As String) As String
        Dim d As DataRow = Fila("ERPDocumentos", "Version", Caso, "Tipo", SubCaso, "NumFactura", NumFactura, "CodCliente", CodCliente)
        If d Is Nothing Then Return $"No existe el documento {NumFactura}"
        d("Enviado") = True
        Guardar()
        Return "0"
    End Function

    Public Shared Function UpdatePedidosOrCotizacionEnviadoAKLKProfit(NumFactura As Integer, CodCliente As String, Caso As String, SubCaso As String) As String
        Return UpdatePedidosOrCotizacionEnviadoAKLKProfit2k12(NumFactura.ToString(), CodCliente, Caso, SubCaso)
    End Function

    ' Parks an ERP document (the answer of ProfitGetPedidosOrCotizacionDsALL) as a sale in the open
    ' session of the register the document is for, a line per ERP line priced as the POS prices an
    ' article (net and gross, bolívares and dollars, at the store's rate).
    Public Shared Function InsertFacturaEnEsperaPedidoCotizacionProfit(DsALL As DataSet) As String
        Dim d As DataRow = DsALL.Tables("Documento").Rows(0)
        Dim num As String = If(d("Tipo").ToString() = "COTIZACION", "CT", "PD") & d("Version").ToString() & "-" & d("NumFactura").ToString()
        Dim caja As DataRow = Fila("Cajas", "CodCaja", d("CodCaja")), apertura As String = GetApertura_VerifyCajaAbierta(d("CodCaja").ToString())
        Dim lineas() As DataRow = DsALL.Tables("Lineas").Rows.Cast(Of DataRow)().ToArray()
        Piezas("Espera")
        If Not Db.Tables("EsperaHDR").Columns.Contains("EsperaPermanente") Then Db.Tables("EsperaHDR").Columns.Add("EsperaPermanente", GetType(Boolean))
        If Fila("EsperaHDR", "NumFactura", num) IsNot Nothing Then Return $"El documento {num} ya está en espera"
        If caja Is Nothing OrElse apertura = "" Then Return $"La caja {d("CodCaja")} no tiene una apertura abierta"
        Dim falta As DataRow = lineas.FirstOrDefault(Function(l) Fila("Articulos", "CodArticulo", l("CodArticulo")) Is Nothing)
        If falta IsNot Nothing Then Return $"El artículo {falta("CodArticulo")} no existe"
        Dim p As DataRow = Db.Tables("Principal").Rows(0), tasa As Decimal = Dec(p("TasaDolar"))
        Dim comunes() As Object = {"NumFactura", num, "CodCaja", caja("CodCaja"), "CodApertura", apertura, "FechaFactura", Today, "TasaUSD", tasa, "TasaEUR", p("TasaEuro"), "TasaCOP", p("TasaCOP")}
        Dim hdr As DataRow = Agregar("EsperaHDR", comunes)
        Asignar(hdr, "FechaCreacion", Now, "CodCliente", d("CodCliente"), "NomCliente", d("NomCliente"), "Rif", d("Rif"), "Direccion", d("Direccion"), "Telefono", d("Telefono"),
                "NomCaja", caja("NomCaja"), "SerieSAP", caja("SerieSAP"), "CodigoMoneda", p("CodMoneda"), "EnEspera", True, "EsperaPermanente", False, "DocumentoBase", If(num.StartsWith("CT"), "CT", "P"),
                "NCotizacion", d("NumFactura").ToString(), "Comentario", $"{d("Tipo")} {d("NumFactura")} del ERP ({d("Version")})")
        For i As Integer = 0 To lineas.Length - 1
            Dim a As DataRow = Fila("Articulos", "CodArticulo", lineas(i)("CodArticulo"))
            Dim usd As Decimal = Dec(lineas(i)("Precio")) / If(d("Moneda").ToString() = "USD", 1D, tasa)
            Dim iva As Decimal = Dec(a("PorcImpuesto")), q As Decimal = Dec(lineas(i)("Cantidad")), bs As Decimal = Math.Round(usd * tasa, 2), bruto As Decimal = usd * (1 + iva / 100)
            Dim r As DataRow = Agregar("EsperaLINE", comunes)
            Asignar(r, "NumLineas", i + 1, "CodArticulo", a("CodArticulo"), "Descripcion", a("NomArticulo"), "CodBarra", a("CodBarra"), "Cantidad", q, "CodImpuesto", a("CodImpuesto"),
                    "PorcImpuesto", iva, "ArtUMVenta", a("UMVenta"), "ArtFactorUM", a("FactorUM"), "TotalCantidadXUndMed", q * Dec(a("FactorUM")), "ArtMedible", a("Pesable"),
                    "ArtServicio", Not CBool(a("ArtInv")), "CodigoAlmacen", Fila("CajaAlmacen", "CodCaja", caja("CodCaja"), "Predeterminado", True)?("CodigoAlmacen"),
                    "CodigoListaPrecio", p("CodListaPrecio"), "Precio", bs, "Precio_UM", bs, "PrecioUsd", usd, "PrecioUsd_UM", usd, "PrecioDeLista", bs, "PrecioDeListaUsd", usd,
                    "PrecioUnt", bruto * tasa, "PrecioUnt_UM", bruto * tasa, "PrecioUntUSD", bruto, "PrecioUntUSD_UM", bruto, "TotalLinea", bs * q, "TotalLineaUSD", usd * q,
                    "MontoImpuesto", Math.Round(bs * q * iva / 100, 2), "IvaUSD", usd * q * iva / 100, "Exento", If(iva = 0, bs * q, 0D))
            For Each n As String In {"TotalLineaDespDesc", "TotalLineaDespDescFidel", "TotalDespDescuentos"}
                Asignar(r, n, bs * q, n & "Usd", usd * q)
            Next
        Next
        Dim ls() As DataRow = Filas("EsperaLINE", "NumFactura", num)
        Dim subtotal As Decimal = ls.Sum(Function(x) CDec(x("TotalLinea"))), impuesto As Decimal = ls.Sum(Function(x) CDec(x("MontoImpuesto")))
        Asignar(hdr, "SubTotal", subtotal, "MontoImpuesto", impuesto, "Total", subtotal + impuesto, "Exento", ls.Sum(Function(x) CDec(x("Exento"))))
        Guardar()
        Return "SUCCESSFULL"
    End Function
#End Region
End Class
