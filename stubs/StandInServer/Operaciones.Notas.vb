' Handlers of the credit and debit notes (Frm_NotaCredito, Frm_NotaDebito): the invoices of
' FacturaHDR/LINE/... a note is made against, and the notes, kept in NotaCredito*/NotaDebito* with
' the structure of the invoice tables. Saving a note takes its correlatives and, for a credit note,
' returns the lines to the invoice and their stock to the warehouse and lowers the invoice's balance.
Partial Public NotInheritable Class Operaciones
    Private Shared ReadOnly PartesNota As String() = {"HDR", "LINE", "SERIAL", "LOTES", "UBICACIONES"}

    ' The table of a kind of note (NotaCredito/NotaDebito), made from the invoice's on first use.
    Private Shared Function TablaNota(tipo As String, parte As String) As DataTable
        If Not Db.Tables.Contains(tipo & parte) Then
            Dim t As DataTable = Db.Tables("Factura" & parte).Clone()
            t.TableName = tipo & parte
            Db.Tables.Add(t)
        End If
        ' A debit note's line carries the supplier's discount its grid shows (also where a seed made the table).
        Dim n As DataTable = ColumnasDeFactura(Db.Tables(tipo & parte), parte)
        If n.TableName = "NotaDebitoLINE" AndAlso Not n.Columns.Contains("SupplierDiscount") Then n.Columns.Add("SupplierDiscount", GetType(Decimal))
        Return n
    End Function

    ' A note's tables as the program reads them; with no number, empty: the structure a note is built in.
    Private Shared Function Nota(tipo As String, NDocumento As String, CodCaja As String) As DataSet
        Dim ds As DataSet = Conjunto(PartesNota.Select(Function(p) Tabla(p, Filas(TablaNota(tipo, p).TableName, "NumNota", NDocumento, "CodCaja", CodCaja), tipo & p)).ToArray())
        ' A credit note's lots and locations name the note's line they belong to as Linea.
        If tipo = "NotaCredito" Then
            For Each p As String In {"LOTES", "UBICACIONES"}
                ds.Tables(p).Columns.Add("Linea", GetType(Decimal), "Convert(NroLineaNotaCred, 'System.Decimal')")
            Next
        End If
        Return ds
    End Function

    ' An invoice's tables for a note. Values the sale left empty read as empty, zero or false; the
    ' balance still to credit starts at the invoice's total.
    Private Shared Function FacturaParaNota(NDocumento As String, CodCaja As String, CodApertura As String) As DataSet
        Dim h As DataRow() = Filas("FacturaHDR", "NumFactura", NDocumento, "CodCaja", CodCaja).Where(Function(r) CodApertura = "" OrElse CodApertura.Equals(r("CodApertura"))).ToArray()
        For Each r As DataRow In h
            If IsDBNull(r("SaldoFinancieroDisponible")) Then Asignar(r, "SaldoFinancieroDisponible", r("Total"), "SaldoFinancieroDisponibleUsd", r("Total") / r("TasaUSD"))
        Next
        Dim ds As DataSet = Conjunto(PartesNota.Select(Function(p) Tabla(p, If(h.Length = 0, {}, Filas("Factura" & p, "NumFactura", NDocumento, "CodCaja", CodCaja)), "Factura" & p)).ToArray())
        For Each t As DataTable In ds.Tables
            For Each r As DataRow In t.Rows
                For Each c As DataColumn In t.Columns
                    If IsDBNull(r(c)) AndAlso (c.DataType.IsPrimitive OrElse c.DataType Is GetType(Decimal) OrElse c.DataType Is GetType(String)) Then r(c) = If(c.DataType Is GetType(String), "", Convert.ChangeType(0, c.DataType))
                Next
            Next
            t.AcceptChanges()
        Next
        Return ds
    End Function

    ' The next number of a series: "A01-00000007" gives "A01-00000008".
    Private Shared Function SiguienteNumero(numero As String) As String
        Dim m = Text.RegularExpressions.Regex.Match(numero, "\d+$")
        Return numero.Substring(0, m.Index) & (Long.Parse(m.Value) + 1).ToString(New String("0"c, m.Length))
    End Function

    ' Moves a register's correlative past the number a document was saved with.
    Private Shared Sub AvanzarCorrelativo(CodCaja As String, columna As String, usado As String)
        Dim r As DataRow = Fila("CajaCorrelativos", "CodCaja", CodCaja)
        If r IsNot Nothing AndAlso String.Equals(Convert.ToString(r(columna)), usado, StringComparison.OrdinalIgnoreCase) Then r(columna) = SiguienteNumero(usado)
    End Sub

    ' Adds a copy of a row the program sent.
    Private Shared Sub AgregarCopia(desde As DataRow, tabla As DataTable)
        Dim r As DataRow = tabla.NewRow()
        Copiar(desde, r)
        tabla.Rows.Add(r)
    End Sub

    ' Saves the note's rows; a number already saved is refused.
    Private Shared Function GuardarNota(tipo As String, datos As DataSet) As String
        Dim h As DataRow = datos.Tables("HDR").Rows(0)
        If Fila(tipo & "HDR", "NumNota", h("NumNota"), "CodCaja", h("CodCaja")) IsNot Nothing Then Return "La nota " & h("NumNota") & " ya existe"
        For Each p As String In PartesNota
            For Each r As DataRow In If(datos.Tables.Contains(p), datos.Tables(p).Rows.Cast(Of DataRow)(), {})
                AgregarCopia(r, TablaNota(tipo, p))
            Next
        Next
        Return "0"
    End Function

    ' Rows of the program's tables into the stand-in's <prefijo><tabla>, made like the program's on first use.
    Private Shared Sub GuardarTablas(prefijo As String, ds As DataSet)
        For Each t As DataTable In If(ds?.Tables.Cast(Of DataTable)(), {})
            If t.Rows.Count > 0 AndAlso Not Db.Tables.Contains(prefijo & t.TableName) Then
                Dim c As DataTable = t.Clone()
                c.TableName = prefijo & t.TableName
                Db.Tables.Add(c)
            End If
            For Each r As DataRow In t.Rows
                AgregarCopia(r, Db.Tables(prefijo & t.TableName))
            Next
        Next
    End Sub

#Region "Nota de crédito"
    Public Shared Function GetTablasNCreditoByCodigo(NDocumento As String, CodCaja As String) As DataSet
        Return Nota("NotaCredito", NDocumento, CodCaja)
    End Function

    Public Shared Function GetMotivosNotaCreditoActivo() As DataSet
        Return Consulta("MotivosNotaCredito", "Activo", True)
    End Function

    ' The invoices not voided whose number holds the text typed and that the condition lets through.
    Private Shared Function ListaFacturas(NFactura As String, facturas As IEnumerable(Of DataRow), condicion As Func(Of DataRow, Boolean)) As DataTable
        Return Tabla("Table", facturas.Where(Function(h) Not h("Anulado").Equals(True) AndAlso condicion(h) AndAlso
            (h("NumFactura") & "|" & h("NumTicketFiscal")).ToString().ToUpper().Contains(NFactura.ToUpper())), "FacturaHDR").
            DefaultView.ToTable("Table", False, "NumFactura", "CodCliente", "NomCliente", "Total", "NumTicketFiscal", "FechaFactura", "CodCaja", "CodApertura")
    End Function

    ' The register's invoices with something left to return.
    Public Shared Function GetListaFacturasByCodCajaNC(NFactura As String, CodCaja As String) As DataSet
        Dim t As DataTable = ListaFacturas(NFactura, Filas("FacturaHDR", "CodCaja", CodCaja), Function(h) Filas("FacturaLINE", "NumFactura", h("NumFactura"), "CodCaja", CodCaja).
            Any(Function(x) CDec(x("Cantidad")) > If(IsDBNull(x("CantidadPiezasDevueltas")), 0D, CDec(x("CantidadPiezasDevueltas")))))
        ' The stand-in keeps no dispatch orders: every invoice counts as delivered.
        t.Columns.Add("Entregado", GetType(Boolean), "true")
        t.Columns.Add("SinSerializar", GetType(Boolean))
        Return Conjunto(t)
    End Function

    Public Shared Function GetTablasFacturasByCodigoNC(NDocumento As String, CodCaja As String, CodApertura As String) As DataSet
        Return FacturaParaNota(NDocumento, CodCaja, CodApertura)
    End Function

    ' The lots an invoice's line sold, with what is left to return of each.
    Public Shared Function GetLotesByCodArticuloNC(CodArticulo As String, CodigoAlmacen As String, NumFactura As String, NroLineaFactura As Integer) As DataSet
        Dim t As New DataTable("Table")
        t.Columns.Add("CodArticulo") : t.Columns.Add("CodigoAlmacen") : t.Columns.Add("Lote") : t.Columns.Add("NroLineaFactura", GetType(Integer)) : t.Columns.Add("CantidadDisponible", GetType(Decimal))
        For Each l As DataRow In Filas("FacturaLOTES", "NumFactura", NumFactura, "CodArticulo", CodArticulo, "NroLineaFactura", NroLineaFactura)
            t.Rows.Add(CodArticulo, CodigoAlmacen, l("Lote"), NroLineaFactura, CDec(l("Cantidad")) - If(IsDBNull(l("CantidadDevuelta")), 0D, l("CantidadDevuelta")))
        Next
        Return Conjunto(t)
    End Function

    ' The serials and IMEIs an invoice sold of an article and not yet returned.
    Public Shared Function BuscarSerialeImeiByFacturaNC(CodArticulo As String, NumFactura As String, CodCaja As String, CodApertura As String) As DataSet
        Dim t As New DataTable("Table")
        t.Columns.Add("CodArticulo") : t.Columns.Add("Serial") : t.Columns.Add("Imei")
        For Each s As DataRow In Filas("FacturaSERIAL", "NumFactura", NumFactura, "CodCaja", CodCaja, "CodArticulo", CodArticulo).Where(Function(x) Not x("Devuelto").Equals(True))
            t.Rows.Add(CodArticulo, s("Serial").ToString(), s("IMEI").ToString())
        Next
        Return Conjunto(t)
    End Function

    ' The invoice's lines with what they sold and what was returned.
    Public Shared Function GetFacturaLineExistencia(NDocumento As String, CodApertura As String, CodCaja As String) As DataSet
        Return Conjunto(FacturaParaNota(NDocumento, CodCaja, CodApertura).Tables("LINE").DefaultView.ToTable("Table", False, "NumLineas", "CodArticulo", "Cantidad", "CantidadPiezasDevueltas"))
    End Function

    Public Shared Function GetFacturaLineExistenciaNC(NDocumento As String, CodApertura As String, CodCaja As String, CodArticulo As String, NumLinea As Integer) As DataSet
        Dim t As DataTable = GetFacturaLineExistencia(NDocumento, CodApertura, CodCaja).Tables(0)
        t.DefaultView.RowFilter = $"NumLineas = {NumLinea} AND CodArticulo = '{CodArticulo.Replace("'", "''")}'"
        Return Conjunto(t.DefaultView.ToTable())
    End Function

    ' Saves a credit note with its refund: its lines go back to the invoice (pieces returned, serials
    ' and lots returned), their stock back to the warehouse, the invoice's balance and pending amount
    ' go down by the note, and the register's correlatives move on. A line returning more than the
    ' invoice has left refuses the whole note.
    Public Shared Function CreateUpdateNotaCreditoTrans(DatosNotaCredito As DataSet, DatosFactura As DataSet, DatosReintegro As DataSet, Denominacion As DataSet, DatosAnticipo As DataSet, NoFiscal As Boolean, Manual As Boolean, FormaLibre As Boolean, SaldoAFavorDelCliente As Boolean, CerrarFacturaPendiente As Boolean, ContabilizarFecha As Boolean) As String
        Dim n As DataRow = DatosNotaCredito.Tables("HDR").Rows(0)
        Dim f As DataRow = Fila("FacturaHDR", "NumFactura", n("FacturaAfectada"), "CodCaja", n("CodCajaFactAfectada"))
        If f Is Nothing Then Return "La factura " & n("FacturaAfectada") & " no existe"
        Dim lineas As New List(Of KeyValuePair(Of DataRow, DataRow))
        For Each l As DataRow In DatosNotaCredito.Tables("LINE").Rows
            Dim fl As DataRow = Fila("FacturaLINE", "NumFactura", f("NumFactura"), "CodCaja", f("CodCaja"), "NumLineas", l("NumLineaFacturaAfectada"))
            Dim devuelto As Decimal = If(fl Is Nothing OrElse IsDBNull(fl("CantidadPiezasDevueltas")), 0D, fl("CantidadPiezasDevueltas"))
            If Not CBool(n("Financiera")) AndAlso (fl Is Nothing OrElse CDec(fl("Cantidad")) - devuelto < CDec(l("Cantidad"))) Then Return $"La línea {l("NumLineaFacturaAfectada")} de la factura no tiene {l("Cantidad")} por devolver"
            lineas.Add(New KeyValuePair(Of DataRow, DataRow)(l, fl))
        Next
        Dim r As String = GuardarNota("NotaCredito", DatosNotaCredito)
        If r <> "0" Then Return r
        For Each p In lineas.Where(Function(x) x.Value IsNot Nothing AndAlso Not CBool(n("Financiera")))
            Dim l As DataRow = p.Key, fl As DataRow = p.Value
            fl("CantidadPiezasDevueltas") = If(IsDBNull(fl("CantidadPiezasDevueltas")), 0D, fl("CantidadPiezasDevueltas")) + l("Cantidad")
            fl("Devolucion") = CDec(fl("CantidadPiezasDevueltas")) >= CDec(fl("Cantidad"))
            fl("NumNotaCredito") = n("NumNota")
            MoverExistencia(l, 1)
        Next
        ' The serials go back whole; a lot, by the quantity the note returns of it.
        For Each s As DataRow In DatosNotaCredito.Tables("SERIAL").Rows.Cast(Of DataRow)().Concat(DatosNotaCredito.Tables("LOTES").Rows.Cast(Of DataRow)())
            Dim lote As Boolean = s.Table.TableName = "LOTES"
            For Each fs As DataRow In Filas(If(lote, "FacturaLOTES", "FacturaSERIAL"), "NumFactura", f("NumFactura"), "CodCaja", f("CodCaja"), "CodArticulo", s("CodArticulo"), "NroLineaFactura", s("NroLineaDocBase"), If(lote, "Lote", "Serial"), s(If(lote, "Lote", "Serial")))
                If lote Then fs("CantidadDevuelta") = If(IsDBNull(fs("CantidadDevuelta")), 0D, fs("CantidadDevuelta")) + s("Cantidad")
                fs("Devuelto") = Not lote OrElse CDec(fs("CantidadDevuelta")) >= CDec(fs("Cantidad"))
            Next
        Next
        Dim total As Decimal = n("Total"), totalUsd As Decimal = n("TotalUSD")
        If IsDBNull(f("SaldoFinancieroDisponible")) Then Asignar(f, "SaldoFinancieroDisponible", f("Total"), "SaldoFinancieroDisponibleUsd", f("Total") / f("TasaUSD"))
        Asignar(f, "SaldoFinancieroDisponible", Math.Max(0D, f("SaldoFinancieroDisponible") - total), "SaldoFinancieroDisponibleUsd", Math.Max(0D, f("SaldoFinancieroDisponibleUsd") - totalUsd))
        If Not IsDBNull(f("FacturaACredito")) AndAlso f("FacturaACredito") AndAlso Not IsDBNull(f("MontoSinAplicar")) Then
            Asignar(f, "MontoSinAplicar", If(CerrarFacturaPendiente, 0D, Math.Max(0D, f("MontoSinAplicar") - total)),
                    "MontoSinAplicarUSD", If(CerrarFacturaPendiente, 0D, Math.Max(0D, If(IsDBNull(f("MontoSinAplicarUSD")), 0D, f("MontoSinAplicarUSD")) - totalUsd)))
        End If
        ' The money refunded, its foreign notes and the customer's advance.
        GuardarTablas("Reintegros", DatosReintegro)
        GuardarTablas("DenominacionesReintegro", Denominacion)
        GuardarAnticipo(DatosAnticipo)
        If NoFiscal Then
            AvanzarCorrelativo(n("CodCaja"), "NumNotaCreditoNF", n("NumTicketFiscal"))
        ElseIf Not Manual Then
            AvanzarCorrelativo(n("CodCaja"), "NumActualNC", n("NumTicketFiscal"))
        End If
        AvanzarCorrelativo(n("CodCaja"), "NumActualNCPOS", n("NumNota"))
        Guardar()
        Return "0"
    End Function
#End Region

#Region "Nota de débito"
    Public Shared Function GetTablasNotaDebitoByCodigo(NDocumento As String, CodCaja As String) As DataSet
        Return Nota("NotaDebito", NDocumento, CodCaja)
    End Function

    Public Shared Function GetMotivosNotaDebitoActivo() As DataSet
        Return Consulta("MotivosNotaDebito", "Activo", True)
    End Function

    Public Shared Function GetFacturasNotaDebitoByFactura(NFactura As String) As DataSet
        Return Conjunto(ListaFacturas(NFactura, Db.Tables("FacturaHDR").Rows.Cast(Of DataRow)(), Function(h) True))
    End Function

    Public Shared Function GetTablasFacturasByCodigoNotaDebito(NDocumento As String, CodCaja As String, CodApertura As String) As DataSet
        Return FacturaParaNota(NDocumento, CodCaja, CodApertura)
    End Function

    ' Saves a debit note: the articles it charges leave the warehouse and the register's
    ' correlatives move on (the printer's, unless the note is manual).
    Public Shared Function CreateNotaDebitoTrans(DatosNotaDebito As DataSet, ContabilizarFecha As Boolean, Manual As Boolean, FormaLibre As Boolean) As String
        Dim n As DataRow = DatosNotaDebito.Tables("HDR").Rows(0)
        Dim r As String = GuardarNota("NotaDebito", DatosNotaDebito)
        If r <> "0" Then Return r
        For Each l As DataRow In DatosNotaDebito.Tables("LINE").Rows
            MoverExistencia(l, -1)
        Next
        If Not Manual Then AvanzarCorrelativo(n("CodCaja"), "NumActualNotaDebito", n("NumTicketFiscal"))
        AvanzarCorrelativo(n("CodCaja"), "NumActualNotaDebitoPOS", n("NumNota"))
        Guardar()
        Return "0"
    End Function
#End Region
End Class
