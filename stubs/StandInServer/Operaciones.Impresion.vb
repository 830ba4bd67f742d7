' Handlers of the printing and reprinting operations: the documents the reprint screens list and load
' (invoices, credit and debit notes, delivery orders), collection receipts, dispatch orders by
' location, the control numbers of free-form invoices, and the electronic-invoice services, which
' stand in for the NOVUS and UNIDIGITAL providers: each document sent is kept with the control
' number it was given.
Partial Public NotInheritable Class Operaciones
    ' Each kind of document: the prefix of its tables (<prefix>HDR, LINE, SERIAL, LOTES, UBICACIONES)
    ' and the column of its number. A kind with no table of a part answers that part empty.
    Private Shared ReadOnly TablasDoc As New Dictionary(Of String, String())(StringComparer.OrdinalIgnoreCase) From {
        {"FACT", {"Factura", "NumFactura"}}, {"FA", {"Factura", "NumFactura"}}, {"NC", {"NotaCredito", "NumNota"}},
        {"ND", {"NotaDebito", "NumNota"}}, {"NE", {"OrdenEntrega", "NumFactura"}}}

    Private Shared Function Clase(TipoDoc As String) As String()
        Return If(TablasDoc.ContainsKey(If(TipoDoc, "")), TablasDoc(TipoDoc), TablasDoc("FACT"))
    End Function

    Private Shared Function Valor(r As DataRow, c As String) As Object
        Return If(r.Table.Columns.Contains(c), r(c), DBNull.Value)
    End Function

    ' A part of a document, named as the caller reads it: the invoice's columns and the kind's own.
    ' A column a row leaves unset reads as its default, as the database's defaults give it.
    Private Shared Function ParteDoc(TipoDoc As String, parte As String, NumDoc As String, Optional nombre As String = Nothing) As DataTable
        Dim k = Clase(TipoDoc), t = k(0) & parte
        Dim p = Tabla(If(nombre, parte), If(k(0) = "Factura", Filas(t, k(1), NumDoc), {}), "Factura" & parte)
        If k(0) <> "Factura" AndAlso Db.Tables.Contains(t) Then
            For Each c As DataColumn In Db.Tables(t).Columns
                If Not p.Columns.Contains(c.ColumnName) Then p.Columns.Add(c.ColumnName, c.DataType)
            Next
            For Each r In Filas(t, k(1), NumDoc)
                Dim n = p.NewRow()
                Copiar(r, n)
                p.Rows.Add(n)
            Next
        End If
        For Each r As DataRow In p.Rows
            For Each c As DataColumn In p.Columns
                If IsDBNull(r(c)) AndAlso c.DataType IsNot GetType(Date) AndAlso c.DataType IsNot GetType(TimeSpan) Then r(c) = If(c.DataType Is GetType(String), "", Convert.ChangeType(0, c.DataType))
            Next
        Next
        p.AcceptChanges()
        Return p
    End Function

    ' The documents of a kind issued at a register (any register when CodCaja is empty), newest first;
    ' held sales are not documents (a delivery order is saved waiting to be invoiced, EnEspera, and is one).
    Private Shared Function Emitidos(TipoDoc As String, CodCaja As String) As IEnumerable(Of DataRow)
        Dim t = Clase(TipoDoc)(0) & "HDR"
        If Not Db.Tables.Contains(t) Then Return {}
        Return Filas(t).Where(Function(r) (CodCaja = "" OrElse String.Equals(Valor(r, "CodCaja").ToString(), CodCaja, StringComparison.OrdinalIgnoreCase)) AndAlso
                                  Not (t = "FacturaHDR" AndAlso Valor(r, "EnEspera").Equals(True)) AndAlso Not Valor(r, "Anulado").Equals(True)).Reverse()
    End Function

    ' The list the reprint screens show: a row per document with the keys they send back.
    Private Shared Function Cabeceras(TipoDoc As String, docs As IEnumerable(Of DataRow)) As DataSet
        Dim t As New DataTable("Documentos")
        For Each c In "NumDoc NumTicketFiscal Rif NomCliente Fecha SubTotal MontoDescuento MontoImpuesto Total NomCaja Comentario NoFiscal TipoDoc CodCaja CodApertura".Split(" "c)
            t.Columns.Add(c, If(c = "Fecha", GetType(Date), If(c = "NoFiscal", GetType(Boolean), If(c.StartsWith("Monto") OrElse c.EndsWith("Total"), GetType(Decimal), GetType(String)))))
        Next
        Dim k = Clase(TipoDoc)
        For Each r In docs
            Dim f = {"FechaFactura", "FechaNota", "Fecha"}.Select(Function(c) Valor(r, c)).FirstOrDefault(Function(v) Not IsDBNull(v))
            t.Rows.Add(r(k(1)), Valor(r, "NumTicketFiscal"), If(Valor(r, "Rif").ToString() = "", Valor(r, "CodCliente"), Valor(r, "Rif")), Valor(r, "NomCliente"), If(f, DBNull.Value),
                       Valor(r, "SubTotal"), Valor(r, "MontoDescuento"), Valor(r, "MontoImpuesto"), Valor(r, "Total"), Valor(r, "NomCaja"), Valor(r, "Comentario"),
                       If(IsDBNull(Valor(r, "NoFiscal")), False, Valor(r, "NoFiscal")), UCase(TipoDoc), Valor(r, "CodCaja"), Valor(r, "CodApertura"))
        Next
        Return Conjunto(t)
    End Function

#Region "Reimpresión de documentos"
    Public Shared Function GetDocumentoFiscalReimpresion(CodCaja As String, TipoDoc As String) As DataSet
        Return Cabeceras(TipoDoc, Emitidos(TipoDoc, CodCaja))
    End Function

    Public Shared Function GetDocumentoReimpresionBusqueda(Filtro As String, CodCaja As String, TipoDoc As String) As DataSet
        Return Cabeceras(TipoDoc, Emitidos(TipoDoc, CodCaja).Where(Function(r) {"NumTicketFiscal", "Rif", "CodCliente", "NomCliente"}.Any(Function(c) Valor(r, c).ToString().IndexOf(Filtro, StringComparison.OrdinalIgnoreCase) >= 0)))
    End Function

    Public Shared Function GetDocmentoReimpresionByBuscadorEspecifico(NDocumento As String, Caja As String, CodApertura As String, TipoDoc As String) As DataSet
        Return Cabeceras(TipoDoc, Emitidos(TipoDoc, Caja).Where(Function(r) r(Clase(TipoDoc)(1)).Equals(NDocumento)))
    End Function

    Public Shared Function GetDocmentoReimpresionSeleccion(NDocumento As String, Caja As String, CodApertura As String, TipoDoc As String) As DataSet
        Return Conjunto(ParteDoc(TipoDoc, "LINE", NDocumento))
    End Function

    ' The document's tables as the reports and the ticket read them, with its payments (LINE_CBR); a
    ' credit or debit note also carries the total of the invoice it affects.
    Public Shared Function GetTablasDocumentoByCodigoReimprimir(NDocumento As String, CodCaja As String, CodApertura As String, TipoDoc As String) As DataSet
        Dim ds = Conjunto({"HDR", "LINE", "SERIAL", "LOTES"}.Select(Function(p) ParteDoc(TipoDoc, p, NDocumento)).Append(ParteDoc(TipoDoc, "UBICACIONES", NDocumento, "Table4")).ToArray())
        If Db.Tables.Contains("CobrosLINE") Then ds.Tables.Add(Tabla("LINE_CBR", Filas("CobrosLINE", "NFactura", NDocumento), "CobrosLINE"))
        If UCase(TipoDoc) = "NC" OrElse UCase(TipoDoc) = "ND" Then
            Dim h = ds.Tables("HDR")
            h.Columns.Add("TotalFacturaOriginal", GetType(Decimal))
            For Each r As DataRow In h.Rows
                Dim f = Fila("FacturaHDR", "NumFactura", Valor(r, "FacturaAfectada").ToString())
                r("TotalFacturaOriginal") = If(f Is Nothing, 0D, {"Total", "TotalRetenciones"}.Sum(Function(c) If(IsDBNull(f(c)), 0D, CDec(f(c)))))
            Next
        End If
        Return ds
    End Function
#End Region

#Region "Recibos de cobro"
    ' The receipts (RecibosCobroHDR), each with its customer's phone and address, as the screen shows them.
    Public Shared Function GetReciboCobroReimpresion(CodCliente As String) As DataSet
        Dim t = Tabla("HDR", Filas("RecibosCobroHDR").Where(Function(r) CodCliente = "" OrElse r("CodCliente").Equals(CodCliente)).Reverse(), "RecibosCobroHDR")
        For Each c In {"Telefono", "Direccion"}
            If Not t.Columns.Contains(c) Then t.Columns.Add(c)
        Next
        For Each r As DataRow In t.Rows
            Dim c = Fila("Clientes", "CodCliente", r("CodCliente"))
            r("Telefono") = If(c?("Telefono"), "") : r("Direccion") = If(c?("Direccion"), "")
        Next
        Return Conjunto(t)
    End Function

    Public Shared Function GetReciboCobroDetalleReimpresion(NDocumento As String, CodCaja As String, CodApertura As String) As DataSet
        Return Conjunto(Tabla("LINE", Filas("RecibosCobroLINE", "NroRecibo", NDocumento, "CodCaja", CodCaja), "RecibosCobroLINE"))
    End Function

    Public Shared Function GetTablasReciboCobroByCodigoReimpresion(NDocumento As String, CodCaja As String, CodApertura As String) As DataSet
        Return Conjunto(Tabla("HDR", Filas("RecibosCobroHDR", "NroRecibo", NDocumento, "CodCaja", CodCaja), "RecibosCobroHDR"),
                        Tabla("LINE", Filas("RecibosCobroLINE", "NroRecibo", NDocumento, "CodCaja", CodCaja), "RecibosCobroLINE"))
    End Function
#End Region

#Region "Órdenes de despacho"
    ' A document's lines carry their dispatch location (Ubicacion) and whether its order was printed
    ' (ImpresoDespacho); UbicacionesDespacho names each location and its printer.
    Public Shared Function GetDespachoReimpresion(CodCaja As String) As DataSet
        Dim t As New DataTable("Despachos")
        For Each c In "NumDoc NumTicketFiscal Fecha Rif NomCliente Total NomCaja CodCaja CodApertura TipoDocumento".Split(" "c)
            t.Columns.Add(c, If(c = "Fecha", GetType(Date), If(c = "Total", GetType(Decimal), GetType(String))))
        Next
        For Each tipo In {"FA", "NC"}
            For Each r In Emitidos(tipo, CodCaja).Where(Function(d) LineasDespacho(tipo, d(Clase(tipo)(1))).Any())
                t.Rows.Add(r(Clase(tipo)(1)), r("NumTicketFiscal"), If(IsDBNull(Valor(r, "FechaFactura")), Valor(r, "Fecha"), r("FechaFactura")), Valor(r, "Rif"), r("NomCliente"), r("Total"), r("NomCaja"), r("CodCaja"), r("CodApertura"), tipo)
            Next
        Next
        Return Conjunto(t)
    End Function

    ' A document's lines with a dispatch location (or at the one given).
    Private Shared Function LineasDespacho(TipoDoc As String, NumDoc As String, Optional Ubicacion As String = Nothing) As IEnumerable(Of DataRow)
        Dim k = Clase(TipoDoc)
        If Not Db.Tables.Contains(k(0) & "LINE") Then Return {}
        Return Filas(k(0) & "LINE", k(1), NumDoc).Where(Function(l) Valor(l, "Ubicacion").ToString() <> "" AndAlso (Ubicacion Is Nothing OrElse String.Equals(l("Ubicacion").ToString(), Ubicacion, StringComparison.OrdinalIgnoreCase)))
    End Function

    ' The dispatch lines of a document, each with its article group ("" when none).
    Public Shared Function GetFacturaLineSeleccionReimpresionOrdenDespacho(NDocumento As String, Caja As String, CodApertura As String, TipoDoc As String) As DataSet
        Dim t = Tabla("LINE", LineasDespacho(TipoDoc, NDocumento), If(Db.Tables.Contains(Clase(TipoDoc)(0) & "LINE"), Clase(TipoDoc)(0), "Factura") & "LINE")
        For Each r As DataRow In t.Rows
            If IsDBNull(r("GrpArticulo")) Then r("GrpArticulo") = ""
        Next
        Return Conjunto(t)
    End Function

    ' The lines of a location go back to be printed again.
    Public Shared Function UpdateReimprimirDespacho(NumFactura As String, CodCaja As String, CodApertura As String, Ubicacion As String, TipoDoc As String) As String
        Return Marcar(TipoDoc, NumFactura, Ubicacion, False)
    End Function

    Private Shared Function Marcar(TipoDoc As String, NumDoc As String, Ubicacion As String, Impreso As Boolean) As String
        For Each l In LineasDespacho(TipoDoc, NumDoc, Ubicacion).ToList() : l("ImpresoDespacho") = Impreso : Next
        Guardar()
        Return "0"
    End Function

    ' The document's header and its lines not yet printed, in the columns ImpresionOrdenDespacho adds by position.
    Private Shared Function TablasDespacho(TipoDoc As String, NDocumento As String) As DataSet
        Dim h As New DataTable("HDR"), l As New DataTable("LINE")
        For Each c In "NumTicketFiscal CodCliente NomCliente NomCaja Fiscal FechaFactura".Split(" "c) : h.Columns.Add(c, If(c = "Fiscal", GetType(Boolean), If(c.StartsWith("Fecha"), GetType(Date), GetType(String)))) : Next
        For Each c In "NumFactura CodArticulo Descripcion Cantidad Nombre RutaImpresora NumLineas GrpArticulo CodCombo".Split(" "c) : l.Columns.Add(c, If(c = "Cantidad", GetType(Decimal), GetType(String))) : Next
        Dim d = Emitidos(TipoDoc, "").FirstOrDefault(Function(r) r(Clase(TipoDoc)(1)).Equals(NDocumento))
        If d IsNot Nothing Then
            h.Rows.Add(d("NumTicketFiscal"), d("CodCliente"), d("NomCliente"), d("NomCaja"), Not Valor(d, "NoFiscal").Equals(True), If(IsDBNull(Valor(d, "FechaFactura")), Valor(d, "Fecha"), d("FechaFactura")))
            For Each r In LineasDespacho(TipoDoc, NDocumento).Where(Function(x) Not x("ImpresoDespacho").Equals(True))
                l.Rows.Add(NDocumento, r("CodArticulo"), r("Descripcion"), r("Cantidad"), Fila("UbicacionesDespacho", "Ubicacion", r("Ubicacion"))?("Nombre"), r("Ubicacion"), r("NroLinea"), Valor(r, "GrpArticulo").ToString(), Valor(r, "CodCombo").ToString())
            Next
        End If
        Return Conjunto(h, l)
    End Function

    Public Shared Function GetTablasFacturasByCodigoImpresionDespacho(NDocumento As String, CodCaja As String) As DataSet
        Return TablasDespacho("FA", NDocumento)
    End Function

    Public Shared Function GetTablasNCByCodigoImpresionDespacho(NDocumento As String, CodCaja As String) As DataSet
        Return TablasDespacho("NC", NDocumento)
    End Function

    Public Shared Function GetRutaImpresionDespachoByUbicacion(Ubicacion As String) As DataSet
        Return Consulta("UbicacionesDespacho", "Ubicacion", Ubicacion)
    End Function

    Public Shared Function UpdateFacturaLineImpresoDespacho(NumFactura As String, Ubicacion As String) As String
        Return Marcar("FA", NumFactura, Ubicacion, True)
    End Function

    Public Shared Function UpdateNCLineImpresoDespacho(NumNota As String, Ubicacion As String) As String
        Return Marcar("NC", NumNota, Ubicacion, True)
    End Function

    Public Shared Function VerificarTodasLineasImpresasFacturaLINE(NumFactura As String) As DataSet
        Return Conjunto(TablasDespacho("FA", NumFactura).Tables("LINE").Copy())
    End Function

    Public Shared Function VerificarTodasLineasImpresasNCLINE(NumNota As String) As DataSet
        Return Conjunto(TablasDespacho("NC", NumNota).Tables("LINE").Copy())
    End Function

    Public Shared Function UpdateFacturaImpreso(NumFactura As String, CodCaja As String) As String
        Return DespachoImpreso("FA", NumFactura)
    End Function

    Public Shared Function UpdateNCImpreso(NumFactura As String, CodCaja As String) As String
        Return DespachoImpreso("NC", NumFactura)
    End Function

    Private Shared Function DespachoImpreso(TipoDoc As String, NumDoc As String) As String
        Dim h = Fila(Clase(TipoDoc)(0) & "HDR", Clase(TipoDoc)(1), NumDoc)
        If h Is Nothing Then Return "No existe el documento " & NumDoc
        h("ImpresoDespacho") = True
        Guardar()
        Return "0"
    End Function
#End Region

#Region "Impresión"
    ' Control numbers of free-form documents: the next of the register's series; a number some
    ' document already carries is registered.
    Public Shared Function GetNextNroControl(CodCaja As String) As String
        Return Siguiente("NroControl", CodCaja)
    End Function

    Public Shared Function GetVerificarNcontrolDocRegistrado(NroControl As String) As Boolean
        Return TablasDoc.Values.Select(Function(k) k(0) & "HDR").Distinct().Any(Function(t) Db.Tables.Contains(t) AndAlso Db.Tables(t).Columns.Contains("NroControl") AndAlso Fila(t, "NroControl", NroControl) IsNot Nothing)
    End Function

    Public Shared Function UpdateCorrelativoCajaNroControl(CodCaja As String, NumActualNroControl As String) As String
        Consumir("NroControl", CodCaja, NumActualNroControl)
        Guardar()
        Return "0"
    End Function

#End Region

#Region "Factura electrónica"
    Public Shared Function GetFormatosFactElectronica(TipoDocumento As String) As DataTable
        Return Tabla("Formatos", Filas("FormatosFactElectronica", "TipoDocumento", TipoDocumento), "FormatosFactElectronica")
    End Function

    ' Keeps the document and gives it the next control number of the provider's series.
    Private Shared Function Emitir(Proveedor As String, json As String) As DataRow
        Dim n = Siguiente(Proveedor, "")
        Consumir(Proveedor, "", n)
        Dim r = Agregar("DocumentosElectronicos", "Proveedor", Proveedor, "NroControl", n, "StrongId", Guid.NewGuid().ToString(), "Fecha", Now, "Documento", json,
                        "NumeroInterno", Text.RegularExpressions.Regex.Match(json, """numerointerno""\s*:\s*""([^""]*)""").Groups(1).Value)
        Guardar()
        Return r
    End Function

    Public Shared Function EnviarDocumentoElectNovus(json As String) As DataTable
        Dim t As New DataTable("Respuesta")
        For Each c In "success ERROR numerodocumento serie fecha hora url codigo".Split(" "c) : t.Columns.Add(c, If(c = "success", GetType(Boolean), GetType(String))) : Next
        Dim r = Emitir("NOVUS", json)
        t.Rows.Add(True, "", r("NroControl"), "A", Now.ToString("yyyy-MM-dd"), Now.ToString("HH:mm:ss"), "", r("StrongId"))
        Return t
    End Function

    Public Shared Function LoginUnidital() As DataSet
        Dim e As New DataTable("Error"), a As New DataTable("accessToken")
        e.Columns.Add("message") : a.Columns.Add("accessToken")
        Dim token = Guid.NewGuid().ToString("N")
        Agregar("Tokens", "Token", token, "Id_Usuario", "UNIDIGITAL", "Fecha", Now)
        Guardar()
        a.Rows.Add(token)
        Return Conjunto(e, a, Tabla("series", Filas("SeriesUnidigital"), "SeriesUnidigital"))
    End Function

    ' A document sent with a token LoginUnidital gave is kept; the answer is its strongId.
    Public Shared Function EnviarDocumentoUnidigital(json As String, JWTokenUnidigital As String, caso As Integer) As DataSet
        Dim t As New DataTable("result"), e As New DataTable("Error")
        t.Columns.Add("result") : e.Columns.Add("message")
        If Fila("Tokens", "Token", JWTokenUnidigital, "Id_Usuario", "UNIDIGITAL") Is Nothing Then e.Rows.Add("Token de acceso inválido") Else t.Rows.Add(Emitir("UNIDIGITAL", json)("StrongId"))
        Return Conjunto(t, e)
    End Function

    Public Shared Function ObtenerInformacionUnidigital(JWTokenUnidigital As String, caso As Integer, strongId As String) As DataSet
        Return Consulta("DocumentosElectronicos", "StrongId", strongId)
    End Function
#End Region
End Class
