' Handlers of the operations the per-line withholding selector calls (Frm_SelectorRetencion, and
' Frm_Main's totals): a withholding by its code, from the customers' withholdings.
Partial Public NotInheritable Class Operaciones
    Public Shared Function GetRetencionAllByCodigo(CodRetencion As String) As DataSet
        Return Conjunto(Tabla("ClienteRetenciones", Filas("ClienteRetenciones", "CodRetencion", CodRetencion).Take(1)))
    End Function
End Class
