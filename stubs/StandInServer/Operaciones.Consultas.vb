' Handlers of the queries and of loyalty, cash-back and donations: stock in
' every branch (the consolidated service the program reaches at ConfigPOS.UrlConsolidado), gift card
' and wallet balances, the customer display's settings, loyalty plans, cash-back tickets and donation
' campaigns.
Partial Public NotInheritable Class Operaciones
#Region "Consultas"
    ' The articles whose code, barcode or name holds the text, with a column of units per branch.
    Public Shared Function GetUnidadesDisponiblesPorSucursal(Rango As String) As DataSet
        Dim t As New DataTable("Existencias")
        t.Columns.Add("CodArticulo")
        t.Columns.Add("NomArticulo")
        Dim sucursales = Db.Tables("ExistenciasSucursal").Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("Sucursal"))).Distinct().ToArray()
        For Each s As String In sucursales
            t.Columns.Add(s, GetType(Decimal))
        Next
        For Each a As DataRow In Db.Tables("Articulos").Rows
            If Not {"CodArticulo", "CodBarra", "NomArticulo"}.Any(Function(c) Convert.ToString(a(c)).IndexOf(Rango, StringComparison.OrdinalIgnoreCase) >= 0) Then Continue For
            Dim r As DataRow = t.Rows.Add(a("CodArticulo"), a("NomArticulo"))
            For Each s As String In sucursales
                r(s) = Filas("ExistenciasSucursal", "CodArticulo", a("CodArticulo"), "Sucursal", s).Sum(Function(e) CDec(e("Existencia")))
            Next
        Next
        Return Conjunto(t)
    End Function

    Public Shared Function GetGitfCardSelect(CodTarjeta As String) As DataSet
        Return Consulta("GiftCards", "CodTarjeta", CodTarjeta)
    End Function

    Public Shared Function GetWalletSelect(CodWallet As String) As DataSet
        Return Consulta("Wallets", "CodWallet", CodWallet)
    End Function

    Public Shared Function GetConfiguracionVisorPresiosSelectAll() As DataSet
        Return Tablas("ConfigVisor")
    End Function
#End Region

#Region "Fidelización y cash-back"
    Public Shared Function GetFidelizacionSelectByCodigo(Codigo As String) As DataSet
        Return Consulta("Fidelizaciones", "Codigo", Codigo)
    End Function

    Public Shared Function GetNextNumTicketCashBackCorrelativo(CodCaja As String) As String
        Return Siguiente("TicketCashBack", CodCaja)
    End Function

    ' A cash-back ticket (HDR and its payout LINEs); with no number, empty: the structure a new one is built in.
    Public Shared Function GetTicketCashBackFidelizacion(NumDoc As String, CodCaja As String, CodApertura As String) As DataSet
        Return Conjunto({"HDR", "LINE"}.Select(Function(p) Tabla(p, Filas("CashBack" & p, "NroDoc", NumDoc), "CashBack" & p)).ToArray())
    End Function

    ' Saves the ticket and its foreign-cash notes, and takes the points it spent from the customer.
    Public Shared Function CreateTicketCashBackFidelizacion(DatosCashBack As DataSet, DenominacionEfectivoOM As DataSet, ContabilizarFecha As Boolean) As String
        Dim h As DataRow = DatosCashBack.Tables("HDR").Rows(0)
        If Fila("CashBackHDR", "NroDoc", h("NroDoc"), "CodCaja", h("CodCaja")) IsNot Nothing Then Return $"El ticket {h("NroDoc")} ya fue registrado"
        Dim c As DataRow = Fila("Clientes", "CodCliente", h("CodCliente"))
        If c Is Nothing OrElse CDec(c("PtosAcumulados")) < CDec(h("PuntosFidelizacionGastados")) Then Return "El cliente no posee los puntos del cash-back"
        c("PtosAcumulados") = CDec(c("PtosAcumulados")) - CDec(h("PuntosFidelizacionGastados"))
        Copiar(h, Agregar("CashBackHDR"))
        For Each l As DataRow In DatosCashBack.Tables("LINE").Rows
            Copiar(l, Agregar("CashBackLINE"))
        Next
        For Each d As DataRow In If(DenominacionEfectivoOM?.Tables("LINE")?.Rows.Cast(Of DataRow)(), {})
            Copiar(d, Agregar("DenominacionLINE"))
        Next
        Consumir("TicketCashBack", h("CodCaja"), h("NroDoc"))
        Guardar()
        Return "0"
    End Function
#End Region

#Region "Donaciones"
    Public Shared Function GetCampaniasDonacionesActivasSelectAll() As DataSet
        Return Consulta("CampaniasDonacion", "Activa", True)
    End Function

    Public Shared Function GetCampaniaDonacionSelectByCodigo(Codigo As String) As DataSet
        Return Conjunto(Tabla("HDR", Filas("CampaniasDonacion", "Codigo", Codigo), "CampaniasDonacion"), Tabla("LINE", Filas("CampaniasDonacionLINE", "Codigo", Codigo), "CampaniasDonacionLINE"))
    End Function
#End Region
End Class
