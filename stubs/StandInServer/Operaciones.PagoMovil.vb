' Mobile payments entered by hand: with no gateway, Frm_DatosPagoMovil asks whether the
' payment of that payer's id, reference and bank was already registered; True gives "El pago ya ha
' sido registrado", which the cashier passes only with approval. The payments the store's accounts
' received are PagosMovilesRecibidos (semillas/pagomovil.xml): the first check takes one, and a payment
' taken before or never received is answered as registered, the one refusal the operation has.
Partial Public NotInheritable Class Operaciones
    Public Shared Function GetValidacionPagoMovilManual(RifTrasnferencia As String, NTransaccion As String, CodigoBanco As String) As Boolean
        Dim p As DataRow = Fila("PagosMovilesRecibidos", "Referencia", NTransaccion.Trim(), "CodigoBanco", CodigoBanco, "Rif", RifTrasnferencia, "Tomado", False)
        If p Is Nothing Then Return True
        p("Tomado") = True
        Guardar()
        Return False
    End Function
End Class
