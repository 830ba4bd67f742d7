' Builds command strings for the fiscal printer reached through the shared ImpresoraHKA object,
' sends them, and reads back status, daily counters and fiscal-memory data from that same object.
' Each routine that calls SendCmd follows the same cycle: SendCmd, then GetPrinterStatus, then
' copy the status and error codes into the shared StatusError, iStatus and iError fields. After
' any such call, those fields therefore describe the printer after the last command sent.
' Multi-line printouts send a header, one "800"-prefixed line per item and a closing "810", and
' return the outcome of that final send only. The Formato* helpers turn decimals into fixed-width
' digit strings without separators for embedding in commands, and ErrorPrinter turns the codes
' into Spanish messages.
Imports System.Math
Imports System.IO.Ports
Imports TfhkaNet.IF.VE
Partial Module ImpresionHKA_DotNET
    ''' <summary>
    ''' Sends "I0X" and returns SendCmd's Boolean unchanged; the status read right after it is left
    ''' in iStatus and iError so the caller can inspect it, for example through ErrorPrinter.
    ''' </summary>
    Public Function CorteXFHKA(ByVal Puerto As String) As Boolean
        Dim resultado As Boolean
        Dim Cmd As String
        Cmd = "I0X"
        resultado = ImpresoraHKA.SendCmd(Cmd)
        ' Status is read after every command so the shared codes match this command, not an
        ' earlier one.
        StatusError = ImpresoraHKA.GetPrinterStatus
        iStatus = StatusError.PrinterStatusCode
        iError = StatusError.PrinterErrorCode
        If resultado = True Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Prints three counter lines and then "810". Datos must hold at least three tables with at
    ''' least one row each, because the first cell of tables 0, 1 and 2 supplies the counts; a
    ''' missing table or row throws before the later lines are sent. Earlier results are
    ''' overwritten, so only the "810" send decides the return value.
    ''' </summary>
    Public Function EstatusFacturas(ByVal Datos As DataSet) As Boolean
        Dim resultado As Boolean
        Dim Cmd As String

        ' Example: a first cell of 12 in table 0 sends "800Facturas Procesadas: 12".
        Cmd = "800Facturas Procesadas: " & Datos.Tables(0).Rows(0).Item(0)
        resultado = ImpresoraHKA.SendCmd(Cmd)
        StatusError = ImpresoraHKA.GetPrinterStatus
        iStatus = StatusError.PrinterStatusCode
        iError = StatusError.PrinterErrorCode

        Cmd = "800Facturas en Espera: " & Datos.Tables(1).Rows(0).Item(0)
        resultado = ImpresoraHKA.SendCmd(Cmd)
        StatusError = ImpresoraHKA.GetPrinterStatus
        iStatus = StatusError.PrinterStatusCode
        iError = StatusError.PrinterErrorCode

        Cmd = "800Facturas sin enviar a SAP: " & Datos.Tables(2).Rows(0).Item(0)
        resultado = ImpresoraHKA.SendCmd(Cmd)
        StatusError = ImpresoraHKA.GetPrinterStatus
        iStatus = StatusError.PrinterStatusCode
        iError = StatusError.PrinterErrorCode

        Cmd = "810"
        resultado = ImpresoraHKA.SendCmd(Cmd)
        StatusError = ImpresoraHKA.GetPrinterStatus
        iStatus = StatusError.PrinterStatusCode
        iError = StatusError.PrinterErrorCode

        If resultado = True Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Prints a pre-bill from the Frm_CargarFacturaE form: a header with ClientePrecuenta, one line
    ''' per row of grd_linea, then "810". With an empty grid only the header and "810" are sent. The
    ''' return value reflects only the final send.
    ''' </summary>
    Public Function Precuenta() As Boolean
        Dim resultado As Boolean
        Dim Cmd As String
        Cmd = "800Precuenta: " & Frm_CargarFacturaE.ClientePrecuenta
        resultado = ImpresoraHKA.SendCmd(Cmd)
        StatusError = ImpresoraHKA.GetPrinterStatus
        iStatus = StatusError.PrinterStatusCode
        iError = StatusError.PrinterErrorCode
        If Frm_CargarFacturaE.grd_linea.Rows.Count > 0 Then
            For x As Integer = 0 To Frm_CargarFacturaE.grd_linea.Rows.Count - 1
                ' Each row needs "Descripcion" and "Cantidad" cells; the quantity gets two
                ' decimals in the current culture, e.g. "Cafe" and 2 give "800Producto: Cafe
                ' 2,00" under a comma-decimal culture.
                Cmd = "800Producto: " & Frm_CargarFacturaE.grd_linea.Rows(x).Cells("Descripcion").Value & "   " & FormatNumber(Frm_CargarFacturaE.grd_linea.Rows(x).Cells("Cantidad").Value, 2)
                resultado = ImpresoraHKA.SendCmd(Cmd)
                StatusError = ImpresoraHKA.GetPrinterStatus
                iStatus = StatusError.PrinterStatusCode
                iError = StatusError.PrinterErrorCode
            Next
        End If

        Cmd = "810"
        resultado = ImpresoraHKA.SendCmd(Cmd)
        StatusError = ImpresoraHKA.GetPrinterStatus
        iStatus = StatusError.PrinterStatusCode
        iError = StatusError.PrinterErrorCode
        If resultado = True Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Same cycle as CorteXFHKA but sends "I0Z".
    ''' </summary>
    Public Function CorteZFHKA(ByVal Puerto As String) As Boolean

        Dim resultado As Boolean
        Dim Cmd As String
        Cmd = "I0Z"
        resultado = ImpresoraHKA.SendCmd(Cmd)
        StatusError = ImpresoraHKA.GetPrinterStatus
        iStatus = StatusError.PrinterStatusCode
        iError = StatusError.PrinterErrorCode
        If resultado = True Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Sends the single command "0" and returns SendCmd's result, leaving the status codes in the
    ''' shared fields.
    ''' </summary>
    Public Function AbrirGavetaFHKA(ByVal Puerto As String) As Boolean

        Dim Cmd As String = "0"

        Dim resultado As Boolean = ImpresoraHKA.SendCmd(Cmd)
        StatusError = ImpresoraHKA.GetPrinterStatus
        iStatus = StatusError.PrinterStatusCode
        iError = StatusError.PrinterErrorCode
        If resultado = True Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Turns an amount into an 11-digit string with no separator. Example 1234.5 formats as
    ''' "1234.50", pads to "000001234.50", and loses the separator to become "00000123450".
    ''' </summary>
    Public Function Formatoprecio(ByVal monto As Decimal) As String
        Dim mont As String
        Dim monto1 As String
        mont = Format(monto, "0.00")
        monto1 = mont.Trim.PadLeft(12, "0")
        ' Both separators are removed so the result does not depend on whether the culture writes
        ' the decimal point as "." or ",".
        monto1 = Reemplazar(monto1, ".", "")
        monto1 = Reemplazar(monto1, ",", "")
        monto1 = LTrim(monto1)
        ' This case only arises when the formatted amount already had ten integer digits. For
        ' example, 1234567890.12 becomes "123456789012", and dropping the first digit keeps the
        ' output at 11 characters.
        If monto1.Length = 12 Then
            monto1 = monto1.Remove(0, 1)
        End If
        Return monto1
    End Function
    ''' <summary>
    ''' Produces the 12-digit amount used by EgresoFHKA. Example 25.75 formats as "25.75", pads to
    ''' "000000025.75", drops the separator to "00000002575", then gains a leading zero to
    ''' "000000002575".
    ''' </summary>
    Public Function Formatoprecio1(ByVal monto As Decimal) As String
        Dim mont As String
        Dim monto1 As String
        mont = RemCurSymbolHKA(monto)
        mont = Format(monto, "0.00")
        monto1 = mont.Trim.PadLeft(12, "0")
        monto1 = Reemplazar(monto1, ".", "")
        monto1 = Reemplazar(monto1, ",", "")
        monto1 = LTrim(monto1)
        ' A 13-character string comes from an amount with eleven integer digits, and its first
        ' three characters are dropped.
        If monto1.Length = 13 Then
            monto1 = monto1.Remove(0, 3)
        End If
        ' The usual case: the padded 12-character text loses its separator and becomes 11 long, so
        ' one zero restores 12 digits.
        If monto1.Length = 11 Then
            monto1 = "0" & monto1
        End If
        Return monto1
    End Function

    ''' <summary>
    ''' Sends "9001" plus the Formatoprecio1 digits, e.g. 25.75 gives "9001000000002575", then sends
    ''' "t". The returned value reflects only the "t" send, although the status fields are refreshed
    ''' after both.
    ''' </summary>
    Public Function EgresoFHKA(ByVal Monto As Decimal) As Boolean
        Dim Cmd As String
        Cmd = "9001" + Formatoprecio1(Monto)
        Dim resultado As Boolean = ImpresoraHKA.SendCmd(Cmd)
        StatusError = ImpresoraHKA.GetPrinterStatus
        iStatus = StatusError.PrinterStatusCode
        iError = StatusError.PrinterErrorCode
        Cmd = "t"

        resultado = ImpresoraHKA.SendCmd(Cmd)
        StatusError = ImpresoraHKA.GetPrinterStatus
        iStatus = StatusError.PrinterStatusCode
        iError = StatusError.PrinterErrorCode
        If resultado = True Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Returns nine integer digits followed by three decimals. Under a comma-decimal culture, 2.5
    ''' becomes "2,500", then "000000002" plus "500", giving "000000002500".
    ''' </summary>
    Private Function Formatocantidad(ByVal cantidad As Decimal) As String
        Dim canti As String
        Dim enteros As String
        Dim decimales As String
        Dim arrCantidades As String()
        Dim cantidad1 As String
        ' Grouping is turned off with TriState.False so no thousands separator enters the integer
        ' part.
        canti = FormatNumber(cantidad, 3, , , TriState.False)
        cantidad1 = RemCurSymbolHKA(canti)
        ' The split expects "," as the decimal separator; if the culture uses ".", there is no
        ' second element and indexing arrCantidades(1) throws.
        arrCantidades = cantidad1.Split(",")
        enteros = arrCantidades(0)
        decimales = arrCantidades(1)
        enteros = enteros.Trim. _
              PadLeft(9, "0")
        enteros = LTrim(enteros)
        decimales = decimales.Trim. _
            PadRight(3, "0")
        decimales = LTrim(decimales)
        cantidad1 = enteros + decimales
        Return cantidad1
    End Function

    ''' <summary>
    ''' Same steps as Formatocantidad but with a five-digit integer part, e.g. 3 gives "00003" plus
    ''' "000", giving "00003000". Digit grouping is left at the regional default here, so values of
    ''' 1000 or more can carry a group separator into the integer part.
    ''' </summary>
    Private Function Formatocantidad5int3dec(ByVal cantidad As Decimal) As String
        Dim canti As String
        Dim enteros As String
        Dim decimales As String
        Dim arrCantidades As String()
        Dim cantidad1 As String
        canti = FormatNumber(cantidad, 3)
        cantidad1 = RemCurSymbolHKA(canti)
        arrCantidades = cantidad1.Split(",")
        enteros = arrCantidades(0)
        decimales = arrCantidades(1)
        enteros = enteros.Trim. _
              PadLeft(5, "0")
        enteros = LTrim(enteros)
        decimales = decimales.Trim. _
            PadRight(3, "0")
        decimales = LTrim(decimales)
        cantidad1 = enteros + decimales
        Return cantidad1
    End Function

    ''' <summary>
    ''' Same steps and output as Formatocantidad5int3dec: a zero-padded five-digit integer part
    ''' followed by three decimals.
    ''' </summary>
    Private Function FormatocantidadOLD(ByVal cantidad As Decimal) As String
        Dim canti As String
        Dim enteros As String
        Dim decimales As String
        Dim arrCantidades As String()
        Dim cantidad1 As String
        canti = FormatNumber(cantidad, 3)
        cantidad1 = RemCurSymbolHKA(canti)
        arrCantidades = cantidad1.Split(",")
        enteros = arrCantidades(0)
        decimales = arrCantidades(1)
        enteros = enteros.Trim. _
              PadLeft(5, "0")
        enteros = LTrim(enteros)
        decimales = decimales.Trim. _
            PadRight(3, "0")
        decimales = LTrim(decimales)
        cantidad1 = enteros + decimales
        Return cantidad1
    End Function

    ''' <summary>
    ''' Same algorithm as Formatoprecio. Example 10 formats as "10.00", pads to "000000010.00", and
    ''' drops the separator to give "00000001000".
    ''' </summary>
    Public Function Formatodescuento(ByVal cantidad As Decimal) As String

        Dim canti As String
        Dim cantidad1 As String
        canti = Format(cantidad, "0.00")
        cantidad1 = canti.Trim.PadLeft(12, "0")
        cantidad1 = Reemplazar(cantidad1, ".", "")
        cantidad1 = Reemplazar(cantidad1, ",", "")
        cantidad1 = LTrim(cantidad1)
        If cantidad1.Length = 12 Then
            cantidad1 = cantidad1.Remove(0, 1)
        End If
        Return cantidad1

    End Function

    ''' <summary>
    ''' Joins the integer part, padded to at least two digits, with two decimals, under a
    ''' comma-decimal culture. For example, 5.5 gives "0550" and 12.3 gives "1230"; larger values
    ''' simply grow longer, so 150 gives "15000".
    ''' </summary>
    Public Function Formatodescuentoant(ByVal cantidad As Decimal) As String
        Dim canti As String
        Dim enteros As String
        Dim decimales As String
        Dim arrCantidades As String()
        Dim cantidad1 As String
        canti = FormatNumber(cantidad, 2)
        cantidad1 = RemCurSymbolHKA(canti)
        arrCantidades = cantidad1.Split(",")
        enteros = arrCantidades(0)
        decimales = arrCantidades(1)
        enteros = enteros.Trim.PadLeft(2, "0")
        enteros = LTrim(enteros)
        decimales = decimales.Trim.PadRight(2, "0")
        decimales = LTrim(decimales)
        cantidad1 = enteros + decimales
        Return cantidad1
    End Function
    ''' <summary>
    ''' Replaces every occurrence, because the count of -1 means all and a start of 1 keeps the
    ''' whole string. The Text comparison makes letter matches case-insensitive. Example:
    ''' Reemplazar("1.234,50", ".", "") gives "1234,50".
    ''' </summary>
    Public Function Reemplazar(ByVal Cadena As String, ByVal LetraBuscada As String, ByVal LetraNueva As String) As String

        Return Replace(Cadena, LetraBuscada, LetraNueva, 1, -1, CompareMethod.Text)

    End Function
    ''' <summary>
    ''' Strips leading non-numeric text such as a currency symbol by returning everything from the
    ''' first digit or "-" onward, e.g. "Bs 12,50" gives "12,50". If no such character exists, the
    ''' result is "".
    ''' </summary>
    Public Function RemCurSymbolHKA(ByVal Monto As String) As String

        ' In VB a Nothing string compares equal to "", so both empty and Nothing inputs become "0"
        ' before the loop.
        If Monto = "" Then Monto = 0

        Try

            ' Contador is a Byte, so the loop bound Len(Monto) must stay within 255.
            Dim Contador As Byte
            Dim Cadena As String = ""

            For Contador = 1 To Len(Monto)

                If (IsNumeric(Mid(Monto, Contador, 1))) Or (Mid(Monto, Contador, 1) = "-") Then

                    ' Copies the rest of the string from the first match; setting Contador to the
                    ' length then ends the loop, so only one copy is ever appended.
                    Cadena = Cadena + Mid(Monto, Contador, Len(Monto) - (Contador - 1))

                    Contador = Len(Monto)

                End If

            Next

            Return (Cadena)

        Catch ex As NullReferenceException

            FrmMensaje_SoloAceptar.Show(ex.Message, "Informacion del Sistema")

            Return ""

        End Try

    End Function

    ''' <summary>
    ''' Refreshes StatusError and writes the status and error codes into the caller's variables by
    ''' reference. Inside this function the parameter named iError shadows the shared field of that
    ''' name, so the shared iError is not changed here.
    ''' </summary>
    Public Function ValidarStatus(ByRef Status As Integer, ByRef iError As Integer) As Boolean

        StatusError = ImpresoraHKA.GetPrinterStatus

        Status = StatusError.PrinterStatusCode
        iError = StatusError.PrinterErrorCode

        ' Success depends only on the error code being 0; the status code does not affect the
        ' result.
        If iError = 0 Then

            Return True

        Else

            Return False

        End If

    End Function

    ''' <summary>
    ''' Maps an error code to a message of the form "Error Impresora #&lt;error&gt; Estado Impresora
    ''' #&lt;status&gt;", a line feed, and a description. Error 0 yields "". Example: error 128 with
    ''' status 4 gives "Error Impresora #128 Estado Impresora #4" followed by "Error de
    ''' comunicación.".
    ''' </summary>
    Public Function ErrorPrinter(ByVal miStatus As Long, ByVal miError As Long) As String

        Dim MenError As String

        Select Case miError

            Case 0 : MenError = ""
            Case 1 : MenError = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Fin en la entrega de papel."
            Case 2 : MenError = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Error de índole mecánico en la entrega de papel."
            Case 3 : MenError = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Fin en la entrega de papel y error mecánico."
            Case 80 : MenError = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Comando inválido / Valor inválido."
            Case 84 : MenError = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Tasa inválida."
            Case 88 : MenError = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "No hay asignadas directivas."
            Case 92 : MenError = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Comando inválido."
            Case 96 : MenError = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Error fiscal."
            Case 100 : MenError = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Error de la memoria fiscal."
            Case 108 : MenError = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Memoria fiscal llena."
            Case 112 : MenError = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Buffer lleno."
            Case 128 : MenError = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Error de comunicación."
            Case 137 : MenError = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "No hay respuesta de la impresora."
            Case 144 : MenError = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Error LRC."
            Case 145 : MenError = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Error interno API."
            Case 153 : MenError = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Error en la apertura del archivo."
            Case Else

                ' Error codes not listed above get the generic "Error desconocido." text, still
                ' carrying both numbers.
                If miError <> 0 Then

                    MenError = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Error desconocido."

                Else

                    Select Case miStatus

                        Case 1 : MenError = "Estado Impresora #" & miStatus & vbLf & "En modo prueba y en espera."
                        Case 2 : MenError = "Estado Impresora #" & miStatus & vbLf & "En modo prueba y emisión de documentos fiscales."
                        Case 3 : MenError = "Estado Impresora #" & miStatus & vbLf & "En modo prueba y emisión de documentos no fiscales."
                        Case 4 : MenError = "Estado Impresora #" & miStatus & vbLf & "En modo fiscal y en espera."
                        Case 5 : MenError = "Estado Impresora #" & miStatus & vbLf & "En modo fiscal y emisión de documentos fiscales."
                        Case 6 : MenError = "Estado Impresora #" & miStatus & vbLf & "En modo fiscal y emisión de documentos no fiscales."
                        Case 7 : MenError = "Estado Impresora #" & miStatus & vbLf & "En modo fiscal, cercana carga completa de la memoria fiscal y en espera."
                        Case 8 : MenError = "Estado Impresora #" & miStatus & vbLf & "En modo fiscal, cercana carga completa de la memoria fiscal y en emisión de documentos fiscales."
                        Case 9 : MenError = "Estado Impresora #" & miStatus & vbLf & "En modo fiscal, cercana carga completa de la memoria fiscal y en emisión de documentos no fiscales."
                        Case 10 : MenError = "Estado Impresora #" & miStatus & vbLf & "En modo fiscal, carga completa de la memoria fiscal y en espera."
                        Case 11 : MenError = "Estado Impresora #" & miStatus & vbLf & "En modo fiscal, carga completa de la memoria fiscal y en emisión de documentos fiscales."
                        Case 12 : MenError = "Estado Impresora #" & miStatus & vbLf & "En modo fiscal, carga completa de la memoria fiscal y en emisión de documentos no fiscales."
                        Case Else
                            MenError = "Estado desconocido"

                    End Select

                End If

        End Select

        Return MenError

    End Function

    ''' <summary>
    ''' Prints a card voucher: a "MERCHANT" header line, each line of mensaje prefixed with "800",
    ''' then "810". The returned value is the result of the closing "810" send only.
    ''' </summary>
    Public Function Voucher(ByVal mensaje As String) As Boolean

        Dim resultado As Boolean
        Dim Cmd As String
        Dim i As Integer
        Cmd = "800                    MERCHANT"
        resultado = ImpresoraHKA.SendCmd(Cmd)
        StatusError = ImpresoraHKA.GetPrinterStatus
        iStatus = StatusError.PrinterStatusCode
        iError = StatusError.PrinterErrorCode
        Dim arr() As String
        ' Every piece of the split is sent, empty ones included, each as its own "800" line.
        arr = mensaje.Split(vbCrLf)
        For i = 0 To arr.Count - 1
            Dim linea As String
            ' Removes any line feed left in a piece by the split, so each piece is sent as one
            ' clean line.
            linea = arr(i).Replace(vbLf, "")
            Cmd = "800" & linea
            resultado = ImpresoraHKA.SendCmd(Cmd)
            StatusError = ImpresoraHKA.GetPrinterStatus
            iStatus = StatusError.PrinterStatusCode
            iError = StatusError.PrinterErrorCode
        Next

        Cmd = "810"
        resultado = ImpresoraHKA.SendCmd(Cmd)
        StatusError = ImpresoraHKA.GetPrinterStatus
        iStatus = StatusError.PrinterStatusCode
        iError = StatusError.PrinterErrorCode

        Return resultado


    End Function

    ''' <summary>
    ''' Same sequence as Voucher, but the header line reads "SITEF".
    ''' </summary>
    Public Function VoucherSitef(ByVal mensaje As String) As Boolean

        Dim resultado As Boolean
        Dim Cmd As String
        Dim i As Integer
        Cmd = "800                    SITEF"
        resultado = ImpresoraHKA.SendCmd(Cmd)
        StatusError = ImpresoraHKA.GetPrinterStatus
        iStatus = StatusError.PrinterStatusCode
        iError = StatusError.PrinterErrorCode
        Dim arr() As String
        arr = mensaje.Split(vbCrLf)
        For i = 0 To arr.Count - 1
            Dim linea As String
            linea = arr(i).Replace(vbLf, "")
            Cmd = "800" & linea
            resultado = ImpresoraHKA.SendCmd(Cmd)
            StatusError = ImpresoraHKA.GetPrinterStatus
            iStatus = StatusError.PrinterStatusCode
            iError = StatusError.PrinterErrorCode
        Next

        Cmd = "810"
        resultado = ImpresoraHKA.SendCmd(Cmd)
        StatusError = ImpresoraHKA.GetPrinterStatus
        iStatus = StatusError.PrinterStatusCode
        iError = StatusError.PrinterErrorCode

        Return resultado


    End Function

    ''' <summary>
    ''' Reads the printer's S1 data into a 15-element string array, with each property converted to
    ''' text. Callers that read by index depend on this fixed order, e.g. index 6 is the last
    ''' invoice number and index 13 the RIF.
    ''' </summary>
    Public Function LeerInfoImpresora() As String()

        Dim informacion(14) As String
        ' The result is also kept in the shared ReporteS1, so the full report remains available
        ' after the call.
        ReporteS1 = ImpresoraHKA.GetS1PrinterData

        informacion(0) = ReporteS1.AuditReportsCounter
        informacion(1) = ReporteS1.CashierNumber
        informacion(2) = ReporteS1.CurrentPrinterDateTime
        informacion(3) = ReporteS1.DailyClosureCounter
        informacion(4) = ReporteS1.LastCreditNoteNumber
        informacion(5) = ReporteS1.LastDebitNoteNumber
        informacion(6) = ReporteS1.LastInvoiceNumber
        informacion(7) = ReporteS1.LastNonFiscalDocNumber
        informacion(8) = ReporteS1.QuantityNonFiscalDocuments
        informacion(9) = ReporteS1.QuantityOfCreditNotesToday
        informacion(10) = ReporteS1.QuantityOfDebitNotesToday
        informacion(11) = ReporteS1.QuantityOfInvoicesToday
        informacion(12) = ReporteS1.RegisteredMachineNumber
        informacion(13) = ReporteS1.RIF
        informacion(14) = ReporteS1.TotalDailySales

        Return informacion

    End Function
    ''' <summary>
    ''' Reads the S2 data about the open fiscal document into eight strings. On any exception the
    ''' read is retried once, and if that also fails every slot is set to "0". Because of this, the
    ''' function always returns an array instead of throwing.
    ''' </summary>
    Public Function LeerEstadoDocumentoFiscalAbierto() As String()

        Dim resultado(7) As String
        Try
            ReporteS2 = ImpresoraHKA.GetS2PrinterData

            resultado(0) = ReporteS2.AmountPayable.ToString
            resultado(1) = ReporteS2.Condition.ToString
            resultado(2) = ReporteS2.DataDummy.ToString
            resultado(3) = ReporteS2.NumberPaymentsMade.ToString
            resultado(4) = ReporteS2.QuantityArticles
            resultado(5) = ReporteS2.SubTotalBases.ToString
            resultado(6) = ReporteS2.SubTotalTax.ToString
            resultado(7) = ReporteS2.TypeDocument.ToString
        Catch e As Exception
            ' The retry rewrites all eight slots, so values left behind by a failed first attempt
            ' are replaced.
            Try
                ReporteS2 = ImpresoraHKA.GetS2PrinterData

                resultado(0) = ReporteS2.AmountPayable.ToString
                resultado(1) = ReporteS2.Condition.ToString
                resultado(2) = ReporteS2.DataDummy.ToString
                resultado(3) = ReporteS2.NumberPaymentsMade.ToString
                resultado(4) = ReporteS2.QuantityArticles
                resultado(5) = ReporteS2.SubTotalBases.ToString
                resultado(6) = ReporteS2.SubTotalTax.ToString
                resultado(7) = ReporteS2.TypeDocument.ToString
            Catch
                ' Integer 0 is converted to the string "0", so callers see the same numeric text
                ' for every field.
                resultado(0) = 0
                resultado(1) = 0
                resultado(2) = 0
                resultado(3) = 0
                resultado(4) = 0
                resultado(5) = 0
                resultado(6) = 0
                resultado(7) = 0
            End Try
        End Try

        Return resultado

    End Function

    ''' <summary>
    ''' Reads the S5 fiscal-memory data into six strings and keeps it in the shared ReporteS5. There
    ''' is no exception handling here, so a failed read propagates to the caller.
    ''' </summary>
    Friend Function LeerEstadoMemoriaFiscal() As String()

        Dim resultado(5) As String
        ReporteS5 = ImpresoraHKA.GetS5PrinterData

        resultado(0) = ReporteS5.AuditMemoryFreeCapacity
        resultado(1) = ReporteS5.AuditMemoryNumber
        resultado(2) = ReporteS5.AuditMemoryTotalCapacity
        resultado(3) = ReporteS5.NumberRegisteredDocuments
        resultado(4) = ReporteS5.RegisteredMachineNumber
        resultado(5) = ReporteS5.RIF
        Return resultado

    End Function

    ''' <summary>
    ''' Sends "7", refreshes the shared status codes, and returns SendCmd's result.
    ''' </summary>
    Public Function AnularDocFiscalActualHKA() As Boolean

        Dim resultado As Boolean
        Dim Cmd As String
        Cmd = "7"
        resultado = ImpresoraHKA.SendCmd(Cmd)
        StatusError = ImpresoraHKA.GetPrinterStatus
        iStatus = StatusError.PrinterStatusCode
        iError = StatusError.PrinterErrorCode
        If resultado = True Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Returns CheckFPrinter's result directly; no command is sent and the status fields are left
    ''' unchanged.
    ''' </summary>
    Public Function CheckPrinterConnectedHKA() As Boolean

        Dim resultado As Boolean

        resultado = ImpresoraHKA.CheckFPrinter

        If resultado = True Then
            Return True
        Else
            Return False
        End If

    End Function

End Module
