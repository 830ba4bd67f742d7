Imports Newtonsoft.Json
Imports System.Net

''' <summary>
''' Electronic documents issued through the NOVUS provider. The document goes as JSON to the
''' back-office operation EnviarDocumentoElectNovus, which answers with a Respuesta table (success,
''' ERROR, numerodocumento...). Totals come from FacturaElectronicaUNIDIGITAL's tax breakdown, in
''' bolivars or, for any other MonedaFE, in the foreign-currency (_OM) columns.
''' </summary>
Public Class FacturaElectronicaNOVUS

    ''' <summary>
    ''' TipoDocumento is 1 for an invoice, 2 for a debit note and 3 for a credit note. DatosCobro adds
    ''' the payments when given; DatosDocBase supplies the affected document of a note, otherwise
    ''' the header's own *DocBase fields are sent. A failure to assemble or send the document comes
    ''' back as one Respuesta row with success False and the reason in ERROR.
    ''' </summary>
    Public Shared Function CrearDocumentoElectNovus(Datos As DataSet, TipoDocumento As Integer, DatosCobro As DataSet, DatosDocBase As DataSet) As DataTable
        Dim jsonSolicitud As String
        Try
            Dim Col = Function(r As DataRow, c As String) If(r.Table.Columns.Contains(c) AndAlso Not IsDBNull(r(c)), r(c), "")
            Dim Hdr As DataRow = Datos.Tables("HDR").Rows(0)
            Dim Base As DataRow = If(DatosDocBase IsNot Nothing AndAlso DatosDocBase.Tables.Count > 0 AndAlso DatosDocBase.Tables(0).Rows.Count > 0, DatosDocBase.Tables(0).Rows(0), Nothing)
            Dim Moneda As String = UCase(Col(Hdr, "MonedaFE"))
            Dim EnBs As Boolean = Moneda = "BS" OrElse Moneda = "VES"
            Dim Suf As String = If(EnBs, "", "_OM")
            Dim Imp As DataRow = FacturaElectronicaUNIDIGITAL.CalcularimpuestosDesglose(Datos).Tables(0).Rows(0)
            Dim Lineas As New List(Of Object)
            For Each l As DataRow In Datos.Tables("LINE").Rows
                Dim Tasa As Decimal = If(EnBs, 1D, CDec(l("TasaUSD")))
                Lineas.Add(New With {.codigo = Col(l, "CodArticulo"), .descripcion = Col(l, "Descripcion"), .cantidad = Math.Round(CDec(l("Cantidad")), 3),
                                     .precio = Math.Round(CDec(l("Precio")) / Tasa, 4), .descuento = Math.Round(CDec(l("MontoDescuento")) / Tasa, 4),
                                     .porcimpuesto = CDec(l("PorcImpuesto"))})
            Next
            Dim Pagos As New List(Of Object)
            If DatosCobro IsNot Nothing AndAlso DatosCobro.Tables.Contains("LINE") Then
                For Each p As DataRow In DatosCobro.Tables("LINE").Rows
                    Pagos.Add(New With {.forma = Col(p, "TipoCobro"), .monto = Col(p, "Monto"), .montousd = Col(p, "MontoUSD")})
                Next
            End If
            Dim Doc = New With {
                .tipodocumento = TipoDocumento, .formato = ConfigPOS.FormatoDigital, .moneda = If(EnBs, "VES", If(Moneda = "", "USD", Moneda)),
                .tasacambio = Col(Hdr, "TasaUSD"), .numerointerno = Col(Hdr, If(TipoDocumento = 1, "NumFactura", "NumNota")),
                .fecha = Date.Now.ToString("yyyy-MM-dd HH:mm:ss"), .rifcliente = Col(Hdr, "Rif"), .nombrecliente = Col(Hdr, "NomCliente"),
                .direccion = Col(Hdr, "Direccion"), .telefono = Col(Hdr, "Telefono"), .comentario = Col(Hdr, "Comentario"),
                .documentobase = If(Base Is Nothing, Col(Hdr, "NroControlDocBase"), Col(Base, "NroControl")),
                .numerobase = If(Base Is Nothing, Col(Hdr, "NumTicketFiscalBase"), Col(Base, "NumTicketFiscal")),
                .fechabase = If(Base Is Nothing, Col(Hdr, "FechaDocBase"), Col(Base, "FechaFactura")),
                .exento = Math.Round(CDec(Imp("BI_EXENTO" & Suf)), 2), .baseimponible = Math.Round(CDec(Imp("BI_TOTAL" & Suf)), 2),
                .impuesto = Math.Round(CDec(Imp("IVA_TOTAL" & Suf)), 2), .igtf = Col(Hdr, "MontoIGTF"),
                .items = Lineas, .pagos = Pagos}
            jsonSolicitud = JsonConvert.SerializeObject(Doc)
        Catch ex As Exception
            Return Fallo("Error en ensamblado: " & ex.ToString())
        End Try
        Try
            Return Globales.Ws.EnviarDocumentoElectNovus(jsonSolicitud)
        Catch WebEx As WebException
            Return Fallo("Error en envio Solicitud: " & WebEx.ToString())
        End Try
    End Function

    Private Shared Function Fallo(Mensaje As String) As DataTable
        Dim TB As DataTable = FacturaElectronicaUNIDIGITAL.CrearTablaEstructura("Respuesta")
        TB.Rows.Add(New Object() {False, Mensaje, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value})
        Return TB
    End Function

End Class
