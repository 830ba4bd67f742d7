' Handlers for collecting credit invoices (Frm_CobroFactura, Frm_PagoCred) and customers' advances
' (Frm_CargarAnticipo, Frm_PagoAnticipoCliente): the register's payment methods and banks, the open
' credit documents, the collections with their receipts, change, refunds and cash denominations, and
' the advances with their history, from which a customer's balance in favour is summed.
Partial Public NotInheritable Class Operaciones
    ' The tables these documents are kept in, as the program fills them: name, then its columns
    ' (suffix # Integer, $ Decimal, @ date, ? Boolean, ~ time of day; none is text).
    Private Shared ReadOnly Esquemas As New Dictionary(Of String, String) From {
        {"CobrosHDR", "NroCobro Fecha@ Rif CodCliente Cliente MontoCobro$ NFactura NCorteZ CodCaja NomCaja EnviadoASAP? CodApertura CodigoVendedorPOS Orden# NumCobroConsPOS# Contado? Error FechaCreacion@ FechaModificacion@ Usuario TasaUSD$ TasaEUR$ TasaCOP$ NumFactFiscal NomVendedorCobroPOS CodVendedorCobroPOS NroTurno#"},
        {"CobrosLINE", "NroCobro NroLinea# Fecha@ NFactura Monto$ FormadePago CuentaSAP CodFPago NCorteZ CodCaja NomCaja Usuario EnviadoASAP? TipoCobro NTransaccion CodigoBanco NombreBanco CodApertura CodigoVendedorPOS Orden# TarjetaCredito IdFPagoSAP PorcISLR$ MontoISLR$ PorcITF$ MontoItf$ Tasa$ MontoUsd$ BancotransferenciaUSD NTransaccionUSD ComentarioUSD MontoCambio$ TasaUSD$ TasaEUR$ TasaCOP$ IDpagoOM# TipoCobroIGTF FormadePagoIGTF CuentaSAPIGTF CodFPagoIGTF CodigoCuentaBancaria CodigoTarjeta CodigoBancoFPago CodigoCajaERP FormaPagoERP CodCondicionDePago RifTrasnferencia TelefonoTrasnferencia FechaTransferencia@"},
        {"RecibosCobroHDR", "NroRecibo CodCliente NomCliente TotalDeuda$ TotalAbonado$ MontoSinAplicar$ TotalDeudaUSD$ TotalAbonadoUSD$ MontoSinAplicarUSD$ Fecha@ CodCaja NomCaja EnviadoASAP? CodApertura NomVendedorPOS CodigoVendedorPOS Anulado? TasaUsd$ TasaEUR$ TasaCOP$ FechaCreacion@ FechaModificacion@"},
        {"RecibosCobroLINE", "NroRecibo NFactura NroCobro RefFactCredito TotalDeuda$ TotalAbonado$ MontoSinAplicar$ TotalDeudaUSD$ TotalAbonadoUSD$ MontoSinAplicarUSD$ Fecha@ CodCaja NomCaja CodApertura FechaFactura@ CodCajaFactura CodAperturaFactura CodigoVendedorPOS Anulado? TasaUsd$ TasaEUR$ TasaCOP$ FechaCreacion@ FechaModificacion@ NumFactFiscal TipoDoc MontoDifCambiaria$ TasaUSDDocBase$ TasaEURDocBase$ TasaCOPDocBase$ BaseIGTF$ MontoIGTF$ BaseIGTF_Usd$ MontoIGTF_Usd$ PuntosFidelizacionGanados$ PuntosFidelizacionGastados$"},
        {"VueltosHDR", "NDocumento NroLinea# Fecha@ CodCaja CodApertura CodigoVendedorPOS NroTurno# TipoCobro FormadePago CodFPago CuentaSAP CodigoBanco NombreBanco NTransaccion CodMoneda MontoOM$ Tasa$ MontoVuelto$ TotalUsd$ IDPagoOM#"},
        {"ReintegrosHDR", "NroReintegro Fecha@ CodCaja CodApertura CodigoVendedorPOS NroTurno# Cedula NomCliente NumNotaCredito NumNCFiscal Monto$ MontoUsd$ TasaUSD$ TasaEUR$ TasaCOP$"},
        {"ReintegrosLINE", "NroReintegro NroLinea# Fecha@ CodCaja CodApertura CodigoVendedorPOS NroTurno# TipoCobro FormadePago CodFPago CuentaSAP CodigoBanco NombreBanco NTransaccion CodMoneda MontoOM$ Tasa$ MontoVuelto$ TotalUsd$ IDPagoOM# NumNCFiscal Monto$ MontoUsd$"},
        {"AnticiposHDR", "NroDoc CodCliente Rif NomCliente Telefono Direccion CodApertura CodCaja NombreVendedorPOS CodigoVendedorPOS SaldoAnterior$ SaldoAnteriorUSD$ Monto$ MontoUSD$ Comentario Fecha@ Hora~ TasaUSD$ TasaEUR$ TasaCOP$ Anulado FechaAnulacion@ NumDocAfectado IDTrans IDTransDocAfec NroTurno#"},
        {"AnticiposLINE", "NroDoc NroLinea# Fecha@ CodApertura CodCaja NomCaja CodigoVendedorPOS Usuario NCorteZ Anulado Monto$ MontoUsd$ MontoOM$ MontoCambio$ MontoCambioUsd$ MontoCambioOM$ CodMoneda TasaUSD$ TasaEUR$ TasaCOP$ TipoCobro CodFPago FormadePago CuentaSAP NroLote NroTransaccion FechaTransferencia@ CodigoBanco NombreBanco TarjetaCredito IdFPagoSAP PorcISLR$ MontoISLR$ PorcITF$ MontoItf$ IDpagoOM# TipoCobroIGTF FormadePagoIGTF CuentaSAPIGTF CodFPagoIGTF CodigoCuentaBancaria CodigoTarjeta CodigoBancoFPago CodigoCajaERP FormaPagoERP RifTrasnferencia TelefonoTrasnferencia"},
        {"AnticiposHIST", "CodCliente NomCliente Fecha@ Hora~ NumDoc TipoDoc CodApertura CodCaja MontoUSD$ SaldoAnteriorUSD$ SaldoUSD$ Tasa$"}}

    ' The server's table, made from its columns the first time it is asked for.
    Private Shared Function Documentos(nombre As String) As DataTable
        If Not Db.Tables.Contains(nombre) Then
            Dim t As DataTable = Db.Tables.Add(nombre)
            For Each c As String In Esquemas(nombre).Split(" "c)
                Dim tipo As Type = GetType(String)
                Select Case c.Last()
                    Case "#"c : tipo = GetType(Integer)
                    Case "$"c : tipo = GetType(Decimal)
                    Case "@"c : tipo = GetType(Date)
                    Case "?"c : tipo = GetType(Boolean)
                    Case "~"c : tipo = GetType(TimeSpan)
                End Select
                t.Columns.Add(c.TrimEnd("#"c, "$"c, "@"c, "?"c, "~"c), tipo)
            Next
        End If
        Return Db.Tables(nombre)
    End Function

    ' Tables of one kind of document under the names the program uses (HDR, LINE, HIST), with the
    ' rows that pass the filter.
    Private Shared Function DeDocumento(prefijo As String, partes As String, filtro As Func(Of DataRow, Boolean)) As DataSet
        Return Conjunto(partes.Split(" "c).Select(Function(p) Tabla(p, Documentos(prefijo & p).Rows.Cast(Of DataRow)().Where(filtro), prefijo & p)).ToArray())
    End Function

    ' Adds the rows the program sent, table by table, to the server's tables of that kind (prefix and
    ' the table's name).
    Private Shared Sub Anexar(prefijo As String, ds As DataSet)
        If ds Is Nothing Then Exit Sub
        For Each t As DataTable In ds.Tables
            If Esquemas.ContainsKey(prefijo & t.TableName) Then Documentos(prefijo & t.TableName)
            If Not Db.Tables.Contains(prefijo & t.TableName) Then Continue For
            Dim destino As DataTable = Db.Tables(prefijo & t.TableName)
            For Each r As DataRow In t.Rows
                If r.RowState = DataRowState.Deleted Then Continue For
                Dim n As DataRow = destino.NewRow()
                Copiar(r, n)
                destino.Rows.Add(n)
            Next
        Next
    End Sub

#Region "Formas de pago, bancos y clientes"
    Public Shared Function GetFormaPagoPorCaja(CodCaja As String) As DataSet
        Return Consulta("FormasPagoCaja", "CodCaja", CodCaja)
    End Function

    Public Shared Function GetFormaReintegroPorCaja(CodCaja As String) As DataSet
        Return GetFormaPagoPorCaja(CodCaja)
    End Function

    Public Shared Function GetBancoAll() As DataSet
        Return Tablas("Bancos")
    End Function

    Public Shared Function GetClienteSelectAll() As DataSet
        Return Tablas("Clientes")
    End Function

#End Region

#Region "Cobro de facturas a crédito"
    ' The customer's credit documents with a balance, their pending amounts in Bs at the rate they
    ' were issued at, each unselected. With no customer, none.
    Public Shared Function GetFacturasCredito(CodCliente As String) As DataSet
        Dim t As DataTable = Tabla("Facturas", Filas("FacturasCredito", "CodCliente", CodCliente).Where(Function(f) CDec(f("MontoSinAplicarUSD")) > 0), "FacturasCredito")
        t.Columns.Add("Sel", GetType(Boolean)).SetOrdinal(0)
        For Each c As String In {"MontoSinAplicar", "MontoSinAplicarOriginal", "MontoSinAplicarOriginalUsd", "Diferencial"}
            t.Columns.Add(c, GetType(Decimal))
        Next
        For Each f As DataRow In t.Rows
            Asignar(f, "Sel", False, "MontoSinAplicar", f("MontoSinAplicarUSD") * f("TasaUSD"), "MontoSinAplicarOriginal", f("MontoSinAplicarUSD") * f("TasaUSD"),
                    "MontoSinAplicarOriginalUsd", f("MontoSinAplicarUSD"), "Diferencial", 0D)
        Next
        t.AcceptChanges()
        Return Conjunto(t)
    End Function

    Public Shared Function GetNextNumCobro(CodCaja As String) As String
        Return Siguiente("Cobro", CodCaja)
    End Function

    Public Shared Function GetNextCorrelativoReciboCobro(CodCaja As String) As String
        Return Siguiente("ReciboCobro", CodCaja)
    End Function

    Public Shared Function GetNextNumReintegro(CodCaja As String) As String
        Return Siguiente("Reintegro", CodCaja)
    End Function

    Public Shared Function GetTablaCobrosByCodigo(NDocumento As String) As DataSet
        Return DeDocumento("Cobros", "HDR LINE", Function(r) r("NroCobro").Equals(NDocumento))
    End Function

    Public Shared Function GetTablasReciboCobroByCodigo(NDocumento As String, CodCaja As String) As DataSet
        Return DeDocumento("RecibosCobro", "HDR LINE", Function(r) r("NroRecibo").Equals(NDocumento) AndAlso r("CodCaja").Equals(CodCaja))
    End Function

    Public Shared Function GetTablaVueltosSelectRow(NDocumento As String, CodCaja As String, CodApertura As String) As DataSet
        Return DeDocumento("Vueltos", "HDR", Function(r) r("NDocumento").Equals(NDocumento) AndAlso r("CodCaja").Equals(CodCaja) AndAlso r("CodApertura").Equals(CodApertura))
    End Function

    Public Shared Function GetTablaReitegroByCodigo(NDocumento As String, CodCaja As String) As DataSet
        Return DeDocumento("Reintegros", "HDR LINE", Function(r) r("NroReintegro").Equals(NDocumento) AndAlso r("CodCaja").Equals(CodCaja))
    End Function

    ' Saves a collection: its lines and header, the receipt, whose lines leave each document with
    ' its new balance, the change, refunds, cash denominations and any advance it moves.
    Public Shared Function CreateUpdateCobroTrans(DatosCobro As DataSet, DatosReciboCobro As DataSet, DenominacionEfectivoOM As DataSet, DatosVueltos As DataSet, DenominacionEfectivoVueltosOM As DataSet, DatosAnticipo As DataSet, DatosReintegro As DataSet, DenominacionEfectivoReintegroOM As DataSet, ContabilizarFecha As Boolean) As String
        Dim h As DataRow = DatosCobro.Tables("HDR").Rows(0)
        If Fila("CobrosHDR", "NroCobro", h("NroCobro")) IsNot Nothing Then Throw New InvalidOperationException("El cobro " & h("NroCobro") & " ya existe")
        For Each l As DataRow In DatosReciboCobro.Tables("LINE").Rows
            Dim f As DataRow = Fila("FacturasCredito", "NumDoc", l("NFactura"))
            If f Is Nothing Then Throw New InvalidOperationException("No existe el documento " & l("NFactura"))
            If CDec(l("TotalAbonadoUSD")) > CDec(f("MontoSinAplicarUSD")) + 0.01D Then Throw New InvalidOperationException("El abono supera el saldo del documento " & l("NFactura"))
            f("MontoSinAplicarUSD") = l("MontoSinAplicarUSD")
        Next
        Anexar("Cobros", DatosCobro)
        DescontarSaldos(DatosCobro)
        Anexar("RecibosCobro", DatosReciboCobro)
        Anexar("Vueltos", DatosVueltos)
        Anexar("Reintegros", DatosReintegro)
        For Each d In {DenominacionEfectivoOM, DenominacionEfectivoVueltosOM, DenominacionEfectivoReintegroOM}
            Anexar("Denominacion", d)
        Next
        Consumir("Cobro", h("CodCaja"), h("NroCobro"))
        For Each r As DataRow In DatosReciboCobro.Tables("HDR").Rows
            Consumir("ReciboCobro", r("CodCaja"), r("NroRecibo"))
        Next
        For Each r As DataRow In If(DatosReintegro?.Tables("HDR")?.Rows, New DataTable().Rows)
            Consumir("Reintegro", r("CodCaja"), r("NroReintegro"))
        Next
        GuardarAnticipo(DatosAnticipo)
        Guardar()
        Return "0"
    End Function

    ' The exchange difference the customer's collections left (Bs), less what was already paid with it.
    Public Shared Function GetDiferencialCambiarioCobradoAcumuladoByCliente(CodCliente As String) As DataSet
        Dim recibos = Filas("RecibosCobroHDR", "CodCliente", CodCliente).Select(Function(r) r("NroRecibo"))
        Dim cobros = Filas("CobrosHDR", "CodCliente", CodCliente).Select(Function(r) r("NroCobro"))
        Dim t As New DataTable("DifCambiaria")
        t.Columns.Add("DifCambiariaAcumulada", GetType(Decimal))
        t.Rows.Add(Documentos("RecibosCobroLINE").Rows.Cast(Of DataRow)().Where(Function(l) recibos.Contains(l("NroRecibo"))).Sum(Function(l) CDec(l("MontoDifCambiaria"))) -
                   Filas("CobrosLINE", "TipoCobro", "Anticipo Diferencial Cambiario").Where(Function(l) cobros.Contains(l("NroCobro"))).Sum(Function(l) CDec(l("Monto"))))
        Return Conjunto(t)
    End Function
#End Region

#Region "Anticipos de clientes"
    Public Shared Function GetNextCorrelativoReciboAnticipoCliente(CodCaja As String) As String
        Return Siguiente("ReciboAnticipo", CodCaja)
    End Function

    Public Shared Function GetAnticipoClienteRecibo(NumDoc As String, CodCaja As String, CodApertura As String) As DataSet
        Return DeDocumento("Anticipos", "HDR LINE HIST", Function(r) r(If(r.Table.Columns.Contains("NroDoc"), "NroDoc", "NumDoc")).Equals(NumDoc) AndAlso r("CodCaja").Equals(CodCaja) AndAlso r("CodApertura").Equals(CodApertura))
    End Function

    ' The advances taken and not cancelled.
    Public Shared Function GetAnticipoClienteRecibo_ALL() As DataSet
        Return Conjunto(Tabla("AnticiposHDR", Filas("AnticiposHDR", "Anulado", "N")))
    End Function

    ' An advance, or its cancellation (a document marked "C" naming the one it cancels, which is
    ' then marked cancelled too).
    Public Shared Function CreateAnticipoCliente(DatosAnticipo As DataSet, ContabilizarFecha As Boolean) As String
        For Each h As DataRow In DatosAnticipo.Tables("HDR").Rows
            If Fila("AnticiposHDR", "NroDoc", h("NroDoc"), "CodCaja", h("CodCaja")) IsNot Nothing Then Throw New InvalidOperationException("El anticipo " & h("NroDoc") & " ya existe")
            If h("Anulado").Equals("C") Then
                Dim o As DataRow = Fila("AnticiposHDR", "NroDoc", h("NumDocAfectado"), "Anulado", "N")
                If o Is Nothing Then Throw New InvalidOperationException("El anticipo " & h("NumDocAfectado") & " no existe o ya fue anulado")
                Asignar(o, "Anulado", "C", "FechaAnulacion", Today)
            End If
        Next
        GuardarAnticipo(DatosAnticipo)
        Guardar()
        Return "0"
    End Function

    ' Adds the advance documents a collection, sale, credit note or advance sends (HDR, LINE and the
    ' balance history HIST) and takes their receipt numbers; the caller saves them with the rest of
    ' its document.
    Public Shared Sub GuardarAnticipo(ds As DataSet)
        Anexar("Anticipos", ds)
        For Each h As DataRow In If(ds?.Tables("HDR")?.Rows, New DataTable().Rows)
            Consumir("ReciboAnticipo", h("CodCaja"), h("NroDoc"))
        Next
    End Sub

    ' The customer's balance in favour (USD): the sum of the movements of its history.
    Public Shared Function GetSaldoAFavorCliente(CodCliente As String) As DataSet
        Dim t As New DataTable("SaldoAFavor")
        t.Columns.Add("CodCliente")
        t.Columns.Add("SaldoaFavorUSD", GetType(Decimal))
        t.Rows.Add(CodCliente, Documentos("AnticiposHIST").Rows.Cast(Of DataRow)().Where(Function(r) r("CodCliente").Equals(CodCliente)).Sum(Function(r) CDec(r("MontoUSD"))))
        Return Conjunto(t)
    End Function

    Public Shared Function GetSaldoAFavorCliente_EstadoCuenta(CodCliente As String) As DataSet
        Return DeDocumento("Anticipos", "HIST", Function(r) r("CodCliente").Equals(CodCliente))
    End Function
#End Region
End Class
