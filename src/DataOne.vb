''' <summary>
''' Lookups used when a saved invoice is restored (Frm_Main.RecuperarRespaldo). They run on a pool
''' thread, so they touch no form: GetDatosCliente leaves the customer's data in the Globales
''' customer fields, the way Frm_Main.BuscarClientes fills the screen.
''' </summary>
Module DataOne

    Public Function ListaPrecioList() As DataSet
        Return Ws.GetListasDePrecioVenta()
    End Function

    Public Function VendedoresList(CodigoVendedor As String) As DataSet
        Return Ws.GetSapVendedoresById(CodigoVendedor)
    End Function

    Public Function ObtenerCodClientePorRif(Rif As String) As String
        Dim ds As DataSet = Ws.GetClienteSelectRif(Rif)
        If ds.Tables.Count = 0 OrElse ds.Tables(0).Rows.Count = 0 Then Return ""
        Return Campo(ds.Tables(0).Rows(0), "CodCliente", "")
    End Function

    Private Function Campo(r As DataRow, col As String, defecto As Object) As Object
        Return If(r.Table.Columns.Contains(col) AndAlso Not IsDBNull(r(col)), r(col), defecto)
    End Function

    ''' <summary>
    ''' A RIF without its letter gets Prefijo and a hyphen, as in BuscarClientes. An unknown
    ''' customer returns the empty lookup and leaves the fields as they were.
    ''' </summary>
    Public Function GetDatosCliente(Rif As String, Prefijo As String) As DataSet
        If Prefijo <> "" AndAlso Not Rif Like "[VJGEC]*" Then Rif = Prefijo & "-" & Rif
        Dim ds As DataSet = Ws.GetClienteSelectRif(Rif)
        If ds.Tables.Count = 0 OrElse ds.Tables(0).Rows.Count = 0 Then Return ds
        Dim r As DataRow = ds.Tables(0).Rows(0)
        Dim CodCliente As String = Campo(r, "CodCliente", "")
        NomCliente = Campo(r, "NomCliente", "")
        Codigo_Telefono_Cliente = Campo(r, "Telefono", Campo(r, "Telefono1", ""))
        Correo_Cliente = Campo(r, "CorreoElectronico", "")
        Direccion_Cliente = Campo(r, "Direccion", "")
        AgenteIVA = Campo(r, "Agente", "NO")
        PorcIVACliente = Campo(r, "tasa", 0)
        CodRetIVACliente = Campo(r, "codigoret", "")
        NomRetIVA = Campo(r, "NombreRetencion", "")
        ClienteVentaCredito = Campo(r, "VentasACredito", False)
        LimiteCredito = Campo(r, "LimiteCredito", 0)
        DiasCredito = Campo(r, "DiasCredito", 0)
        AgenteISLR = Campo(r, "RetencionISLR", False)
        CodRetISLRCliente = If(AgenteISLR, CodigoRetencion(CodCliente, "ISLR"), "")
        AgenteRRMM = Campo(r, "RetencionRRMM", False)
        CodRetRRMMCliente = If(AgenteRRMM, CodigoRetencion(CodCliente, "RRMM"), "")
        PorcDescFidelizacionCliente = 0
        PorcDescAdicionalFidelizacion = 0
        PuntosGastados = 0
        If CBool(Campo(r, "Fidelizacion", False)) Then
            Dim Fidel As DataSet = Ws.GetFidelizacionSelectByCodigo(Campo(r, "CodFidelizacion", ""))
            If Fidel.Tables.Count > 0 AndAlso Fidel.Tables(0).Rows.Count > 0 AndAlso CBool(Campo(Fidel.Tables(0).Rows(0), "DescuentoFidelidad", False)) Then
                PorcDescFidelizacionCliente = Campo(Fidel.Tables(0).Rows(0), "PorcDescuentoFidelidad", 0)
            End If
        End If
        Return ds
    End Function

    ''' <summary>First withholding code of the customer for Tipo ("ISLR" or "RRMM").</summary>
    Private Function CodigoRetencion(CodCliente As String, Tipo As String) As String
        Dim ds As DataSet = Ws.GetRetencionAllByCodCliente(CodCliente, Tipo)
        If ds.Tables.Count = 0 OrElse ds.Tables(0).Rows.Count = 0 Then Return ""
        Return Campo(ds.Tables(0).Rows(0), "CodRetencion", "")
    End Function

End Module
