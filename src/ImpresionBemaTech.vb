' Drives the fiscal printer by turning each public call into a named action for the local helper.
' Every request passes through Enviar, which never throws and stores the reply text in
' UltimoRetorno. Invoices and credit notes are flattened from the HDR and LINE tables of a DataSet
' into one JSON payload. Vouchers, tickets and quotations become lists of text lines sent to the
' same non-fiscal action. The module-level helperProcess, PuertoIni and UltimoRetorno fields are
' shared by all callers, and the port field changes what AbrirPuertoBemaTech opens.
Imports Newtonsoft.Json
Imports System.IO
Imports System.Net
Imports System.Threading

''' <summary>
''' BemaTech fiscal printer. As with ImpresionPNP, the printer is driven by a local helper service
''' (BEMATECH_API\HelperPrinterBematechService.exe) answering HTTP on localhost. GET for plain
''' commands, POST with a JSON body for documents; every reply is {"Success", "mensaje"}.
''' Fiscal documents go in one request and the helper answers with the fiscal number in mensaje.
''' The port kept in the helper's ini is switched with CambiarPuertoIniNF and RestaurarPuertoIni.
''' </summary>
Module ImpresionBemaTech

    ''' <summary>
    ''' The property names match the reply's JSON keys. mensaje starts as "", so a reply without
    ''' that key still gives UltimoRetorno an empty string rather than Nothing.
    ''' </summary>
    Private Class RespuestaDTO
        Public Property Success As Boolean
        Public Property mensaje As String = ""
    End Class

    ''' <summary>
    ''' Action names are appended directly to this base, so "health" requests
    ''' .../impresoraBematech/health.
    ''' </summary>
    Private ReadOnly baseUrl As String = "http://localhost:7037/api/impresoraBematech/"
    ''' <summary>
    ''' Set only when IniciarHelper launched the executable itself. A helper that was already
    ''' running stays Nothing here and is never killed.
    ''' </summary>
    Private helperProcess As Process = Nothing
    ''' <summary>Port set by CambiarPuertoIniNF/RestaurarPuertoIni; Nothing uses the one passed in.</summary>
    Private PuertoIni As String = Nothing
    ''' <summary>Text of the last reply; Analisa_RetornoImpresora returns it.</summary>
    Private UltimoRetorno As String = ""

    ''' <summary>
    ''' Sends one command. Failures come back as Success False with the error text, never as an
    ''' exception.
    ''' </summary>
    Private Function Enviar(accion As String, Optional datos As Object = Nothing) As RespuestaDTO
        Dim res As RespuestaDTO
        Try
            ' A new WebClient is used for each call. UTF-8 keeps accented descriptions intact in
            ' both directions.
            Using wc As New WebClient With {.Encoding = System.Text.Encoding.UTF8}
                Dim json As String
                ' With no payload the request is a GET. Otherwise UploadString sends a POST with
                ' the serialized object.
                If datos Is Nothing Then
                    json = wc.DownloadString(baseUrl & accion)
                Else
                    wc.Headers(HttpRequestHeader.ContentType) = "application/json"
                    json = wc.UploadString(baseUrl & accion, JsonConvert.SerializeObject(datos))
                End If
                ' A null deserialization result is replaced by a fresh DTO, which reads as Success
                ' False with an empty message.
                res = If(JsonConvert.DeserializeObject(Of RespuestaDTO)(json), New RespuestaDTO)
            End Using
        Catch ex As Exception
            ' Any exception becomes a failed reply, including HTTP error statuses and malformed
            ' JSON, because Success defaults to False.
            res = New RespuestaDTO With {.mensaje = ex.Message & ". Error de comunicación"}
        End Try
        ' Every call overwrites this field, whether it succeeds or fails. Analisa_RetornoImpresora
        ' therefore has to be read right after the call of interest.
        UltimoRetorno = res.mensaje
        Return res
    End Function

    ''' <summary>
    ''' True when the helper answers, starting it first when needed (polled for about 15 seconds).
    ''' </summary>
    Public Function IniciarHelper() As Boolean
        Try
            ' Probing first avoids launching a second copy when the helper is already listening.
            If Enviar("health").Success Then Return True
            Dim ServicePath = Path.Combine(Application.StartupPath, "BEMATECH_API", "HelperPrinterBematechService.exe")
            If Not File.Exists(ServicePath) Then Throw New Exception($"No se encuentra {ServicePath}")
            helperProcess = Process.Start(New ProcessStartInfo(ServicePath) With {.WindowStyle = ProcessWindowStyle.Hidden, .CreateNoWindow = True, .UseShellExecute = False})
            ' On timeout the method returns False without killing the process. helperProcess stays
            ' set, so DetenerHelpeBematech can still stop it.
            For i = 1 To 30
                Thread.Sleep(500)
                If Enviar("health").Success Then Return True
            Next
            Return False
        Catch ex As Exception
            ' Only exceptions, such as a missing executable or a failed start, show this dialog. A
            ' timeout returns False silently.
            MessageBox.Show($"Error al iniciar el servicio de impresora: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Stops only a helper this module started. Errors are ignored.
    ''' </summary>
    Public Sub DetenerHelpeBematech()
        Try
            ' If Kill or the wait throws, the Catch skips the reset below and the field keeps the
            ' process.
            If helperProcess IsNot Nothing AndAlso Not helperProcess.HasExited Then
                helperProcess.Kill()
                helperProcess.WaitForExit(5000)
            End If
            helperProcess = Nothing
        Catch
        End Try
    End Sub

    Public Function AbrirPuertoBemaTech(Puerto As String) As Boolean
        ' The result of IniciarHelper is ignored. If the helper is not up, the following Enviar
        ' fails and the open returns False.
        IniciarHelper()
        ' Once either port method has run, PuertoIni overrides Puerto. The argument is trimmed and
        ' upper-cased only while PuertoIni is Nothing, so " com3 " becomes "COM3".
        Return Enviar("abrirPuerto", New With {.puerto = If(PuertoIni, Trim(Puerto).ToUpper)}).Success
    End Function

    Public Function CerrarPuertoBemaTech() As Boolean
        Return Enviar("cerrarPuerto").Success
    End Function

    ''' <summary>Non-fiscal documents go to the secondary port.</summary>
    Public Sub CambiarPuertoIniNF()
        ' This takes effect only on the next AbrirPuertoBemaTech and does not reopen the port
        ' itself.
        PuertoIni = ConfigCaja.PuertoImpresoraSecundaria
    End Sub

    Public Sub RestaurarPuertoIni()
        PuertoIni = ConfigCaja.PuertoImpresoraPrincipal
    End Sub

    Public Function AbrirGavetaBemaTech() As Boolean
        Return Enviar("abrirGaveta").Success
    End Function

    ''' <summary>Message of the printer's last reply (status or error).</summary>
    Public Function Analisa_RetornoImpresora() As String
        Return UltimoRetorno
    End Function

    Public Function CorteX_BemeTech() As Boolean
        Return Enviar("corteX").Success
    End Function

    Public Function CorteZ_BemeTech() As Boolean
        Return Enviar("corteZ").Success
    End Function

    Public Function ObtenerNumeroReducciones(ByRef Numero As String) As Boolean
        Return Consultar("numeroReducciones", Numero)
    End Function

    Public Function ObtenerNumeroSerieImpresora(ByRef Serial As String) As Boolean
        Return Consultar("numeroSerie", Serial)
    End Function

    ''' <summary>
    ''' On failure Valor is left untouched, so the caller keeps whatever it held before.
    ''' </summary>
    Private Function Consultar(accion As String, ByRef Valor As String) As Boolean
        Dim res = Enviar(accion)
        If res.Success Then Valor = res.mensaje
        Return res.Success
    End Function

    Public Function ReImprimirAuditoriaDocumento(NumDocumento As String) As Boolean
        Return Enviar("reimprimir", New With {.documento = NumDocumento}).Success
    End Function

    Public Function ImprimirFacturaBemaTech(Datos As DataSet, Cobros As DataSet) As Boolean
        Return DocumentoFiscal("factura", Datos, Cobros)
    End Function

    Public Function ImprimirNotaCreditoBemeTech(Datos As DataSet) As Boolean
        Return DocumentoFiscal("notaCredito", Datos, Nothing)
    End Function

    ''' <summary>
    ''' Sends the whole document; on success the fiscal number returned is written to the HDR
    ''' NumTicketFiscal, where the callers read it, and NumDocConsPOS, the number the reprints ask for. Donation lines whose campaign is not included
    ''' in the invoice are left out, as in the other printers.
    ''' </summary>
    Private Function DocumentoFiscal(tipo As String, Datos As DataSet, Cobros As DataSet) As Boolean
        Try
            ' HDR must exist and have a row. Otherwise the exception is caught below and the
            ' method returns False with its message.
            Dim hdr As DataRow = Datos.Tables("HDR").Rows(0)
            Dim lineas As New List(Of Object), pagos As New List(Of Object)
            For Each r As DataRow In Datos.Tables("LINE").Rows
                ' One campaign lookup is made per donation line. The line is skipped only when a
                ' campaign is found and IncluirEnFactura is False; an unknown campaign keeps the
                ' line.
                If CBool(r("Donativo")) Then
                    Dim Camp As DataSet = Ws.GetCampaniaDonacionSelectByCodigo(r("CodDonativo"))
                    If Camp.Tables.Count > 0 AndAlso Camp.Tables("HDR").Rows.Count > 0 AndAlso Not CBool(Camp.Tables("HDR").Rows(0)("IncluirEnFactura")) Then Continue For
                End If
                ' A DBNull in any numeric column makes CDec throw, which aborts the whole
                ' document.
                lineas.Add(New With {.codigo = r("CodArticulo").ToString, .descripcion = r("Descripcion").ToString, .cantidad = CDec(r("Cantidad")),
                                     .precio = CDec(r("Precio")), .tasa = CDec(r("PorcImpuesto")), .descuento = CDec(r("MontoDescuento"))})
            Next
            ' Credit notes pass Nothing, so pagos is serialized as an empty array.
            If Cobros IsNot Nothing Then
                For Each r As DataRow In Cobros.Tables("LINE").Rows
                    pagos.Add(New With {.tipo = r("TipoCobro").ToString, .monto = CDec(r("Monto"))})
                Next
            End If
            ' Absent columns and DBNull values both yield "". This lets one payload shape serve
            ' both invoices and credit notes.
            Dim Col = Function(c As String) If(hdr.Table.Columns.Contains(c), hdr(c).ToString, "")
            ' docPOS is taken from NumFactura for "factura" and from NumNotaCredito for any other
            ' type.
            Dim res = Enviar(tipo, New With {.rif = Col("CodCliente"), .razon = Col("NomCliente"), .direccion = Col("Direccion"),
                .docPOS = If(tipo = "factura", Col("NumFactura"), Col("NumNotaCredito")), .facturaAfectada = Col("NumFactFiscalAfectada"),
                .serialAfectada = Col("SerialImpresoraFiscalAfectada"), .fechaAfectada = Col("FechaFactura"), .baseIGTF = Col("BaseIGTF"),
                .lineas = lineas, .pagos = pagos})
            ' In a single-line If, both colon-separated assignments belong to the Then clause.
            ' They change the caller's DataSet, so HDR needs both columns.
            If res.Success Then hdr("NumTicketFiscal") = res.mensaje : hdr("NumDocConsPOS") = res.mensaje
            Return res.Success
        Catch ex As Exception
            ' The exception text is stored here because this failure did not pass through Enviar.
            UltimoRetorno = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>Prints a non-fiscal document, one entry per line.</summary>
    Private Function NoFiscal(lineas As IEnumerable(Of String)) As Boolean
        Return Enviar("noFiscal", New With {.lineas = lineas}).Success
    End Function

    Private Function VoucherTitulo(titulo As String, mensaje As String) As Boolean
        ' The title is indented by 20 spaces and followed by a line holding a single space.
        Dim lineas As New List(Of String) From {"                    " & titulo, " "}
        ' Line feeds are dropped and the text is split on carriage returns. "A\r\nB" becomes "A"
        ' and "B", a trailing CRLF adds an empty last line, and text with LF-only endings prints
        ' as one line.
        lineas.AddRange(mensaje.Replace(Chr(10), "").Split(Chr(13)))
        Return NoFiscal(lineas)
    End Function

    Public Function Voucher(mensaje As String) As Boolean
        Return VoucherTitulo("MERCHANT", mensaje)
    End Function

    Public Function VoucherSitef(mensaje As String) As Boolean
        Return VoucherTitulo("SITEF", mensaje)
    End Function

    Public Function VoucherInstaPago(mensaje As String) As Boolean
        Return VoucherTitulo("INSTAPAGO", mensaje)
    End Function

    Public Function TicketDonacion(Monto As Decimal) As Boolean
        ' FormatNumber uses the current culture's separators.
        Return NoFiscal({$"Monto Donacion: {FormatNumber(Monto, 2)}", "Gracias por su Colaboracion"})
    End Function

    Public Function TicketCashBack(Datos As DataSet) As Boolean
        Dim h As DataRow = Datos.Tables("HDR").Rows(0)
        Return NoFiscal({$"Monto CashBack: ${FormatNumber(h("MontoUSD"), 2)}", $"Puntos Consumidos: {FormatNumber(h("PuntosFidelizacionGastados"), 2)}"})
    End Function

    Public Function TicketSorteo(DatosTicket As DataSet) As Boolean
        Dim s As DataRow = DatosTicket.Tables("DatosSorteo").Rows(0)
        Return NoFiscal({"                    SORTEO", " ", $"NroTicket: {s("NroTicket")}", $"Cod. Sorteo: {s("CodSorteo")}", $"{s("NomSorteo")}",
                         "            DATOS DE CLIENTE", $"Rif: {s("CodCliente")}", $"Razon Social: {s("NomCliente")}", $"Direccion: {s("Direccion")}",
                         $"Telefono: {s("Telefono")}", $"Correo: {s("Correo")}"})
    End Function

    ''' <summary>Quotation in USD, as ImpresionPNP.ImprimirCotizacionPNP prints it.</summary>
    Public Function ImprimirCotizacion(Datos As DataSet) As Boolean
        Try
            Dim h As DataRow = Datos.Tables("HDR").Rows(0)
            ' The quotation number shown is the value held in NumTicketFiscal.
            Dim l As New List(Of String) From {$"Telefono: {ConfigEmpresa.Telefono1}", $"Correo: {ConfigEmpresa.Correo}", "                  COTIZACIÓN",
                $"Nro. Cotización: {h("NumTicketFiscal")}", "DATOS DEL CLIENTE", $"Rif: {h("CodCliente")}", $"Razon Social: {h("NomCliente")}", $"Direccion: {h("Direccion")}"}
            Dim SubTotal, Impuesto As Decimal
            For Each r As DataRow In Datos.Tables("LINE").Rows
                l.AddRange({$"Producto: {r("CodArticulo")}", $"{r("Descripcion")}", $"Cantidad: {FormatNumber(r("Cantidad"), ConfigPOS.Interfaces.NumDecimalesCantidad)}",
                            $"Precio: ${FormatNumber(r("PrecioUsd"), 2)}", $"Descuento: {FormatNumber(r("PorcDescuento"), 2)}%  ${FormatNumber(r("DescuentoUSD"), 2)}",
                            $"Total: ${FormatNumber(r("TotalLineaDespDescUsd"), 2)}"})
                ' The subtotal adds line totals after their discounts, and tax is summed apart.
                ' For example, 100 and 16 with a header discount of 10 print a total of 106.
                SubTotal += CDec(r("TotalLineaDespDescUsd"))
                Impuesto += CDec(r("IvaUSD"))
            Next
            ' Both header discounts are converted to dollars by dividing by TasaUSD, so 365 plus 0
            ' at a rate of 36.5 gives 10.
            Dim Descuento As Decimal = (h("MontoDescuentoFidel") + h("MontoDescuentoFormPago")) / h("TasaUSD")
            l.AddRange({$"SUBTOTAL: ${FormatNumber(SubTotal, 2)}", $"DESCUENTO: ${FormatNumber(Descuento, 2)}", $"IVA: ${FormatNumber(Impuesto, 2)}",
                        $"TOTAL: ${FormatNumber(SubTotal + Impuesto - Descuento, 2)}", "Comentario:", $"{h("Comentario")}", "Sin Derecho a Crédito Fiscal"})
            Return NoFiscal(l)
        Catch ex As Exception
            UltimoRetorno = ex.Message
            Return False
        End Try
    End Function

End Module
