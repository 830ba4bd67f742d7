' Handlers of the register's cash jobs: the float's increase, cash expenses and their voiding,
' transfers to the vault, the cashier's X count, the register's Z closing, and the movements the X
' and Z screens and their drill-downs (Frm_ListaMov) show. Amounts are in bolívares; the payment
' lines are the program's own (TipoCobro, ComentarioUSD, Monto, MontoUSD).
Partial Public NotInheritable Class Operaciones
    ' The sales' payment lines and change given (as the invoice's save keeps them).
    Private Const Cobros As String = "CobrosLINE", Vueltos As String = "VueltosHDR"

    ' Each payment method: its amount in Montos, its count in Contadores, the TipoCobro and currency
    ' (ComentarioUSD) of its lines, and the column summed (Monto unless named).
    Private Shared ReadOnly Metodos As String()() = {
        "MontoEfectivo|TotalEfectivo|Efectivo|", "MontoDolares|TotalDOLARES|Efectivo OM|DOLARES", "MontoEUROS|TotalEUROS|Efectivo OM|EUROS",
        "MontoPESOS|TotalPESOS|Efectivo OM|PESOS", "MontoTarjetadebito|TotalTarjetaD|Tarjeta débito|", "MontoTarjetacredito|TotalTarjetaC|Tarjeta crédito|",
        "MontoTarjetaOM|TotalTajetaOM|Tarjeta OM|", "MontoTransferencia|TotalTransferencia|Transferencia|", "MontoTransDolares|TotalTronsDOLARES|Transferencia OM|DOLARES",
        "MontoTransEUROS|TotalTronsEUROS|Transferencia OM|EUROS", "MontoTransPESOS|TotalTronsPESOS|Transferencia OM|PESOS", "MontoMerchant|TotalMerchant|Merchant|",
        "MontoTransferenciaMerchant|TotalTransferenciaMerchant|Transferencia Merchant|", "MontoPagoMovil|TotalPagoMovil|Pago móvil|", "MontoBioPago|TotalBioPago|BioPago|",
        "MontoCashea|TotalCashea|Cashea|", "MontoGiftCard|TotalGiftCard|Gift Card|", "MontoWallet|TotalWallet|Wallet|", "MontoCupon|TotalCupon|Cupon|",
        "MontoPagoPtosFidelidad|TotalPagoPtosFidelidad|Puntos Fidelidad|", "MontoBeneficioCorp|TotalBeneficioCorp|Beneficio Corporativo|",
        "MontoPagoEcommerce|TotalPagoEcommerce|Pagos Ecommerce|", "MontoOtrasFormaPago|TotalOtrasFormaPago|Otras Formas de Pago|",
        "MontoOtrasRetenciones|TotalOtrasRetenciones|Otras Retenciones|", "MontoPagoNotaCredito|TotalPagoNotaCredito|Pago Nota de crédito|",
        "MontoPagoAnticipoCliente|TotalPagoAnticipoCliente|Anticipo Cliente|", "IGTF|TotalIGTF|IGTF|",
        "MontoDolaresE||Efectivo OM|DOLARES|MontoUSD", "MontoDolaresT||Transferencia OM|DOLARES|MontoUSD", "TarjetaOMUsd||Tarjeta OM||MontoUSD",
        "MontoEurosE||Efectivo OM|EUROS|MontoUSD", "MontoEurosT||Transferencia OM|EUROS|MontoUSD", "MontoPesosE||Efectivo OM|PESOS|MontoUSD",
        "MontoPesosT||Transferencia OM|PESOS|MontoUSD"}.Select(Function(m) m.Split("|"c)).ToArray()

    ' Change given by method: its amount in Vueltos, its count in Contadores, TipoCobro and currency (CodMoneda).
    Private Shared ReadOnly MetodosVuelto As String()() = {"MontoVueltoEfectivo|TotalVueltoEfectivo|Efectivo|", "MontoVueltoUSD|TotalVueltoEfectivoUSD|Efectivo OM|USD",
        "MontoVueltoEUR|TotalVueltoEfectivoEUR|Efectivo OM|EUR", "MontoVueltoCOP|TotalVueltoEfectivoCOP|Efectivo OM|COP", "MontoVueltoPagoMovil|TotalVueltoPagoMovil|Pago móvil|",
        "MontoVueltoMerchant|TotalVueltoMerchant|Merchant|", "MontoVueltoTransferencia|TotalVueltoTransferencia|Transferencia|",
        "MontoVueltoTransferenciaOM|TotalVueltoTransferenciaOM|Transferencia OM|", "MontoSobrantes|TotalSobrante|Sobrante|", "MontoDonaciones||Donación|"}.Select(Function(m) m.Split("|"c)).ToArray()

    ' The counted amounts of an X count (its bolívar row) as the Z screen reads them: name=column.
    Private Const Contados As String = "MontoEfectivo=Efectivo1 MontoDolares=Dolares1 MontoEUROS=Euros1 MontoPESOS=Pesos1 MontoTarjetadebito=Debito1 " &
        "MontoTarjetacredito=Credito1 TarjetaOM=TarjetaUSD1 MontoTransferencia=Transferencia1 MontoTransDolares=TransferenciaUSD1 MontoTransEUROS=TransferenciaEuros1 " &
        "MontoTransPESOS=TransferenciaPesos1 MontoMerchant=TotalMerchant1 MontoMegaSoft=TotalMegaSoft1 MontoPagoMovil=TotalPagoMovil1 MontoBioPago=TotalBioPago1 " &
        "MontoCashea=TotalCashea1 MontoGiftCard=TotalGiftCard1 MontoWallet=TotalWallet1 MontoCupon=TotalCupon1 MontoPagoPtosFidelidad=TotalPagoPtosFidelidad1 " &
        "MontoBeneficioCorp=TotalBeneficioCorp1 MontoPagoEcommerce=TotalPagoEcommerce1 MontoOtrasFormaPago=TotalOtrasFormasPago1 MontoOtrasRetenciones=OtrasRetenciones1 " &
        "MontoPagoNotaCredito=TotalPagoNotaCredito1 MontoNotadecredito=NC1 MontoFacturaCredito=TotalFacturaCredito1 Retenciones=Retenciones1 Egresos=Egresos1"

    ' The columns of a closing (CIERRE): these amounts come in three (counted "1" and difference "2").
    Private Const Triples As String = "Efectivo Cheque Debito Credito TALim TiAlim Transferencia Dolares TransferenciaUSD TarjetaUSD Euros TransferenciaEuros " &
        "TarjetaEuros Pesos TransferenciaPesos TarjetaPesos NC Egresos Retenciones TotalPagoNotaCredito VueltoEfectivo VueltoEfectivoUSD VueltoEfectivoEUR " &
        "VueltoEfectivoCOP VueltoOFP Sobrante PaseaBoveda TotalMerchant TotalMegaSoft TotalPagoMovil TotalAnticipos TotalFacturaCredito TotalReintegros TotalCashea " &
        "TotalGiftCard OtrasRetenciones TotalWallet TotalCupon TotalPagoPtosFidelidad TotalBeneficioCorp TotalPagoEcommerce TotalOtrasFormasPago TotalBioPago Total"
    Private Shared ReadOnly Monedas() As String = {"Bs", "USD", "EUR", "COP"}

    Private Shared Function Igual(a As Object, b As Object) As Boolean
        Return String.Equals(Convert.ToString(a), Convert.ToString(b), StringComparison.OrdinalIgnoreCase)
    End Function

    Private Shared Function Num(v As Object) As Decimal
        Return If(IsDBNull(v), 0D, CDec(v))
    End Function

    ' A row's amount in a column, 0 where the table has no such column.
    Private Shared Function Num(r As DataRow, c As String) As Decimal
        Return If(r.Table.Columns.Contains(c), Num(r(c)), 0D)
    End Function

    ' The rows of a table for an opening, of a seller and of a turn when given (by NroTurno, or by the
    ' turn's Orden); none where the table doesn't exist.
    Private Shared Function DeApertura(tabla As String, CodApertura As String, Optional Vendedor As String = "", Optional Turno As Integer = 0) As DataRow()
        If Not Db.Tables.Contains(tabla) Then Return {}
        Dim t As DataTable = Db.Tables(tabla)
        Dim v As String = {"CodigoVendedorPOS", "CodVendedorPOS"}.FirstOrDefault(Function(c) t.Columns.Contains(c))
        Dim orden As Object = Fila("AperturaCajaUser", "CodApertura", CodApertura, "CodigoVendedorPOS", Vendedor, "NroTurno", Turno)?("Orden")
        Return Filas(tabla, "CodApertura", CodApertura).Where(Function(r) (Vendedor = "" OrElse v Is Nothing OrElse Igual(r(v), Vendedor)) AndAlso
            (Turno = 0 OrElse If(t.Columns.Contains("NroTurno"), Igual(r("NroTurno"), Turno), Not t.Columns.Contains("Orden") OrElse orden Is Nothing OrElse Igual(r("Orden"), orden)))).ToArray()
    End Function

    ' A one-row table of the given columns.
    Private Shared Function Uno(nombre As String, valores As Dictionary(Of String, Object)) As DataTable
        Dim t As New DataTable(nombre)
        For Each p In valores
            t.Columns.Add(p.Key, p.Value.GetType())
        Next
        t.Rows.Add(valores.Values.ToArray())
        Return t
    End Function

    ' An amount of a currency (code or description) in bolívares, at the rates of the row given.
    Private Shared Function EnBs(monto As Decimal, moneda As Object, tasas As DataRow) As Decimal
        Dim m As DataRow = If(Fila("Monedas", "DescripcionMoneda", moneda), Fila("Monedas", "CodigoMoneda", moneda))
        Select Case Convert.ToString(m?("CodigoMoneda"))
            Case "USD" : Return monto * Num(tasas("TasaUSD"))
            Case "EUR" : Return monto * Num(tasas("TasaEUR"))
            Case "COP" : Return monto * Num(tasas("TasaUSD")) / Math.Max(1D, Num(tasas("TasaCOP")))
        End Select
        Return monto
    End Function

    Private Shared Function Tasa() As Decimal
        Return Num(Db.Tables("Principal").Rows(0)("TasaDolar"))
    End Function

    Private Shared Function Cobrado(CodApertura As String, Vendedor As String, Turno As Integer) As DataRow()
        Return DeApertura(Cobros, CodApertura, Vendedor, Turno)
    End Function

    Private Shared Function EgresosVigentes(CodApertura As String, Optional Vendedor As String = "", Optional Turno As Integer = 0) As DataRow()
        Return DeApertura("Egresos", CodApertura, Vendedor, Turno).Where(Function(e) Not CBool(e("Anulado"))).ToArray()
    End Function

    ' Transfers to the vault not rejected (a voided one is kept as rejected), with the Bs amount of each line.
    Private Shared Function Pases(CodApertura As String, Optional Vendedor As String = "", Optional Turno As Integer = 0) As IEnumerable(Of (Hdr As DataRow, Lin As DataRow, Bs As Decimal))
        Return DeApertura("PaseBovedaHDR", CodApertura, Vendedor, Turno).Where(Function(h) Not CBool(h("Rechazado"))).SelectMany(
            Function(h) Filas("PaseBovedaLINE", "NroPase", h("NroPase")).Select(Function(l) (h, l, EnBs(Num(l("Monto")), l("TipoMoneda"), h))))
    End Function

    Private Shared Function Fondo(CodApertura As String, Optional Vendedor As String = "", Optional Turno As Integer = 0) As DataRow()
        Dim h = DeApertura("FondoCajaHDR", CodApertura, Vendedor, Turno)
        Return Db.Tables("FondoCajaLINE").Rows.Cast(Of DataRow)().Where(Function(l) h.Any(Function(x) Igual(x("NroFDC"), l("NroFDC")))).ToArray()
    End Function

    ' Lines by method: the amount (and count) of each into the tables given.
    Private Shared Sub PorMetodo(lineas As DataRow(), metodos As String()(), moneda As String, monto As String, m As Dictionary(Of String, Object), k As Dictionary(Of String, Object))
        For Each x In metodos
            Dim s = lineas.Where(Function(r) Igual(r("TipoCobro"), x(2)) AndAlso (x(3) = "" OrElse Igual(r(moneda), x(3)))).ToArray()
            m(x(0)) = s.Sum(Function(r) Num(r, If(x.Length > 4, x(4), monto)))
            If x(1) <> "" Then k(x(1)) = s.Length
        Next
    End Sub

    ' The movements of an opening (of a seller's turn when given), as the X and Z screens read them.
    Private Shared Function Movimientos(CodApertura As String, Vendedor As String, Turno As Integer) As DataSet
        Dim c = Cobrado(CodApertura, Vendedor, Turno), vu = DeApertura(Vueltos, CodApertura, Vendedor, Turno)
        Dim m As New Dictionary(Of String, Object), k As New Dictionary(Of String, Object), v As New Dictionary(Of String, Object)
        PorMetodo(c, Metodos, "ComentarioUSD", "Monto", m, k)
        PorMetodo(vu, MetodosVuelto, "CodMoneda", "MontoVuelto", v, k)
        Dim nc = DeApertura("NotaCreditoHDR", CodApertura, Vendedor)
        m("MontoFacturaContado") = c.Where(Function(r) Not Igual(r("TipoCobro"), "IGTF")).Sum(Function(r) Num(r("Monto")))
        m("MontoNotadecredito") = nc.Sum(Function(r) Num(r, "Total"))
        m("MontoFacturaCredito") = 0D : m("MontoRetenido") = 0D
        k("TotalTrans") = c.Select(Function(r) r("NFactura").ToString()).Distinct().Count()
        k("TotalNotas") = nc.Length
        Dim f = Fondo(CodApertura, Vendedor, Turno), p = Pases(CodApertura, Vendedor, Turno), eg = EgresosVigentes(CodApertura, Vendedor, Turno)
        For Each mo In {"Efectivo|VES", "USD|USD", "EUR|EUR", "COP|COP"}.Select(Function(x) x.Split("|"c))
            k("TotalFondoCaja" & mo(0)) = f.Count(Function(l) Igual(l("TipoMoneda"), mo(1)))
        Next
        k("TotalPaseaBoveda") = p.Select(Function(x) x.Hdr).Distinct().Count()
        Dim an = vu.Where(Function(r) Igual(r("TipoCobro"), "Anticipo Cliente")).ToArray(), re = DeApertura("ReintegrosHDR", CodApertura, Vendedor, Turno)
        k("TotalAnticipos") = an.Length : k("TotalReintegros") = re.Length : k("TotalFactCredito") = 0 : k("TotalRet") = 0
        Dim fm = Function(cod As String) f.Where(Function(l) Igual(l("TipoMoneda"), cod)).Sum(Function(l) Num(l("MontoBs")))
        Dim fd As New Dictionary(Of String, Object) From {{"TotalMontoApertura", f.Sum(Function(l) Num(l("MontoBs")))}, {"MontoEfectivo", fm("VES")}, {"MontoUSD", fm("USD")}, {"MontoEUR", fm("EUR")}, {"MontoCOP", fm("COP")}}
        Return Conjunto(Uno("Montos", m), Uno("Vueltos", v), Tabla("Egresos", eg), Uno("Boveda", New Dictionary(Of String, Object) From {{"Monto", p.Sum(Function(x) x.Bs)}}),
                        Uno("Anticipos", New Dictionary(Of String, Object) From {{"Monto", an.Sum(Function(r) Num(r, "MontoVuelto"))}}), Uno("FondoDeCaja", fd),
                        Uno("Reintegros", New Dictionary(Of String, Object) From {{"MontoTotalReintegros", re.Sum(Function(r) Num(r, "Monto"))}}), Uno("Contadores", k))
    End Function

#Region "Fondo de caja"
    ' The floats of the cashier's open turn in the opening.
    Public Shared Function GetTotalFondoCajaByCodApertura(CodApertura As String, CodVendedorPOS As String) As DataSet
        Dim u As DataRow = Fila("AperturaCajaUser", "CodApertura", CodApertura, "CodigoVendedorPOS", CodVendedorPOS, "Arqueado", False)
        Dim h = DeApertura("FondoCajaHDR", CodApertura, CodVendedorPOS, If(u Is Nothing, 0, CInt(u("NroTurno"))))
        Return Conjunto(Uno("Table", New Dictionary(Of String, Object) From {{"MontoApertura", h.Sum(Function(x) Num(x("MontoApertura")))}}))
    End Function
#End Region

#Region "Egresos de caja"
    Public Shared Function GetTipoEgresoAll() As DataSet
        Return Tablas("TiposEgreso")
    End Function

    Public Shared Function GetEgresoCorrelativo(CodCaja As String) As DataSet
        Return Conjunto(Uno("Table", New Dictionary(Of String, Object) From {{"CodEgreso", Siguiente("Egreso", CodCaja)}}))
    End Function

    ' The cash in the register, in USD: the float and the cash taken, less the cash change given, the
    ' expenses and the transfers to the vault.
    Public Shared Function GetEfectivoDisponibleEgresosCaja(CodApertura As String, CodCaja As String) As DataSet
        Dim efectivo = Function(r As DataRow) Igual(r("TipoCobro"), "Efectivo") OrElse Igual(r("TipoCobro"), "Efectivo OM")
        Dim bs As Decimal = Fondo(CodApertura).Sum(Function(l) Num(l("MontoBs"))) + Cobrado(CodApertura, "", 0).Where(efectivo).Sum(Function(r) Num(r("Monto"))) -
            DeApertura(Vueltos, CodApertura).Where(efectivo).Sum(Function(r) Num(r, "MontoVuelto")) -
            EgresosVigentes(CodApertura).Sum(Function(e) Num(e("Monto"))) - Pases(CodApertura).Sum(Function(x) x.Bs)
        Return Conjunto(Uno("Table", New Dictionary(Of String, Object) From {{"Disponible", Math.Round(bs / Tasa(), 2)}}))
    End Function

    Public Shared Function CreateUpdateArqueoCaja_Egresos(CodEgreso As String, Fecha As Date, CodApertura As String, CodCaja As String, CodigoVendedorPOS As String, Orden As Integer, CodTipoEgreso As String, TipoEgreso As String, CuentaContable As String, Monto As Decimal, MontoUsd As Decimal, Id_Usuario As String, NombreUsuario As String, Comentario As String, TasaUSD As Decimal, TasaEUR As Decimal, TasaCOP As Decimal, NroTurno As Integer) As String
        If Fila("AperturaCaja", "CodApertura", CodApertura, "Cerrada", False) Is Nothing Then Return "La apertura " & CodApertura & " no está abierta"
        Agregar("Egresos", "CodEgreso", CodEgreso, "Fecha", Fecha, "CodApertura", CodApertura, "CodCaja", CodCaja, "CodigoVendedorPOS", CodigoVendedorPOS, "Orden", Orden,
                "CodTipoEgreso", CodTipoEgreso, "TipoEgreso", TipoEgreso, "CuentaContable", CuentaContable, "Monto", Monto, "MontoUsd", MontoUsd, "Id_Usuario", Id_Usuario,
                "NombreUsuario", NombreUsuario, "Comentario", Comentario, "TasaUSD", TasaUSD, "TasaEUR", TasaEUR, "TasaCOP", TasaCOP, "NroTurno", NroTurno)
        Consumir("Egreso", CodCaja, CodEgreso)
        Guardar()
        Return "0"
    End Function

    Public Shared Function GetArqueoCaja_EgresosSinAnular(CodApertura As String, CodCaja As String) As DataSet
        Return Conjunto(Tabla("Egresos", EgresosVigentes(CodApertura)))
    End Function

    Public Shared Function UpdateArqueoCajaEgresoAnulado(NroEgreso As String, CodCaja As String, CodApertura As String) As String
        Dim e As DataRow = Fila("Egresos", "CodEgreso", NroEgreso, "CodCaja", CodCaja, "CodApertura", CodApertura, "Anulado", False)
        If e Is Nothing Then Return "No hay un egreso " & NroEgreso & " sin anular en la apertura " & CodApertura
        e("Anulado") = True
        Guardar()
        Return "0"
    End Function
#End Region

#Region "Pase a bóveda"
    Public Shared Function GetCajaOperativaAll() As DataSet
        Return Tablas("CajasOperativas")
    End Function

    Public Shared Function GetPaseBovedaCorrelativo(CodCaja As String) As DataSet
        Return Conjunto(Uno("Table", New Dictionary(Of String, Object) From {{"NroPase", Siguiente("PaseBoveda", CodCaja)}}))
    End Function

    Public Shared Function GetPaseBoveda(NDocumento As String, CodCaja As String) As DataSet
        Return Conjunto(Tabla("HDR", Filas("PaseBovedaHDR", "NroPase", NDocumento), "PaseBovedaHDR"), Tabla("LINE", Filas("PaseBovedaLINE", "NroPase", NDocumento), "PaseBovedaLINE"))
    End Function

    Public Shared Function CreateUpdatePaseBoveda(DatosPaseBoveda As DataSet) As String
        Dim h As DataRow = DatosPaseBoveda.Tables("HDR").Rows(0)
        If Fila("PaseBovedaHDR", "NroPase", h("NroPase")) IsNot Nothing Then Return "El pase " & h("NroPase") & " ya existe"
        Copiar(h, Agregar("PaseBovedaHDR"))
        For Each l As DataRow In DatosPaseBoveda.Tables("LINE").Rows
            Dim r As DataRow = Agregar("PaseBovedaLINE")
            Copiar(l, r)
            r("NroPase") = h("NroPase")
        Next
        Consumir("PaseBoveda", h("CodCaja"), h("NroPase"))
        Guardar()
        Return "0"
    End Function

    ' The transfers of an opening, one row each with its amount by currency and its status.
    Public Shared Function GetPasesBovedaSelectAll(CodCaja As String, CodApertura As String) As DataSet
        Dim t As New DataTable("Table")
        For Each c In "NroPase NomCaja Fecha Usuario RecibidoPor Dolares Euros Pesos Bolivares Status Comentario CodApertura CodCaja AprobadoPor".Split(" "c)
            t.Columns.Add(c, If(c = "Fecha", GetType(Date), If("Dolares Euros Pesos Bolivares".Contains(c), GetType(Decimal), GetType(String))))
        Next
        For Each h In Filas("PaseBovedaHDR", "CodCaja", CodCaja, "CodApertura", CodApertura)
            Dim l = Filas("PaseBovedaLINE", "NroPase", h("NroPase")), s = Function(m As String) l.Where(Function(x) Igual(Fila("Monedas", "DescripcionMoneda", x("TipoMoneda"))?("CodigoMoneda"), m)).Sum(Function(x) Num(x("Monto")))
            t.Rows.Add(h("NroPase"), h("NomCaja"), h("Fecha"), h("Usuario"), h("RecibidoPor"), s("USD"), s("EUR"), s("COP"), s("VES"), If(CBool(h("Rechazado")), "Anulado", "Activo"), h("Comentario"), h("CodApertura"), h("CodCaja"), h("AprobadoPor"))
        Next
        Return Conjunto(t)
    End Function
#End Region

#Region "Arqueo X y cierre Z"
    ' The empty closing the X and Z screens fill: CIERRE, the denominations counted and the bank
    ' transactions.
    Public Shared Function GetStructuraTablasCierre(CodApertura As String) As DataSet
        Dim c As New DataTable("CIERRE")
        For Each n In "NroCierre Facturas Notas Comentario CodCaja CodApertura NCorteZ CodVendedorPOS FacturasCredito".Split(" "c)
            c.Columns.Add(n)
        Next
        c.Columns.Add("NroTurno", GetType(Integer))
        c.Columns.Add("FechaCierre", GetType(Date))
        For Each n In Triples.Split(" "c).SelectMany(Function(x) {x, x & "1", x & "2"}).Concat("TasaDeCambio IGTF VueltoPagoMovil VueltoMerchant VueltoTransferencia VueltoTransferenciaOM FondoDeCaja TotalFacturaContado Donaciones TotalCierre".Split(" "c))
            c.Columns.Add(n, GetType(Decimal))
        Next
        Dim d As DataTable = Tabla("DENOMINACIONES", Db.Tables("Denominaciones").Rows.Cast(Of DataRow)(), "Denominaciones")
        For Each n In "Cantidad Total NroCierre NroTurno FechaCierre CodCaja CodApertura".Split(" "c)
            d.Columns.Add(n, If(n = "FechaCierre", GetType(Date), If(n = "NroTurno", GetType(Integer), If(n = "Cantidad" OrElse n = "Total", GetType(Decimal), GetType(String)))))
        Next
        For Each r As DataRow In d.Rows
            Asignar(r, "Cantidad", 0D, "Total", 0D)
        Next
        Dim b As New DataTable("TRANS_BANCARIA")
        For Each n In "TipoFormaPago CodFormaPago FormaPago".Split(" "c)
            b.Columns.Add(n)
        Next
        b.Columns.Add("Total", GetType(Decimal))
        Return Conjunto(c, d, b)
    End Function

    Public Shared Function GetArqueoCaja_MontosporVendedor(CodApertura As String, CodigoVendedorPOS As String, NroTurno As Integer) As DataSet
        Return Movimientos(CodApertura, CodigoVendedorPOS, NroTurno)
    End Function

    Public Shared Function GetCierre_Z_MovimientosCaja(CodApertura As String, CodigoVendedorPOS As String, Orden As Integer) As DataSet
        Return Movimientos(CodApertura, "", 0)
    End Function

    ' Keeps a closing's rows (one per currency, bolívares first) in a table, adding the columns it lacks.
    Private Shared Sub Archivar(tabla As String, cierre As DataTable, ParamArray pares() As Object)
        For Each c As DataColumn In cierre.Columns
            If Not Db.Tables(tabla).Columns.Contains(c.ColumnName) Then Db.Tables(tabla).Columns.Add(c.ColumnName, c.DataType)
        Next
        For i As Integer = 0 To cierre.Rows.Count - 1
            Dim r As DataRow = Agregar(tabla)
            Copiar(cierre.Rows(i), r)
            Asignar(r, "Moneda", Monedas(Math.Min(i, 3)))
            Asignar(r, pares)
        Next
    End Sub

    ' The cashier's X count: kept with its number, and the turn counted.
    Public Shared Function NORVALORCierreDeCaja_X(Datos As DataSet) As String
        Dim c As DataTable = Datos.Tables("CIERRE"), corte As DataRow = c.Rows(0)
        If Fila("AperturaCaja", "CodApertura", corte("CodApertura"), "Cerrada", False) Is Nothing Then Return "La apertura " & corte("CodApertura") & " no está abierta"
        Archivar("CortesX", c, "NroCorte", corte("NroCierre"), "Fecha", Now)
        For Each u In Filas("AperturaCajaUser", "CodApertura", corte("CodApertura"), "CodigoVendedorPOS", corte("CodVendedorPOS"), "Arqueado", False)
            u("Arqueado") = True
        Next
        Guardar()
        Return "0"
    End Function

    ' The next X number of the register follows the one used.
    Public Shared Function UpdateCorrelativoCorteX(Numero As String, CodCaja As String) As String
        Dim r As DataRow = Fila("CajaCorrelativos", "CodCaja", CodCaja)
        If r Is Nothing Then Return "No hay correlativos de la caja " & CodCaja
        r("NCorteX") = (CInt(Val(Numero)) + 1).ToString("D" & Math.Max(Numero.Length, 1))
        Guardar()
        Return "0"
    End Function

    Public Shared Function GetCierre_X_Reporte(NCierre As String, CodApertura As String, CodCaja As String, CodigoVendedorPOS As String) As DataSet
        Return Conjunto(Tabla("CIERRE", Filas("CortesX", "NroCorte", NCierre, "CodApertura", CodApertura, "CodCaja", CodCaja), "CortesX"))
    End Function

    ' The amounts counted in the opening's X counts, added up.
    Public Shared Function NORVALOR_CIERRE_Z_ArqueosX(CodApertura As String, CodCaja As String) As DataSet
        Dim x = Filas("CortesX", "CodApertura", CodApertura, "CodCaja", CodCaja, "Moneda", "Bs")
        Dim t As New DataTable("Table")
        For Each p In Contados.Split(" "c).Select(Function(s) s.Split("="c))
            t.Columns.Add(p(0), GetType(Decimal)).DefaultValue = x.Sum(Function(r) Num(r, p(1)))
        Next
        If x.Length > 0 Then t.Rows.Add(t.NewRow())
        Return Conjunto(t)
    End Function

    ' Invoices of the register still to dispatch.
    Public Shared Function GetValidarFacturasSinDespachar(CodCaja As String) As Integer
        If Not Db.Tables.Contains("FacturaHDR") OrElse Not Db.Tables("FacturaHDR").Columns.Contains("Despachada") Then Return 0
        Return Filas("FacturaHDR", "CodCaja", CodCaja, "Despachada", False).Length
    End Function

    ' The Z closing: kept with its number; the opening and its turns closed; the register's next Z
    ' period follows.
    Public Shared Function CreateCierreDeCajaZ_Trans(NCierre As String, CodApertura As String, CodCaja As String, CodVendedor As String, NombreVendedorPos As String, Orden As Integer, Numero As String, DS_Arqueo As DataSet) As String
        Dim a As DataRow = Fila("AperturaCaja", "CodApertura", CodApertura, "Cerrada", False)
        If a Is Nothing Then Return "La apertura " & CodApertura & " no está abierta"
        Archivar("CierresZ", DS_Arqueo.Tables("CIERRE"), "NroCierre", NCierre, "CodApertura", CodApertura, "CodCaja", CodCaja)
        Asignar(a, "Cerrada", True, "FechaCierre", Now)
        For Each u In Filas("AperturaCajaUser", "CodApertura", CodApertura)
            u("Arqueado") = True
        Next
        Dim k As DataRow = Fila("CajaCorrelativos", "CodCaja", CodCaja)
        If k IsNot Nothing Then k("NTicketFiscal") = (CInt(Val(k("NTicketFiscal"))) + 1).ToString("D" & Convert.ToString(k("NTicketFiscal")).Length)
        Guardar()
        Return "0"
    End Function

    Public Shared Function GetCierreCajaSelect(NCierre As String, CodCaja As String, CodApertura As String) As DataSet
        Return Conjunto(Tabla("CIERRE", Filas("CierresZ", "CodCaja", CodCaja, "CodApertura", CodApertura), "CierresZ"))
    End Function

    ' Back-office closing: the Z was printed at the register and the closing is left to the back office.
    Public Shared Function UpdateCierreCajaRequerido(CodApertura As String) As String
        Return Requerir(Filas("AperturaCaja", "CodApertura", CodApertura).Concat(Filas("AperturaCajaUser", "CodApertura", CodApertura)))
    End Function

    ' Back-office closing: the X was printed and the turn's count is left to the back office.
    Public Shared Function UpdateArqueoCajaRequerido(CodApertura As String) As String
        Return Requerir(Filas("AperturaCajaUser", "CodApertura", CodApertura, "Arqueado", False))
    End Function

    Private Shared Function Requerir(filas As IEnumerable(Of DataRow)) As String
        For Each r In filas
            r("RequiereCierre") = True
        Next
        Guardar()
        Return "0"
    End Function
#End Region

#Region "Detalle de movimientos (Frm_ListaMov)"
    ' The X screen asks for a turn; the Z screen (TipoReporte Z) for the whole opening.
    Private Shared Function Turno(TipoReporte As String, NroTurno As Integer) As Integer
        Return If(TipoReporte = "Z", 0, NroTurno)
    End Function

    Private Shared Function Vendedor(TipoReporte As String, CodigoVendedorPOS As String) As String
        Return If(TipoReporte = "Z", "", CodigoVendedorPOS)
    End Function

    ' The payment lines of one method (and currency).
    Public Shared Function GetArqueoCaja_Movimientos(CodApertura As String, CodigoVendedorPOS As String, NroTurno As Integer, TipoCobro As String, TipoReporte As String, TipoMoneda As String) As DataSet
        Dim t As New DataTable("Table")
        Dim cols = "NFactura FormadePago NTransaccion TarjetaCredito Monto MontoUsd Tasa ComentarioUSD".Split(" "c)
        For Each c In cols
            t.Columns.Add(c, If(c.StartsWith("Monto") OrElse c = "Tasa", GetType(Decimal), GetType(String)))
        Next
        For Each r In Cobrado(CodApertura, Vendedor(TipoReporte, CodigoVendedorPOS), Turno(TipoReporte, NroTurno)).Where(Function(x) Igual(x("TipoCobro"), TipoCobro) AndAlso (TipoMoneda = "" OrElse Igual(x("ComentarioUSD"), TipoMoneda)))
            t.Rows.Add(cols.Select(Function(c) If(r.Table.Columns.Contains(c), r(c), DBNull.Value)).ToArray())
        Next
        Return Conjunto(t)
    End Function

    ' A drill-down's rows with the columns its grid reads ("name" or "name=column read"): each from
    ' the row, or else from the row's invoice; amounts and rates as Decimal.
    Private Shared Function Detalle(columnas As String, filas As IEnumerable(Of DataRow)) As DataSet
        Dim cs = columnas.Split(" "c).Select(Function(c) c.Split("="c)).ToArray(), t As New DataTable("Table")
        For Each c In cs
            t.Columns.Add(c(0), If({"monto", "total", "tasa"}.Any(Function(p) c(0).ToLower().StartsWith(p)), GetType(Decimal), GetType(Object)))
        Next
        For Each r In filas
            Dim n As String = {"NFactura", "NumFactura"}.Where(Function(c) r.Table.Columns.Contains(c)).Select(Function(c) Convert.ToString(r(c))).FirstOrDefault()
            Dim fac As DataRow = If(Db.Tables.Contains("FacturaHDR") AndAlso n IsNot Nothing, Fila("FacturaHDR", "NumFactura", n), Nothing)
            t.Rows.Add(cs.Select(Function(c)
                                     Dim v As Object = If(r.Table.Columns.Contains(c.Last()), r(c.Last()), If(fac IsNot Nothing AndAlso fac.Table.Columns.Contains(c.Last()), fac(c.Last()), DBNull.Value))
                                     Return If(IsDBNull(v) AndAlso t.Columns(c(0)).DataType Is GetType(Decimal), 0D, v)
                                 End Function).ToArray())
        Next
        Return Conjunto(t)
    End Function

    Private Shared Function VueltosDe(CodApertura As String, CodigoVendedorPOS As String, NroTurno As Integer, TipoReporte As String) As DataRow()
        Return DeApertura(Vueltos, CodApertura, Vendedor(TipoReporte, CodigoVendedorPOS), Turno(TipoReporte, NroTurno))
    End Function

    Private Const ColsVuelto As String = "NumFactura=NFactura CodCliente NomCliente Ncobro=NroCobro TipoCobro Montovuelto=MontoVuelto TotalUSD=TotalUsd"

    Public Shared Function GetArqueoCaja_Vueltos(CodApertura As String, CodigoVendedorPOS As String, NroTurno As Integer, TipoCobro As String, TipoCobro2 As String, TipoReporte As String) As DataSet
        Return Detalle(ColsVuelto, VueltosDe(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte).Where(Function(r) Igual(r("TipoCobro"), TipoCobro) OrElse (TipoCobro2 <> "" AndAlso Igual(r("TipoCobro"), TipoCobro2))))
    End Function

    ' Cash change: in bolívares, or in the foreign currency given.
    Public Shared Function GetArqueoCaja_Vueltos_Efectivo_EOM(CodApertura As String, CodigoVendedorPOS As String, NroTurno As Integer, TipoReporte As String, TipoMoneda As String) As DataSet
        Return Detalle(ColsVuelto & " TipoMoneda=CodMoneda", VueltosDe(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte).Where(
            Function(r) If(TipoMoneda = "", Igual(r("TipoCobro"), "Efectivo"), Igual(r("TipoCobro"), "Efectivo OM") AndAlso Igual(r("CodMoneda"), TipoMoneda))))
    End Function

    Public Shared Function GetArqueoCaja_AnticiposGenerados(CodApertura As String, CodigoVendedorPOS As String, NroTurno As Integer, TipoReporte As String) As DataSet
        Return Detalle("NroDoc=NroCobro CodCliente NomCliente Fecha Monto=MontoVuelto MontoUSD=TotalUsd TasaUSD=Tasa", VueltosDe(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte).Where(Function(r) Igual(r("TipoCobro"), "Anticipo Cliente")))
    End Function

    Public Shared Function GetArqueoCaja_Reintegros(CodApertura As String, CodigoVendedorPOS As String, NroTurno As Integer, TipoReporte As String) As DataSet
        Return Detalle("NumNCFiscal FormadePago NTransaccion Monto MontoOM MontoUsd Tasa=TasaUSD TipoMonedaOM", DeApertura("ReintegrosHDR", CodApertura, Vendedor(TipoReporte, CodigoVendedorPOS), Turno(TipoReporte, NroTurno)))
    End Function

    Private Shared Function Facturas(CodApertura As String, CodigoVendedorPOS As String, NroTurno As Integer, TipoReporte As String, credito As Boolean) As IEnumerable(Of DataRow)
        Return DeApertura("FacturaHDR", CodApertura, Vendedor(TipoReporte, CodigoVendedorPOS), Turno(TipoReporte, NroTurno)).Where(Function(f) Igual(f("FacturaACredito"), credito))
    End Function

    Public Shared Function GetArqueoCaja_FacturaDeContado(CodApertura As String, CodigoVendedorPOS As String, NroTurno As Integer, TipoReporte As String) As DataSet
        Return Detalle("NumFactura CodCliente NomCliente Total TotalUSD", Facturas(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte, False))
    End Function

    Public Shared Function GetArqueoCaja_FacturaCredito(CodApertura As String, CodigoVendedorPOS As String, NroTurno As Integer, TipoReporte As String) As DataSet
        Return Detalle("NumFactura CodCliente NomCliente Total TotalUSD MontoSinAplicar=TotalDeuda MontoSinAplicarUSD=TotalDeudaUSD", Facturas(CodApertura, CodigoVendedorPOS, NroTurno, TipoReporte, True))
    End Function

    Public Shared Function GetArqueoCaja_MovimientosNC(CodApertura As String, CodigoVendedorPOS As String, NroTurno As Integer, TipoCobro As String, TipoReporte As String) As DataSet
        Return Detalle("NumNota=NumNotaCredito FacturaAfectada=NumFactura fechafactura=Fecha NomCliente Total TotalUSD", DeApertura("NotaCreditoHDR", CodApertura, Vendedor(TipoReporte, CodigoVendedorPOS)))
    End Function

    ' Refunds of credit-note differences (expense type 04).
    Public Shared Function GetArqueoCaja_EgresosNC(CodApertura As String, CodigoVendedorPOS As String, NroTurno As Integer, TipoReporte As String) As DataSet
        Return Detalle("CodEgreso TipoEgreso Comentario Monto MontoUsd TasaUSD", EgresosVigentes(CodApertura, Vendedor(TipoReporte, CodigoVendedorPOS), Turno(TipoReporte, NroTurno)).Where(Function(e) Igual(e("CodTipoEgreso"), "04")))
    End Function

    ' The payments in foreign currency.
    Public Shared Function GetTotales_OM(CodApertura As String, CodigoVendedorPOS As String, NroTurno As Integer, TipoReporte As String) As DataSet
        Return Detalle("TipoCobro ComentarioUSD Monto MontoUsd", Cobrado(CodApertura, Vendedor(TipoReporte, CodigoVendedorPOS), Turno(TipoReporte, NroTurno)).Where(Function(r) Convert.ToString(r("TipoCobro")).EndsWith(" OM")))
    End Function

    Public Shared Function GetArqueoCaja_IGTF(CodApertura As String, CodigoVendedorPOS As String, NroTurno As Integer, TipoReporte As String) As DataSet
        Return GetArqueoCaja_Movimientos(CodApertura, CodigoVendedorPOS, NroTurno, "IGTF", TipoReporte, "")
    End Function

    Public Shared Function GetArqueoCaja_Egresos(CodApertura As String, CodigoVendedorPOS As String, NroTurno As Integer, TipoReporte As String) As DataSet
        Dim t As DataTable = Tabla("Table", EgresosVigentes(CodApertura, Vendedor(TipoReporte, CodigoVendedorPOS), Turno(TipoReporte, NroTurno)), "Egresos")
        t.Columns("CodEgreso").ColumnName = "NroEgreso"
        Return Conjunto(t)
    End Function

    Public Shared Function GetArqueoCaja_PaseBoveda(CodApertura As String, CodigoVendedorPOS As String, NroTurno As Integer, TipoReporte As String) As DataSet
        Dim t As New DataTable("Table")
        t.Columns.Add("NroPase") : t.Columns.Add("TipoMoneda") : t.Columns.Add("NombreVendedorPOS")
        t.Columns.Add("MontoOM", GetType(Decimal)) : t.Columns.Add("Monto", GetType(Decimal))
        For Each x In Pases(CodApertura, Vendedor(TipoReporte, CodigoVendedorPOS), Turno(TipoReporte, NroTurno))
            t.Rows.Add(x.Hdr("NroPase"), x.Lin("TipoMoneda"), x.Hdr("NombreVendedorPOS"), x.Lin("Monto"), x.Bs)
        Next
        Return Conjunto(t)
    End Function

    Public Shared Function GetArqueoCaja_FondoDeCaja(CodApertura As String, CodigoVendedorPOS As String, NroTurno As Integer, TipoReporte As String) As DataSet
        Dim t As DataTable = Tabla("Table", Fondo(CodApertura, Vendedor(TipoReporte, CodigoVendedorPOS), Turno(TipoReporte, NroTurno)), "FondoCajaLINE")
        t.Columns.Add("DescripcionMoneda")
        t.Columns("MontoUSD").ColumnName = "MontoUsd" ' as Frm_ListaMov's grid names it (Mono's grid finds a column by its exact name)
        For Each r As DataRow In t.Rows
            r("DescripcionMoneda") = Fila("Monedas", "CodigoMoneda", r("TipoMoneda"))?("DescripcionMoneda")
        Next
        Return Conjunto(t)
    End Function
#End Region
End Class
