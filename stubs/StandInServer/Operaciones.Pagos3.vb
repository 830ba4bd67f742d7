' Payments taken from the customer's own balances (issue 12, pagos3): the credit notes of
' NotaCreditoHDR not yet applied, offered as payment in Frm_Busqueda ("BUSCARNC").
Partial Public NotInheritable Class Operaciones
    Public Shared Function GetNCreditoFormaPago(CodCliente As String) As DataSet
        TablaNota("NotaCredito", "HDR")
        Dim t As DataTable = Tabla("NotaCreditoHDR", Filas("NotaCreditoHDR", "CodCliente", CodCliente).Where(Function(n) Not n("Aplicado").Equals(True)))
        For Each c In {({"NumFactFiscalAfectada", "FacturaAfectada"}), ({"MontoAplicableUSD", "Total / TasaUSD"}), ({"MontoIGTF", "0"}), ({"CodAperturaFactAfectada", "CodApertura"})}
            If Not t.Columns.Contains(c(0)) Then t.Columns.Add(c(0), If(c(0).StartsWith("Monto"), GetType(Decimal), GetType(String)), c(1))
        Next
        Return Conjunto(t)
    End Function
End Class
