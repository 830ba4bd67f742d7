' Copies the payment results into the invoice header, the collection header and lines and, for a
' credit sale with a down payment, new receipt rows. Every value goes through Llenar, which writes
' only the columns a row actually has, so one name/value list can serve tables with different
' schemas. The function reads NroCobro, the Cobros tables and the form's amount boxes, so the
' payments must already be recorded. Loyalty points are calculated first, so a failure there
' returns False before any row is written.
Partial Public Class Frm_Pago
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills in what the payments decide before the sale is printed or saved, as
    ''' Frm_PagoCred.Btn_guardar_Click does for a collection: the invoice header (number, credit,
    ''' IGTF, unapplied balance, points spent and earned), the collection header and lines and, for a credit sale with a down
    ''' payment, the collection receipt. SinImprimir is True when the sale is saved without the
    ''' fiscal printer (manual invoice or delivery note). Any error is logged and shown, and gives
    ''' False.
    ''' </summary>
    Private Function PrepararDataAGuardar(NumFactFiscal As String, SinImprimir As Boolean) As Boolean
        Try
            Dim Hdr As DataRow = Frm_Main.DatosFactura.Tables("HDR").Rows(0)
            Dim Tasa As Decimal = ConfigPOS.TasaCambio.TasaUsd
            Dim Pagado As Decimal = CDec(Txt_Pagado.Text)
            Dim Credito As Boolean = Btn_Credito.Checked
            ' On credit, the unapplied balance is the amount due minus the amount paid, never less
            ' than zero. 500.00 due with 200.00 paid gives 300.00, and 600.00 paid gives 0. A cash
            ' sale always gives 0.
            Dim SinAplicar As Decimal = If(Credito, Math.Max(0D, CDec(Txt_aPagar.Text) - Pagado), 0D)
            ' Adds up every collection line of type 'IGTF'. With no such line the sum is 0.
            Dim MontoIGTF As Decimal = Cobros.Tables("LINE").Select("TipoCobro = 'IGTF'").Sum(Function(r) CDec(r("Monto")))
            ' Works the taxed base back from the tax, so 10.95 at 3% gives 365.00. A zero
            ' percentage gives a base of 0 instead of dividing by zero.
            Dim BaseIGTF As Decimal = If(ConfigPOS.IGTF.PorcIGTF > 0, MontoIGTF * 100 / ConfigPOS.IGTF.PorcIGTF, 0D)
            Dim Fecha As Date = If(Frm_Main.ContabilizacionFechasAnteriores, G_FechaContabilizacion, Date.Today)
            ' The points a loyalty customer earns with the sale, worked out before anything is saved.
            Dim Ganados As Decimal = 0
            Dim Cliente As DataTable = If(Frm_Main.DatosCliente.Tables.Count > 0, Frm_Main.DatosCliente.Tables(0), New DataTable)
            ' Points are calculated only when the first client row has a Fidelizacion column equal
            ' to True. False or DBNull skips the calculation and leaves Ganados at 0.
            If Cliente.Rows.Count > 0 AndAlso Cliente.Columns.Contains("Fidelizacion") AndAlso Cliente.Rows(0)("Fidelizacion").Equals(True) AndAlso
                Not CalcularPuntosFidelizacion(Ganados) Then Return False

            ' Every USD field divides by Tasa, so a zero rate throws and the Catch returns False.
            Llenar(Hdr, "NumTicketFiscal", NumFactFiscal, "NCobro", NroCobro, "EnEspera", False, "FacturaACredito", Credito,
                   "MontoSinAplicar", SinAplicar, "MontoSinAplicarUSD", SinAplicar / Tasa, "MontoIGTF", MontoIGTF, "BaseIGTF", BaseIGTF,
                   "MontoIGTF_Usd", MontoIGTF / Tasa, "BaseIGTF_Usd", BaseIGTF / Tasa, "HoraFinFactura", Date.Now,
                   "PuntosFidelizacionGastados", Frm_Main.PuntosGastados + PuntosFidelidadFormaPago, "PuntosFidelizacionGanados", Ganados)

            For Each r As DataRow In Cobros.Tables("LINE").Rows
                ' Ties every collection line to this collection and this invoice.
                Llenar(r, "NroCobro", NroCobro, "NFactura", Hdr("NumFactura"))
            Next
            ' Reuses the existing collection header when there is one. Otherwise it builds a
            ' detached row, which is added only once below, so a second call does not duplicate
            ' the header.
            Dim Cobro As DataRow = If(Cobros.Tables("HDR").Rows.Count > 0, Cobros.Tables("HDR").Rows(0), Cobros.Tables("HDR").NewRow)
            Llenar(Cobro, "NroCobro", NroCobro, "Fecha", Fecha, "Rif", Hdr("Rif"), "CodCliente", Hdr("CodCliente"), "Cliente", Hdr("NomCliente"),
                   "MontoCobro", Pagado, "NFactura", Hdr("NumFactura"), "NCorteZ", ConfigCaja.TicketFiscal, "CodCaja", ConfigCaja.CodCaja,
                   "NomCaja", ConfigCaja.NomCaja, "EnviadoASAP", False, "CodApertura", CodApertura, "CodigoVendedorPOS", CodigoVendedorPOS,
                   "Orden", Orden, "NumCobroConsPOS", 0, "Contado", Not Credito, "Error", "", "FechaCreacion", Date.Today,
                   "FechaModificacion", Date.Today, "Usuario", CodigoVendedorPOS, "TasaUSD", Tasa, "TasaEUR", ConfigPOS.TasaCambio.TasaEuro,
                   "TasaCOP", ConfigPOS.TasaCambio.TasaPesos, "NumFactFiscal", NumFactFiscal, "NroTurno", NroTurno)
            If Cobro.RowState = DataRowState.Detached Then Cobros.Tables("HDR").Rows.Add(Cobro)

            ' Clears every receipt table first, so calling this again does not pile up receipts.
            ReciboCobros.Clear()
            If Credito AndAlso Pagado > 0 Then
                ' A new receipt number is requested on every call that reaches this branch.
                NroReciboCobro = Ws.GetNextCorrelativoReciboCobro(ConfigCaja.CodCaja)
                Dim Total As Decimal = CDec(Txt_aPagar.Text)
                ' Builds one header row and one line row from the same list, and each table keeps
                ' only the columns it has.
                For Each t As DataTable In {ReciboCobros.Tables("HDR"), ReciboCobros.Tables("LINE")}
                    Dim r As DataRow = t.NewRow
                    Llenar(r, "NroRecibo", NroReciboCobro, "NFactura", Hdr("NumFactura"), "NroCobro", NroCobro, "CodCliente", Hdr("CodCliente"),
                           "NomCliente", Hdr("NomCliente"), "TotalDeuda", Total, "TotalAbonado", Pagado, "MontoSinAplicar", SinAplicar,
                           "TotalDeudaUSD", Total / Tasa, "TotalAbonadoUSD", Pagado / Tasa, "MontoSinAplicarUSD", SinAplicar / Tasa,
                           "Fecha", Fecha, "FechaFactura", Fecha, "CodCaja", ConfigCaja.CodCaja, "NomCaja", ConfigCaja.NomCaja,
                           "CodCajaFactura", ConfigCaja.CodCaja, "CodApertura", CodApertura, "CodAperturaFactura", CodApertura,
                           "EnviadoASAP", False, "NomVendedorPOS", NombreVendedorPOS, "CodigoVendedorPOS", CodigoVendedorPOS, "Anulado", False,
                           "TasaUsd", Tasa, "TasaEUR", ConfigPOS.TasaCambio.TasaEuro, "TasaCOP", ConfigPOS.TasaCambio.TasaPesos,
                           "TasaUSDDocBase", Tasa, "MontoDifCambiaria", 0, "FechaCreacion", Date.Today, "FechaModificacion", Date.Today,
                           "NumFactFiscal", NumFactFiscal, "TipoDoc", "FA", "BaseIGTF", BaseIGTF, "MontoIGTF", MontoIGTF,
                           "BaseIGTF_Usd", BaseIGTF / Tasa, "MontoIGTF_Usd", MontoIGTF / Tasa, "PuntosFidelizacionGanados", 0, "PuntosFidelizacionGastados", 0)
                    t.Rows.Add(r)
                Next
            End If
            Return True
        Catch ex As Exception
            ErrorLog("Error preparando la factura " & NumFactFiscal & ": " & ex.ToString)
            ' A failure while closing the splash is ignored so the error message is still shown.
            Try
                CerrarSplashRobusto()
            Catch
            End Try
            FrmMensaje_SoloAceptar.Show(ex.Message, "Información del Sistema")
            Return False
        End Try
    End Function

    ''' <summary>Writes name/value pairs into the columns the row has.</summary>
    Private Sub Llenar(r As DataRow, ParamArray Valores() As Object)
        ' Reads the arguments as name/value pairs. With an odd count, the last name is ignored. A
        ' name the row lacks is skipped, and Nothing is stored as DBNull.
        For i As Integer = 0 To Valores.Length - 2 Step 2
            If r.Table.Columns.Contains(Valores(i)) Then r(Valores(i)) = If(Valores(i + 1), DBNull.Value)
        Next
    End Sub

End Class
