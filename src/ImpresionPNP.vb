' Drives a fiscal printer through a local HTTP helper service: the class can start that helper
' process, turns each printer operation into a GET or POST to a path under baseUrl, and reduces
' each reply to a success flag or message text. Low-level wrappers such as Abrirpuerto,
' AgregarReneglon and TotalizarCerrarDocFiscal each send one request. The higher-level routines
' combine them into whole documents: open a fiscal or non-fiscal document, send its lines, then
' close it. Invoices and credit notes take their lines from a DataSet and their options from
' ConfigPOS, and also read open forms and shared values held elsewhere in the program. Printer
' requests share one HttpClient and Authorization header, the health probe uses its own WebClient,
' and every call blocks the caller until the helper answers or times out.
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Text
Imports System.IO
Imports System.Threading

''' <summary>
''' Every method and field is Shared, so the whole application uses one helper process handle and
''' one HTTP client.
''' </summary>
Public Class ImpresionPNP


    ''' <summary>
    ''' Shape of every helper reply. Json.NET matches the JSON property names to these
    ''' case-insensitively by default. The request wrappers also build one by hand with Success
    ''' False when a request or parse fails, so callers read the error text from mensaje instead of
    ''' catching exceptions.
    ''' </summary>
    Private Class RespuestaDTO
        Public Property Success As Boolean
        ''' <summary>
        ''' Defaults to empty, so a reply that omits mensaje gives EjecutarGetMensaje callers an
        ''' empty string rather than Nothing.
        ''' </summary>
        Public Property mensaje As String = ""
    End Class

    ' ------------------------------------------- nuevo  ------------------------------------------

    Private Shared ReadOnly client As New HttpClient()


    ''' <summary>
    ''' Set only when this class starts the helper itself. DetenerHelperPNP stops only this process,
    ''' so a helper that was found already running is left alone.
    ''' </summary>
    Private Shared helperProcess As Process = Nothing
    ''' <summary>
    ''' Re-entry guard for IniciarHelper: a call that arrives while another start is in progress
    ''' returns False at once.
    ''' </summary>
    Private Shared isStarting As Boolean = False

    ''' <summary>
    ''' Action names are appended directly to this prefix, so "abrirGaveta" requests
    ''' .../api/impresoraPNP/abrirGaveta.
    ''' </summary>
    Private Shared baseUrl As String = "http://localhost:7035/api/impresoraPNP/"
    ''' <summary>
    ''' Sent as the raw Authorization header value, both by the shared HttpClient and by the
    ''' health-check WebClient.
    ''' </summary>
    Private Shared ReadOnly SecurityToken As String = "YOUR-PNP-HELPER-TOKEN"

    ''' <summary>
    ''' Runs once, before the class is first used, so the 30-second timeout and the header apply to
    ''' every request the shared client sends. The timeout also limits how long each blocking
    ''' wrapper can hold the calling thread.
    ''' </summary>
    Shared Sub New()
        client.Timeout = TimeSpan.FromSeconds(30)
        client.DefaultRequestHeaders.Add("Authorization", SecurityToken)
    End Sub

    ''' <summary>
    ''' Makes sure the helper is reachable before printing. It returns True if the helper already
    ''' answers, or if a process with its name exists. Otherwise it launches the executable and
    ''' polls the health check. Any exception, including a missing executable, is shown in a message
    ''' box and gives False.
    ''' </summary>
    Public Shared Function IniciarHelper() As Boolean
        Try
            If isStarting Then Return False
            isStarting = True

            ' If the health check already succeeds, nothing is started and the port can be opened
            ' right away.
            If ProbarConexion() Then Return True

            ' A process with the helper's name counts as running even if it does not answer yet.
            ' In that case helperProcess stays Nothing, so DetenerHelperPNP will not stop that
            ' process.
            Dim procesosExistentes() = Process.GetProcessesByName("HelperPrinterPNPService")
            If procesosExistentes.Length > 0 Then Return True

            ' The executable is expected in a PNP_API folder beside the application. If it is
            ' missing, the throw lands in the Catch below, which shows the path and returns False.
            Dim ServicePath = Path.Combine(Application.StartupPath, "PNP_API\HelperPrinterPNPService.exe")
            If Not File.Exists(ServicePath) Then
                Throw New Exception($"No se encuentra {ServicePath}")

            End If

            ' UseShellExecute False together with CreateNoWindow and a hidden window style starts
            ' the helper without any visible window.
            Dim psi As New ProcessStartInfo() With {
                .FileName = ServicePath,
                .WindowStyle = ProcessWindowStyle.Hidden,
                .CreateNoWindow = True,
                .UseShellExecute = False
            }

            helperProcess = Process.Start(psi)

            ' Polls up to 30 times at 500 ms intervals, which gives the helper about 15 seconds,
            ' plus each probe's own time, to come up. If it never answers, the method returns
            ' False and the started process keeps running.
            For i = 1 To 30

                Thread.Sleep(500)
                If ProbarConexion() Then
                    Return True

                End If

            Next

            Return False

        Catch ex As Exception
            MessageBox.Show($"Error al iniciar el servicio de impresora: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        Finally
            ' Finally runs on every exit from the Try, including the early Returns and the error
            ' path, so the flag is cleared each time.
            isStarting = False

        End Try
    End Function

    ''' <summary>
    ''' Kills the helper only if this class started it and it is still alive. It then waits up to 5
    ''' seconds for the exit and releases the handle. Any error during shutdown is ignored, so the
    ''' method never throws.
    ''' </summary>
    Public Shared Sub DetenerHelperPNP()
        Try
            If helperProcess IsNot Nothing AndAlso Not helperProcess.HasExited Then
                helperProcess.Kill()
                helperProcess.WaitForExit(5000)
                helperProcess.Dispose()
                helperProcess = Nothing
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Health check used by IniciarHelper. Any exception counts as not ready, including a refused
    ''' connection, an HTTP error status or a timeout. A reply counts as ready only if its body
    ''' contains the text "healthy".
    ''' </summary>
    Private Shared Function ProbarConexion() As Boolean
        Try
            Using wc As New System.Net.WebClient()

                wc.Headers.Add("Authorization", SecurityToken)

                Dim respuesta As String = wc.DownloadString($"{baseUrl}/health")
                Return respuesta.Contains("healthy")

            End Using
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs GetAsync on a thread-pool thread and blocks on Result. Starting it through Task.Run
    ''' means its awaits do not need the caller's synchronization context, which a direct .Result on
    ''' a UI thread would block. GetAsync already catches its own exceptions, so this handler only
    ''' turns a fault that escapes it into a failed reply carrying the inner message.
    ''' </summary>
    Private Shared Function GetSync(accion As String) As RespuestaDTO
        Try
            Return Task.Run(Function() GetAsync(accion)).Result
        Catch ex As AggregateException
            Return New RespuestaDTO With {
                .Success = False,
                .mensaje = $"{ex.InnerException?.Message}. Error de comunicación"
            }
        End Try
    End Function

    ''' <summary>
    ''' Same blocking pattern as GetSync, used for every POST that carries a JSON body.
    ''' </summary>
    Private Shared Function PostSync(accion As String, jsonData As String) As RespuestaDTO
        Try
            Return Task.Run(Function() PostAsync(accion, jsonData)).Result
        Catch ex As AggregateException
            Return New RespuestaDTO With {
                .Success = False,
                .mensaje = $"{ex.InnerException?.Message}. Error de comunicación"
            }
        End Try
    End Function

    ''' <summary>
    ''' Every failure becomes a RespuestaDTO with Success False and the exception text: a non-2xx
    ''' status raised by EnsureSuccessStatusCode, a timeout, or JSON that cannot be parsed. Callers
    ''' therefore only check Success or mensaje.
    ''' </summary>
    Private Shared Async Function GetAsync(accion As String) As Task(Of RespuestaDTO)
        Try
            Dim response As HttpResponseMessage = Await client.GetAsync($"{baseUrl}{accion}")
            response.EnsureSuccessStatusCode()

            Dim json As String = Await response.Content.ReadAsStringAsync()
            Return JsonConvert.DeserializeObject(Of RespuestaDTO)(json)

        Catch ex As Exception
            Dim res As New RespuestaDTO With {
                .Success = False,
                .mensaje = ex.Message
            }
            Return res
        End Try
    End Function

    ''' <summary>
    ''' Posts the prebuilt JSON as UTF-8 application/json. Errors become a failed RespuestaDTO
    ''' exactly as in GetAsync.
    ''' </summary>
    Private Shared Async Function PostAsync(accion As String, jsonData As String) As Task(Of RespuestaDTO)
        Try
            Dim content As New StringContent(jsonData, Encoding.UTF8, "application/json")
            Dim response As HttpResponseMessage = Await client.PostAsync($"{baseUrl}{accion}", content)
            response.EnsureSuccessStatusCode()

            Dim json As String = Await response.Content.ReadAsStringAsync()
            Return JsonConvert.DeserializeObject(Of RespuestaDTO)(json)

        Catch ex As Exception
            Dim res As New RespuestaDTO With {
                .Success = False,
                .mensaje = ex.Message
            }
            Return res
        End Try
    End Function

    ''' <summary>
    ''' Reduces a GET reply to its Success flag. The helper's message is discarded, so callers learn
    ''' only whether the action worked.
    ''' </summary>
    Private Shared Function EjecutarGet(accion As String) As Boolean

        Dim res As RespuestaDTO = GetSync(accion)
        Return res.Success

    End Function

    ''' <summary>
    ''' POST counterpart of EjecutarGet. Every JSON-carrying printer action returns through here.
    ''' </summary>
    Private Shared Function EjecutarPost(accion As String, jsonData As String) As Boolean
        Dim res As RespuestaDTO = PostSync(accion, jsonData)
        Return res.Success

    End Function

    ''' <summary>
    ''' Returns only mensaje. After a communication failure this is the error text, so callers that
    ''' compare it with "OK" treat a failure as a negative status.
    ''' </summary>
    Private Shared Function EjecutarGetMensaje(accion As String) As String

        Dim res As RespuestaDTO = GetSync(accion)
        Return res.mensaje

    End Function


    ''' <summary>
    ''' Removes "COM" so only the port number goes into the path: "COM3" requests abrirPuerto/3. The
    ''' Replace is case-sensitive, which is why AbrirpuertoPNP upper-cases the name before calling
    ''' here.
    ''' </summary>
    Public Shared Function Abrirpuerto(Puerto As String) As Boolean

        Dim port As String = Puerto.Replace("COM", "").Trim

        Return EjecutarGet($"abrirPuerto/{port}")

    End Function

    Public Shared Function Cerrarpuerto() As Boolean

        Return EjecutarGet($"cerrarPuerto")

    End Function

    Public Shared Function AbrirGaveta() As Boolean

        Return EjecutarGet($"abrirGaveta")

    End Function

    ''' <summary>
    ''' Opens a fiscal invoice for the given client name and RIF. Only the name is quote-escaped;
    ''' the RIF goes into the JSON text as given.
    ''' </summary>
    Public Shared Function AbrirFacturaFiscal(razon$, rif$) As Boolean


        razon = razon.Replace("""", "\""") ' Escapar comillas dobles

        ' Doubled quotes in the interpolated string produce JSON like {"razon": "Shop \"X\"",
        ' "rif": "J123"}.
        Dim jsonData As String = $"{{""razon"": ""{razon}"", ""rif"": ""{rif}""}}"

        Return EjecutarPost($"abrirFactura", jsonData)

    End Function

    ''' <summary>
    ''' Adds one item line. All four values travel as JSON strings, so they must already be in the
    ''' text form the helper expects, as ImprimirFacturaPNP prepares them, for example "2.50",
    ''' "1234.50" and "1600".
    ''' </summary>
    Public Shared Function AgregarReneglon(descripcion$, cantidad$, monto$, iva$) As Boolean

        descripcion = descripcion.Replace("""", "\""") ' Escapar comillas dobles

        Dim jsonData As String = $"{{""descripcion"": ""{descripcion}"", ""cantidad"": ""{cantidad}"", ""monto"": ""{monto}"", ""iva"": ""{iva}""}}"

        Return EjecutarPost($"agregarReneglon", jsonData)

    End Function

    ''' <summary>
    ''' Closes the open fiscal document through the totalizarFactura action. Both fiscal document
    ''' routines call it as their last step, whatever happened before.
    ''' </summary>
    Public Shared Function TotalizarCerrarDocFiscal() As Boolean

        Return EjecutarGet($"totalizarFactura")

    End Function

    ''' <summary>
    ''' Prints one free text line inside the open fiscal document. The invoice routine uses it for
    ''' codes, units, serials, payments, the address and the configured comments.
    ''' </summary>
    Public Shared Function ImprimirTextoFiscal(texto$) As Boolean

        texto = texto.Replace("""", "\""") ' Escapar comillas dobles

        Dim jsonData As String = $"{{""texto"": ""{texto}""}}"

        Return EjecutarPost($"textoFiscal", jsonData)

    End Function

    ''' <summary>
    ''' Subtotals the open fiscal document. The document routines call it instead of the IGTF
    ''' command when no IGTF applies.
    ''' </summary>
    Public Shared Function SubTotallizarDocFiscal() As Boolean


        Return EjecutarGet($"subtotalFiscal")

    End Function

    ''' <summary>
    ''' Opens a credit note that refers to an earlier fiscal document: comprobante and maquina
    ''' identify that document, and fecha and hora are sent exactly as the caller formatted them.
    ''' Only razon is quote-escaped.
    ''' </summary>
    Public Shared Function AbrirNotaCredito(razon$, rif$, comprobante$, maquina$, fecha$, hora$) As Boolean

        razon = razon.Replace("""", "\""") ' Escapar comillas dobles

        Dim jsonData As String = $"{{""razon"": ""{razon}"", ""rif"": ""{rif}"", ""comprobante"": ""{comprobante}"", ""maquina"": ""{maquina}"", ""fecha"": ""{fecha}"", ""hora"": ""{hora}""}}"


        Return EjecutarPost($"notaCredito", jsonData)

    End Function

    ''' <summary>
    ''' One GET whose Success flag is the result. ImprimirCierre chooses between this cut and the Z
    ''' cut.
    ''' </summary>
    Public Shared Function ImprimirCorteX() As Boolean


        Return EjecutarGet($"corteX")

    End Function

    ''' <summary>
    ''' Same single-request pattern as the X cut, sent to the corteZ action.
    ''' </summary>
    Public Shared Function ImprimirCorteZ() As Boolean


        Return EjecutarGet($"corteZ")

    End Function

    ''' <summary>
    ''' Non-fiscal documents follow this order: this open, any number of lineaNoFiscal posts, then
    ''' cerrarDocNoFiscal. The voucher, slip and ticket routines below all keep that order.
    ''' </summary>
    Public Shared Function AbrirDocumentoNoFiscal() As Boolean

        Return EjecutarGet($"abrirDocNoFiscal")

    End Function

    ''' <summary>
    ''' Prints one line of the open non-fiscal document under the JSON key texto, the same key the
    ''' fiscal text and barcode actions use.
    ''' </summary>
    Public Shared Function ImprimirLineaNoFiscal(linea As String) As Boolean

        linea = linea.Replace("""", "\""") ' Escapar comillas dobles

        Dim jsonData As String = $"{{""texto"": ""{linea}""}}"


        Return EjecutarPost($"lineaNoFiscal", jsonData)

    End Function

    Public Shared Function CerrarDocumentoNoFiscal() As Boolean


        Return EjecutarGet($"cerrarDocNoFiscal")
    End Function

    ''' <summary>
    ''' Sends a raw printer command string through the helper's comando action. The IGTF "E|B|..."
    ''' command, the "U|" and "T|" barcode commands and the reprint commands all go through here.
    ''' </summary>
    Public Shared Function EnviarComando(comando$) As Boolean

        comando = comando.Replace("""", "\""") ' Escapar comillas dobles

        Dim jsonData As String = $"{{""comando"": ""{comando}""}}"

        Return EjecutarPost($"comando", jsonData)

    End Function

    ''' <summary>
    ''' Sends a status query by its one-letter code and returns the reply's message text. The
    ''' correlative and status routines require "OK" here before they read the data with
    ''' ObtenerUltimo.
    ''' </summary>
    Public Shared Function ObtenerStatus(consulta$) As String

        Return EjecutarGetMensaje($"status/{consulta}")
    End Function

    ''' <summary>
    ''' Returns the message text from the ultimo action. Callers parse it by comma-separated field
    ''' or by character offset, so its layout must not change for them.
    ''' </summary>
    Public Shared Function ObtenerUltimo() As String

        Return EjecutarGetMensaje($"ultimo")

    End Function

    ''' <summary>
    ''' Only barra is quote-escaped; monto goes into the JSON as given.
    ''' </summary>
    Public Shared Function AplicarDescuento(barra$, monto$) As Boolean


        barra = barra.Replace("""", "\""") ' Escapar comillas dobles

        Dim jsonData As String = $"{{""barra"": ""{barra}"", ""monto"": ""{monto}""}}"

        Return EjecutarPost($"descuento", jsonData)

    End Function

    Public Shared Function CortePapel() As Boolean

        Return EjecutarGet($"cortarPapel")

    End Function

    ''' <summary>
    ''' Posts the code under the texto key to the codigoBarra action. The invoice routine prints its
    ''' barcodes through raw commands instead.
    ''' </summary>
    Public Shared Function ImprimirCodigoBarra(codigo$) As Boolean


        codigo = codigo.Replace("""", "\""") ' Escapar comillas dobles

        Dim jsonData As String = $"{{""texto"": ""{codigo}""}}"

        Return EjecutarPost($"codigoBarra", jsonData)
    End Function

    ' ------------------------------------------- nuevo  ------------------------------------------

    Shared Function AbrirpuertoPNP(Puerto As String) As Boolean


        Dim Port As String = ""

        Try

            ' Tries to reach or start the helper but ignores the result. The port request is sent
            ' even if the helper did not start; it then fails on its own, and the method returns
            ' False.
            IniciarHelper()

            ' Trims and upper-cases before removing "COM", so " com3 " becomes "3". The second
            ' strip inside Abrirpuerto then finds nothing left to remove.
            Port = Trim(Puerto).ToUpper.Replace("COM", "")

            If Abrirpuerto(Port) Then
                Return True
            Else
                Return False
            End If
        Catch
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Passes the cerrarPuerto result straight through.
    ''' </summary>
    Shared Function CerrarpuertoPNP() As Boolean
        If Cerrarpuerto() Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Passes the abrirGaveta result straight through.
    ''' </summary>
    Shared Function AbrirGavetaPNP() As Boolean


        If AbrirGaveta() Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Prints a full fiscal invoice. Table 0 of Datos holds the header (client, IGTF amounts,
    ''' address, document numbers) and table 1 the item lines. The steps are: open the invoice, add
    ''' every line, apply IGTF or a subtotal, print the payment and trailer text, then totalize; the
    ''' result is whether totalization succeeded. If the invoice cannot be opened it returns False
    ''' without sending lines. Any unexpected exception is shown in a message box.
    ''' </summary>
    Shared Function ImprimirFacturaPNP(Datos As DataSet) As Boolean
        Try
            Dim Impuesto As String
            Dim CodBarraProd As String
            Dim CantArt As String
            Dim DescLinea As String
            Dim Resultadox As Boolean
            Dim Precio As String
            Dim CantidadComp As Decimal
            Dim Cantidad2 As Decimal
            Dim TempDonativo As String

            ' First row of DT_ComentariosImpresora, used as String.Format arguments for the
            ' configured comments and the QR content. Reading Rows(0) throws if that table is
            ' empty, before anything is printed.
            Dim dataComentImp As Object() = DT_ComentariosImpresora.Rows(0).ItemArray

            ' The client name is cut to its first 38 characters before the invoice is opened.
            If AbrirFacturaFiscal(Mid(Datos.Tables(0).Rows(0).Item("NomCliente"), 1, 38).ToString, Datos.Tables(0).Rows(0).Item("CodCliente").ToString) Then

                Dim TablaDetalle As New DataTable

                ' Works on a copy of the detail table, optionally sorted by description, so the
                ' caller's DataSet is not reordered. The name is set on the sorted copy because
                ' CopyToDataTable creates a table without one.
                If ConfigPOS.OrdenAlfabeticoImpDoc = True Then
                    TablaDetalle = (From row In Datos.Tables(1).Copy() Order By row.Field(Of String)("Descripcion")).CopyToDataTable
                    TablaDetalle.TableName = "LINE"
                Else
                    TablaDetalle = Datos.Tables(1).Copy()
                End If

                For i = 0 To TablaDetalle.Rows.Count - 1
                    '********************Donativo******************************
                    If TablaDetalle.Rows(i).Item("Donativo") Then
                        TempDonativo = TablaDetalle.Rows(i).Item("CodDonativo")
                        ' A donation line is left off the invoice only when its campaign is found
                        ' and IncluirEnFactura is False. If the lookup returns no tables or no HDR
                        ' row, the line is printed like any other.
                        Dim DtDonativo As DataSet = Ws.GetCampaniaDonacionSelectByCodigo(TempDonativo)
                        If DtDonativo.Tables.Count > 0 Then
                            If DtDonativo.Tables("HDR").Rows.Count > 0 Then
                                If Not DtDonativo.Tables("HDR").Rows(0).Item("IncluirEnFactura") Then
                                    Continue For 'La camapaña es efectuada de forma automatica en la emision del documento
                                End If
                            End If
                        End If
                    End If
                    '********************Fin Donativo******************************
                    'Traer porc de impuesto
                    If TablaDetalle.Rows(i).Item("PorcImpuesto").ToString = ConfigPOS.ImpresoraFiscal.PorcImp_G Then
                        ' The tax code is the integer rate followed by "00", left-padded to four
                        ' characters: a configured rate of "16" gives "1600", and "8" gives "800"
                        ' and then "0800". A rate that matches none of the three configured rates
                        ' is sent as "0000".
                        Impuesto = Convert.ToInt32(ConfigPOS.ImpresoraFiscal.PorcImp_G) & "00"
                        Impuesto = If(Len(Impuesto) < 4, "0" & Impuesto, Impuesto)

                    ElseIf TablaDetalle.Rows(i).Item("PorcImpuesto").ToString = ConfigPOS.ImpresoraFiscal.PorcImp_R Then
                        Impuesto = Convert.ToInt32(ConfigPOS.ImpresoraFiscal.PorcImp_R) & "00"
                        Impuesto = If(Len(Impuesto) < 4, "0" & Impuesto, Impuesto)

                    ElseIf TablaDetalle.Rows(i).Item("PorcImpuesto").ToString = ConfigPOS.ImpresoraFiscal.PorcImp_A Then
                        Impuesto = Convert.ToInt32(ConfigPOS.ImpresoraFiscal.PorcImp_A) & "00"
                        Impuesto = If(Len(Impuesto) < 4, "0" & Impuesto, Impuesto)

                    Else
                        Impuesto = "0000"

                    End If

                    ' The line quantity, consumed below in chunks.
                    CantidadComp = TablaDetalle.Rows(i).Item("Cantidad")


                    ' Splits a large quantity into repeated item lines of at most 999 each, all at
                    ' the same price: 2500 units go out as 999, 999 and 502. The loop runs while
                    ' any quantity remains, so a zero or negative quantity sends no item line. The
                    ' code, unit and serial text lines below are printed again for every chunk.
                    Do While CantidadComp > 999 Or CantidadComp > 0

                        If CantidadComp > 999 Then
                            Cantidad2 = 999
                        Else
                            Cantidad2 = CantidadComp
                        End If

                        ' Two decimals, with a decimal comma turned into a point: 2.5 becomes
                        ' "2,50" and then "2.50" under a comma-decimal culture. A chunk never
                        ' exceeds 999, so no group separator appears.
                        CantArt = FormatNumber(Cantidad2, 2)
                        CantArt = Replace(CantArt, ",", ".")

                        ' FormatNumber follows the current culture. With '.' grouping and ','
                        ' decimals, 1234.5 becomes "1.234,50", then "1234,50" once the group dots
                        ' are removed, then "1234.50".
                        Precio = FormatNumber(TablaDetalle.Rows(i).Item("Precio"), 2)
                        Precio = Trim(Replace(Precio, ".", ""))
                        Precio = Replace(Precio, ",", ".")

                        ' When the line has a discount, the price sent is the net unit price:
                        ' TotalLinea minus the line, loyalty and payment-method discounts, divided
                        ' by the whole line quantity. For example, a total of 100 with 10 of
                        ' discounts on 4 units gives 22.5, which a comma-decimal culture renders
                        ' as "22,5" and the replacements turn into "22.5". Each chunk carries that
                        ' same unit price.
                        If TablaDetalle.Rows(i).Item("MontoDescuento") > 0 Then
                            Precio = (CDbl(FormatNumber(TablaDetalle.Rows(i).Item("TotalLinea"), 2)) - CDbl(FormatNumber(TablaDetalle.Rows(i).Item("MontoDescuento") + TablaDetalle.Rows(i).Item("MontoDescuentoFidel") + TablaDetalle.Rows(i).Item("MontoDescuentoFormPago"), 2)))

                            Precio = Precio / CDbl(FormatNumber(TablaDetalle.Rows(i).Item("Cantidad"), 2))
                            Precio = Trim(Replace(Precio, ".", ""))
                            Precio = Replace(Precio, ",", ".")
                        End If


                        ' Cleared on every chunk, because both strings are rebuilt from the
                        ' options below.
                        DescLinea = ""
                        CodBarraProd = ""

                        ' With ImpCodArt on, the article code starts the code text.
                        If ConfigPOS.ImpresoraFiscal.ImpCodArt Then
                            CodBarraProd = CodBarraProd & TablaDetalle.Rows(i).Item("CodArticulo")
                        End If

                        ' The barcode is added only when it differs from the article code after
                        ' trimming and ignoring case. With both options on, code "A1" and barcode
                        ' "7591" give "A1 / 7591".
                        If ConfigPOS.ImpresoraFiscal.ImpCodBarArt Then
                            If UCase(Trim(CStr(TablaDetalle.Rows(i).Item("CodArticulo")))) <> UCase(Trim(CStr(TablaDetalle.Rows(i).Item("CodBarra")))) Then
                                CodBarraProd = CodBarraProd & (If(Len(CodBarraProd) > 0, " / ", "") & TablaDetalle.Rows(i).Item("CodBarra"))
                            End If
                        End If

                        ' With ImpDescArt on, the item line carries the article description.
                        If ConfigPOS.ImpresoraFiscal.ImpDescArt Then
                            DescLinea = DescLinea & TablaDetalle.Rows(i).Item("Descripcion")
                        End If

                        ' When there is both code text and a description, the code text is printed
                        ' as its own fiscal text line above the item, and the item line carries
                        ' the description. Without a description, the item line carries the
                        ' article code, so in that case a barcode-only code text is not printed.
                        If Len(CodBarraProd) > 0 Then

                            If Len(DescLinea) > 0 Then

                                Dim Resulta As Boolean = ImprimirTextoFiscal(CodBarraProd)
                                CodBarraProd = ""


                            Else
                                'Solo item
                                DescLinea = TablaDetalle.Rows(i).Item("CodArticulo")
                            End If
                        Else
                            If Len(DescLinea) > 0 Then
                                'Solo descripcio olo ya fue impreso
                            Else
                                'Solo cod de barra
                                DescLinea = TablaDetalle.Rows(i).Item("CodArticulo")
                            End If
                        End If

                        ' For goods sold by unit of measure, a "UM: " line is printed before the
                        ' item; service articles skip it.
                        If (ConfigPOS.VentaPorUndMed = True AndAlso Not CBool(TablaDetalle.Rows(i).Item("ArtServicio"))) Then

                            Dim Medida As String = "UM: " & TablaDetalle.Rows(i).Item("ArtUMVenta")
                            Dim ResultS As Boolean = ImprimirTextoFiscal(Medida)
                        End If

                        If ConfigPOS.ImpresoraFiscal.ImpSerialArt = True Then

                            Dim Serial As String

                            ' A null or empty serial prints nothing. A serial longer than 20
                            ' characters keeps only its last 20, so a 25-character serial keeps
                            ' characters 6 to 25.
                            If (IsDBNull(TablaDetalle.Rows(i).Item("Serial")) OrElse IsNothing(TablaDetalle.Rows(i).Item("Serial")) OrElse TablaDetalle.Rows(i).Item("Serial") = "") Then
                                Serial = ""
                            ElseIf (Len(TablaDetalle.Rows(i).Item("Serial")) > 20) Then
                                Dim len1 = Len(TablaDetalle.Rows(i).Item("Serial"))
                                Dim cadena As String = TablaDetalle.Rows(i).Item("Serial")
                                Serial = cadena.Substring(len1 - 20, 20)

                            Else
                                Serial = TablaDetalle.Rows(i).Item("Serial")

                            End If

                            If Serial <> "" Then
                                Dim Serie As String = "SN: " & Serial
                                ImprimirTextoFiscal(Serie)

                            End If
                        End If

' If the helper rejects the item line, the same line is sent again at once. The quantity is
' reduced only after a success, so no chunk is skipped. The text lines above are not resent on a
' retry.
Reieidos:
                        If AgregarReneglon(DescLinea, CantArt, Precio, Impuesto) = False Then

                            GoTo Reieidos
                        Else
                            CantidadComp = CantidadComp - Cantidad2
                        End If
                    Loop
                Next

                ' The IGTF amount and base come from the header row. When the amount is positive,
                ' the IGTF command takes the place of the plain subtotal.
                Dim MontoIGTF As Decimal : MontoIGTF = 0 : Dim BaseIGTF As Decimal : BaseIGTF = 0

                MontoIGTF = CDec(Datos.Tables(0).Rows(0).Item("MontoIGTF"))
                BaseIGTF = CDec(Datos.Tables(0).Rows(0).Item("BaseIGTF"))

                If MontoIGTF > 0 Then
                    Dim BaseIGTFAdic As Decimal : BaseIGTFAdic = 0

                    BaseIGTFAdic = BaseIGTF
                    ' When AplicaIGTFNC is set, BaseIGTFNC is added to the base before it is sent.
                    If AplicaIGTFNC Then

                        BaseIGTFAdic = BaseIGTFAdic + BaseIGTFNC

                    End If

                    ' The base is sent in hundredths with no separators. Under a '.'-grouping,
                    ' ','-decimal culture, 1234.5 formats as "1.234,50" and becomes "123450", so
                    ' the command is "E|B|123450".
                    Dim BaseIGTFComp As String = FormatNumber(BaseIGTFAdic, 2)
                    BaseIGTFComp = Trim(Replace(BaseIGTFComp, ".", ""))
                    BaseIGTFComp = Replace(BaseIGTFComp, ",", "")

                    Dim ResIGTF As Boolean = EnviarComando("E|B|" & BaseIGTFComp)

                    Resultadox = ResIGTF

                Else
                    'Subtotals venta normal
                    Resultadox = SubTotallizarDocFiscal()
                End If


                ' The trailer text is printed only if the subtotal or IGTF step succeeded.
                ' Totalization below runs in either case.
                If Resultadox Then

                    ' This inner Try swallows any error in the trailer, so the document still
                    ' reaches totalization.
                    Try

                        ' Payment lines come from the open payment form. A credit sale first adds
                        ' a "Credito" line, then each payment row prints its type label and its
                        ' amount with two decimals.
                        If Frm_Pago.Btn_Credito.Checked Then

                            Dim Resulta4 As Boolean = ImprimirTextoFiscal("Credito")

                        End If


                        For iidx = 0 To Frm_Pago.Grd_Pagos.Rows.Count - 1
                            ' Rows of type "Efectivo OM" and "Transferencia OM" are not printed.
                            If Frm_Pago.Grd_Pagos.Rows(iidx).Cells("TipoCobro").Value = "Efectivo OM" Or Frm_Pago.Grd_Pagos.Rows(iidx).Cells("TipoCobro").Value = "Transferencia OM" Then
                                Continue For
                            End If
                            If Frm_Pago.Grd_Pagos.Rows(iidx).Cells("TipoCobro").Value = "EFECTIVO" Then
                                Dim Ctpago As String = FormatNumber(Frm_Pago.Grd_Pagos.Rows(iidx).Cells("Monto").Value, 2)
                                Dim Resulta4 As Boolean
                                Resulta4 = ImprimirTextoFiscal("Efectivo: " & Ctpago)

                            ElseIf Frm_Pago.Grd_Pagos.Rows(iidx).Cells("TipoCobro").Value = "Cheque" Then
                                Dim Cheque As String = FormatNumber(Frm_Pago.Grd_Pagos.Rows(iidx).Cells("Monto").Value, 2)
                                Dim Resulta4 As Boolean
                                Resulta4 = ImprimirTextoFiscal("Cheque: " & Cheque)

                            ElseIf Frm_Pago.Grd_Pagos.Rows(iidx).Cells("TipoCobro").Value = "Tarjeta débito" Then
                                Dim TD As String = FormatNumber(Frm_Pago.Grd_Pagos.Rows(iidx).Cells("Monto").Value, 2)
                                Dim Resulta4 As Boolean
                                Resulta4 = ImprimirTextoFiscal("Tarjeta débito: " & TD)

                            ElseIf Frm_Pago.Grd_Pagos.Rows(iidx).Cells("TipoCobro").Value = "Tarjeta crédito" Then
                                Dim TC As String = FormatNumber(Frm_Pago.Grd_Pagos.Rows(iidx).Cells("Monto").Value, 2)
                                Dim Resulta4 As Boolean
                                Resulta4 = ImprimirTextoFiscal("Tarjeta crédito: " & TC)

                            ElseIf Frm_Pago.Grd_Pagos.Rows(iidx).Cells("TipoCobro").Value = "Tarjeta alimentación" Then
                                Dim TA As String = FormatNumber(Frm_Pago.Grd_Pagos.Rows(iidx).Cells("Monto").Value, 2)
                                Dim Resulta4 As Boolean
                                Resulta4 = ImprimirTextoFiscal("Tarjeta alimentación: " & TA)

                            ElseIf Frm_Pago.Grd_Pagos.Rows(iidx).Cells("TipoCobro").Value = "Pago Nota de crédito" Then
                                Dim NC As String = FormatNumber(Frm_Pago.Grd_Pagos.Rows(iidx).Cells("Monto").Value, 2)
                                Dim Resulta4 As Boolean
                                Resulta4 = ImprimirTextoFiscal("Nota de crédito: " & NC)

                            ElseIf Frm_Pago.Grd_Pagos.Rows(iidx).Cells("TipoCobro").Value = "Transferencia" Then
                                Dim TR As String = FormatNumber(Frm_Pago.Grd_Pagos.Rows(iidx).Cells("Monto").Value, 2)
                                Dim Resulta4 As Boolean
                                Resulta4 = ImprimirTextoFiscal("Transferencia: " & TR)

                            ElseIf Frm_Pago.Grd_Pagos.Rows(iidx).Cells("TipoCobro").Value = "Cashea" Then
                                Dim CS As String = FormatNumber(Frm_Pago.Grd_Pagos.Rows(iidx).Cells("Monto").Value, 2)
                                Dim Resulta4 As Boolean
                                Resulta4 = ImprimirTextoFiscal("Cashea: " & CS)
                            Else
                                ' Any payment type not listed above is printed with the "Efectivo:
                                ' " label.
                                Dim Cte As String = FormatNumber(Frm_Pago.Grd_Pagos.Rows(iidx).Cells("Monto").Value, 2)
                                Dim Resulta4 As Boolean
                                Resulta4 = ImprimirTextoFiscal("Efectivo: " & Cte)
                            End If

                        Next

                        ' The discount shown on the main form is printed when it is positive once
                        ' the currency symbol is removed.
                        If CDec(Globales.RemCurSymbol(Frm_Main.txt_descuento.Text)) > 0 Then

                            Dim Descuento As String = FormatNumber(CDec(RemCurSymbol(Frm_Main.txt_descuento.Text)), 2)
                            Dim Resulta4 As Boolean = ImprimirTextoFiscal("Monto descuento: " & Descuento)
                        End If

                        ' The address is printed in slices: characters 1 to 40 after "Direccion:
                        ' ", then 41 to 90 and 91 to 140 on their own lines. A 100-character
                        ' address takes three lines, anything past 140 characters is not printed,
                        ' and a dashed separator line follows.
                        Dim Conta As Integer = Datos.Tables(0).Rows(0).Item("Direccion").ToString.Length

                        'imprimir direccion
                        If Conta > 0 Then

                            If Conta <= 40 Then
                                Dim Resulta4 As Boolean = ImprimirTextoFiscal("Direccion: " & Mid(Datos.Tables(0).Rows(0).Item("Direccion"), 1, 40).ToString)

                            ElseIf Conta <= 90 Then
                                Dim Resulta4 As Boolean = ImprimirTextoFiscal("Direccion: " & Mid(Datos.Tables(0).Rows(0).Item("Direccion"), 1, 40).ToString)
                                Dim Resulta5 As Boolean = ImprimirTextoFiscal(Mid(Datos.Tables(0).Rows(0).Item("Direccion"), 41, 50).ToString)
                            Else
                                Dim Resulta4 As Boolean = ImprimirTextoFiscal("Direccion: " & Mid(Datos.Tables(0).Rows(0).Item("Direccion"), 1, 40).ToString)
                                Dim Resulta5 As Boolean = ImprimirTextoFiscal(Mid(Datos.Tables(0).Rows(0).Item("Direccion"), 41, 50).ToString)
                                Dim Resulta6 As Boolean = ImprimirTextoFiscal(Mid(Datos.Tables(0).Rows(0).Item("Direccion"), 91, 50).ToString)
                            End If
                            Dim Resulta8 As Boolean = ImprimirTextoFiscal("----------------------------------------")
                        End If


                        ' The POS document number is printed before the configured header and
                        ' footer comments.
                        Dim ResultND As Boolean = ImprimirTextoFiscal("Nro Doc POS: " & Datos.Tables(0).Rows(0).Item("NumFactura"))
                        'Imprimir los comentarios uno por uno, manteniendo el orden secuencial
                        Dim comentarios() As String = {ConfigPOS.ImpresoraFiscal.ComentarioCabecera1,
                                                       ConfigPOS.ImpresoraFiscal.ComentarioCabecera2,
                                                       ConfigPOS.ImpresoraFiscal.ComentarioCabecera3,
                                                       ConfigPOS.ImpresoraFiscal.ComentarioCabecera4,
                                                       ConfigPOS.ImpresoraFiscal.ComentarioCabecera5,
                                                       ConfigPOS.ImpresoraFiscal.ComentarioCabecera6,
                                                       ConfigPOS.ImpresoraFiscal.ComentarioCabecera7,
                                                       ConfigPOS.ImpresoraFiscal.ComentarioCabecera8,
                                                       ConfigPOS.ImpresoraFiscal.ComentarioPie1,
                                                       ConfigPOS.ImpresoraFiscal.ComentarioPie2,
                                                       ConfigPOS.ImpresoraFiscal.ComentarioPie3,
                                                       ConfigPOS.ImpresoraFiscal.ComentarioPie4,
                                                       ConfigPOS.ImpresoraFiscal.ComentarioPie5,
                                                       ConfigPOS.ImpresoraFiscal.ComentarioPie6,
                                                       ConfigPOS.ImpresoraFiscal.ComentarioPie7,
                                                       ConfigPOS.ImpresoraFiscal.ComentarioPie8}

                        ' Iterar a través de los comentarios en el orden normal
                        For Each comentario As String In comentarios
                            ' Usamos nuestro método auxiliar para procesar y enviar cada comentario
                            Dim comentarioTrim As String = If(comentario?.ToString().Trim(), "")
                            ' Blank or Nothing comments are skipped. Each remaining comment is
                            ' formatted with dataComentImp and printed as a fiscal text line, in
                            ' the array's order.
                            If comentarioTrim.Length > 0 Then
                                ProcesarYEnviarComandoComentario(comentarioTrim, dataComentImp)
                            End If
                        Next
                    Catch
                    End Try

                    ' With PrintCodBarra on, one of two commands is sent, and neither result is
                    ' checked. For QR, ContenidoCodigoBarra is formatted with dataComentImp and
                    ' sent as a "U|" command. Otherwise the fiscal ticket number is sent as a "T|"
                    ' command.
                    If ConfigPOS.ImpresoraFiscal.PrintCodBarra Then

                        If ConfigPOS.ImpresoraFiscal.FormatoCodBarra = "QR" Then

                            Dim DatosxQR As String = String.Format(ConfigPOS.ImpresoraFiscal.ContenidoCodigoBarra.ToString(), dataComentImp)
                            Dim cmQR = $"U|{DatosxQR}"

                            EnviarComando(cmQR)
                        Else

                            Dim CmdBarra As String = $"T|{Datos.Tables(0).Rows(0).Item("NumTicketFiscal")}"
                            'Imprimir Codigo de barra
                            Dim res1 As Boolean = EnviarComando(CmdBarra)
                        End If

                    End If

                End If

                ' Totalization closes the invoice whatever happened in the trailer, and its
                ' success alone decides the return value.
                Dim Respxx As Boolean = TotalizarCerrarDocFiscal()
                If Respxx Then
                    Return True
                Else
                    Return False
                End If

            Else
                Return False
            End If

        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(ex.ToString, "Error imprimiendo factura")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Sends the raw reprint command with type field 1 and the given document number. The
    ''' credit-note reprint differs only in that field.
    ''' </summary>
    Shared Function ReImprimirFacturaPNP(NDocumento As String) As Boolean

        Try

            Dim Resulta As Boolean = EnviarComando($"º|1|{NDocumento}")

            If Resulta Then
                Return True
            Else
                Return False
            End If
        Catch
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Prints a fiscal credit note using the invoice's line logic. The note is opened against the
    ''' affected fiscal number, the printer serial and the issue date, the IGTF base comes from the
    ''' credit-note form, and the only trailer text is the discount. Unlike the invoice, item lines
    ''' are sent once with no retry, the barcode is never added to the code text, and the client
    ''' name is not shortened.
    ''' </summary>
    Public Shared Function ImprimirNotaCreditoPNP(Datos As DataSet) As Boolean

        Try

            Dim Impuesto As String
            Dim CodBarraProd As String
            Dim CantArt As String
            Dim DescLinea As String
            Dim Resultadox As Boolean = False
            Dim Precio As String
            Dim CantidadComp As Decimal
            Dim Cantidad2 As Decimal
            Dim TempDonativo As String

            Dim FechaEmision As Date = CDate(Datos.Tables(0).Rows(0).Item("FechaFactura"))
            ' The original invoice date is sent as a two-digit day, a two-digit month and a
            ' four-digit year with no separators: day 5 of month 3 gives "0503" followed by the
            ' year.
            Dim FechaEmitFormato As String = $"{If(FechaEmision.Day < 10, $"0{FechaEmision.Day}", FechaEmision.Day)}{If(FechaEmision.Month < 10, $"0{FechaEmision.Month}", FechaEmision.Month)}{$"{FechaEmision.Year}"}"

            ' The time sent is the current time, not the invoice's, in 24-hour HH:mm form; 9:07
            ' becomes "09:07".
            Dim horaActual As DateTime = DateTime.Now
            ' Extraer la parte de la hora del valor DateTime
            Dim horaSolo As String = $"{If(horaActual.Hour < 10, $"0{horaActual.Hour}", horaActual.Hour)}:{If(horaActual.Minute < 10, $"0{horaActual.Minute}", horaActual.Minute)}"

            ' NumFactFiscalAfectada and SerialImpresoraFiscalAfectada are passed as the
            ' comprobante and maquina fields.
            If AbrirNotaCredito(Datos.Tables(0).Rows(0).Item("NomCliente").ToString, Datos.Tables(0).Rows(0).Item("CodCliente").ToString, Datos.Tables(0).Rows(0).Item("NumFactFiscalAfectada"), Datos.Tables(0).Rows(0).Item("SerialImpresoraFiscalAfectada"), FechaEmitFormato, horaSolo) Then

                Dim TablaDetalle As New DataTable
                If ConfigPOS.OrdenAlfabeticoImpDoc = True Then
                    ' Sorted or plain copy, exactly as in the invoice, so the caller's table keeps
                    ' its order.
                    TablaDetalle = (From row In Datos.Tables(1).Copy() Order By row.Field(Of String)("Descripcion")).CopyToDataTable
                    TablaDetalle.TableName = "LINE"
                Else
                    TablaDetalle = Datos.Tables(1).Copy()
                End If

                For i = 0 To TablaDetalle.Rows.Count - 1

                    '********************Donativo******************************
                    If TablaDetalle.Rows(i).Item("Donativo") Then
                        TempDonativo = TablaDetalle.Rows(i).Item("CodDonativo")
                        ' Same donation rule as the invoice: the line is dropped only for a found
                        ' campaign whose IncluirEnFactura is False.
                        Dim DtDonativo As DataSet = Ws.GetCampaniaDonacionSelectByCodigo(TempDonativo)

                        If DtDonativo.Tables.Count > 0 Then
                            If DtDonativo.Tables("HDR").Rows.Count > 0 Then
                                If Not DtDonativo.Tables("HDR").Rows(0).Item("IncluirEnFactura") Then
                                    Continue For 'La camapaña es efectuada de forma automatica en la emision del documento
                                End If
                            End If
                        End If
                    End If
                    '********************Fin Donativo******************************

                    'Traer porc de impuesto
                    If TablaDetalle.Rows(i).Item("PorcImpuesto").ToString = ConfigPOS.ImpresoraFiscal.PorcImp_G Then
                        ' Same four-character tax code as the invoice, with "0000" for any
                        ' unmatched rate.
                        Impuesto = Convert.ToInt32(ConfigPOS.ImpresoraFiscal.PorcImp_G) & "00"
                        Impuesto = If(Len(Impuesto) < 4, "0" & Impuesto, Impuesto)

                    ElseIf TablaDetalle.Rows(i).Item("PorcImpuesto").ToString = ConfigPOS.ImpresoraFiscal.PorcImp_R Then
                        Impuesto = Convert.ToInt32(ConfigPOS.ImpresoraFiscal.PorcImp_R) & "00"
                        Impuesto = If(Len(Impuesto) < 4, "0" & Impuesto, Impuesto)

                    ElseIf TablaDetalle.Rows(i).Item("PorcImpuesto").ToString = ConfigPOS.ImpresoraFiscal.PorcImp_A Then
                        Impuesto = Convert.ToInt32(ConfigPOS.ImpresoraFiscal.PorcImp_A) & "00"
                        Impuesto = If(Len(Impuesto) < 4, "0" & Impuesto, Impuesto)

                    Else
                        Impuesto = "0000"

                    End If

                    CantidadComp = TablaDetalle.Rows(i).Item("Cantidad")


                    ' Same 999-unit chunking as the invoice, so 2500 units become three item
                    ' lines.
                    Do While CantidadComp > 999 Or CantidadComp > 0

                        If CantidadComp > 999 Then
                            Cantidad2 = 999
                        Else
                            Cantidad2 = CantidadComp
                        End If

                        CantArt = FormatNumber(Cantidad2, 2)
                        CantArt = Replace(CantArt, ",", ".")


                        Precio = FormatNumber(TablaDetalle.Rows(i).Item("Precio"), 2)
                        Precio = Trim(Replace(Precio, ".", ""))
                        Precio = Replace(Precio, ",", ".")
                        'Si se le aplicaron descuentos a cada línea calcular el precio hallado y
                        'Enviarlo al momento de ingresar los detalles de las facturas
                        'Que el precio sea la resultante en detalle LINEA
                        If TablaDetalle.Rows(i).Item("MontoDescuento") > 0 Then
                            ' Net unit price after the line, loyalty and payment-method discounts,
                            ' divided by the full line quantity as in the invoice.
                            Precio = (CDbl(FormatNumber(TablaDetalle.Rows(i).Item("TotalLinea"), 2)) - CDbl(FormatNumber(TablaDetalle.Rows(i).Item("MontoDescuento") + TablaDetalle.Rows(i).Item("MontoDescuentoFidel") + TablaDetalle.Rows(i).Item("MontoDescuentoFormPago"), 2)))

                            Precio = Precio / CDbl(FormatNumber(TablaDetalle.Rows(i).Item("Cantidad"), 2))
                            Precio = Trim(Replace(Precio, ".", ""))
                            Precio = Replace(Precio, ",", ".")
                        End If

                        DescLinea = ""
                        CodBarraProd = ""

                        ' Only the article code forms the code text here; the barcode option is
                        ' not applied to credit notes.
                        If ConfigPOS.ImpresoraFiscal.ImpCodArt Then
                            CodBarraProd = CodBarraProd & TablaDetalle.Rows(i).Item("CodArticulo")
                        End If

                        If ConfigPOS.ImpresoraFiscal.ImpDescArt Then
                            DescLinea = DescLinea & TablaDetalle.Rows(i).Item("Descripcion")
                        End If

                        If Len(CodBarraProd) > 0 Then

                            If Len(DescLinea) > 0 Then

                                Dim Resulta As Boolean = ImprimirTextoFiscal(CodBarraProd)
                                CodBarraProd = ""


                            Else
                                'Solo item
                                DescLinea = TablaDetalle.Rows(i).Item("CodArticulo")
                            End If
                        Else
                            If Len(DescLinea) > 0 Then
                                'Solo descripcio olo ya fue impreso
                            Else
                                'Solo cod de barra
                                DescLinea = TablaDetalle.Rows(i).Item("CodArticulo")
                            End If
                        End If

                        If (ConfigPOS.VentaPorUndMed = True AndAlso Not CBool(TablaDetalle.Rows(i).Item("ArtServicio"))) Then

                            Dim Medida As String = "UM: " & TablaDetalle.Rows(i).Item("ArtUMVenta")
                            Dim ResultS As Boolean = ImprimirTextoFiscal(Medida)
                        End If

                        If ConfigPOS.ImpresoraFiscal.ImpSerialArt = True Then

                            Dim Serial As String

                            If (IsDBNull(TablaDetalle.Rows(i).Item("Serial")) OrElse IsNothing(TablaDetalle.Rows(i).Item("Serial")) OrElse TablaDetalle.Rows(i).Item("Serial") = "") Then
                                Serial = ""
                            ElseIf (Len(TablaDetalle.Rows(i).Item("Serial")) > 20) Then
                                Dim len1 = Len(TablaDetalle.Rows(i).Item("Serial"))
                                Dim cadena As String = TablaDetalle.Rows(i).Item("Serial")
                                Serial = cadena.Substring(len1 - 20, 20)

                            Else
                                Serial = TablaDetalle.Rows(i).Item("Serial")

                            End If

                            If Serial <> "" Then
                                Dim Serie As String = "SN: " & Serial
                                Dim ResultS As Boolean = ImprimirTextoFiscal(Serie)

                            End If
                        End If
                        ' Each chunk is sent once, and the quantity is reduced whatever the helper
                        ' answers.
                        Dim ResQ As Boolean = AgregarReneglon(DescLinea, CantArt, Precio, Impuesto)

                        CantidadComp = CantidadComp - Cantidad2
                    Loop
                Next

                ' The IGTF decision uses the amount shown on the credit-note form. For a total
                ' note, the base comes from the original invoice data held by that form; otherwise
                ' it comes from the base field on the form. Either base is sent in hundredths, as
                ' in the invoice.
                If CDec(RemCurSymbol(Frm_NotaCredito.Txt_IGTF.Text)) > 0 Then

                    Dim BaseIGTF As Decimal : BaseIGTF = 0

                    If Frm_NotaCredito.Cbo_TipoNotaCredito.Text = "Total" Then

                        BaseIGTF = CDec(Frm_NotaCredito.DatosFactura.Tables(0).Rows(0).Item("BaseIGTF"))

                        Dim BaseIGTFComp As String = FormatNumber(BaseIGTF, 2)
                        BaseIGTFComp = Trim(Replace(BaseIGTFComp, ".", ""))
                        BaseIGTFComp = Replace(BaseIGTFComp, ",", "")

                        Dim ResIGTF As Boolean = EnviarComando("E|B|" & BaseIGTFComp)

                        Resultadox = ResIGTF

                    Else


                        BaseIGTF = CDec(RemCurSymbol(Frm_NotaCredito.Txt_BaseIGTF.Text))

                        Dim BaseIGTFComp As String = FormatNumber(BaseIGTF, 2)
                        BaseIGTFComp = Trim(Replace(BaseIGTFComp, ".", ""))
                        BaseIGTFComp = Replace(BaseIGTFComp, ",", "")

                        Dim ResIGTF As Boolean = EnviarComando("E|B|" & BaseIGTFComp)

                        Resultadox = ResIGTF

                    End If


                Else
                    'Subtotals venta normal
                    Resultadox = SubTotallizarDocFiscal()
                End If


                ' The discount line is printed only when the subtotal or IGTF step succeeded.
                If Resultadox = True Then

                    If CDec(RemCurSymbol(Frm_NotaCredito.Txt_Descuento.Text)) > 0 Then

                        Dim Descuento As String = FormatNumber(CDec(RemCurSymbol(Frm_NotaCredito.Txt_Descuento.Text)), 2)
                        Dim Resulta4 As Boolean = ImprimirTextoFiscal("Monto descuento: " & Descuento)
                    End If

                End If

                ' Totalization runs even if the previous step failed, and its result is returned.
                Dim Respxx As Boolean = TotalizarCerrarDocFiscal()
                If Respxx = True Then
                    Return True
                Else
                    Return False
                End If

            Else
                Return False
            End If


        Catch ex As Exception

            FrmMensaje_SoloAceptar.Show(ex.ToString, "Error imprimiendo nota de crédito")
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Same raw reprint command as the invoice's, with type field 2.
    ''' </summary>
    Shared Function ReImprimirNotaCreditoPNP(NDocumento As String) As Boolean

        Try

            Dim Resulta As Boolean = EnviarComando($"º|2|{NDocumento}")
            If Resulta = True Then
                Return True
            Else
                Return False
            End If
        Catch
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Prints a card voucher as a non-fiscal document: a label line indented with spaces, a blank
    ''' line, then the message split on carriage returns. Each line's result is ignored; the close
    ''' result is returned. A failed open returns False without trying to close.
    ''' </summary>
    Shared Function Voucher(mensaje As String) As Boolean


        Try

            Dim Respuesta As Boolean
            Respuesta = AbrirDocumentoNoFiscal()

            If Respuesta = True Then


                'Se obvio el enter
                Respuesta = ImprimirLineaNoFiscal("                    MERCHANT")
                Dim Resulta3 As Boolean = ImprimirLineaNoFiscal(" ")

                ' Splitting on CR and then removing LF handles both CR and CRLF endings, so "A" CR
                ' LF "B" prints "A" and "B". A trailing CR adds one empty line at the end.
                Dim lineas = mensaje.Split(Chr(13))


                For n = 0 To lineas.Count - 1
                    Dim TextoRespuesta As String = lineas(n).Replace(Chr(10), "")
                    Respuesta = ImprimirLineaNoFiscal(TextoRespuesta)

                Next

            Else
                Return False
            End If


            Respuesta = CerrarDocumentoNoFiscal()
            If Respuesta = True Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(ex.ToString, "Error imprimiendo Voucher")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Same layout and flow as Voucher, with the "SITEF" heading.
    ''' </summary>
    Public Shared Function VoucherSitef(mensaje As String) As Boolean


        Try

            Dim Respuesta As Boolean
            Respuesta = AbrirDocumentoNoFiscal()

            If Respuesta = True Then


                'Se obvio el enter
                Respuesta = ImprimirLineaNoFiscal("                    SITEF")
                Dim Resulta3 As Boolean = ImprimirLineaNoFiscal(" ")

                Dim lineas = mensaje.Split(Chr(13))


                For n = 0 To lineas.Count - 1
                    Dim TextoRespuesta As String = lineas(n).Replace(Chr(10), "")
                    Respuesta = ImprimirLineaNoFiscal(TextoRespuesta)

                Next

            Else
                Return False
            End If


            Respuesta = CerrarDocumentoNoFiscal()
            If Respuesta = True Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(ex.ToString, "Error imprimiendo Voucher")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Same layout and flow as Voucher, with the "INSTAPAGO" heading.
    ''' </summary>
    Public Shared Function VoucherInstaPago(mensaje As String) As Boolean

        Try

            Dim Respuesta As Boolean
            Respuesta = AbrirDocumentoNoFiscal()

            If Respuesta = True Then


                'Se obvio el enter
                Respuesta = ImprimirLineaNoFiscal("                    INSTAPAGO")
                Dim Resulta3 As Boolean = ImprimirLineaNoFiscal(" ")

                Dim lineas = mensaje.Split(Chr(13))


                For n = 0 To lineas.Count - 1
                    Dim TextoRespuesta As String = lineas(n).Replace(Chr(10), "")
                    Respuesta = ImprimirLineaNoFiscal(TextoRespuesta)

                Next

            Else
                Return False
            End If


            Respuesta = CerrarDocumentoNoFiscal()
            If Respuesta = True Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(ex.ToString, "Error imprimiendo Voucher")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Prints a cash-withdrawal slip from the values currently on the withdrawal and main forms.
    ''' The texts are printed exactly as those controls show them.
    ''' </summary>
    Shared Function EgresoCajaPNP() As Boolean

        Try

            Dim Respuesta As Boolean
            Respuesta = AbrirDocumentoNoFiscal()

            If Respuesta = True Then


                'Se obvio el enter
                Dim Resulta3 As Boolean = ImprimirLineaNoFiscal("Egreso de Caja: " & Frm_Egresos.Txt_codigo.Text)
                Dim Resulta4 As Boolean = ImprimirLineaNoFiscal("Fecha: " & Frm_Main.lblfecha.Text)
                Dim Resulta5 As Boolean = ImprimirLineaNoFiscal("Tipo: " & Frm_Egresos.Cmb_tipo.Text)
                Dim Resulta6 As Boolean = ImprimirLineaNoFiscal("Monto: " & Frm_Egresos.Txt_monto.Text)

            Else
                Return False
            End If


            Respuesta = CerrarDocumentoNoFiscal()
            If Respuesta = True Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(ex.ToString, "Error imprimiendo egreso de caja")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Prints a pre-bill from the grid on the load form. Each row shows the first 20 characters of
    ''' its description, three spaces, and the quantity with two decimals. An empty grid prints only
    ''' the header line.
    ''' </summary>
    Shared Function PrecuentaPNP() As Boolean


        Try

            Dim i As Integer

            Dim Respuesta As Boolean
            Respuesta = AbrirDocumentoNoFiscal()

            If Respuesta = True Then


                'Se obvio el enter
                Dim Resulta3 As Boolean = ImprimirLineaNoFiscal("Precuenta: " & Frm_CargarFacturaE.ClientePrecuenta)


                If Frm_CargarFacturaE.grd_linea.Rows.Count > 0 Then

                    For i = 0 To Frm_CargarFacturaE.grd_linea.Rows.Count - 1

                        Dim Resulta2 As Boolean = ImprimirLineaNoFiscal("Producto: " & Mid(CStr(Frm_CargarFacturaE.grd_linea.Rows(i).Cells("Descripcion").Value), 1, 20).ToString & "   " & FormatNumber(Frm_CargarFacturaE.grd_linea.Rows(i).Cells("Cantidad").Value, 2).ToString)

                    Next

                End If
            Else
                Return False
            End If


            Respuesta = CerrarDocumentoNoFiscal()
            If Respuesta = True Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(ex.ToString, "Error imprimiendo precuenta")
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Prints a raffle ticket from the first row of the DatosSorteo table. Individual line results
    ''' are ignored, and only the close result decides success.
    ''' </summary>
    Shared Function TicketSorteo(DatosTicket As DataSet) As Boolean

        Try
            If AbrirDocumentoNoFiscal() Then

                ImprimirLineaNoFiscal($"                    SORTEO")
                ImprimirLineaNoFiscal($" ")
                ImprimirLineaNoFiscal($"NroTicket: {DatosTicket.Tables("DatosSorteo").Rows(0).Item("NroTicket")}")
                ImprimirLineaNoFiscal($"Cod. Sorteo: {DatosTicket.Tables("DatosSorteo").Rows(0).Item("CodSorteo")}")
                ImprimirLineaNoFiscal($"{DatosTicket.Tables("DatosSorteo").Rows(0).Item("NomSorteo")}")
                ImprimirLineaNoFiscal($"            DATOS DE CLIENTE")
                ImprimirLineaNoFiscal($"Rif: {DatosTicket.Tables("DatosSorteo").Rows(0).Item("CodCliente")}")
                ImprimirLineaNoFiscal($"Razon Social: {DatosTicket.Tables("DatosSorteo").Rows(0).Item("NomCliente")}")
                ImprimirLineaNoFiscal($"Direccion: {DatosTicket.Tables("DatosSorteo").Rows(0).Item("Direccion")}")
                ImprimirLineaNoFiscal($"Telefono: {DatosTicket.Tables("DatosSorteo").Rows(0).Item("Telefono")}")
                ImprimirLineaNoFiscal($"Correo: {DatosTicket.Tables("DatosSorteo").Rows(0).Item("Correo")}")

                If CerrarDocumentoNoFiscal Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If

        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(ex.ToString, "Error imprimiendo Voucher")
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Prints a quote as a non-fiscal document with amounts in US dollars. Each "$" placed just
    ''' before an interpolation hole is printed literally as a currency sign.
    ''' </summary>
    Shared Function ImprimirCotizacionPNP(Datos As DataSet) As Boolean

        Try

            If AbrirDocumentoNoFiscal() = False Then Return False

            ImprimirLineaNoFiscal($"Telefono: {ConfigEmpresa.Telefono1}")
            ImprimirLineaNoFiscal($"Correo: {ConfigEmpresa.Correo}")
            ImprimirLineaNoFiscal($"                  COTIZACIÓN")
            ImprimirLineaNoFiscal($"Nro. Cotización: {Datos.Tables("HDR").Rows(0).Item("NumTicketFiscal")}")
            ImprimirLineaNoFiscal($"DATOS DEL CLIENTE")
            ImprimirLineaNoFiscal($"Rif: {Datos.Tables("HDR").Rows(0).Item("CodCliente")}")
            ImprimirLineaNoFiscal($"Razon Social: {Datos.Tables("HDR").Rows(0).Item("NomCliente")}")
            ImprimirLineaNoFiscal($"Direccion: {Datos.Tables("HDR").Rows(0).Item("Direccion")}")
            For Each Linea As DataRow In Datos.Tables("LINE").Rows
                ImprimirLineaNoFiscal($"Producto: {Linea.Item("CodArticulo")}")
                ImprimirLineaNoFiscal($"{Linea.Item("Descripcion")}")
                ' The quantity uses the interface's configured number of decimals, while money
                ' amounts use two.
                ImprimirLineaNoFiscal($"Cantidad: {FormatNumber(Linea.Item("Cantidad"), ConfigPOS.Interfaces.NumDecimalesCantidad)}")
                ImprimirLineaNoFiscal($"Precio: ${FormatNumber(Linea.Item("PrecioUsd"), 2)}")
                ImprimirLineaNoFiscal($"Descuento: {FormatNumber(Linea.Item("PorcDescuento"), 2)}%  ${FormatNumber(Linea.Item("DescuentoUSD"), 2)}")
                ImprimirLineaNoFiscal($"Total: ${FormatNumber(Linea.Item("TotalLineaDespDescUsd"), 2)}")
            Next

            ' Subtotal and tax are summed over all LINE rows. The header's loyalty and
            ' payment-method discounts are divided by TasaUSD to convert them to dollars. For
            ' example, a subtotal of 100, tax of 16 and header discounts of 80 at a rate of 40
            ' give a discount of 2 and a total of 114.
            Dim Lin = From fila In Datos.Tables("LINE") Select SubTotal = fila.Field(Of Decimal)("TotalLineaDespDescUsd"), Impuesto = fila.Field(Of Decimal)("IvaUSD")
            Dim SubTotalPagar As Decimal = Lin.Sum(Function(d) d.SubTotal)
            Dim ImpuestoPagar As Decimal = Lin.Sum(Function(d) d.Impuesto)
            Dim Descuento As Decimal = (Datos.Tables("HDR").Rows(0).Item("MontoDescuentoFidel") + Datos.Tables("HDR").Rows(0).Item("MontoDescuentoFormPago")) / Datos.Tables("HDR").Rows(0).Item("TasaUSD")
            Dim totalPagar = SubTotalPagar + ImpuestoPagar - Descuento

            ImprimirLineaNoFiscal($"SUBTOTAL: ${FormatNumber(SubTotalPagar, 2)}")

            ImprimirLineaNoFiscal($"DESCUENTO: ${FormatNumber(Descuento, 2)}")
            ImprimirLineaNoFiscal($"IVA: ${FormatNumber(ImpuestoPagar, 2)}")
            ImprimirLineaNoFiscal($"TOTAL: ${FormatNumber(totalPagar, 2)}")

            ImprimirLineaNoFiscal($"Comentario:")
            ImprimirLineaNoFiscal($"{Datos.Tables("HDR").Rows(0).Item("Comentario")}")

            ImprimirLineaNoFiscal($"Sin Derecho a Crédito Fiscal")

            If CerrarDocumentoNoFiscal Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(ex.ToString, "Error imprimiendo egreso de caja")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Prints a donation slip with the amount to two decimals and a thank-you line.
    ''' </summary>
    Shared Function TicketDonacion(Monto As Decimal) As Boolean

        Try


            Dim Respuesta As Boolean
            Respuesta = AbrirDocumentoNoFiscal()

            If Respuesta = True Then

                ImprimirLineaNoFiscal($"Monto Donacion: {FormatNumber(Monto, 2)}")
                ImprimirLineaNoFiscal($"Gracias por su Colaboracion")

            Else
                Return False
            End If


            Respuesta = CerrarDocumentoNoFiscal()
            If Respuesta = True Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(ex.ToString, "Error imprimiendo Voucher")
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Prints a cashback slip from the HDR row. The points spent are printed with the same "$"
    ''' prefix as the amount.
    ''' </summary>
    Shared Function TicketCashBack(Datos As DataSet) As Boolean

        Try


            Dim Respuesta As Boolean
            Respuesta = AbrirDocumentoNoFiscal()

            If Respuesta = True Then

                ImprimirLineaNoFiscal($"Monto CashBack: ${FormatNumber(Datos.Tables("HDR").Rows(0).Item("MontoUSD"), 2)}")
                ImprimirLineaNoFiscal($"Puntos Consumidos: ${FormatNumber(Datos.Tables("HDR").Rows(0).Item("PuntosFidelizacionGastados"), 2)}")

            Else
                Return False
            End If


            Respuesta = CerrarDocumentoNoFiscal()
            If Respuesta = True Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(ex.ToString, "Error imprimiendo Voucher")
            Return False
        End Try


    End Function
    ''' <summary>
    ''' Only the exact strings "X" and "Z" print a cut. Any other value, including lower case,
    ''' returns False without contacting the printer.
    ''' </summary>
    Shared Function ImprimirCierre(Corte As String) As Boolean

        Try

            Select Case Corte

                Case "X"
                    If ImprimirCorteX Then
                        Return True
                    Else
                        Return False
                    End If

                Case "Z"
                    If ImprimirCorteZ Then
                        Return True
                    Else
                        Return False
                    End If

                Case Else
                    Return False
            End Select


        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(ex.ToString, "Error ejecutando corte: " & Corte)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Both correlatives are read on every call, because each is fetched before the results are
    ''' combined. The result is True only if both succeed.
    ''' </summary>
    Shared Function ObtenerCorrelativoFiscal() As Boolean

        Dim FLag1 As Boolean = False
        Dim Flag2 As Boolean = False

        FLag1 = ObtenerCorrelativoFacturaFiscalPNP()
        Flag2 = ObtenerCorrelativoNotaCreditoFiscalPNP()

        If FLag1 And Flag2 Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Once status query "N" returns "OK", the ObtenerUltimo reply is split on commas and the tenth
    ''' field is taken. That field is padded to eight digits and passed through IncDecFunc with
    ''' "SUMA" before it is stored in ConfigCaja. A reply with fewer than ten fields throws here.
    ''' </summary>
    Private Shared Function ObtenerCorrelativoFacturaFiscalPNP() As Boolean

        If ObtenerStatus("N") = "OK" Then


            Dim ultimo As String = ObtenerUltimo()
            'EL NUMERO DE DOCUMENTO SE ENCUNTRA EN POSICIUON 9

            Dim UltimoArray() As String = ultimo.Split(",")

            ConfigCaja.NumActualFacturaImpresora = UltimoArray(9).ToString
            ConfigCaja.NumActualFacturaImpresora = DarFormatoCorrelativoFical(ConfigCaja.NumActualFacturaImpresora)

            'SE HACE EL PRE INCREMENTO DEL DOCUMENTO
            ConfigCaja.NumActualFacturaImpresora = IncDecFunc(ConfigCaja.NumActualFacturaImpresora, "SUMA")

            Return True
        Else
            Return False
        End If


    End Function

    ''' <summary>
    ''' Same steps as the invoice correlative, but with status query "T" and the field at index 7.
    ''' </summary>
    Private Shared Function ObtenerCorrelativoNotaCreditoFiscalPNP() As Boolean

        If ObtenerStatus("T") = "OK" Then
            'Obtener el correlativo actual
            Dim ultimo As String = ObtenerUltimo()

            Dim UltimoArray() As String = ultimo.Split(",")

            ConfigCaja.NumNCActualImpresora = UltimoArray(7).ToString

            ConfigCaja.NumNCActualImpresora = DarFormatoCorrelativoFical(ConfigCaja.NumNCActualImpresora)

            'SE HACE EL PRE INCREMENTO DEL DOCUMENTO
            ConfigCaja.NumNCActualImpresora = IncDecFunc(ConfigCaja.NumNCActualImpresora, "SUMA")

            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Leaves the full ObtenerUltimo reply in the shared ValorPNP. The printer counts as ready only
    ''' when characters 14 and 15 of that reply are "00".
    ''' </summary>
    Shared Function ValidarEstatus(valor As String) As Boolean

        If ObtenerStatus(valor) = "OK" Then

            ValorPNP = ObtenerUltimo()

            If Mid(ValorPNP, 14, 2) = "00" Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Maps a two-character status code to a user message. Any code not listed, including "00",
    ''' returns "Error Desconocido".
    ''' </summary>
    Shared Function ValorMensaje(Codigo As String) As String
        Select Case Codigo
            Case "04"
                Return "Debe realizar un corte Z"
            Case "08"
                Return "Equipo bloqueado a la espera de un corte Z"
            Case "10"
                Return "Error critico en BCC RAM, por favor contacte a servicio técnico"
            Case "11"
                Return "Error critico en BCC ROM, por favor contacte a servicio técnico"
            Case "12"
                Return "Error critico, error de formato fecha en RAM, por favor contacte a servicio técnico"
            Case "13"
                Return "Error critico, error de formato al realizar un corte Z, por favor contacte a servicio técnico"
            Case "14"
                Return "Error critico, limite de memoria fiscal, por favor contacte a servicio técnico"
            Case Else
                Return "Error Desconocido"
        End Select

    End Function

    ''' <summary>
    ''' Left-pads with zeros to eight characters, so "1234" gives "00001234"; longer values are
    ''' returned unchanged.
    ''' </summary>
    Private Shared Function DarFormatoCorrelativoFical(Correlativo As String) As String

        Dim Correl As String = Correlativo
        Correl = Correl.PadLeft(8, "0")
        Return Correl

    End Function
    ''' <summary>
    ''' Formats one configured comment with datos and prints it as fiscal text. Placeholders for
    ''' indexes 12 and 13 are optional. When that value is beyond datos, Nothing, not numeric or not
    ''' above zero, the regex removes the placeholder and the text before it, back to the previous
    ''' '{' or the start. So "Tasa: {12:N2}" with 0 at index 12 prints as an empty line.
    ''' </summary>
    Private Shared Sub ProcesarYEnviarComandoComentario(formato As String, datos As Object())
        ' Validar y ajustar los datos según las reglas
        Dim ajustesDatos() As Integer = {12, 13}
        Dim resultado As String = formato

        For Each indice As Integer In ajustesDatos
            Dim valor As Decimal = 0
            Dim ExisteDato As Boolean = False
            ' The bounds check keeps a short ItemArray from throwing; a missing index is treated
            ' like a zero value.
            If indice < datos.Length AndAlso datos(indice) IsNot Nothing Then

                If Decimal.TryParse(datos(indice).ToString(), valor) AndAlso valor > 0 Then
                    ExisteDato = True
                End If
            End If

            If Not ExisteDato Then
                ' Quitar la línea si el valor es vacío o 0


                Dim patron As String = "[^\{]*\{" & indice & "[^\}]*\}"
                resultado = System.Text.RegularExpressions.Regex.Replace(resultado, patron, "")
            End If
        Next

        ' String.Format throws if the text still refers to an index beyond datos or has unbalanced
        ' braces. In the invoice, the trailer's Try absorbs that exception, and the remaining
        ' comments are not printed.
        ImprimirTextoFiscal(String.Format(resultado, datos))


    End Sub

End Class
