' Payments taken from the customer's own balances: the credit notes of
' NotaCreditoHDR not yet applied, offered as payment in Frm_Busqueda ("BUSCARNC"); and the payments an
' online-store order left waiting (PagosEcommerce), which Frm_Pago takes whole for a sale of that order.
Partial Public NotInheritable Class Operaciones
    Public Shared Function GetNCreditoFormaPago(CodCliente As String) As DataSet
        TablaNota("NotaCredito", "HDR")
        Dim t As DataTable = Tabla("NotaCreditoHDR", Filas("NotaCreditoHDR", "CodCliente", CodCliente).Where(Function(n) Not n("Aplicado").Equals(True)))
        For Each c In {({"NumFactFiscalAfectada", "FacturaAfectada"}), ({"MontoAplicableUSD", "Total / TasaUSD"}), ({"MontoIGTF", "0"}), ({"CodAperturaFactAfectada", "CodApertura"})}
            If Not t.Columns.Contains(c(0)) Then t.Columns.Add(c(0), If(c(0).StartsWith("Monto"), GetType(Decimal), GetType(String)), c(1))
        Next
        Return Conjunto(t)
    End Function

    ' The order's number comes as the sale's warehouse ("EC-..."); its payments go as the JSON list the
    ' register reads from the first row's "linea" (amounts as numbers), with the order's rates.
    Public Shared Function GetPagosEsperaEcommerce(NumFactura As String) As DataSet
        Dim p As DataRow() = Filas("PagosEcommerce", "NumPedido", NumFactura)
        Dim campos As String() = {"TipoCobro", "FormadePago", "CuentaSAP", "Monto", "NTransaccion", "CodigoBanco", "TarjetaCredito", "BancotransferenciaUSD", "NTransaccionUSD"}
        Dim t As New DataTable("PagosEcommerce")
        t.Columns.Add("linea")
        t.Columns.Add("TasaUSD", GetType(Decimal))
        t.Columns.Add("TasaEUR", GetType(Decimal))
        If p.Length > 0 Then t.Rows.Add("[" & String.Join(",", p.Select(Function(r) "{" & String.Join(",", campos.Select(Function(c) $"""{c}"":" & If(TypeOf r(c) Is Decimal, CDec(r(c)).ToString(Globalization.CultureInfo.InvariantCulture), $"""{r(c).ToString().Replace("""", "\""")}"""))) & ",""megasoft"":""{}""}")) & "]", p(0)("TasaUSD"), p(0)("TasaEUR"))
        Return Conjunto(t)
    End Function
End Class

