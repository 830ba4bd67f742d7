' Handlers of the session's operations: the delivery notes not invoiced from an earlier
' month, their report (mailed to the tax office at the start) and their marking as reported.
Partial Public NotInheritable Class Operaciones
    ' The notes GetNotaDeEntregaPorFacturarPeriodosAnteriores counts.
    Private Shared Function NotasPeriodosAnteriores() As DataRow()
        Dim mes As New Date(Today.Year, Today.Month, 1)
        Return Filas("NotasEntrega", "Facturada", False, "Enviado", False).Where(Function(n) CDate(n("Fecha")) < mes).ToArray()
    End Function

    Public Shared Function GetNotaDeEntregaPorFacturarPeriodosAnterioresReporte() As DataSet
        Return Conjunto(Tabla("NotasEntrega", NotasPeriodosAnteriores()))
    End Function

    Public Shared Function UpdateEnviadoNotaDeEntregaPorFacturarPeriodosAnteriores() As String
        For Each n As DataRow In NotasPeriodosAnteriores()
            n("Enviado") = True
        Next
        Guardar()
        Return "0"
    End Function
End Class
