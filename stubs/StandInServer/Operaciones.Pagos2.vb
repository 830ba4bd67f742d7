' Handlers of the rest of the payment screen's methods (issue 12, pagos2): the register's gift card and
' wallet payment methods, and the empty list of gift card or wallet charges a payment starts with.
Partial Public NotInheritable Class Operaciones

    Public Shared Function GetCaja_FormaPagoGiftCard(CodCaja As String) As DataSet
        Return Consulta("FormasPagoCaja", "CodCaja", CodCaja, "TipoFPago", "Gift Card")
    End Function

    Public Shared Function GetCaja_FormaPagoWallet(CodCaja As String) As DataSet
        Return Consulta("FormasPagoCaja", "CodCaja", CodCaja, "TipoFPago", "Wallet")
    End Function

    Public Shared Function GetCobroByGiftCard() As DataSet
        Return CobrosPorMedio("CobrosGiftCard", "Id", "CodTarjeta")
    End Function

    Public Shared Function GetCobroByWallet() As DataSet
        Return CobrosPorMedio("CobrosWallet", "CodWallet")
    End Function

    ' The charges of one payment to a card or wallet, with the columns the payment forms fill in.
    Private Shared Function CobrosPorMedio(nombre As String, ParamArray claves() As String) As DataSet
        Dim t As New DataTable(nombre)
        For Each c As String In {"NroCobro", "NFactura", "CodApertura", "CodCaja"}.Concat(claves)
            t.Columns.Add(c)
        Next
        t.Columns.Add("Fecha", GetType(Date))
        For Each c As String In {"Monto", "MontoUSD", "Tasa"}
            t.Columns.Add(c, GetType(Decimal))
        Next
        t.Columns.Add("NroLinea", GetType(Integer))
        Return Conjunto(t)
    End Function
End Class
