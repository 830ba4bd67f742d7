' Handler of a quote turned into an invoice: Frm_Pago marks the quote the saved invoice was made from
' (DocumentoBase CT) as processed.
Partial Public NotInheritable Class Operaciones
    Public Shared Function UpdateCotizacionProcesada(NCotizacion As String, CodCaja As String, Rif As String, CodApertura As String) As String
        Piezas("Cotizacion")
        Dim t As DataTable = Db.Tables("CotizacionHDR")
        If Not t.Columns.Contains("Procesada") Then t.Columns.Add("Procesada", GetType(Boolean))
        Dim h As DataRow = Fila("CotizacionHDR", "NumFactura", NCotizacion, "CodCaja", CodCaja, "CodApertura", CodApertura)
        If h Is Nothing Then Return $"No existe la cotización {NCotizacion}"
        h("Procesada") = True
        Guardar()
        Return "0"
    End Function
End Class
