' Loyalty points of a sale: an invoice saved by CreateUpdateFacturaTrans takes from
' its customer the points it spent (redeemed as payment or as a discount) and adds those it earned.
Partial Public NotInheritable Class Operaciones
    Private Shared Sub CanjearPuntos(hdr As DataRow)
        Dim c As DataRow = Fila("Clientes", "CodCliente", If(hdr.Table.Columns.Contains("CodCliente"), hdr("CodCliente"), ""))
        If c Is Nothing OrElse Not hdr.Table.Columns.Contains("PuntosFidelizacionGastados") Then Exit Sub
        Dim n As Func(Of String, Decimal) = Function(col) If(hdr.Table.Columns.Contains(col) AndAlso Not IsDBNull(hdr(col)), CDec(hdr(col)), 0D)
        c("PtosAcumulados") = If(IsDBNull(c("PtosAcumulados")), 0D, CDec(c("PtosAcumulados"))) - n("PuntosFidelizacionGastados") + n("PuntosFidelizacionGanados")
    End Sub
End Class
