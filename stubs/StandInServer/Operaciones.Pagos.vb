' Handlers of the payment screen's forms (Frm_Pago and the payment dialogs) and of saving an invoice
' with its payments: merchant banks and accounts, note denominations, the register's Zelle
' sequence at Sitef, raffles, and CreateUpdateFacturaTrans, which stores what the program sends, each
' table under the name of its document (FacturaHDR, CobrosLINE, VueltosHDR...), takes its articles off
' the stock and takes the numbers it used. The payment methods, banks and collection tables are those
' of Operaciones.Cobros.vb.
Partial Public NotInheritable Class Operaciones

    ' Stores each table of a DataSet the program sent under <prefijo><tabla>, made from the table's
    ' own columns when the server has none yet, with the given column/value pairs set in each row.
    Private Shared Sub Almacenar(prefijo As String, ds As DataSet, ParamArray pares() As Object)
        For Each t As DataTable In If(ds?.Tables.Cast(Of DataTable)(), {})
            Dim nombre As String = prefijo & t.TableName
            If Esquemas.ContainsKey(nombre) Then Documentos(nombre)
            If Not Db.Tables.Contains(nombre) Then
                Dim nueva As DataTable = t.Clone()
                nueva.TableName = nombre
                Db.Tables.Add(nueva)
            End If
            Dim destino As DataTable = Db.Tables(nombre)
            For Each c As DataColumn In t.Columns
                If Not destino.Columns.Contains(c.ColumnName) Then destino.Columns.Add(c.ColumnName, c.DataType)
            Next
            For Each r As DataRow In t.Rows
                If r.RowState = DataRowState.Deleted Then Continue For
                Dim n As DataRow = destino.NewRow()
                Copiar(r, n)
                For i As Integer = 0 To pares.Length - 1 Step 2
                    If destino.Columns.Contains(pares(i)) Then n(pares(i)) = pares(i + 1)
                Next
                destino.Rows.Add(n)
            Next
        Next
    End Sub

#Region "Bancos y cuentas de los comercios"
    Public Shared Function GetBancosMerchantSelectAll() As DataSet
        Return Tablas("BancosMerchant")
    End Function

    ' The notes of a currency, with the count and total the cash calculator fills in.
    Public Shared Function GetDenominaciosByCodMoneda(CodMoneda As String) As DataSet
        Dim ds As DataSet = Consulta("Denominaciones", "CodMoneda", CodMoneda)
        For Each c As String In {"Cantidad", "Total"}
            ds.Tables(0).Columns.Add(c, GetType(Decimal))
            For Each r As DataRow In ds.Tables(0).Rows
                r(c) = 0D
            Next
        Next
        Return ds
    End Function

    ' The accounts of a merchant affiliation, by acquiring bank and card type.
    Public Shared Function GetBuscarCtaMerchant(Codigo As String) As DataSet
        Return Consulta("CuentasMerchant", "CodAfiliacion", Codigo)
    End Function

    Public Shared Function CreateUpdateRespuestaMerchant(CodRespuesta As String, MensajeRespuesta As String, NumSeq As String, NumeroTarjeta As String, Cedula As String, MontoTransaccion As String, TipoCuenta As String, TipoTarjeta As String, FechaTransaccion As String, HoraTransaccion As String, TerminalVirtual As String, TipoTransaccion As String, NumeroAutorizacion As String, CodigoAfiliacion As String, Tid As String, NumeroReferencia As String, NombreAutorizador As String, CodigoAdquiriente As String, NumeroLote As String, TipoProducto As String, TipoMoneda As String, DescrMoneda As String, TipoCriptomoneda As String, DescrCriptomoneda As String, MontoCriptomoneda As String) As String
        Agregar("RespuestasMerchant", "NumSeq", NumSeq, "CodRespuesta", CodRespuesta, "MensajeRespuesta", MensajeRespuesta, "NumeroTarjeta", NumeroTarjeta,
                "Cedula", Cedula, "MontoTransaccion", MontoTransaccion, "TipoTransaccion", TipoTransaccion, "NumeroAutorizacion", NumeroAutorizacion,
                "CodigoAfiliacion", CodigoAfiliacion, "NumeroReferencia", NumeroReferencia, "NumeroLote", NumeroLote, "TipoProducto", TipoProducto,
                "DescrMoneda", DescrMoneda, "Fecha", Now)
        Guardar()
        Return "0"
    End Function
#End Region

#Region "Correlativos"
    ' The Zelle sequence of the register at Sitef: the last one the register used, plus one.
    Public Shared Function GetNextNunSeqTraferenciaInternacionalSitefByCaja(CodCaja As String) As Integer
        Return CInt(Siguiente("ZelleSitef", CodCaja))
    End Function

    Public Shared Function UpdateNunSeqTraferenciaIntSitefByCaja(CodCaja As String, NunSequencia As Integer) As String
        Consumir("ZelleSitef", CodCaja, NunSequencia.ToString())
        Guardar()
        Return "0"
    End Function
#End Region

#Region "Guardar la factura"
    Public Shared Function GetFacturaExistePOS(NumFactura As String, Caja As String, CodApertura As String) As Boolean
        Return Db.Tables.Contains("FacturaHDR") AndAlso Filas("FacturaHDR", "NumFactura", NumFactura, "CodCaja", Caja).Any(Function(f) Convert.ToString(f("NumTicketFiscal")) <> "")
    End Function

    ' The invoice with its collection, receipt, change, advances and refunds, in one step: a number
    ' already saved is refused, and the correlatives the program used are taken.
    Public Shared Function CreateUpdateFacturaTrans(DatosFactura As DataSet, DatosCobro As DataSet, DatosReciboCobro As DataSet, DenominacionEfectivoOM As DataSet, DatosVueltos As DataSet, DenominacionEfectivoVueltosOM As DataSet, DatosAnticipo As DataSet, DatosReintegro As DataSet, DenominacionEfectivoReintegroOM As DataSet, DatosDocRecuperado As DataTable, TipoFactura As String, NoFiscal As Boolean, Manual As Boolean, FormaLibre As Boolean, DespacharSeriales As Boolean, ContabilizarFecha As Boolean) As String
        Dim hdr As DataRow = DatosFactura.Tables("HDR").Rows(0)
        Dim numero As String = hdr("NumFactura"), caja As String = hdr("CodCaja")
        If Db.Tables.Contains("FacturaHDR") AndAlso Filas("FacturaHDR", "NumFactura", numero, "CodCaja", caja).Length > 0 Then Return $"La factura {numero} ya fue registrada en la caja {caja}"
        Dim cobro As String = If(DatosCobro.Tables("HDR").Rows.Count > 0, CStr(DatosCobro.Tables("HDR").Rows(0)("NroCobro")), "")
        Almacenar("Factura", DatosFactura, "TipoFactura", TipoFactura, "NoFiscal", NoFiscal, "Manual", Manual, "FechaRegistro", Now)
        UbicarDespacho(numero)
        For Each l As DataRow In DatosFactura.Tables("LINE").Rows
            MoverExistencia(l, -1)
        Next
        Almacenar("Cobros", DatosCobro)
        Almacenar("RecibosCobro", DatosReciboCobro)
        Almacenar("Denominacion", DenominacionEfectivoOM)
        Almacenar("Vueltos", DatosVueltos, "NDocumento", numero)
        Almacenar("Denominacion", DenominacionEfectivoVueltosOM)
        GuardarAnticipo(DatosAnticipo)
        Almacenar("Reintegros", DatosReintegro)
        Almacenar("Denominacion", DenominacionEfectivoReintegroOM)
        ' A delivery note or quote the invoice was made from is marked as invoiced; a recalled parked
        ' sale (FA) leaves the parked list.
        For Each d As DataRow In If(DatosDocRecuperado?.Rows.Cast(Of DataRow)(), {})
            If "FA".Equals(d("TipoDoc")) Then BorrarEspera(d("NumDoc"))
            If d.Table.Columns.Contains("NumDoc") AndAlso Db.Tables.Contains("NotasEntrega") Then
                For Each n As DataRow In Filas("NotasEntrega", "NumNotaEntrega", d("NumDoc"))
                    n("Facturada") = True
                Next
            End If
        Next
        ' A credit invoice is a document to collect later, for what the payment left unpaid.
        If TipoFactura = "CREDITO" AndAlso Db.Tables.Contains("FacturasCredito") Then
            Dim c As DataRow = Agregar("FacturasCredito")
            Copiar(hdr, c)
            Asignar(c, "NumDoc", numero, "FechaDoc", Today, "Tipo", "Factura", "TipoDoc", "FA")
        End If
        CanjearPuntos(hdr)
        DescontarSaldos(DatosCobro)
        Avanzar(caja, numero, CStr(hdr("NumTicketFiscal")), NoFiscal)
        If cobro <> "" Then Consumir("Cobro", caja, cobro)
        For Each r As DataRow In If(DatosReciboCobro.Tables("HDR")?.Rows.Cast(Of DataRow)(), {})
            Consumir("ReciboCobro", caja, r("NroRecibo"))
        Next
        Guardar()
        Return "0"
    End Function

    ' A document line's units (TotalCantidadXUndMed) go into its article's warehouse (1) or out of it
    ' (-1); a service has no stock.
    Private Shared Sub MoverExistencia(l As DataRow, sentido As Integer)
        Dim e As DataRow = Fila("Existencias", "CodArticulo", l("CodArticulo"), "CodigoAlmacen", l("CodigoAlmacen"))
        If e IsNot Nothing AndAlso Not l("ArtServicio").Equals(True) Then e("Existencia") += sentido * CDec(l("TotalCantidadXUndMed"))
    End Sub

    ' The register's invoice numbers move past the ones an invoice used: its own and the printer's (the
    ' fiscal printer's, or the register's non-fiscal series).
    Private Shared Sub Avanzar(CodCaja As String, NumPOS As String, NumFiscal As String, NoFiscal As Boolean)
        Dim c As DataRow = Fila("CajaCorrelativos", "CodCaja", CodCaja)
        If c Is Nothing Then Exit Sub
        Asignar(c, "NumActualFactPOS", Proximo(NumPOS), If(NoFiscal, "NumFacturaNF", "NumActualFact"), Proximo(NumFiscal))
    End Sub

    ' The number after a document number, with its prefix and width: A01-00000009 gives A01-00000010.
    Private Shared Function Proximo(numero As String) As String
        Dim m = Text.RegularExpressions.Regex.Match(numero, "^(.*?)(\d+)$")
        Return If(m.Success, m.Groups(1).Value & (CLng(m.Groups(2).Value) + 1).ToString().PadLeft(m.Groups(2).Length, "0"c), numero)
    End Function

    Public Shared Function UpdateCorrelativoCajaFactura(CodCaja As String, NumActualFactPOS As String, NumActualFactFiscal As String, Manual As Boolean) As String
        Dim c As DataRow = Fila("CajaCorrelativos", "CodCaja", CodCaja)
        Avanzar(CodCaja, NumActualFactPOS, NumActualFactFiscal, c IsNot Nothing AndAlso {"TICKET", "PRINTERX"}.Contains(UCase(c("ModeloImpresora"))))
        Guardar()
        Return "0"
    End Function

    ' The customer's debt in USD and the date of the oldest document still owed (today with none).
    Public Shared Function GetDatosCreditoByCodCliente(Cedula As String) As DataSet
        Dim docs = Filas("FacturasCredito", "CodCliente", Cedula).Where(Function(f) CDec(f("MontoSinAplicarUSD")) > 0)
        Dim t As New DataTable("Credito")
        t.Columns.Add("Deuda", GetType(Decimal))
        t.Columns.Add("Fecha", GetType(Date))
        t.Rows.Add(docs.Sum(Function(f) CDec(f("MontoSinAplicarUSD"))), docs.Select(Function(f) CDate(f("FechaDoc"))).DefaultIfEmpty(Today).Min())
        Return Conjunto(t)
    End Function

    ' A credit note used as payment is marked as applied; one not found unapplied is refused.
    Public Shared Function UpdateNCreditoAplicado(NumNota As String, CodCaja As String, CodApertura As String) As String
        If Db.Tables.Contains("NotaCreditoHDR") Then
            If Not Filas("NotaCreditoHDR", "NumNota", NumNota, "CodCaja", CodCaja).Any(Function(n) Not n("Aplicado").Equals(True)) Then Return $"No hay una nota de crédito {NumNota} sin aplicar en la caja {CodCaja}"
            For Each n As DataRow In Filas("NotaCreditoHDR", "NumNota", NumNota, "CodCaja", CodCaja)
                If n.Table.Columns.Contains("Aplicado") Then n("Aplicado") = True
            Next
            Guardar()
        End If
        Return "0"
    End Function
#End Region

#Region "Sorteos"
    Public Shared Function GetSorteosActivosSelectAll() As DataSet
        Return Conjunto(Tabla("Sorteos", Filas("Sorteos", "Activo", True)))
    End Function

    Public Shared Function GetSorteoSelectByCodigo(Codigo As String) As DataSet
        Return Consulta("Sorteos", "Codigo", Codigo)
    End Function

    ' A raffle ticket for the invoice; its number is the next of the raffle.
    Public Shared Function CreateTicketSorteoCodSorteo(CodSorteo As String, CodCliente As String, NumFactura As String, FechaFactura As Date) As String
        Dim n As Integer = Filas("TicketsSorteo", "CodSorteo", CodSorteo).Length + 1
        Agregar("TicketsSorteo", "NroTicket", n, "CodSorteo", CodSorteo, "CodCliente", CodCliente, "NumFactura", NumFactura, "Fecha", FechaFactura)
        Guardar()
        Return n.ToString()
    End Function
#End Region
End Class
