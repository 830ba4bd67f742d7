' Handlers of the rest of the payment screen's methods: the register's gift card and
' wallet payment methods, and the empty list of gift card or wallet charges a payment starts with; a
' saved invoice's or collection's gift card and wallet payments are taken off their balances.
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

    ' Each gift card line of a saved payment (its card in NTransaccion) comes off the card's balance in
    ' USD, each wallet line (its wallet in TarjetaCredito) off the wallet's, in Bs and in USD; the IGTF
    ' line of such a payment (TipoCobroIGTF) too, as the payment forms count it against the balance.
    Private Shared Sub DescontarSaldos(cobro As DataSet)
        For Each l As DataRow In If(cobro?.Tables("LINE")?.Rows.Cast(Of DataRow)(), {})
            Dim tipos As Object() = {l("TipoCobro"), If(l.Table.Columns.Contains("TipoCobroIGTF"), l("TipoCobroIGTF"), "")}
            Dim g As DataRow = If(tipos.Contains("Gift Card"), Fila("GiftCards", "CodTarjeta", l("NTransaccion")), Nothing)
            Dim w As DataRow = If(tipos.Contains("Wallet"), Fila("Wallets", "CodWallet", l("TarjetaCredito")), Nothing)
            If g IsNot Nothing Then g("SaldoActual") = CDec(g("SaldoActual")) - CDec(l("MontoUSD"))
            If w IsNot Nothing Then Asignar(w, "Saldo", CDec(w("Saldo")) - CDec(l("Monto")), "SaldoUsd", CDec(w("SaldoUsd")) - CDec(l("MontoUSD")))
        Next
    End Sub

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
