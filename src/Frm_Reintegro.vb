''' <summary>
''' Refund of the balance of a credit note, on the change screen of Frm_Vueltos. The caller sets
''' the amounts (txt_aPagar, Txt_aPagarUSD, txt_Restan, Txt_RestanUSD, Txt_Monto, txt_usd,
''' MontoReintegro, MontoOriginal), the invoice rates, the customer and the note before showing
''' it. The lines go to Globales.DatosReIntegro (its second table), the foreign notes to
''' Globales.EfectivoReIntegroOM, and a complete refund accepted with Aceptar adds the header row
''' and sets Globales.RespuestaReintegro.
''' </summary>
Public Class Frm_Reintegro
    Public TasaCambioUSD_ReInt As Decimal = 0
    Public TasaCambioEUR_ReInt As Decimal = 0
    Public TasaCambioCOP_ReInt As Decimal = 0
    Public Cedula As String = ""
    Public NomCliente As String = ""
    Public NroNotaCredito As String = ""
    Public NroNotaCreditoFiscal As String = ""
    ''' <summary>
    ''' Amount still to refund, in Bs.
    ''' </summary>
    Public MontoReintegro As Decimal = 0
    Public MontoOriginal As Decimal = 0
    Public NroReInt As String = ""

    Protected Overrides ReadOnly Property CasoDestino As String
        Get
            Return "5"
        End Get
    End Property
    Protected Overrides ReadOnly Property ColBs As String
        Get
            Return "Monto"
        End Get
    End Property
    Protected Overrides ReadOnly Property ColUsd As String
        Get
            Return "MontoUsd"
        End Get
    End Property
    Protected Overrides Function TasaUsd() As Decimal
        Return TasaCambioUSD_ReInt
    End Function
    Protected Overrides Function TasaEur() As Decimal
        Return TasaCambioEUR_ReInt
    End Function
    Protected Overrides Function TasaCop() As Decimal
        Return TasaCambioCOP_ReInt
    End Function
    Protected Overrides Function Lineas() As DataTable
        Return DatosReIntegro.Tables(1)
    End Function
    Protected Overrides Function Denominaciones() As DataSet
        Return EfectivoReIntegroOM
    End Function
    Protected Overrides Function NumDocumento() As String
        Return NroReInt
    End Function
    Protected Overrides Sub Restante(Monto As Decimal)
        MontoReintegro = Monto
    End Sub

    ''' <summary>
    ''' Every refund starts empty with the next refund number of the till.
    ''' </summary>
    Protected Overrides Sub Preparar()
        DatosReIntegro = Ws.GetTablaReitegroByCodigo("", "")
        DatosReIntegro.Clear()
        EfectivoReIntegroOM = Ws.GetTablasCobrosDenominacionUsByCodigo("")
        EfectivoReIntegroOM.Clear()
        NroReInt = Ws.GetNextNumReintegro(ConfigCaja.CodCaja)
        RespuestaReintegro = False
    End Sub

    Protected Overrides Sub Efectivo_OM()
        Frm_ReintegroEfectivoOM.Dispose()
        Frm_ReintegroEfectivoOM.StartPosition = FormStartPosition.CenterScreen
        Frm_ReintegroEfectivoOM.ShowDialog()
    End Sub
    Protected Overrides Function MonedaEfectivoOM() As String
        Return If(Frm_ReintegroEfectivoOM.Btn_EuroM.Checked, "EUR", If(Frm_ReintegroEfectivoOM.Btn_PesoM.Checked, "COP", "USD"))
    End Function
    Protected Overrides Sub CompletarLinea(Linea As DataRow)
        Linea("NroReintegro") = NroReInt
        Linea("NumNCFiscal") = NroNotaCreditoFiscal
    End Sub

    Protected Overrides Sub Terminar()
        RespuestaReintegro = Confirmado
        If Not Confirmado Then Exit Sub
        Dim Hdr As DataRow = DatosReIntegro.Tables("HDR").NewRow
        Hdr("NroReintegro") = NroReInt
        Hdr("NumNotaCredito") = NroNotaCredito
        Hdr("NumNCFiscal") = NroNotaCreditoFiscal
        Hdr("Cedula") = Cedula
        Hdr("NomCliente") = NomCliente
        Hdr("Fecha") = Today
        Hdr("Monto") = MontoOriginal
        Hdr("MontoUsd") = CDec(Txt_aPagarUSD.Text)
        Hdr("TasaUSD") = TasaCambioUSD_ReInt
        Hdr("TasaEUR") = TasaCambioEUR_ReInt
        Hdr("TasaCOP") = TasaCambioCOP_ReInt
        Hdr("CodCaja") = ConfigCaja.CodCaja
        Hdr("CodApertura") = CodApertura
        Hdr("CodigoVendedorPOS") = CodigoVendedorPOS
        Hdr("NroTurno") = NroTurno
        DatosReIntegro.Tables("HDR").Rows.Add(Hdr)
    End Sub
End Class
