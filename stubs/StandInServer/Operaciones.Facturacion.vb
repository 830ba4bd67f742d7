' Saving an invoice: a line saved without a dispatch location takes its article's
' (DespachoArticulos), as the database assigns it, so the invoice's dispatch order prints at that
' location's printer (GetTablasFacturasByCodigoImpresionDespacho).
Partial Public NotInheritable Class Operaciones
    Private Shared Sub UbicarDespacho(NumFactura As String)
        If Not Db.Tables.Contains("DespachoArticulos") Then Exit Sub
        For Each l In Filas("FacturaLINE", "NumFactura", NumFactura).Where(Function(x) Valor(x, "Ubicacion").ToString() = "")
            Dim d = Fila("DespachoArticulos", "CodArticulo", l("CodArticulo"))
            If d IsNot Nothing Then l("Ubicacion") = d("Ubicacion")
        Next
    End Sub
End Class
