' Drives a fiscal printer through one shared TfhkaNet Tfhka object. The command functions build
' text commands, send them with SendCmd, then copy GetPrinterStatus into the module fields iStatus
' and iError, so those fields describe only the latest command from whichever function ran last.
' AbrirpuertoFHKA opens the connection this object uses and CerrarpuertoFHKA closes it, and
' printing happens in between. ImprimirFacturaFHKA and ImprimirNotaCreditoFHKA send header lines,
' then item commands in chunks of at most 999 units with a discount share per chunk, then payment
' or refund commands; after a failed send they compare the printer subtotal from
' LeerEstadoDocumentoFiscalAbierto with their own running total before resending. The Formato
' helpers turn decimals into the fixed-width digit strings these commands embed.
Imports TfhkaNet.IF.VE

Module ImpresionHKA_DotNetComandosOLD
    ''' <summary>
    ''' The single printer object used by every function in the module. It is created when the
    ''' module is first used and is never replaced. Every SendCmd, GetPrinterStatus and
    ''' Get...PrinterData call goes through it, so all functions share one connection and one
    ''' status.
    ''' </summary>
    Dim ImpresoraHKA As New TfhkaNet.IF.VE.Tfhka()
    ''' <summary>
    ''' Error code from the most recent GetPrinterStatus call, kept with iStatus on the next line.
    ''' Nearly every command overwrites both, so they describe only the last command sent;
    ''' ErrorPrinter turns the pair into text for the error log.
    ''' </summary>
    Dim iError As Integer
    Dim iStatus As Integer
    ''' <summary>
    ''' Holds the OpenFpCtrl result from AbrirpuertoFHKA; no other function in the module writes it.
    ''' </summary>
    Dim bRet As Boolean
    ''' <summary>
    ''' Last S1 report read by LeerInfoImpresora. ObtenerCorrelativoFiscal reads its counters from
    ''' this field directly, so it relies on LeerInfoImpresora having refreshed it just before.
    ''' </summary>
    Dim ReporteS1 As S1PrinterData
    ''' <summary>
    ''' Last S2 report, replaced by each LeerEstadoDocumentoFiscalAbierto call. The printing
    ''' functions use the string array that call returns, not this field.
    ''' </summary>
    Dim ReporteS2 As S2PrinterData
    Dim ReporteS3 As S3PrinterData
    Dim ReporteS4 As S4PrinterData
    Dim ReporteS5 As S5PrinterData
    Dim ReporteS8E As S8EPrinterData
    Dim ReporteS8P As S8PPrinterData
    ''' <summary>
    ''' Status object from the latest GetPrinterStatus, shared by all functions. Each read replaces
    ''' it, and then its two codes are copied into iStatus and iError.
    ''' </summary>
    Dim StatusError As TfhkaNet.IF.PrinterStatus

    ''' <summary>
    ''' Opens the printer connection on the given port through the shared object and returns whether
    ''' OpenFpCtrl reported success. The other command functions send over this same object, so they
    ''' depend on this call having succeeded first. The result is also kept in bRet.
    ''' </summary>
    Function AbrirpuertoFHKA(ByVal Puerto As String) As Boolean
        bRet = ImpresoraHKA.OpenFpCtrl(Puerto)

        If bRet Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Closes the connection held by the shared printer object and returns True whatever
    ''' CloseFpCtrl does, so the return value never shows whether closing worked.
    ''' </summary>
    Function CerrarpuertoFHKA() As Boolean
        ImpresoraHKA.CloseFpCtrl()
        Return True
    End Function

    ''' <summary>
    ''' Prints a fiscal invoice. Tables(0).Rows(0) supplies the customer, document number, address,
    ''' cashier, register and ticket fields. Each Tables(1) row supplies an item with Cantidad,
    ''' Precio, PorcImpuesto, CodBarra, CodArticulo, Descripcion and MontoDescuento. The function
    ''' also reads the form Frm_Pago and ConfigCaja to choose payment commands. It returns True when
    ''' the last command sent succeeded. Otherwise it tries to annul any open fiscal document and
    ''' returns False. Any exception that reaches the outer Catch also returns False.
    ''' </summary>
    Function ImprimirFacturaFHKA(ByVal datos As DataSet) As Boolean
        Dim sRet As String
        Dim bRes As Boolean
        Dim unText3 As String = ""
        Dim unText4 As String = ""
        Dim Listaerrores() As String

        Dim montoproducto As Decimal = 0
        Dim sumaimponible As Decimal = 0
        ' Running total of quantity times two-decimal price, minus each discount share, for every
        ' item chunk sent so far. After a failed send it is compared with field 5 of
        ' LeerEstadoDocumentoFiscalAbierto (SubTotalBases) to tell whether the printer registered
        ' the item or discount.
        Dim sumaiva As Decimal = 0

        Try
            'iS
            sRet = "iS* " & datos.Tables(0).Rows(0)("NomCliente")
            ' Header commands are sent without checking bRes, and each later SendCmd overwrites
            ' it, so a rejected header line does not stop the invoice.
            bRes = ImpresoraHKA.SendCmd(sRet)

            StatusError = ImpresoraHKA.GetPrinterStatus()
            iStatus = StatusError.PrinterStatusCode
            iError = StatusError.PrinterErrorCode

            'iR
            sRet = "iR* " & datos.Tables(0).Rows(0)("CodCliente")
            bRes = ImpresoraHKA.SendCmd(sRet)

            StatusError = ImpresoraHKA.GetPrinterStatus()
            iStatus = StatusError.PrinterStatusCode
            iError = StatusError.PrinterErrorCode


            ' The document number from NumFactura goes on header line i00. The address and cashier
            ' lines that follow take i01 onward.
            sRet = "i00Nro Doc POS: " & datos.Tables(0).Rows(0)("NumFactura")
            bRes = ImpresoraHKA.SendCmd(sRet)

            StatusError = ImpresoraHKA.GetPrinterStatus()
            iStatus = StatusError.PrinterStatusCode
            iError = StatusError.PrinterErrorCode

            ' Splits the address into characters 1–30 and characters 31–90. Mid returns an empty
            ' string when its start is past the end of the text. For a 45-character address,
            ' unText3 gets characters 1–30 and unText4 gets characters 31–45; any text after
            ' character 90 is not printed.
            unText3 = Mid(datos.Tables(0).Rows(0)("Direccion"), 1, 30)
            unText4 = Mid(datos.Tables(0).Rows(0)("Direccion"), 31, 60)
            ' An address longer than 30 characters takes two lines (i01 and i02) and pushes the
            ' cashier line to i03. A shorter address fits on i01 and the cashier goes on i02, so
            ' the header always ends with the cashier line.
            If Len(datos.Tables(0).Rows(0)("Direccion")) > 30 Then
                sRet = "i01Direccion: " & unText3
                bRes = ImpresoraHKA.SendCmd(sRet)

                StatusError = ImpresoraHKA.GetPrinterStatus()
                iStatus = StatusError.PrinterStatusCode
                iError = StatusError.PrinterErrorCode


                sRet = "i02 " & unText4
                bRes = ImpresoraHKA.SendCmd(sRet)

                StatusError = ImpresoraHKA.GetPrinterStatus()
                iStatus = StatusError.PrinterStatusCode
                iError = StatusError.PrinterErrorCode

                ' The cashier line puts NombreVendedorPOS after "Cajero: " and NomCaja after
                ' "Caja: ", joined by single spaces. It is the last header command before the
                ' items.
                sRet = "i03Cajero: " & datos.Tables(0).Rows(0)("NombreVendedorPOS") & " " & "Caja:" & " " & datos.Tables(0).Rows(0)("NomCaja")
                bRes = ImpresoraHKA.SendCmd(sRet)
                StatusError = ImpresoraHKA.GetPrinterStatus()
                iStatus = StatusError.PrinterStatusCode
                iError = StatusError.PrinterErrorCode

            Else
                sRet = "i01Direccion: " & datos.Tables(0).Rows(0)("Direccion")
                bRes = ImpresoraHKA.SendCmd(sRet)

                StatusError = ImpresoraHKA.GetPrinterStatus()
                iStatus = StatusError.PrinterStatusCode
                iError = StatusError.PrinterErrorCode

                sRet = "i02Cajero: " & datos.Tables(0).Rows(0)("NombreVendedorPOS") & " " & "Caja:" & " " & datos.Tables(0).Rows(0)("NomCaja")
                bRes = ImpresoraHKA.SendCmd(sRet)
                StatusError = ImpresoraHKA.GetPrinterStatus()
                iStatus = StatusError.PrinterStatusCode
                iError = StatusError.PrinterErrorCode

            End If

            Dim ImponibleItem As Boolean
            Dim RemanenteCantidadArticulo As Decimal
            Dim cantidadItem As Decimal
            Dim SumaPagoTotal As Decimal
            ' Sends the item rows of Tables(1) in order. Each row's quantity is broken into chunks
            ' below so that no single item command carries more than 999 units.
            For i = 0 To datos.Tables(1).Rows.Count - 1
                RemanenteCantidadArticulo = datos.Tables(1).Rows(i)("Cantidad")
                ' Runs while any quantity remains; each pass sends one chunk of at most 999 and
                ' subtracts it at the end of the pass. A Cantidad of 2500 gives chunks of 999, 999
                ' and 502, each with its own item command and its own discount share. A Cantidad
                ' of 0.5 gives one chunk of 0.5. A zero or negative Cantidad sends nothing for the
                ' row, not even its discount.
                Do While RemanenteCantidadArticulo > 999 Or RemanenteCantidadArticulo > 0
                    If RemanenteCantidadArticulo > 999 Then
                        cantidadItem = 999
                    Else
                        cantidadItem = RemanenteCantidadArticulo
                    End If
                    ImponibleItem = 0
                    SumaPagoTotal = 0
                    Dim impt As String
                    Dim preciofor As String = Format(datos.Tables(1).Rows(i)("Precio"), "0.00")
                    impt = FormatNumber(cantidadItem, 3, , , )
                    impt = RemCurSymbolHKA(impt)
                    ' The chunk's value is added before the item is sent. It uses the chunk
                    ' quantity formatted to three decimals, which FormatNumber and RemCurSymbolHKA
                    ' turn into text that CDec reads back in the current culture, and the price
                    ' rounded to two decimals. For 2.5 units at 3.456, preciofor is "3.46" and
                    ' sumaiva grows by 8.65.
                    sumaiva = sumaiva + (CDec(impt) * CDec(preciofor))
                    ' Formatoprecio returns 11 digits with the separator removed: eight integer
                    ' digits, then three decimals. A price of 12.5 gives "00000012500". The Mid
                    ' calls below keep "00000012" and "50", so the third decimal is not sent.
                    Dim montoarticulo = Formatoprecio(datos.Tables(1).Rows(i)("Precio"))
                    Dim cantidadformato = Formatocantidad(cantidadItem)


                    Dim enteroprecio As String
                    enteroprecio = Mid(montoarticulo, 1, 8)
                    Dim decimalprecio As String
                    decimalprecio = Mid(montoarticulo, 9, 2)
                    Dim enterocantidad As String
                    ' Formatocantidad returns five integer and three decimal digits. A quantity of
                    ' 2 gives "00002000", which is split into "00002" and "000".
                    enterocantidad = Mid(cantidadformato, 1, 5)
                    Dim decimalcantidad As String
                    decimalcantidad = Mid(cantidadformato, 6, 3)

                    ' The first character of the item command selects the rate. It is a space for
                    ' 0%, a double quote for 9% or PorcImp_R, ! for 16% or PorcImp_G and # for 7%
                    ' or PorcImp_A. A PorcImpuesto outside these sends no item line, yet sumaiva
                    ' has already counted the piece and its discount is still sent.
                    If datos.Tables(1).Rows(i)("PorcImpuesto") = 0 Then
                        ' The length-5 barcode test chooses between this branch and the Else
                        ' branch. Both build the same command and use the same recovery, so for 0%
                        ' items the barcode length does not change what the printer receives.
                        If Len(datos.Tables(1).Rows(i)("CodBarra")) <> 5 Then 'se envian articulos de peso fijo
                            If DescripcionAmpliaHKA = True Then
                                Dim longitudenvio As Integer
                                Dim longitudimponible As Integer
                                Dim longituddescripcion As Integer
                                ' When DescripcionAmpliaHKA is set, the text starts with
                                ' CodArticulo/CodBarra and the description fills what is left of
                                ' LongitudDescripcionHKA. If that limit were 40 and the prefix
                                ' were "A100/7591234567890" (18 characters), 22 description
                                ' characters would follow. A prefix longer than the limit makes
                                ' the Mid length negative; Mid then throws, and the outer Catch
                                ' returns False without annulling the document.
                                longitudenvio = Len(datos.Tables(1).Rows(i)("CodArticulo") & "/" & datos.Tables(1).Rows(i)("CodBarra"))
                                longituddescripcion = LongitudDescripcionHKA - longitudenvio
                                ' The command is the rate character, 8 integer price digits, 2
                                ' price decimals, 5 integer quantity digits, 3 quantity decimals,
                                ' then the text. A price of 12.5 and a quantity of 2 give a space
                                ' followed by "000000125000002000" and the text.
                                sRet = " " & enteroprecio & decimalprecio.ToString & enterocantidad & decimalcantidad.ToString & datos.Tables(1).Rows(i)("CodArticulo") & "/" & datos.Tables(1).Rows(i)("CodBarra") & Mid(datos.Tables(1).Rows(i)("Descripcion"), 1, longituddescripcion)
                            Else
                                sRet = " " & enteroprecio & decimalprecio.ToString & enterocantidad & decimalcantidad.ToString & Mid(datos.Tables(1).Rows(i)("Descripcion"), 1, LongitudDescripcionHKA)
                            End If
                            ' Status is read right after the send, so on failure ErrorPrinter
                            ' describes this command rather than an earlier one.
                            bRes = ImpresoraHKA.SendCmd(sRet)

                            StatusError = ImpresoraHKA.GetPrinterStatus()
                            iStatus = StatusError.PrinterStatusCode
                            iError = StatusError.PrinterErrorCode

                            ' A failed send is logged through PrinterErrorLog, and any exception
                            ' from logging is ignored. The printer's own subtotal then decides
                            ' what happens next, because the item may already be registered even
                            ' though SendCmd reported failure.
                            If (bRes = False) Then
                                Dim unTextt As String
                                unTextt = ErrorPrinter(iStatus, iError)
                                Try
                                    PrinterErrorLog("Error en Impresora Fiscal HKA:" & vbNewLine & unTextt.ToString)
                                Catch ex As Exception

                                End Try
                                ' Field 5 of the S2 array is SubTotalBases. When it already equals
                                ' sumaiva, the printer holds this chunk and nothing is resent, but
                                ' bRes stays False until the next command overwrites it.
                                Listaerrores = LeerEstadoDocumentoFiscalAbierto()
                                If (sumaiva = CDec(Listaerrores(5))) Then

                                Else
                                    Dim intentocmd As Integer = 0

                                    ' Resends the same command at most three times while the
                                    ' printer subtotal is still below sumaiva, reading S2 again
                                    ' after each try. With sumaiva at 100.00 and a printer
                                    ' subtotal of 87.50 the item is resent, and once S2 reports
                                    ' 100.00 the loop stops. A subtotal above sumaiva skips the
                                    ' loop, and printing simply continues.
                                    Do While (sumaiva > CDec(Listaerrores(5))) And intentocmd < 3
                                        If DescripcionAmpliaHKA = True Then
                                            Dim longitudenvio As Integer
                                            Dim longitudimponible As Integer
                                            Dim longituddescripcion As Integer
                                            longitudenvio = Len(datos.Tables(1).Rows(i)("CodArticulo") & "/" & datos.Tables(1).Rows(i)("CodBarra"))
                                            longituddescripcion = LongitudDescripcionHKA - longitudenvio
                                            sRet = " " & enteroprecio & decimalprecio.ToString & enterocantidad & decimalcantidad.ToString & datos.Tables(1).Rows(i)("CodArticulo") & "/" & datos.Tables(1).Rows(i)("CodBarra") & Mid(datos.Tables(1).Rows(i)("Descripcion"), 1, longituddescripcion)
                                        Else
                                            sRet = " " & enteroprecio & decimalprecio.ToString & enterocantidad & decimalcantidad.ToString & Mid(datos.Tables(1).Rows(i)("Descripcion"), 1, LongitudDescripcionHKA)
                                        End If
                                        bRes = ImpresoraHKA.SendCmd(sRet)

                                        StatusError = ImpresoraHKA.GetPrinterStatus()
                                        iStatus = StatusError.PrinterStatusCode
                                        iError = StatusError.PrinterErrorCode

                                        Listaerrores = LeerEstadoDocumentoFiscalAbierto()

                                        intentocmd = intentocmd + 1
                                    Loop
                                    ' After three resends with the subtotal still short, jumps to
                                    ' salthka. There the result of the last resend decides the
                                    ' return value and, if that send failed, any open document is
                                    ' annulled.
                                    If (sumaiva > CDec(Listaerrores(5))) And intentocmd = 3 Then
                                        StatusError = ImpresoraHKA.GetPrinterStatus()
                                        iStatus = StatusError.PrinterStatusCode
                                        iError = StatusError.PrinterErrorCode
                                        GoTo salthka

                                    End If
                                End If
                            End If
                        Else
                            If DescripcionAmpliaHKA = True Then
                                Dim longitudenvio As Integer
                                Dim longitudimponible As Integer
                                Dim longituddescripcion As Integer
                                longitudenvio = Len(datos.Tables(1).Rows(i)("CodArticulo") & "/" & datos.Tables(1).Rows(i)("CodBarra"))
                                longituddescripcion = LongitudDescripcionHKA - longitudenvio
                                sRet = " " & enteroprecio & decimalprecio.ToString & enterocantidad & decimalcantidad.ToString & datos.Tables(1).Rows(i)("CodArticulo") & "/" & datos.Tables(1).Rows(i)("CodBarra") & Mid(datos.Tables(1).Rows(i)("Descripcion"), 1, longituddescripcion)
                            Else
                                sRet = " " & enteroprecio & decimalprecio.ToString & enterocantidad & decimalcantidad.ToString & Mid(datos.Tables(1).Rows(i)("Descripcion"), 1, LongitudDescripcionHKA)
                            End If
                            bRes = ImpresoraHKA.SendCmd(sRet)
                            StatusError = ImpresoraHKA.GetPrinterStatus()
                            iStatus = StatusError.PrinterStatusCode
                            iError = StatusError.PrinterErrorCode

                            If (bRes = False) Then
                                Dim unTextt As String
                                unTextt = ErrorPrinter(iStatus, iError)
                                Try
                                    PrinterErrorLog("Error en Impresora Fiscal HKA:" & vbNewLine & unTextt.ToString)
                                Catch ex As Exception

                                End Try
                                Listaerrores = LeerEstadoDocumentoFiscalAbierto()
                                If (sumaiva = CDec(Listaerrores(5))) Then

                                Else
                                    Dim intentocmd As Integer = 0

                                    Do While (sumaiva > CDec(Listaerrores(5))) And intentocmd < 3
                                        If DescripcionAmpliaHKA = True Then
                                            Dim longitudenvio As Integer
                                            Dim longitudimponible As Integer
                                            Dim longituddescripcion As Integer
                                            longitudenvio = Len(datos.Tables(1).Rows(i)("CodArticulo") & "/" & datos.Tables(1).Rows(i)("CodBarra"))
                                            longituddescripcion = LongitudDescripcionHKA - longitudenvio
                                            sRet = " " & enteroprecio & decimalprecio.ToString & enterocantidad & decimalcantidad.ToString & datos.Tables(1).Rows(i)("CodArticulo") & "/" & datos.Tables(1).Rows(i)("CodBarra") & Mid(datos.Tables(1).Rows(i)("Descripcion"), 1, longituddescripcion)
                                        Else
                                            sRet = " " & enteroprecio & decimalprecio.ToString & enterocantidad & decimalcantidad.ToString & Mid(datos.Tables(1).Rows(i)("Descripcion"), 1, LongitudDescripcionHKA)
                                        End If
                                        bRes = ImpresoraHKA.SendCmd(sRet)

                                        StatusError = ImpresoraHKA.GetPrinterStatus()
                                        iStatus = StatusError.PrinterStatusCode
                                        iError = StatusError.PrinterErrorCode

                                        Listaerrores = LeerEstadoDocumentoFiscalAbierto()

                                        intentocmd = intentocmd + 1
                                    Loop
                                    If (sumaiva > CDec(Listaerrores(5))) And intentocmd = 3 Then
                                        StatusError = ImpresoraHKA.GetPrinterStatus()
                                        iStatus = StatusError.PrinterStatusCode
                                        iError = StatusError.PrinterErrorCode
                                        GoTo salthka

                                    End If
                                End If
                            End If

                        End If
                    Else
                        ' For the 9% or PorcImp_R rate the text never carries the
                        ' CodArticulo/CodBarra prefix. Both DescripcionAmpliaHKA cases send the
                        ' description cut to LongitudDescripcionHKA, and both barcode branches
                        ' send the same command. Unlike the 0% and 16% paths, status is read once
                        ' after the barcode branches instead of inside each.
                        If datos.Tables(1).Rows(i)("PorcImpuesto") = 9 Or datos.Tables(1).Rows(i)("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_R Then
                            If Len(datos.Tables(1).Rows(i)("CodBarra")) <> 5 Then
                                If DescripcionAmpliaHKA = True Then
                                    Dim longitudenvio As Integer
                                    Dim longitudimponible As Integer
                                    Dim longituddescripcion As Integer
                                    longitudenvio = Len(datos.Tables(1).Rows(i)("CodArticulo") & "/" & datos.Tables(1).Rows(i)("CodBarra"))
                                    longituddescripcion = LongitudDescripcionHKA - longitudenvio
                                    sRet = """" & enteroprecio & decimalprecio.ToString & enterocantidad & decimalcantidad.ToString & Mid(datos.Tables(1).Rows(i)("Descripcion"), 1, LongitudDescripcionHKA)
                                Else
                                    sRet = """" & enteroprecio & decimalprecio.ToString & enterocantidad & decimalcantidad.ToString & Mid(datos.Tables(1).Rows(i)("Descripcion"), 1, LongitudDescripcionHKA)
                                End If
                                bRes = ImpresoraHKA.SendCmd(sRet)
                            Else

                                If DescripcionAmpliaHKA = True Then
                                    Dim longitudenvio As Integer
                                    Dim longitudimponible As Integer
                                    Dim longituddescripcion As Integer
                                    longitudenvio = Len(datos.Tables(1).Rows(i)("CodArticulo") & "/" & datos.Tables(1).Rows(i)("CodBarra"))
                                    longituddescripcion = LongitudDescripcionHKA - longitudenvio
                                    sRet = """" & enteroprecio & decimalprecio.ToString & enterocantidad & decimalcantidad.ToString & Mid(datos.Tables(1).Rows(i)("Descripcion"), 1, LongitudDescripcionHKA)
                                Else
                                    sRet = """" & enteroprecio & decimalprecio.ToString & enterocantidad & decimalcantidad.ToString & Mid(datos.Tables(1).Rows(i)("Descripcion"), 1, LongitudDescripcionHKA)
                                End If
                                bRes = ImpresoraHKA.SendCmd(sRet)
                            End If
                            StatusError = ImpresoraHKA.GetPrinterStatus()
                            iStatus = StatusError.PrinterStatusCode
                            iError = StatusError.PrinterErrorCode

                            ' Same recovery as the 0% path: log the error, compare S2
                            ' SubTotalBases with sumaiva, resend the double-quote command up to
                            ' three times while the printer is short, and leave through salthka if
                            ' it stays short.
                            If (bRes = False) Then
                                Dim unTextt As String
                                unTextt = ErrorPrinter(iStatus, iError)
                                Try
                                    PrinterErrorLog("Error en Impresora Fiscal HKA:" & vbNewLine & unTextt.ToString)
                                Catch ex As Exception

                                End Try
                                Listaerrores = LeerEstadoDocumentoFiscalAbierto()
                                If (sumaiva = CDec(Listaerrores(5))) Then

                                Else
                                    Dim intentocmd As Integer = 0
                                    Do While (sumaiva > CDec(Listaerrores(5))) And intentocmd < 3
                                        If DescripcionAmpliaHKA = True Then
                                            Dim longitudenvio As Integer
                                            Dim longitudimponible As Integer
                                            Dim longituddescripcion As Integer
                                            longitudenvio = Len(datos.Tables(1).Rows(i)("CodArticulo") & "/" & datos.Tables(1).Rows(i)("CodBarra"))
                                            longituddescripcion = LongitudDescripcionHKA - longitudenvio
                                            sRet = """" & enteroprecio & decimalprecio.ToString & enterocantidad & decimalcantidad.ToString & Mid(datos.Tables(1).Rows(i)("Descripcion"), 1, LongitudDescripcionHKA)
                                        Else
                                            sRet = """" & enteroprecio & decimalprecio.ToString & enterocantidad & decimalcantidad.ToString & Mid(datos.Tables(1).Rows(i)("Descripcion"), 1, LongitudDescripcionHKA)
                                        End If
                                        bRes = ImpresoraHKA.SendCmd(sRet)
                                        StatusError = ImpresoraHKA.GetPrinterStatus()
                                        iStatus = StatusError.PrinterStatusCode
                                        iError = StatusError.PrinterErrorCode

                                        Listaerrores = LeerEstadoDocumentoFiscalAbierto()

                                        intentocmd = intentocmd + 1
                                    Loop
                                    If (sumaiva > CDec(Listaerrores(5))) And intentocmd = 3 Then
                                        StatusError = ImpresoraHKA.GetPrinterStatus()
                                        iStatus = StatusError.PrinterStatusCode
                                        iError = StatusError.PrinterErrorCode
                                        GoTo salthka

                                    End If
                                End If
                            End If
                        Else
                            ' For 16% or PorcImp_G the extended text carries the
                            ' CodArticulo/CodBarra prefix, as in the 0% path. The plain text is
                            ' cut to one character less than LongitudDescripcionHKA, unlike every
                            ' other rate here.
                            If datos.Tables(1).Rows(i)("PorcImpuesto") = 16 Or datos.Tables(1).Rows(i)("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_G Then
                                If Len(datos.Tables(1).Rows(i)("CodBarra")) <> 5 Then 'se envian articulos de peso fijo
                                    If DescripcionAmpliaHKA = True Then
                                        Dim longitudenvio As Integer
                                        Dim longitudimponible As Integer
                                        Dim longituddescripcion As Integer
                                        longitudenvio = Len(datos.Tables(1).Rows(i)("CodArticulo") & "/" & datos.Tables(1).Rows(i)("CodBarra"))
                                        longituddescripcion = LongitudDescripcionHKA - longitudenvio
                                        sRet = "!" & enteroprecio & decimalprecio.ToString & enterocantidad & decimalcantidad.ToString & datos.Tables(1).Rows(i)("CodArticulo") & "/" & datos.Tables(1).Rows(i)("CodBarra") & Mid(datos.Tables(1).Rows(i)("Descripcion"), 1, longituddescripcion)
                                    Else
                                        sRet = "!" & enteroprecio & decimalprecio.ToString & enterocantidad & decimalcantidad.ToString & Mid(datos.Tables(1).Rows(i)("Descripcion"), 1, LongitudDescripcionHKA - 1)
                                    End If
                                    bRes = ImpresoraHKA.SendCmd(sRet)

                                    StatusError = ImpresoraHKA.GetPrinterStatus()
                                    iStatus = StatusError.PrinterStatusCode
                                    iError = StatusError.PrinterErrorCode

                                    ' The recovery resends the "!" command built with the same
                                    ' text rule as the first attempt, so a change to the text
                                    ' layout above must also be made inside the retry loop.
                                    If (bRes = False) Then
                                        Dim unTextt As String
                                        unTextt = ErrorPrinter(iStatus, iError)
                                        Try
                                            PrinterErrorLog("Error en Impresora Fiscal HKA:" & vbNewLine & unTextt.ToString)
                                        Catch ex As Exception

                                        End Try
                                        Listaerrores = LeerEstadoDocumentoFiscalAbierto()
                                        If (sumaiva = CDec(Listaerrores(5))) Then

                                        Else
                                            Dim intentocmd As Integer = 0

                                            Do While (sumaiva > CDec(Listaerrores(5))) And intentocmd < 3
                                                If DescripcionAmpliaHKA = True Then
                                                    Dim longitudenvio As Integer
                                                    Dim longitudimponible As Integer
                                                    Dim longituddescripcion As Integer
                                                    longitudenvio = Len(datos.Tables(1).Rows(i)("CodArticulo") & "/" & datos.Tables(1).Rows(i)("CodBarra"))
                                                    longituddescripcion = LongitudDescripcionHKA - longitudenvio
                                                    sRet = "!" & enteroprecio & decimalprecio.ToString & enterocantidad & decimalcantidad.ToString & datos.Tables(1).Rows(i)("CodArticulo") & "/" & datos.Tables(1).Rows(i)("CodBarra") & Mid(datos.Tables(1).Rows(i)("Descripcion"), 1, longituddescripcion)
                                                Else
                                                    sRet = "!" & enteroprecio & decimalprecio.ToString & enterocantidad & decimalcantidad.ToString & Mid(datos.Tables(1).Rows(i)("Descripcion"), 1, LongitudDescripcionHKA - 1)
                                                End If
                                                bRes = ImpresoraHKA.SendCmd(sRet)

                                                StatusError = ImpresoraHKA.GetPrinterStatus()
                                                iStatus = StatusError.PrinterStatusCode
                                                iError = StatusError.PrinterErrorCode

                                                Listaerrores = LeerEstadoDocumentoFiscalAbierto()

                                                intentocmd = intentocmd + 1
                                            Loop
                                            If (sumaiva > CDec(Listaerrores(5))) And intentocmd = 3 Then
                                                StatusError = ImpresoraHKA.GetPrinterStatus()
                                                iStatus = StatusError.PrinterStatusCode
                                                iError = StatusError.PrinterErrorCode
                                                GoTo salthka

                                            End If
                                        End If
                                    End If
                                Else
                                    ' The length-5 barcode path for 16% builds the same commands
                                    ' and recovery as the branch above.
                                    If DescripcionAmpliaHKA = True Then
                                        Dim longitudenvio As Integer
                                        Dim longitudimponible As Integer
                                        Dim longituddescripcion As Integer
                                        longitudenvio = Len(datos.Tables(1).Rows(i)("CodArticulo") & "/" & datos.Tables(1).Rows(i)("CodBarra"))
                                        longituddescripcion = LongitudDescripcionHKA - longitudenvio
                                        sRet = "!" & enteroprecio & decimalprecio.ToString & enterocantidad & decimalcantidad.ToString & datos.Tables(1).Rows(i)("CodArticulo") & "/" & datos.Tables(1).Rows(i)("CodBarra") & Mid(datos.Tables(1).Rows(i)("Descripcion"), 1, longituddescripcion)
                                    Else
                                        sRet = "!" & enteroprecio & decimalprecio.ToString & enterocantidad & decimalcantidad.ToString & Mid(datos.Tables(1).Rows(i)("Descripcion"), 1, LongitudDescripcionHKA - 1)
                                    End If
                                    bRes = ImpresoraHKA.SendCmd(sRet)

                                    StatusError = ImpresoraHKA.GetPrinterStatus()
                                    iStatus = StatusError.PrinterStatusCode
                                    iError = StatusError.PrinterErrorCode
                                    If (bRes = False) Then
                                        Dim unTextt As String
                                        unTextt = ErrorPrinter(iStatus, iError)
                                        Try
                                            PrinterErrorLog("Error en Impresora Fiscal HKA:" & vbNewLine & unTextt.ToString)
                                        Catch ex As Exception

                                        End Try
                                        Listaerrores = LeerEstadoDocumentoFiscalAbierto()
                                        If (sumaiva = CDec(Listaerrores(5))) Then

                                        Else
                                            Dim intentocmd As Integer = 0
                                            Do While (sumaiva > CDec(Listaerrores(5))) And intentocmd < 3
                                                If DescripcionAmpliaHKA = True Then
                                                    Dim longitudenvio As Integer
                                                    Dim longitudimponible As Integer
                                                    Dim longituddescripcion As Integer
                                                    longitudenvio = Len(datos.Tables(1).Rows(i)("CodArticulo") & "/" & datos.Tables(1).Rows(i)("CodBarra"))
                                                    longituddescripcion = LongitudDescripcionHKA - longitudenvio
                                                    sRet = "!" & enteroprecio & decimalprecio.ToString & enterocantidad & decimalcantidad.ToString & datos.Tables(1).Rows(i)("CodArticulo") & "/" & datos.Tables(1).Rows(i)("CodBarra") & Mid(datos.Tables(1).Rows(i)("Descripcion"), 1, longituddescripcion)
                                                Else
                                                    sRet = "!" & enteroprecio & decimalprecio.ToString & enterocantidad & decimalcantidad.ToString & Mid(datos.Tables(1).Rows(i)("Descripcion"), 1, LongitudDescripcionHKA - 1)
                                                End If
                                                bRes = ImpresoraHKA.SendCmd(sRet)
                                                StatusError = ImpresoraHKA.GetPrinterStatus()
                                                iStatus = StatusError.PrinterStatusCode
                                                iError = StatusError.PrinterErrorCode

                                                Listaerrores = LeerEstadoDocumentoFiscalAbierto()

                                                intentocmd = intentocmd + 1
                                            Loop
                                            If (sumaiva > CDec(Listaerrores(5))) And intentocmd = 3 Then
                                                StatusError = ImpresoraHKA.GetPrinterStatus()
                                                iStatus = StatusError.PrinterStatusCode
                                                iError = StatusError.PrinterErrorCode
                                                GoTo salthka

                                            End If
                                        End If
                                    End If

                                End If
                            Else
                                ' For 7% or PorcImp_A the extended case drops the prefix but still
                                ' shortens the description by the prefix length. The text
                                ' therefore ends up shorter than LongitudDescripcionHKA by
                                ' Len(CodArticulo & "/" & CodBarra) characters. Both barcode
                                ' branches build the same command.
                                If datos.Tables(1).Rows(i)("PorcImpuesto") = 7 Or datos.Tables(1).Rows(i)("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_A Then
                                    If Len(datos.Tables(1).Rows(i)("CodBarra")) <> 5 Then
                                        If DescripcionAmpliaHKA = True Then
                                            Dim longitudenvio As Integer
                                            Dim longitudimponible As Integer
                                            Dim longituddescripcion As Integer
                                            longitudenvio = Len(datos.Tables(1).Rows(i)("CodArticulo") & "/" & datos.Tables(1).Rows(i)("CodBarra"))
                                            longituddescripcion = LongitudDescripcionHKA - longitudenvio
                                            sRet = "#" & enteroprecio & decimalprecio.ToString & enterocantidad & decimalcantidad.ToString & Mid(datos.Tables(1).Rows(i)("Descripcion"), 1, longituddescripcion)
                                        Else
                                            sRet = "#" & enteroprecio & decimalprecio.ToString & enterocantidad & decimalcantidad.ToString & Mid(datos.Tables(1).Rows(i)("Descripcion"), 1, LongitudDescripcionHKA)
                                        End If
                                        bRes = ImpresoraHKA.SendCmd(sRet)
                                    Else
                                        If DescripcionAmpliaHKA = True Then
                                            Dim longitudenvio As Integer
                                            Dim longitudimponible As Integer
                                            Dim longituddescripcion As Integer
                                            longitudenvio = Len(datos.Tables(1).Rows(i)("CodArticulo") & "/" & datos.Tables(1).Rows(i)("CodBarra"))
                                            longituddescripcion = LongitudDescripcionHKA - longitudenvio
                                            sRet = "#" & enteroprecio & decimalprecio.ToString & enterocantidad & decimalcantidad.ToString & Mid(datos.Tables(1).Rows(i)("Descripcion"), 1, longituddescripcion)
                                        Else
                                            sRet = "#" & enteroprecio & decimalprecio.ToString & enterocantidad & decimalcantidad.ToString & Mid(datos.Tables(1).Rows(i)("Descripcion"), 1, LongitudDescripcionHKA)
                                        End If
                                        bRes = ImpresoraHKA.SendCmd(sRet)

                                    End If
                                    StatusError = ImpresoraHKA.GetPrinterStatus()
                                    iStatus = StatusError.PrinterStatusCode
                                    iError = StatusError.PrinterErrorCode

                                    ' Same recovery as the other rates, resending the "#" command;
                                    ' status is read once after the barcode branches.
                                    If (bRes = False) Then
                                        Dim unTextt As String
                                        unTextt = ErrorPrinter(iStatus, iError)
                                        Try
                                            PrinterErrorLog("Error en Impresora Fiscal HKA:" & vbNewLine & unTextt.ToString)
                                        Catch ex As Exception

                                        End Try
                                        Listaerrores = LeerEstadoDocumentoFiscalAbierto()
                                        If (sumaiva = CDec(Listaerrores(5))) Then

                                        Else
                                            Dim intentocmd As Integer = 0
                                            Do While (sumaiva > CDec(Listaerrores(5))) And intentocmd < 3
                                                If DescripcionAmpliaHKA = True Then
                                                    Dim longitudenvio As Integer
                                                    Dim longitudimponible As Integer
                                                    Dim longituddescripcion As Integer
                                                    longitudenvio = Len(datos.Tables(1).Rows(i)("CodArticulo") & "/" & datos.Tables(1).Rows(i)("CodBarra"))
                                                    longituddescripcion = LongitudDescripcionHKA - longitudenvio
                                                    sRet = "#" & enteroprecio & decimalprecio.ToString & enterocantidad & decimalcantidad.ToString & Mid(datos.Tables(1).Rows(i)("Descripcion"), 1, longituddescripcion)
                                                Else
                                                    sRet = "#" & enteroprecio & decimalprecio.ToString & enterocantidad & decimalcantidad.ToString & Mid(datos.Tables(1).Rows(i)("Descripcion"), 1, LongitudDescripcionHKA)
                                                End If
                                                bRes = ImpresoraHKA.SendCmd(sRet)

                                                StatusError = ImpresoraHKA.GetPrinterStatus()
                                                iStatus = StatusError.PrinterStatusCode
                                                iError = StatusError.PrinterErrorCode

                                                Listaerrores = LeerEstadoDocumentoFiscalAbierto()

                                                intentocmd = intentocmd + 1
                                            Loop
                                            If (sumaiva > CDec(Listaerrores(5))) And intentocmd = 3 Then
                                                StatusError = ImpresoraHKA.GetPrinterStatus()
                                                iStatus = StatusError.PrinterStatusCode
                                                iError = StatusError.PrinterErrorCode
                                                GoTo salthka

                                            End If
                                        End If
                                    End If
                                End If

                            End If
                        End If

                    End If
                    ' A positive MontoDescuento sends one q- command per chunk, right after that
                    ' chunk's item command. A MontoDescuento of zero or less sends none.
                    If datos.Tables(1).Rows(i)("MontoDescuento") > 0 Then
                        'Cambio noviembre 2022 descuentos
                        Dim precioproin As Decimal
                        ' The row's discount is spread evenly over its whole Cantidad and then
                        ' multiplied by the chunk size. A MontoDescuento of 30 over a Cantidad of
                        ' 2500 is 0.012 per unit, so a 999-unit chunk gets 11.988. The division
                        ' never sees a zero Cantidad, because chunks exist only when Cantidad is
                        ' above zero.
                        precioproin = CDec(datos.Tables(1).Rows(i)("MontoDescuento") / datos.Tables(1).Rows(i)("Cantidad"))
                        Dim descuentoxcantidadarticulo As Decimal
                        descuentoxcantidadarticulo = precioproin * cantidadItem

                        Dim montodesica = Format(descuentoxcantidadarticulo, "0.00")
                        ' The share is rounded to two decimals before it is taken off sumaiva, so
                        ' 11.988 lowers it by 11.99. This matches the two decimals that
                        ' Formatodescuento sends.
                        sumaiva = sumaiva - CDec(montodesica)
                        Dim descuentoconver = Formatodescuento(descuentoxcantidadarticulo)

                        Dim enteroprecioDes As String
                        Dim decimalprecioDes As String

                        ' Formatodescuento gives seven integer digits and then two decimals. For
                        ' 11.988 it returns "000001199", which is split into "0000011" and "99",
                        ' so the command sent is "q-000001199".
                        enteroprecioDes = Mid(descuentoconver, 1, 7)
                        decimalprecioDes = Mid(descuentoconver, 8, 2)


                        ' This S2 read happens before the discount is sent, and a failed send
                        ' reads S2 again, so the recovery check never uses this value.
                        Listaerrores = LeerEstadoDocumentoFiscalAbierto()

                        sRet = "q-" & enteroprecioDes & decimalprecioDes
                        bRes = ImpresoraHKA.SendCmd(sRet)


                        StatusError = ImpresoraHKA.GetPrinterStatus()
                        iStatus = StatusError.PrinterStatusCode
                        iError = StatusError.PrinterErrorCode

                        If (bRes = False) Then
                            Dim unTextt As String
                            unTextt = ErrorPrinter(iStatus, iError)
                            Try
                                PrinterErrorLog("Error en Impresora Fiscal HKA:" & vbNewLine & unTextt.ToString)
                            Catch ex As Exception

                            End Try
                            Listaerrores = LeerEstadoDocumentoFiscalAbierto()
                            ' Equality means the printer applied the discount despite the failed
                            ' reply, so nothing is resent.
                            If (sumaiva = CDec(Listaerrores(5))) Then

                            Else
                                Dim intentocmd As Integer = 0

                                ' The discount is already taken off sumaiva, so the q- command is
                                ' resent while the printer subtotal stays above sumaiva.
                                Do While (sumaiva < CDec(Listaerrores(5))) And intentocmd < 3
                                    sRet = "q-" & enteroprecioDes & decimalprecioDes
                                    bRes = ImpresoraHKA.SendCmd(sRet)

                                    StatusError = ImpresoraHKA.GetPrinterStatus()
                                    iStatus = StatusError.PrinterStatusCode
                                    iError = StatusError.PrinterErrorCode

                                    Listaerrores = LeerEstadoDocumentoFiscalAbierto()

                                    intentocmd = intentocmd + 1
                                Loop
                                ' After three resends with the printer subtotal still above
                                ' sumaiva, leaves through salthka like a failed item.
                                If (sumaiva < CDec(Listaerrores(5))) And intentocmd = 3 Then
                                    StatusError = ImpresoraHKA.GetPrinterStatus()
                                    iStatus = StatusError.PrinterStatusCode
                                    iError = StatusError.PrinterErrorCode
                                    GoTo salthka

                                End If
                            End If
                        End If
                    End If
                    ' Subtracts the chunk just sent. For 2500 units the remainder goes 2500, 1501,
                    ' 502, 0, and then the loop ends.
                    RemanenteCantidadArticulo = Decimal.Subtract(RemanenteCantidadArticulo, cantidadItem)
                Loop

            Next

            ' Both address branches send the same y command with NumTicketFiscal. An exception
            ' here is swallowed, so the payment commands still run.
            If Len(datos.Tables(0).Rows(0)("Direccion")) > 30 Then
                Try
                    'det_i
                    sRet = "y" & datos.Tables(0).Rows(0)("NumTicketFiscal")
                    bRes = ImpresoraHKA.SendCmd(sRet)

                    StatusError = ImpresoraHKA.GetPrinterStatus()
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode
                Catch e As System.Exception
                End Try
            Else
                Try
                    'det_i
                    sRet = "y" & datos.Tables(0).Rows(0)("NumTicketFiscal")
                    bRes = ImpresoraHKA.SendCmd(sRet)
                    StatusError = ImpresoraHKA.GetPrinterStatus()
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode
                Catch e As System.Exception
                End Try
            End If

            ' The payment section is driven by Frm_Pago. A Txt_IGTF of zero selects this branch
            ' and a positive value selects the branch below; a negative value sends no payment
            ' commands. CDbl throws on non-numeric text, which reaches the outer Catch and returns
            ' False.
            If CDbl(Frm_Pago.Txt_IGTF.Text) = 0 Then
                ' With Btn_Credito checked, sends 103 and then 199 and jumps to salthka. This
                ' skips the payment-grid and IGTF commands, and the result is that of 199.
                If Frm_Pago.Btn_Credito.Checked = True Then
                    sRet = "103"
                    bRes = ImpresoraHKA.SendCmd(sRet)

                    StatusError = ImpresoraHKA.GetPrinterStatus()
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode
                    sRet = "199"
                    bRes = ImpresoraHKA.SendCmd(sRet)

                    StatusError = ImpresoraHKA.GetPrinterStatus()
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode
                    GoTo salthka
                End If
                ' Exactly one payment row picks a command from its TipoCobro text. Zero rows and
                ' several rows both send 104.
                If Frm_Pago.Grd_Pagos.Rows.Count = 1 Then
                    For a = 0 To Frm_Pago.Grd_Pagos.Rows.Count - 1
                        ' TipoCobro maps to commands as follows: EFECTIVO, Pago Nota de crédito
                        ' and any text not listed send 101; Cheque sends 107; Tarjeta débito 113;
                        ' Tarjeta crédito 114; Tarjeta alimentación 115; Transferencia 102.
                        If Frm_Pago.Grd_Pagos.Rows(a).Cells("TipoCobro").Value = "EFECTIVO" Then
                            sRet = "101"
                            bRes = ImpresoraHKA.SendCmd(sRet)
                            StatusError = ImpresoraHKA.GetPrinterStatus()
                            iStatus = StatusError.PrinterStatusCode
                            iError = StatusError.PrinterErrorCode
                        ElseIf Frm_Pago.Grd_Pagos.Rows(a).Cells("TipoCobro").Value = "Cheque" Then
                            sRet = "107"
                            bRes = ImpresoraHKA.SendCmd(sRet)
                            StatusError = ImpresoraHKA.GetPrinterStatus()
                            iStatus = StatusError.PrinterStatusCode
                            iError = StatusError.PrinterErrorCode
                        ElseIf Frm_Pago.Grd_Pagos.Rows(a).Cells("TipoCobro").Value = "Tarjeta débito" Then
                            sRet = "113"
                            bRes = ImpresoraHKA.SendCmd(sRet)
                            StatusError = ImpresoraHKA.GetPrinterStatus()
                            iStatus = StatusError.PrinterStatusCode
                            iError = StatusError.PrinterErrorCode
                        ElseIf Frm_Pago.Grd_Pagos.Rows(a).Cells("TipoCobro").Value = "Tarjeta crédito" Then
                            sRet = "114"
                            bRes = ImpresoraHKA.SendCmd(sRet)
                            StatusError = ImpresoraHKA.GetPrinterStatus()
                            iStatus = StatusError.PrinterStatusCode
                            iError = StatusError.PrinterErrorCode
                        ElseIf Frm_Pago.Grd_Pagos.Rows(a).Cells("TipoCobro").Value = "Tarjeta alimentación" Then
                            sRet = "115"
                            bRes = ImpresoraHKA.SendCmd(sRet)
                            StatusError = ImpresoraHKA.GetPrinterStatus()
                            iStatus = StatusError.PrinterStatusCode
                            iError = StatusError.PrinterErrorCode
                        ElseIf Frm_Pago.Grd_Pagos.Rows(a).Cells("TipoCobro").Value = "Pago Nota de crédito" Then
                            sRet = "101"
                            bRes = ImpresoraHKA.SendCmd(sRet)
                            StatusError = ImpresoraHKA.GetPrinterStatus()
                            iStatus = StatusError.PrinterStatusCode
                            iError = StatusError.PrinterErrorCode

                        ElseIf Frm_Pago.Grd_Pagos.Rows(a).Cells("TipoCobro").Value = "Transferencia" Then
                            sRet = "102"
                            bRes = ImpresoraHKA.SendCmd(sRet)
                            StatusError = ImpresoraHKA.GetPrinterStatus()
                            iStatus = StatusError.PrinterStatusCode
                            iError = StatusError.PrinterErrorCode
                        Else
                            sRet = "101"
                            bRes = ImpresoraHKA.SendCmd(sRet)
                            StatusError = ImpresoraHKA.GetPrinterStatus()
                            iStatus = StatusError.PrinterStatusCode
                            iError = StatusError.PrinterErrorCode
                        End If

                    Next
                Else
                    sRet = "104"
                    bRes = ImpresoraHKA.SendCmd(sRet)
                    StatusError = ImpresoraHKA.GetPrinterStatus()
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode
                End If
                ' When the register has IGTFCaja set, 199 is sent after the payment command even
                ' though there is no IGTF amount. Otherwise the zero-IGTF path ends with the
                ' payment command.
                If ConfigCaja.IGTFCaja = True Then
                    sRet = "199"
                    bRes = ImpresoraHKA.SendCmd(sRet)
                    StatusError = ImpresoraHKA.GetPrinterStatus()
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode
                End If

            End If

            ' With a positive IGTF, the part of the total above the IGTF base is paid with 201 and
            ' an amount, and then 121 and 199 follow.
            If CDbl(Frm_Pago.Txt_IGTF.Text) > 0 Then
                ' pagos is Txt_aPagar minus Txt_baseIGTF. Values of 150.25 and 100 give 50.25,
                ' which Formatoprecio1 renders as "000000005025", so the command is
                ' "201000000005025". A zero or negative pagos skips the 201 command.
                Dim pagos As Decimal = CDec(Frm_Pago.Txt_aPagar.Text) - CDec(Frm_Pago.Txt_baseIGTF.Text)

                If pagos > 0 Then
                    sRet = "201" & Formatoprecio1(pagos)
                    bRes = ImpresoraHKA.SendCmd(sRet)

                    StatusError = ImpresoraHKA.GetPrinterStatus()
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode
                End If

                ' 121 and 199 are sent whether or not 201 was sent, and only the result of 199
                ' reaches salthka.
                sRet = "121" ' igtf
                bRes = ImpresoraHKA.SendCmd(sRet)

                StatusError = ImpresoraHKA.GetPrinterStatus()
                iStatus = StatusError.PrinterStatusCode
                iError = StatusError.PrinterErrorCode
                sRet = "199"
                bRes = ImpresoraHKA.SendCmd(sRet)

                StatusError = ImpresoraHKA.GetPrinterStatus()
                iStatus = StatusError.PrinterStatusCode
                iError = StatusError.PrinterErrorCode

            End If

' Reached by falling through after the payments, or by a GoTo from the credit path or a failed
' retry. In every case bRes is whatever the last SendCmd returned.
salthka:
            If bRes Then
                Return True ' Envio de comando exitoso

            Else
                unText3 = ErrorPrinter(iStatus, iError)
                Try
                Catch ex As Exception

                End Try

                Try
                    ' On failure, reads S2. When any of its eight fields is not the text "0", a
                    ' document is taken to be open and is annulled with AnularDocFiscalActualHKA.
                    ' Errors from this cleanup are ignored, and False is returned.
                    Listaerrores = LeerEstadoDocumentoFiscalAbierto()
                    If (Listaerrores.All(Function(valor) valor = "0")) Then
                    Else
                        AnularDocFiscalActualHKA()
                    End If
                Catch ex As Exception

                End Try


                Return False
            End If

        Catch ex As Exception
            ' Any exception that reaches this Catch returns False without the annulment step. That
            ' includes Mid with a negative length, CDbl or CDec on non-numeric text, and a missing
            ' column.
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Prints an invoice in the same order as ImprimirFacturaFHKA, but reads the DataSet by column
    ''' position, apart from CodBarra. The columns of Tables(0) and Tables(1) must therefore stay in
    ''' the order these indexes expect. Items are sent whole, without 999-unit chunks or subtotal
    ''' checks, and some item forms are retried once on failure. Fixed footer lines, an optional
    ''' total discount and a closing y follow. The result is that of the final 120 command alone.
    ''' </summary>
    Function ImprimirFacturaFHAKR(ByVal datos As DataSet) As Boolean
        Dim sRet As String
        Dim bRes As Boolean

        Try
            'iS
            sRet = "iS* " & datos.Tables(0).Rows(0)(4)
            ' Header order as in ImprimirFacturaFHKA: column 4 follows iS*, column 3 follows iR*,
            ' and column 0 follows the document-number label. None of these sends is checked.
            bRes = ImpresoraHKA.SendCmd(sRet)

            StatusError = ImpresoraHKA.GetPrinterStatus()
            iStatus = StatusError.PrinterStatusCode
            iError = StatusError.PrinterErrorCode

            'iR
            sRet = "iR* " & datos.Tables(0).Rows(0)(3)
            bRes = ImpresoraHKA.SendCmd(sRet)

            StatusError = ImpresoraHKA.GetPrinterStatus()
            iStatus = StatusError.PrinterStatusCode
            iError = StatusError.PrinterErrorCode

            sRet = "i00Nro Doc POS: " & datos.Tables(0).Rows(0)(0)
            bRes = ImpresoraHKA.SendCmd(sRet)

            StatusError = ImpresoraHKA.GetPrinterStatus()
            iStatus = StatusError.PrinterStatusCode
            iError = StatusError.PrinterErrorCode

            ' unText3 takes characters 1–30 of column 5, and unText4 takes up to 60 characters
            ' starting at position 30. Both are used only when column 5 is longer than 30
            ' characters.
            Dim unText3 As String = Mid(datos.Tables(0).Rows(0)(5), 1, 30)
            Dim unText4 As String = Mid(datos.Tables(0).Rows(0)(5), 30, 60)

            ' Both branches run the same item, discount, footer and closing logic. They differ
            ' only in the i0n numbers of the cashier and footer lines: i03 and i04–i07 here, i02
            ' and i03–i06 in the Else. A change to the item logic must be made in both.
            If Len(datos.Tables(0).Rows(0)(5)) > 30 Then
                sRet = "i01Direccion: " & unText3
                bRes = ImpresoraHKA.SendCmd(sRet)

                StatusError = ImpresoraHKA.GetPrinterStatus()
                iStatus = StatusError.PrinterStatusCode
                iError = StatusError.PrinterErrorCode

                sRet = "i02 " & unText4
                bRes = ImpresoraHKA.SendCmd(sRet)

                StatusError = ImpresoraHKA.GetPrinterStatus()
                iStatus = StatusError.PrinterStatusCode
                iError = StatusError.PrinterErrorCode

                sRet = "i03Cajero: " & datos.Tables(0).Rows(0)(9) & " " & "Caja:" & " " & datos.Tables(0).Rows(0)(20)
                bRes = ImpresoraHKA.SendCmd(sRet)
                StatusError = ImpresoraHKA.GetPrinterStatus()
                iStatus = StatusError.PrinterStatusCode
                iError = StatusError.PrinterErrorCode
                '********************************************
                ' DETALLE DE LA FACTURA
                '********************************************
                For i = 0 To datos.Tables(1).Rows.Count - 1
                    ' Column 5 is formatted as the price and column 4 as the quantity, then both
                    ' are split as in ImprimirFacturaFHKA. A price of 12.5 and a quantity of 2
                    ' give "00000012", "50", "00002" and "000".
                    Dim precio As String = Formatoprecio(CDec(datos.Tables(1).Rows(i)(5)))
                    Dim cantidad As String = Formatocantidad(CDec(datos.Tables(1).Rows(i)(4)))
                    Dim enteroprecio As String = Mid(precio, 1, 8)
                    Dim decimalprecio As String = Mid(precio, 9, 2)
                    Dim enterocantidad As String = Mid(cantidad, 1, 5)
                    Dim decimalcantidad As String = Mid(cantidad, 6, 3)
                    ' Column 12 at 0 takes the GF+0 path. Otherwise column 17 selects 9 or
                    ' PorcImp_R, 16 or PorcImp_G, 7 or PorcImp_A. Any other value sends no item
                    ' line, but the column 7 discount is still sent.
                    If datos.Tables(1).Rows(i)(12) = 0 Then
                        ' When the barcode length is not 5, the d0 form is tried first, and the
                        ' pipe-separated GF+0 form is sent only if d0 fails. Barcodes of length 5
                        ' go straight to GF+0, which is sent at most twice.
                        If Len(datos.Tables(1).Rows(i)("CodBarra")) <> 5 Then
                            ' The d0 form packs the digits with no separators: "d0", then
                            ' "0000001250", then "00002000", then column 2, "/", column 11 and
                            ' column 3. The text is not cut to any length.
                            sRet = "d0" & enteroprecio & decimalprecio & enterocantidad & decimalcantidad & datos.Tables(1).Rows(i)(2) & "/" & datos.Tables(1).Rows(i)(11) & datos.Tables(1).Rows(i)(3)
                            bRes = ImpresoraHKA.SendCmd(sRet)

                            StatusError = ImpresoraHKA.GetPrinterStatus()
                            iStatus = StatusError.PrinterStatusCode
                            iError = StatusError.PrinterErrorCode
                            If (bRes = False) Then
                                ' The GF form writes the split parts with a comma as the decimal
                                ' mark and pipes between fields. A price of 12.5 and a quantity of
                                ' 2 give "GF+000000012,50||00002,000|||", followed by column 2,
                                ' "/", column 11, "|" and column 3.
                                sRet = "GF+0" & enteroprecio & "," & decimalprecio & "||" & enterocantidad & "," & decimalcantidad & "|||" & datos.Tables(1).Rows(i)(2) & "/" & datos.Tables(1).Rows(i)(11) & "|" & datos.Tables(1).Rows(i)(3)
                                bRes = ImpresoraHKA.SendCmd(sRet)

                                StatusError = ImpresoraHKA.GetPrinterStatus()
                                iStatus = StatusError.PrinterStatusCode
                                iError = StatusError.PrinterErrorCode
                            End If
                        Else
                            sRet = "GF+0" & enteroprecio & "," & decimalprecio & "||" & enterocantidad & "," & decimalcantidad & "|||" & datos.Tables(1).Rows(i)(2) & "/" & datos.Tables(1).Rows(i)(11) & "|" & datos.Tables(1).Rows(i)(3)
                            bRes = ImpresoraHKA.SendCmd(sRet)

                            StatusError = ImpresoraHKA.GetPrinterStatus()
                            iStatus = StatusError.PrinterStatusCode
                            iError = StatusError.PrinterErrorCode

                            If (bRes = False) Then
                                sRet = "GF+0" & enteroprecio & "," & decimalprecio & "||" & enterocantidad & "," & decimalcantidad & "|||" & datos.Tables(1).Rows(i)(2) & "/" & datos.Tables(1).Rows(i)(11) & "|" & datos.Tables(1).Rows(i)(3)
                                bRes = ImpresoraHKA.SendCmd(sRet)

                                StatusError = ImpresoraHKA.GetPrinterStatus()
                                iStatus = StatusError.PrinterStatusCode
                                iError = StatusError.PrinterErrorCode
                            End If
                        End If
                    Else
                        ' For 9% or PorcImp_R the command carries the unsplit Formatoprecio and
                        ' Formatocantidad strings, 11 and 8 digits long, so the price keeps its
                        ' third decimal. A price of 12.5 and a quantity of 2 give the double-quote
                        ' character, then "0000001250000002000", then column 3. Both barcode
                        ' branches send the same command, and a failure is not retried.
                        If datos.Tables(1).Rows(i)(17) = 9 Or datos.Tables(1).Rows(i)(17) = ConfigPOS.ImpresoraFiscal.PorcImp_R Then
                            If Len(datos.Tables(1).Rows(i)("CodBarra")) <> 5 Then
                                sRet = """" & Formatoprecio(CDec(datos.Tables(1).Rows(i)(5))) & Formatocantidad(CDec(datos.Tables(1).Rows(i)(4))) & datos.Tables(1).Rows(i)(3)
                                bRes = ImpresoraHKA.SendCmd(sRet)
                            Else
                                sRet = """" & Formatoprecio(CDec(datos.Tables(1).Rows(i)(5))) & Formatocantidad(CDec(datos.Tables(1).Rows(i)(4))) & datos.Tables(1).Rows(i)(3)
                                bRes = ImpresoraHKA.SendCmd(sRet)
                            End If
                            StatusError = ImpresoraHKA.GetPrinterStatus()
                            iStatus = StatusError.PrinterStatusCode
                            iError = StatusError.PrinterErrorCode
                        Else
                            ' For 16% or PorcImp_G the GF+1 form is used for every barcode length,
                            ' and it is resent once if the first send fails.
                            If datos.Tables(1).Rows(i)(17) = 16 Or datos.Tables(1).Rows(i)(17) = ConfigPOS.ImpresoraFiscal.PorcImp_G Then
                                If Len(datos.Tables(1).Rows(i)("CodBarra")) <> 5 Then
                                    sRet = "GF+1" & enteroprecio & "," & decimalprecio & "||" & enterocantidad & "," & decimalcantidad & "|||" & datos.Tables(1).Rows(i)(2) & "/" & datos.Tables(1).Rows(i)(11) & "|" & datos.Tables(1).Rows(i)(3)
                                    bRes = ImpresoraHKA.SendCmd(sRet)

                                    StatusError = ImpresoraHKA.GetPrinterStatus()
                                    iStatus = StatusError.PrinterStatusCode
                                    iError = StatusError.PrinterErrorCode

                                    If (bRes = False) Then
                                        sRet = "GF+1" & enteroprecio & "," & decimalprecio & "||" & enterocantidad & "," & decimalcantidad & "|||" & datos.Tables(1).Rows(i)(2) & "/" & datos.Tables(1).Rows(i)(11) & "|" & datos.Tables(1).Rows(i)(3)
                                        bRes = ImpresoraHKA.SendCmd(sRet)

                                        StatusError = ImpresoraHKA.GetPrinterStatus()
                                        iStatus = StatusError.PrinterStatusCode
                                        iError = StatusError.PrinterErrorCode
                                    End If
                                Else
                                    sRet = "GF+1" & enteroprecio & "," & decimalprecio & "||" & enterocantidad & "," & decimalcantidad & "|||" & datos.Tables(1).Rows(i)(2) & "/" & datos.Tables(1).Rows(i)(11) & "|" & datos.Tables(1).Rows(i)(3)
                                    bRes = ImpresoraHKA.SendCmd(sRet)

                                    StatusError = ImpresoraHKA.GetPrinterStatus()
                                    iStatus = StatusError.PrinterStatusCode
                                    iError = StatusError.PrinterErrorCode

                                    If (bRes = False) Then
                                        sRet = "GF+1" & enteroprecio & "," & decimalprecio & "||" & enterocantidad & "," & decimalcantidad & "|||" & datos.Tables(1).Rows(i)(2) & "/" & datos.Tables(1).Rows(i)(11) & "|" & datos.Tables(1).Rows(i)(3)
                                        bRes = ImpresoraHKA.SendCmd(sRet)

                                        StatusError = ImpresoraHKA.GetPrinterStatus()
                                        iStatus = StatusError.PrinterStatusCode
                                        iError = StatusError.PrinterErrorCode
                                    End If
                                End If

                            Else
                                ' For 7% or PorcImp_A the "#" character leads the same unsplit
                                ' layout as the 9% case, again with no retry.
                                If datos.Tables(1).Rows(i)(17) = 7 Or datos.Tables(1).Rows(i)(17) = ConfigPOS.ImpresoraFiscal.PorcImp_A Then
                                    If Len(datos.Tables(1).Rows(i)("CodBarra")) <> 5 Then
                                        sRet = "#" & Formatoprecio(CDec(datos.Tables(1).Rows(i)(5))) & Formatocantidad(CDec(datos.Tables(1).Rows(i)(4))) & datos.Tables(1).Rows(i)(3)
                                        bRes = ImpresoraHKA.SendCmd(sRet)
                                    Else
                                        sRet = "#" & Formatoprecio(CDec(datos.Tables(1).Rows(i)(5))) & Formatocantidad(CDec(datos.Tables(1).Rows(i)(4))) & datos.Tables(1).Rows(i)(3)
                                        bRes = ImpresoraHKA.SendCmd(sRet)

                                    End If
                                    StatusError = ImpresoraHKA.GetPrinterStatus()
                                    iStatus = StatusError.PrinterStatusCode
                                    iError = StatusError.PrinterErrorCode
                                End If

                            End If
                        End If
                    End If
                    ' A column 7 value above zero is sent whole as one q- command.
                    ' Formatodescuento(3.75) gives "000000375", so the command is "q-000000375".
                    ' Unlike ImprimirFacturaFHKA, the formatted string is not split again and no
                    ' running total is kept.
                    If datos.Tables(1).Rows(i)(7) > 0 Then
                        sRet = "q-" & Formatodescuento(CDec(datos.Tables(1).Rows(i)(7)))
                        bRes = ImpresoraHKA.SendCmd(sRet)

                        StatusError = ImpresoraHKA.GetPrinterStatus()
                        iStatus = StatusError.PrinterStatusCode
                        iError = StatusError.PrinterErrorCode
                    End If
                Next

                '********************************************
                ' TOTAL DE DESCUENTO
                '********************************************
                If datos.Tables(0).Rows(0)(11) > 0 Then
                    ' Descuento
                    sRet = "3"

                    ' When header column 11 is positive, 3 is sent after all item lines, followed
                    ' by a q- command carrying that amount as formatted by Formatodescuento.
                    bRes = ImpresoraHKA.SendCmd(sRet)

                    StatusError = ImpresoraHKA.GetPrinterStatus()
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode
                    sRet = "q-" & Formatodescuento(CDec(datos.Tables(0).Rows(0)(11)))
                    bRes = ImpresoraHKA.SendCmd(sRet)

                    StatusError = ImpresoraHKA.GetPrinterStatus()
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode
                End If
                '********************************************
                ' PIE DEL TIQUETE
                '********************************************
                Try
                    ' The footer lines and the closing y command share one Try. An exception stops
                    ' the remaining footer and y lines silently, and 120 is still sent afterwards.
                    sRet = "i04Gracias por su Compra"
                    bRes = ImpresoraHKA.SendCmd(sRet)

                    StatusError = ImpresoraHKA.GetPrinterStatus()
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode
                    sRet = "i05Cambios, fact original max. 7 dias"
                    bRes = ImpresoraHKA.SendCmd(sRet)

                    StatusError = ImpresoraHKA.GetPrinterStatus()
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode
                    sRet = "i06No se devuelve dinero"
                    bRes = ImpresoraHKA.SendCmd(sRet)

                    StatusError = ImpresoraHKA.GetPrinterStatus()
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode
                    ' Counts the rows of Tables(1), not units, so a row with quantity 5 counts
                    ' once.
                    sRet = "i07Articulos facturados: " & datos.Tables(1).Rows.Count
                    bRes = ImpresoraHKA.SendCmd(sRet)

                    StatusError = ImpresoraHKA.GetPrinterStatus()
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode

                    ' Cerrar Documento
                    sRet = "y" & datos.Tables(0).Rows(0)(0)
                    ' Closes the document with y followed by column 0, the same value printed on
                    ' the i00 line.
                    bRes = ImpresoraHKA.SendCmd(sRet)

                    StatusError = ImpresoraHKA.GetPrinterStatus()
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode
                Catch e As System.Exception
                End Try


            Else
                ' Short-address branch: the address goes on i01 and the cashier on i02, followed
                ' by the same item logic as the long-address branch.
                sRet = "i01Direccion: " & datos.Tables(0).Rows(0)(5)
                bRes = ImpresoraHKA.SendCmd(sRet)

                StatusError = ImpresoraHKA.GetPrinterStatus()
                iStatus = StatusError.PrinterStatusCode
                iError = StatusError.PrinterErrorCode

                sRet = "i02Cajero: " & datos.Tables(0).Rows(0)(9) & " " & "Caja:" & " " & datos.Tables(0).Rows(0)(20)
                bRes = ImpresoraHKA.SendCmd(sRet)
                StatusError = ImpresoraHKA.GetPrinterStatus()
                iStatus = StatusError.PrinterStatusCode
                iError = StatusError.PrinterErrorCode
                '********************************************
                ' DETALLE DE LA FACTURA
                '********************************************
                For i = 0 To datos.Tables(1).Rows.Count - 1
                    Dim precio As String = Formatoprecio(CDec(datos.Tables(1).Rows(i)(5)))
                    Dim cantidad As String = Formatocantidad(CDec(datos.Tables(1).Rows(i)(4)))
                    Dim enteroprecio As String = Mid(precio, 1, 8)
                    Dim decimalprecio As String = Mid(precio, 9, 2)
                    Dim enterocantidad As String = Mid(cantidad, 1, 5)
                    Dim decimalcantidad As String = Mid(cantidad, 6, 3)
                    If datos.Tables(1).Rows(i)(12) = 0 Then
                        If Len(datos.Tables(1).Rows(i)("CodBarra")) <> 5 Then
                            sRet = "GF+0" & enteroprecio & "," & decimalprecio & "||" & enterocantidad & "," & decimalcantidad & "|||" & datos.Tables(1).Rows(i)(2) & "/" & datos.Tables(1).Rows(i)(11) & "|" & datos.Tables(1).Rows(i)(3)
                            bRes = ImpresoraHKA.SendCmd(sRet)

                            StatusError = ImpresoraHKA.GetPrinterStatus()
                            iStatus = StatusError.PrinterStatusCode
                            iError = StatusError.PrinterErrorCode
                            If (bRes = False) Then
                                sRet = "GF+0" & enteroprecio & "," & decimalprecio & "||" & enterocantidad & "," & decimalcantidad & "|||" & datos.Tables(1).Rows(i)(2) & "/" & datos.Tables(1).Rows(i)(11) & "|" & datos.Tables(1).Rows(i)(3)
                                bRes = ImpresoraHKA.SendCmd(sRet)

                                StatusError = ImpresoraHKA.GetPrinterStatus()
                                iStatus = StatusError.PrinterStatusCode
                                iError = StatusError.PrinterErrorCode
                            End If
                        Else
                            sRet = "GF+0" & enteroprecio & "," & decimalprecio & "||" & enterocantidad & "," & decimalcantidad & "|||" & datos.Tables(1).Rows(i)(2) & "/" & datos.Tables(1).Rows(i)(11) & "|" & datos.Tables(1).Rows(i)(3)
                            bRes = ImpresoraHKA.SendCmd(sRet)

                            StatusError = ImpresoraHKA.GetPrinterStatus()
                            iStatus = StatusError.PrinterStatusCode
                            iError = StatusError.PrinterErrorCode

                            If (bRes = False) Then
                                sRet = "GF+0" & enteroprecio & "," & decimalprecio & "||" & enterocantidad & "," & decimalcantidad & "|||" & datos.Tables(1).Rows(i)(2) & "/" & datos.Tables(1).Rows(i)(11) & "|" & datos.Tables(1).Rows(i)(3)
                                bRes = ImpresoraHKA.SendCmd(sRet)

                                StatusError = ImpresoraHKA.GetPrinterStatus()
                                iStatus = StatusError.PrinterStatusCode
                                iError = StatusError.PrinterErrorCode
                            End If
                        End If
                    Else
                        If datos.Tables(1).Rows(i)(17) = 9 Or datos.Tables(1).Rows(i)(17) = ConfigPOS.ImpresoraFiscal.PorcImp_R Then
                            If Len(datos.Tables(1).Rows(i)("CodBarra")) <> 5 Then
                                sRet = """" & Formatoprecio(CDec(datos.Tables(1).Rows(i)(5))) & Formatocantidad(CDec(datos.Tables(1).Rows(i)(4))) & datos.Tables(1).Rows(i)(3)
                                bRes = ImpresoraHKA.SendCmd(sRet)
                            Else
                                sRet = """" & Formatoprecio(CDec(datos.Tables(1).Rows(i)(5))) & Formatocantidad(CDec(datos.Tables(1).Rows(i)(4))) & datos.Tables(1).Rows(i)(3)
                                bRes = ImpresoraHKA.SendCmd(sRet)
                            End If
                            StatusError = ImpresoraHKA.GetPrinterStatus()
                            iStatus = StatusError.PrinterStatusCode
                            iError = StatusError.PrinterErrorCode
                        Else
                            If datos.Tables(1).Rows(i)(17) = 16 Or datos.Tables(1).Rows(i)(17) = ConfigPOS.ImpresoraFiscal.PorcImp_G Then
                                If Len(datos.Tables(1).Rows(i)("CodBarra")) <> 5 Then
                                    sRet = "GF+1" & enteroprecio & "," & decimalprecio & "||" & enterocantidad & "," & decimalcantidad & "|||" & datos.Tables(1).Rows(i)(2) & "/" & datos.Tables(1).Rows(i)(11) & "|" & datos.Tables(1).Rows(i)(3)
                                    bRes = ImpresoraHKA.SendCmd(sRet)

                                    StatusError = ImpresoraHKA.GetPrinterStatus()
                                    iStatus = StatusError.PrinterStatusCode
                                    iError = StatusError.PrinterErrorCode

                                    If (bRes = False) Then
                                        sRet = "GF+1" & enteroprecio & "," & decimalprecio & "||" & enterocantidad & "," & decimalcantidad & "|||" & datos.Tables(1).Rows(i)(2) & "/" & datos.Tables(1).Rows(i)(11) & "|" & datos.Tables(1).Rows(i)(3)
                                        bRes = ImpresoraHKA.SendCmd(sRet)

                                        StatusError = ImpresoraHKA.GetPrinterStatus()
                                        iStatus = StatusError.PrinterStatusCode
                                        iError = StatusError.PrinterErrorCode
                                    End If
                                Else
                                    sRet = "GF+1" & enteroprecio & "," & decimalprecio & "||" & enterocantidad & "," & decimalcantidad & "|||" & datos.Tables(1).Rows(i)(2) & "/" & datos.Tables(1).Rows(i)(11) & "|" & datos.Tables(1).Rows(i)(3)
                                    bRes = ImpresoraHKA.SendCmd(sRet)

                                    StatusError = ImpresoraHKA.GetPrinterStatus()
                                    iStatus = StatusError.PrinterStatusCode
                                    iError = StatusError.PrinterErrorCode

                                    If (bRes = False) Then
                                        sRet = "GF+1" & enteroprecio & "," & decimalprecio & "||" & enterocantidad & "," & decimalcantidad & "|||" & datos.Tables(1).Rows(i)(2) & "/" & datos.Tables(1).Rows(i)(11) & "|" & datos.Tables(1).Rows(i)(3)
                                        bRes = ImpresoraHKA.SendCmd(sRet)

                                        StatusError = ImpresoraHKA.GetPrinterStatus()
                                        iStatus = StatusError.PrinterStatusCode
                                        iError = StatusError.PrinterErrorCode
                                    End If
                                End If

                            Else
                                If datos.Tables(1).Rows(i)(17) = 7 Or datos.Tables(1).Rows(i)(17) = ConfigPOS.ImpresoraFiscal.PorcImp_A Then
                                    If Len(datos.Tables(1).Rows(i)("CodBarra")) <> 5 Then
                                        sRet = "#" & Formatoprecio(CDec(datos.Tables(1).Rows(i)(5))) & Formatocantidad(CDec(datos.Tables(1).Rows(i)(4))) & datos.Tables(1).Rows(i)(3)
                                        bRes = ImpresoraHKA.SendCmd(sRet)
                                    Else
                                        sRet = "#" & Formatoprecio(CDec(datos.Tables(1).Rows(i)(5))) & Formatocantidad(CDec(datos.Tables(1).Rows(i)(4))) & datos.Tables(1).Rows(i)(3)
                                        bRes = ImpresoraHKA.SendCmd(sRet)

                                    End If
                                    StatusError = ImpresoraHKA.GetPrinterStatus()
                                    iStatus = StatusError.PrinterStatusCode
                                    iError = StatusError.PrinterErrorCode
                                End If

                            End If
                        End If
                    End If
                    If datos.Tables(1).Rows(i)(7) > 0 Then
                        sRet = "q-" & Formatodescuento(CDec(datos.Tables(1).Rows(i)(7)))
                        bRes = ImpresoraHKA.SendCmd(sRet)

                        StatusError = ImpresoraHKA.GetPrinterStatus()
                        iStatus = StatusError.PrinterStatusCode
                        iError = StatusError.PrinterErrorCode
                    End If
                Next

                '********************************************
                ' TOTAL DE DESCUENTO
                '********************************************
                If datos.Tables(0).Rows(0)(11) > 0 Then
                    ' Descuento
                    sRet = "3"

                    bRes = ImpresoraHKA.SendCmd(sRet)

                    StatusError = ImpresoraHKA.GetPrinterStatus()
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode
                    sRet = "q-" & Formatodescuento(CDec(datos.Tables(0).Rows(0)(11)))
                    bRes = ImpresoraHKA.SendCmd(sRet)

                    StatusError = ImpresoraHKA.GetPrinterStatus()
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode
                End If
                '********************************************
                ' PIE DEL TIQUETE
                '********************************************
                Try
                    ' The footer sits one line higher than in the long-address branch, because
                    ' this header used one line fewer.
                    sRet = "i03Gracias por su Compra"
                    bRes = ImpresoraHKA.SendCmd(sRet)

                    StatusError = ImpresoraHKA.GetPrinterStatus()
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode
                    sRet = "i04Cambios, fact original max. 7 dias"
                    bRes = ImpresoraHKA.SendCmd(sRet)

                    StatusError = ImpresoraHKA.GetPrinterStatus()
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode
                    sRet = "i05No se devuelve dinero"
                    bRes = ImpresoraHKA.SendCmd(sRet)

                    StatusError = ImpresoraHKA.GetPrinterStatus()
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode
                    sRet = "i06Articulos facturados: " & datos.Tables(1).Rows.Count
                    bRes = ImpresoraHKA.SendCmd(sRet)

                    StatusError = ImpresoraHKA.GetPrinterStatus()
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode

                    ' Cerrar Documento
                    sRet = "y" & datos.Tables(0).Rows(0)(0)
                    bRes = ImpresoraHKA.SendCmd(sRet)

                    StatusError = ImpresoraHKA.GetPrinterStatus()
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode
                Catch e As System.Exception
                End Try
            End If
            ' Sent after either branch, even after a swallowed footer exception. The function's
            ' result depends only on this command's bRes.
            sRet = "120"
            bRes = ImpresoraHKA.SendCmd(sRet)
            StatusError = ImpresoraHKA.GetPrinterStatus()
            iStatus = StatusError.PrinterStatusCode
            iError = StatusError.PrinterErrorCode

            If bRes Then
                Return True ' Envio de comando exitoso

            Else

                Return False
            End If

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Prints a credit note. Header fields come from Tables(0).Rows(0), including FacturaAfectada
    ''' and FechaFactura. Items come from Tables(1) with the same chunking, discount and
    ''' subtotal-check logic as ImprimirFacturaFHKA. Refund commands are then chosen from
    ''' Frm_NotaCredito. There is no outer Try, so an exception in any unguarded step passes to the
    ''' caller. No document is annulled here on failure; the function returns the last bRes.
    ''' </summary>
    Function ImprimirNotaCreditoFHKA(ByVal Datos As DataSet) As Boolean
        Dim sRet As String
        Dim bRes As Boolean
        Dim unText3 As String = ""
        Dim Listaerrores() As String

        Dim montoproducto As Decimal = 0
        Dim sumaimponible As Decimal = 0
        Dim sumaiva As Decimal = 0

        'iR
        sRet = "iR* " & Datos.Tables(0).Rows(0)("CodCliente")
        ' Unlike the invoice, iR is sent before iS. Neither result is checked.
        bRes = ImpresoraHKA.SendCmd(sRet)

        StatusError = ImpresoraHKA.GetPrinterStatus()
        iStatus = StatusError.PrinterStatusCode
        iError = StatusError.PrinterErrorCode

        'iS
        sRet = "iS* " & Datos.Tables(0).Rows(0)("NomCliente")
        bRes = ImpresoraHKA.SendCmd(sRet)

        StatusError = ImpresoraHKA.GetPrinterStatus()
        iStatus = StatusError.PrinterStatusCode
        iError = StatusError.PrinterErrorCode

        'iF
        sRet = "iF* " & Datos.Tables(0).Rows(0)("FacturaAfectada")
        ' iF* carries FacturaAfectada; the next command sends ConfigCaja.SerialImpresora after
        ' iI*:.
        bRes = ImpresoraHKA.SendCmd(sRet)

        StatusError = ImpresoraHKA.GetPrinterStatus()
        iStatus = StatusError.PrinterStatusCode
        iError = StatusError.PrinterErrorCode

        'iI
        sRet = "iI*:" & ConfigCaja.SerialImpresora
        bRes = ImpresoraHKA.SendCmd(sRet)

        StatusError = ImpresoraHKA.GetPrinterStatus()
        iStatus = StatusError.PrinterStatusCode
        iError = StatusError.PrinterErrorCode

        'iD
        sRet = "iD0" & FormatDateTime(CDate(Datos.Tables(0).Rows(0)("FechaFactura")), DateFormat.ShortDate)
        ' FechaFactura is converted with CDate and written in the current culture's short date
        ' format, so the text after iD0 depends on the machine's regional settings.
        bRes = ImpresoraHKA.SendCmd(sRet)

        StatusError = ImpresoraHKA.GetPrinterStatus()
        iStatus = StatusError.PrinterStatusCode
        iError = StatusError.PrinterErrorCode

        'i00
        sRet = "i00Cajero: " & Datos.Tables(0).Rows(0)("NombreVendedorPOS") & "  " & "POS:" & " " & Datos.Tables(0).Rows(0)("NumNota")
        ' The cashier name and NumNota share line i00, with NumNota after the label POS:.
        bRes = ImpresoraHKA.SendCmd(sRet)

        StatusError = ImpresoraHKA.GetPrinterStatus()
        iStatus = StatusError.PrinterStatusCode
        iError = StatusError.PrinterErrorCode

        '********************************************
        ' DETALLE DE LA FACTURA
        '********************************************
        Dim ImponibleItem As Boolean
        Dim RemanenteCantidadArticulo As Decimal
        Dim cantidadItem As Decimal
        Dim SumaPagoTotal As Decimal
        For i = 0 To Datos.Tables(1).Rows.Count - 1
            RemanenteCantidadArticulo = Datos.Tables(1).Rows(i)("Cantidad")
            ' Same 999-unit chunking as in ImprimirFacturaFHKA, and each chunk is added to sumaiva
            ' before its command is sent.
            Do While RemanenteCantidadArticulo > 999 Or RemanenteCantidadArticulo > 0
                If RemanenteCantidadArticulo > 999 Then
                    cantidadItem = 999
                Else
                    cantidadItem = RemanenteCantidadArticulo
                End If
                ImponibleItem = 0
                SumaPagoTotal = 0
                Dim impt As String
                Dim preciofor As String = Format(Datos.Tables(1).Rows(i)("Precio"), "0.00")
                impt = FormatNumber(cantidadItem, 3, , , )
                impt = RemCurSymbolHKA(impt)
                sumaiva = sumaiva + (CDec(impt) * CDec(preciofor))
                Dim montoarticulo = Formatoprecio(Datos.Tables(1).Rows(i)("Precio"))
                Dim cantidadformato = Formatocantidad(cantidadItem)
                Dim enteroprecio As String
                enteroprecio = Mid(montoarticulo, 1, 8)
                Dim decimalprecio As String
                decimalprecio = Mid(montoarticulo, 9, 2)
                Dim enterocantidad As String
                enterocantidad = Mid(cantidadformato, 1, 5)
                Dim decimalcantidad As String
                decimalcantidad = Mid(cantidadformato, 6, 3)

                ' Credit-note items use d-prefixed commands: d0 for 0%, d2 for 9% or PorcImp_R, d1
                ' for 16% or PorcImp_G, and d3 for 7% or PorcImp_A. The digits after the prefix
                ' follow the invoice layout, so a price of 12.5 and a quantity of 2 give
                ' "d0000000125000002000". A PorcImpuesto outside these values sends no item line,
                ' although sumaiva already counts the chunk and its discount is still sent.
                If Datos.Tables(1).Rows(i)("PorcImpuesto") = 0 Then
                    If Len(Datos.Tables(1).Rows(i)("CodBarra")) <> 5 Then 'se envian articulos de peso fijo
                        If DescripcionAmpliaHKA = True Then
                            Dim longitudenvio As Integer
                            Dim longitudimponible As Integer
                            Dim longituddescripcion As Integer
                            longitudenvio = Len(Datos.Tables(1).Rows(i)("CodArticulo") & "/" & Datos.Tables(1).Rows(i)("CodBarra"))
                            longituddescripcion = LongitudDescripcionHKA - longitudenvio
                            ' The extended text puts CodArticulo/CodBarra before the description
                            ' only in the d0 and d1 paths. The d2 and d3 paths send just the
                            ' description, shortened by the prefix length when
                            ' DescripcionAmpliaHKA is set.
                            sRet = "d0" & enteroprecio & decimalprecio & enterocantidad & decimalcantidad & Datos.Tables(1).Rows(i)("CodArticulo") & "/" & Datos.Tables(1).Rows(i)("CodBarra") & Mid(Datos.Tables(1).Rows(i)("Descripcion"), 1, longituddescripcion)
                        Else
                            sRet = "d0" & enteroprecio & decimalprecio & enterocantidad & decimalcantidad & Mid(Datos.Tables(1).Rows(i)("Descripcion"), 1, LongitudDescripcionHKA)
                        End If
                        bRes = ImpresoraHKA.SendCmd(sRet)
                        StatusError = ImpresoraHKA.GetPrinterStatus()
                        iStatus = StatusError.PrinterStatusCode
                        iError = StatusError.PrinterErrorCode

                        ' Recovery mirrors the invoice: log the error, compare S2 SubTotalBases
                        ' with sumaiva, resend up to three times while the printer is short, and
                        ' go to salthka if it stays short. At salthka this function only returns
                        ' bRes.
                        If (bRes = False) Then
                            Dim unTextt As String
                            unTextt = ErrorPrinter(iStatus, iError)
                            Try
                                PrinterErrorLog("Error en Impresora Fiscal HKA:" & vbNewLine & unTextt.ToString)
                            Catch ex As Exception

                            End Try
                            Listaerrores = LeerEstadoDocumentoFiscalAbierto()
                            If (sumaiva = CDec(Listaerrores(5))) Then

                            Else
                                Dim intentocmd As Integer = 0
                                Do While (sumaiva > CDec(Listaerrores(5))) And intentocmd < 3
                                    If DescripcionAmpliaHKA = True Then
                                        Dim longitudenvio As Integer
                                        Dim longitudimponible As Integer
                                        Dim longituddescripcion As Integer
                                        longitudenvio = Len(Datos.Tables(1).Rows(i)("CodArticulo") & "/" & Datos.Tables(1).Rows(i)("CodBarra"))
                                        longituddescripcion = LongitudDescripcionHKA - longitudenvio
                                        sRet = "d0" & enteroprecio & decimalprecio & enterocantidad & decimalcantidad & Datos.Tables(1).Rows(i)("CodArticulo") & "/" & Datos.Tables(1).Rows(i)("CodBarra") & Mid(Datos.Tables(1).Rows(i)("Descripcion"), 1, longituddescripcion)
                                    Else
                                        sRet = "d0" & enteroprecio & decimalprecio & enterocantidad & decimalcantidad & Mid(Datos.Tables(1).Rows(i)("Descripcion"), 1, LongitudDescripcionHKA)
                                    End If
                                    bRes = ImpresoraHKA.SendCmd(sRet)
                                    StatusError = ImpresoraHKA.GetPrinterStatus()
                                    iStatus = StatusError.PrinterStatusCode
                                    iError = StatusError.PrinterErrorCode

                                    Listaerrores = LeerEstadoDocumentoFiscalAbierto()

                                    intentocmd = intentocmd + 1
                                Loop
                                If (sumaiva > CDec(Listaerrores(5))) And intentocmd = 3 Then
                                    StatusError = ImpresoraHKA.GetPrinterStatus()
                                    iStatus = StatusError.PrinterStatusCode
                                    iError = StatusError.PrinterErrorCode
                                    GoTo salthka

                                End If
                            End If
                        End If
                    Else
                        If DescripcionAmpliaHKA = True Then
                            Dim longitudenvio As Integer
                            Dim longitudimponible As Integer
                            Dim longituddescripcion As Integer
                            longitudenvio = Len(Datos.Tables(1).Rows(i)("CodArticulo") & "/" & Datos.Tables(1).Rows(i)("CodBarra"))
                            longituddescripcion = LongitudDescripcionHKA - longitudenvio
                            sRet = "d0" & enteroprecio & decimalprecio & enterocantidad & decimalcantidad & Datos.Tables(1).Rows(i)("CodArticulo") & "/" & Datos.Tables(1).Rows(i)("CodBarra") & Mid(Datos.Tables(1).Rows(i)("Descripcion"), 1, longituddescripcion)
                        Else
                            sRet = "d0" & enteroprecio & decimalprecio & enterocantidad & decimalcantidad & Mid(Datos.Tables(1).Rows(i)("Descripcion"), 1, LongitudDescripcionHKA)
                        End If
                        bRes = ImpresoraHKA.SendCmd(sRet)
                        StatusError = ImpresoraHKA.GetPrinterStatus()
                        iStatus = StatusError.PrinterStatusCode
                        iError = StatusError.PrinterErrorCode

                        If (bRes = False) Then
                            Dim unTextt As String
                            unTextt = ErrorPrinter(iStatus, iError)
                            Try
                                PrinterErrorLog("Error en Impresora Fiscal HKA:" & vbNewLine & unTextt.ToString)
                            Catch ex As Exception

                            End Try
                            Listaerrores = LeerEstadoDocumentoFiscalAbierto()
                            If (sumaiva = CDec(Listaerrores(5))) Then

                            Else
                                Dim intentocmd As Integer = 0

                                Do While (sumaiva > CDec(Listaerrores(5))) And intentocmd < 3
                                    If DescripcionAmpliaHKA = True Then
                                        Dim longitudenvio As Integer
                                        Dim longitudimponible As Integer
                                        Dim longituddescripcion As Integer
                                        longitudenvio = Len(Datos.Tables(1).Rows(i)("CodArticulo") & "/" & Datos.Tables(1).Rows(i)("CodBarra"))
                                        longituddescripcion = LongitudDescripcionHKA - longitudenvio
                                        sRet = "d0" & enteroprecio & decimalprecio & enterocantidad & decimalcantidad & Datos.Tables(1).Rows(i)("CodArticulo") & "/" & Datos.Tables(1).Rows(i)("CodBarra") & Mid(Datos.Tables(1).Rows(i)("Descripcion"), 1, longituddescripcion)
                                    Else
                                        sRet = "d0" & enteroprecio & decimalprecio & enterocantidad & decimalcantidad & Mid(Datos.Tables(1).Rows(i)("Descripcion"), 1, LongitudDescripcionHKA)
                                    End If
                                    bRes = ImpresoraHKA.SendCmd(sRet)
                                    StatusError = ImpresoraHKA.GetPrinterStatus()
                                    iStatus = StatusError.PrinterStatusCode
                                    iError = StatusError.PrinterErrorCode

                                    Listaerrores = LeerEstadoDocumentoFiscalAbierto()

                                    intentocmd = intentocmd + 1
                                Loop
                                If (sumaiva > CDec(Listaerrores(5))) And intentocmd = 3 Then
                                    StatusError = ImpresoraHKA.GetPrinterStatus()
                                    iStatus = StatusError.PrinterStatusCode
                                    iError = StatusError.PrinterErrorCode
                                    GoTo salthka

                                End If
                            End If
                        End If

                    End If
                Else
                    ' For d2 both barcode branches send the same command, and status is read once
                    ' after them.
                    If Datos.Tables(1).Rows(i)("PorcImpuesto") = 9 Or Datos.Tables(1).Rows(i)("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_R Then
                        If Len(Datos.Tables(1).Rows(i)("CodBarra")) <> 5 Then
                            If DescripcionAmpliaHKA = True Then
                                Dim longitudenvio As Integer
                                Dim longitudimponible As Integer
                                Dim longituddescripcion As Integer
                                longitudenvio = Len(Datos.Tables(1).Rows(i)("CodArticulo") & "/" & Datos.Tables(1).Rows(i)("CodBarra"))
                                longituddescripcion = LongitudDescripcionHKA - longitudenvio
                                sRet = "d2" & enteroprecio & decimalprecio & enterocantidad & decimalcantidad & Mid(Datos.Tables(1).Rows(i)("Descripcion"), 1, longituddescripcion)
                            Else
                                sRet = "d2" & enteroprecio & decimalprecio & enterocantidad & decimalcantidad & Mid(Datos.Tables(1).Rows(i)("Descripcion"), 1, LongitudDescripcionHKA)
                            End If
                            bRes = ImpresoraHKA.SendCmd(sRet)
                        Else
                            If DescripcionAmpliaHKA = True Then
                                Dim longitudenvio As Integer
                                Dim longitudimponible As Integer
                                Dim longituddescripcion As Integer
                                longitudenvio = Len(Datos.Tables(1).Rows(i)("CodArticulo") & "/" & Datos.Tables(1).Rows(i)("CodBarra"))
                                longituddescripcion = LongitudDescripcionHKA - longitudenvio
                                sRet = "d2" & enteroprecio & decimalprecio & enterocantidad & decimalcantidad & Mid(Datos.Tables(1).Rows(i)("Descripcion"), 1, longituddescripcion)
                            Else
                                sRet = "d2" & enteroprecio & decimalprecio & enterocantidad & decimalcantidad & Mid(Datos.Tables(1).Rows(i)("Descripcion"), 1, LongitudDescripcionHKA)
                            End If
                            bRes = ImpresoraHKA.SendCmd(sRet)
                        End If
                        StatusError = ImpresoraHKA.GetPrinterStatus()
                        iStatus = StatusError.PrinterStatusCode
                        iError = StatusError.PrinterErrorCode

                        If (bRes = False) Then
                            Dim unTextt As String
                            unTextt = ErrorPrinter(iStatus, iError)
                            Try
                                PrinterErrorLog("Error en Impresora Fiscal HKA:" & vbNewLine & unTextt.ToString)
                            Catch ex As Exception

                            End Try
                            Listaerrores = LeerEstadoDocumentoFiscalAbierto()
                            If (sumaiva = CDec(Listaerrores(5))) Then

                            Else
                                Dim intentocmd As Integer = 0
                                Do While (sumaiva > CDec(Listaerrores(5))) And intentocmd < 3
                                    If DescripcionAmpliaHKA = True Then
                                        Dim longitudenvio As Integer
                                        Dim longitudimponible As Integer
                                        Dim longituddescripcion As Integer
                                        longitudenvio = Len(Datos.Tables(1).Rows(i)("CodArticulo") & "/" & Datos.Tables(1).Rows(i)("CodBarra"))
                                        longituddescripcion = LongitudDescripcionHKA - longitudenvio
                                        sRet = "d2" & enteroprecio & decimalprecio & enterocantidad & decimalcantidad & Mid(Datos.Tables(1).Rows(i)("Descripcion"), 1, longituddescripcion)
                                    Else
                                        sRet = "d2" & enteroprecio & decimalprecio & enterocantidad & decimalcantidad & Mid(Datos.Tables(1).Rows(i)("Descripcion"), 1, LongitudDescripcionHKA)
                                    End If
                                    bRes = ImpresoraHKA.SendCmd(sRet)
                                    StatusError = ImpresoraHKA.GetPrinterStatus()
                                    iStatus = StatusError.PrinterStatusCode
                                    iError = StatusError.PrinterErrorCode

                                    Listaerrores = LeerEstadoDocumentoFiscalAbierto()

                                    intentocmd = intentocmd + 1
                                Loop
                                If (sumaiva > CDec(Listaerrores(5))) And intentocmd = 3 Then
                                    StatusError = ImpresoraHKA.GetPrinterStatus()
                                    iStatus = StatusError.PrinterStatusCode
                                    iError = StatusError.PrinterErrorCode
                                    GoTo salthka

                                End If
                            End If
                        End If
                    Else
                        ' The d1 path keeps the CodArticulo/CodBarra prefix in the extended text.
                        ' Its plain text uses the full LongitudDescripcionHKA, unlike the
                        ' invoice's 16% path, which cuts one character.
                        If Datos.Tables(1).Rows(i)("PorcImpuesto") = 16 Or Datos.Tables(1).Rows(i)("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_G Then
                            If Len(Datos.Tables(1).Rows(i)("CodBarra")) <> 5 Then 'se envian articulos de peso fijo
                                If DescripcionAmpliaHKA = True Then
                                    Dim longitudenvio As Integer
                                    Dim longitudimponible As Integer
                                    Dim longituddescripcion As Integer
                                    longitudenvio = Len(Datos.Tables(1).Rows(i)("CodArticulo") & "/" & Datos.Tables(1).Rows(i)("CodBarra"))
                                    longituddescripcion = LongitudDescripcionHKA - longitudenvio
                                    sRet = "d1" & enteroprecio & decimalprecio & enterocantidad & decimalcantidad & Datos.Tables(1).Rows(i)("CodArticulo") & "/" & Datos.Tables(1).Rows(i)("CodBarra") & Mid(Datos.Tables(1).Rows(i)("Descripcion"), 1, longituddescripcion)
                                Else
                                    sRet = "d1" & enteroprecio & decimalprecio & enterocantidad & decimalcantidad & Mid(Datos.Tables(1).Rows(i)("Descripcion"), 1, LongitudDescripcionHKA)
                                End If
                                bRes = ImpresoraHKA.SendCmd(sRet)
                                StatusError = ImpresoraHKA.GetPrinterStatus()
                                iStatus = StatusError.PrinterStatusCode
                                iError = StatusError.PrinterErrorCode

                                If (bRes = False) Then
                                    Dim unTextt As String
                                    unTextt = ErrorPrinter(iStatus, iError)
                                    Try
                                        PrinterErrorLog("Error en Impresora Fiscal HKA:" & vbNewLine & unTextt.ToString)
                                    Catch ex As Exception

                                    End Try
                                    Listaerrores = LeerEstadoDocumentoFiscalAbierto()
                                    If (sumaiva = CDec(Listaerrores(5))) Then

                                    Else
                                        Dim intentocmd As Integer = 0

                                        Do While (sumaiva > CDec(Listaerrores(5))) And intentocmd < 3
                                            If DescripcionAmpliaHKA = True Then
                                                Dim longitudenvio As Integer
                                                Dim longitudimponible As Integer
                                                Dim longituddescripcion As Integer
                                                longitudenvio = Len(Datos.Tables(1).Rows(i)("CodArticulo") & "/" & Datos.Tables(1).Rows(i)("CodBarra"))
                                                longituddescripcion = LongitudDescripcionHKA - longitudenvio
                                                sRet = "d1" & enteroprecio & decimalprecio & enterocantidad & decimalcantidad & Datos.Tables(1).Rows(i)("CodArticulo") & "/" & Datos.Tables(1).Rows(i)("CodBarra") & Mid(Datos.Tables(1).Rows(i)("Descripcion"), 1, longituddescripcion)
                                            Else
                                                sRet = "d1" & enteroprecio & decimalprecio & enterocantidad & decimalcantidad & Mid(Datos.Tables(1).Rows(i)("Descripcion"), 1, LongitudDescripcionHKA)
                                            End If
                                            bRes = ImpresoraHKA.SendCmd(sRet)

                                            StatusError = ImpresoraHKA.GetPrinterStatus()
                                            iStatus = StatusError.PrinterStatusCode
                                            iError = StatusError.PrinterErrorCode

                                            Listaerrores = LeerEstadoDocumentoFiscalAbierto()

                                            intentocmd = intentocmd + 1
                                        Loop
                                        If (sumaiva > CDec(Listaerrores(5))) And intentocmd = 3 Then
                                            StatusError = ImpresoraHKA.GetPrinterStatus()
                                            iStatus = StatusError.PrinterStatusCode
                                            iError = StatusError.PrinterErrorCode
                                            GoTo salthka

                                        End If
                                    End If
                                End If
                            Else
                                If DescripcionAmpliaHKA = True Then
                                    Dim longitudenvio As Integer
                                    Dim longitudimponible As Integer
                                    Dim longituddescripcion As Integer
                                    longitudenvio = Len(Datos.Tables(1).Rows(i)("CodArticulo") & "/" & Datos.Tables(1).Rows(i)("CodBarra"))
                                    longituddescripcion = LongitudDescripcionHKA - longitudenvio
                                    sRet = "d1" & enteroprecio & decimalprecio & enterocantidad & decimalcantidad & Datos.Tables(1).Rows(i)("CodArticulo") & "/" & Datos.Tables(1).Rows(i)("CodBarra") & Mid(Datos.Tables(1).Rows(i)("Descripcion"), 1, longituddescripcion)
                                Else
                                    sRet = "d1" & enteroprecio & decimalprecio & enterocantidad & decimalcantidad & Mid(Datos.Tables(1).Rows(i)("Descripcion"), 1, LongitudDescripcionHKA)
                                End If
                                bRes = ImpresoraHKA.SendCmd(sRet)

                                StatusError = ImpresoraHKA.GetPrinterStatus()
                                iStatus = StatusError.PrinterStatusCode
                                iError = StatusError.PrinterErrorCode
                                If (bRes = False) Then
                                    Dim unTextt As String
                                    unTextt = ErrorPrinter(iStatus, iError)
                                    Try
                                        PrinterErrorLog("Error en Impresora Fiscal HKA:" & vbNewLine & unTextt.ToString)
                                    Catch ex As Exception

                                    End Try
                                    Listaerrores = LeerEstadoDocumentoFiscalAbierto()
                                    If (sumaiva = CDec(Listaerrores(5))) Then

                                    Else
                                        Dim intentocmd As Integer = 0
                                        Do While (sumaiva > CDec(Listaerrores(5))) And intentocmd < 3
                                            If DescripcionAmpliaHKA = True Then
                                                Dim longitudenvio As Integer
                                                Dim longitudimponible As Integer
                                                Dim longituddescripcion As Integer
                                                longitudenvio = Len(Datos.Tables(1).Rows(i)("CodArticulo") & "/" & Datos.Tables(1).Rows(i)("CodBarra"))
                                                longituddescripcion = LongitudDescripcionHKA - longitudenvio
                                                sRet = "d1" & enteroprecio & decimalprecio & enterocantidad & decimalcantidad & Datos.Tables(1).Rows(i)("CodArticulo") & "/" & Datos.Tables(1).Rows(i)("CodBarra") & Mid(Datos.Tables(1).Rows(i)("Descripcion"), 1, longituddescripcion)
                                            Else
                                                sRet = "d1" & enteroprecio & decimalprecio & enterocantidad & decimalcantidad & Mid(Datos.Tables(1).Rows(i)("Descripcion"), 1, LongitudDescripcionHKA)
                                            End If
                                            bRes = ImpresoraHKA.SendCmd(sRet)
                                            StatusError = ImpresoraHKA.GetPrinterStatus()
                                            iStatus = StatusError.PrinterStatusCode
                                            iError = StatusError.PrinterErrorCode

                                            Listaerrores = LeerEstadoDocumentoFiscalAbierto()

                                            intentocmd = intentocmd + 1
                                        Loop
                                        If (sumaiva > CDec(Listaerrores(5))) And intentocmd = 3 Then
                                            StatusError = ImpresoraHKA.GetPrinterStatus()
                                            iStatus = StatusError.PrinterStatusCode
                                            iError = StatusError.PrinterErrorCode
                                            GoTo salthka

                                        End If
                                    End If
                                End If

                            End If
                        Else
                            ' For d3 both barcode branches send the same command, and status is
                            ' read once after them.
                            If Datos.Tables(1).Rows(i)("PorcImpuesto") = 7 Or Datos.Tables(1).Rows(i)("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_A Then
                                If Len(Datos.Tables(1).Rows(i)("CodBarra")) <> 5 Then
                                    If DescripcionAmpliaHKA = True Then
                                        Dim longitudenvio As Integer
                                        Dim longitudimponible As Integer
                                        Dim longituddescripcion As Integer
                                        longitudenvio = Len(Datos.Tables(1).Rows(i)("CodArticulo") & "/" & Datos.Tables(1).Rows(i)("CodBarra"))
                                        longituddescripcion = LongitudDescripcionHKA - longitudenvio
                                        sRet = "d3" & enteroprecio & decimalprecio & enterocantidad & decimalcantidad & Mid(Datos.Tables(1).Rows(i)("Descripcion"), 1, longituddescripcion)
                                    Else
                                        sRet = "d3" & enteroprecio & decimalprecio & enterocantidad & decimalcantidad & Mid(Datos.Tables(1).Rows(i)("Descripcion"), 1, LongitudDescripcionHKA)
                                    End If
                                    bRes = ImpresoraHKA.SendCmd(sRet)
                                Else
                                    If DescripcionAmpliaHKA = True Then
                                        Dim longitudenvio As Integer
                                        Dim longitudimponible As Integer
                                        Dim longituddescripcion As Integer
                                        longitudenvio = Len(Datos.Tables(1).Rows(i)("CodArticulo") & "/" & Datos.Tables(1).Rows(i)("CodBarra"))
                                        longituddescripcion = LongitudDescripcionHKA - longitudenvio
                                        sRet = "d3" & enteroprecio & decimalprecio & enterocantidad & decimalcantidad & Mid(Datos.Tables(1).Rows(i)("Descripcion"), 1, longituddescripcion)
                                    Else
                                        sRet = "d3" & enteroprecio & decimalprecio & enterocantidad & decimalcantidad & Mid(Datos.Tables(1).Rows(i)("Descripcion"), 1, LongitudDescripcionHKA)
                                    End If
                                    bRes = ImpresoraHKA.SendCmd(sRet)

                                End If
                                StatusError = ImpresoraHKA.GetPrinterStatus()
                                iStatus = StatusError.PrinterStatusCode
                                iError = StatusError.PrinterErrorCode
                                If (bRes = False) Then
                                    Dim unTextt As String
                                    unTextt = ErrorPrinter(iStatus, iError)
                                    Try
                                        PrinterErrorLog("Error en Impresora Fiscal HKA:" & vbNewLine & unTextt.ToString)
                                    Catch ex As Exception

                                    End Try
                                    Listaerrores = LeerEstadoDocumentoFiscalAbierto()
                                    If (sumaiva = CDec(Listaerrores(5))) Then

                                    Else
                                        Dim intentocmd As Integer = 0
                                        Do While (sumaiva > CDec(Listaerrores(5))) And intentocmd < 3
                                            If DescripcionAmpliaHKA = True Then
                                                Dim longitudenvio As Integer
                                                Dim longitudimponible As Integer
                                                Dim longituddescripcion As Integer
                                                longitudenvio = Len(Datos.Tables(1).Rows(i)("CodArticulo") & "/" & Datos.Tables(1).Rows(i)("CodBarra"))
                                                longituddescripcion = LongitudDescripcionHKA - longitudenvio
                                                sRet = "d3" & enteroprecio & decimalprecio & enterocantidad & decimalcantidad & Mid(Datos.Tables(1).Rows(i)("Descripcion"), 1, longituddescripcion)
                                            Else
                                                sRet = "d3" & enteroprecio & decimalprecio & enterocantidad & decimalcantidad & Mid(Datos.Tables(1).Rows(i)("Descripcion"), 1, LongitudDescripcionHKA)
                                            End If
                                            bRes = ImpresoraHKA.SendCmd(sRet)

                                            StatusError = ImpresoraHKA.GetPrinterStatus()
                                            iStatus = StatusError.PrinterStatusCode
                                            iError = StatusError.PrinterErrorCode

                                            Listaerrores = LeerEstadoDocumentoFiscalAbierto()

                                            intentocmd = intentocmd + 1
                                        Loop
                                        If (sumaiva > CDec(Listaerrores(5))) And intentocmd = 3 Then
                                            StatusError = ImpresoraHKA.GetPrinterStatus()
                                            iStatus = StatusError.PrinterStatusCode
                                            iError = StatusError.PrinterErrorCode
                                            GoTo salthka

                                        End If
                                    End If
                                End If
                            End If

                        End If
                    End If

                End If
                ' Same per-chunk discount share as the invoice: MontoDescuento divided by the
                ' row's Cantidad, times the chunk, rounded to two decimals before it leaves
                ' sumaiva, and sent as q- with seven integer and two decimal digits. Unlike the
                ' invoice, no S2 read happens before the send.
                If Datos.Tables(1).Rows(i)("MontoDescuento") > 0 Then
                    'Cambio noviembre 2022 descuentos
                    Dim precioproin As Decimal
                    precioproin = CDec(Datos.Tables(1).Rows(i)("MontoDescuento") / Datos.Tables(1).Rows(i)("Cantidad"))
                    Dim descuentoxcantidadarticulo As Decimal
                    descuentoxcantidadarticulo = precioproin * cantidadItem

                    Dim montodesica = Format(descuentoxcantidadarticulo, "0.00")
                    sumaiva = sumaiva - CDec(montodesica)
                    Dim descuentoconver = Formatodescuento(descuentoxcantidadarticulo)

                    Dim enteroprecioDes As String
                    Dim decimalprecioDes As String

                    enteroprecioDes = Mid(descuentoconver, 1, 7)
                    decimalprecioDes = Mid(descuentoconver, 8, 2)

                    sRet = "q-" & enteroprecioDes & decimalprecioDes
                    bRes = ImpresoraHKA.SendCmd(sRet)


                    StatusError = ImpresoraHKA.GetPrinterStatus()
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode

                    If (bRes = False) Then
                        Dim unTextt As String
                        unTextt = ErrorPrinter(iStatus, iError)
                        Try
                            PrinterErrorLog("Error en Impresora Fiscal HKA:" & vbNewLine & unTextt.ToString)
                        Catch ex As Exception

                        End Try
                        Listaerrores = LeerEstadoDocumentoFiscalAbierto()
                        If (sumaiva = CDec(Listaerrores(5))) Then

                        Else
                            Dim intentocmd As Integer = 0

                            Do While (sumaiva < CDec(Listaerrores(5))) And intentocmd < 3
                                sRet = "q-" & enteroprecioDes & decimalprecioDes
                                bRes = ImpresoraHKA.SendCmd(sRet)

                                StatusError = ImpresoraHKA.GetPrinterStatus()
                                iStatus = StatusError.PrinterStatusCode
                                iError = StatusError.PrinterErrorCode

                                Listaerrores = LeerEstadoDocumentoFiscalAbierto()

                                intentocmd = intentocmd + 1
                            Loop
                            If (sumaiva < CDec(Listaerrores(5))) And intentocmd = 3 Then
                                StatusError = ImpresoraHKA.GetPrinterStatus()
                                iStatus = StatusError.PrinterStatusCode
                                iError = StatusError.PrinterErrorCode
                                GoTo salthka

                            End If
                        End If
                    End If
                End If

                ' Subtracts the chunk just sent; once the remainder reaches zero the row is
                ' finished.
                RemanenteCantidadArticulo = Decimal.Subtract(RemanenteCantidadArticulo, cantidadItem)
            Loop


        Next

        ' Txt_IGTF is passed through RemCurSymbol and CDec. A value of zero sends 119, which is
        ' resent once if the first send fails, and then 199 when ConfigCaja.IGTFCaja is set.
        If CDec(RemCurSymbol(Frm_NotaCredito.Txt_IGTF.Text)) = 0 Then
            sRet = "119"
            bRes = ImpresoraHKA.SendCmd(sRet)
            StatusError = ImpresoraHKA.GetPrinterStatus()
            iStatus = StatusError.PrinterStatusCode
            iError = StatusError.PrinterErrorCode
            If bRes = False Then
                sRet = "119"
                bRes = ImpresoraHKA.SendCmd(sRet)
                StatusError = ImpresoraHKA.GetPrinterStatus()
                iStatus = StatusError.PrinterStatusCode
                iError = StatusError.PrinterErrorCode
            End If
            If ConfigCaja.IGTFCaja = True Then
                sRet = "199"
                bRes = ImpresoraHKA.SendCmd(sRet)
                StatusError = ImpresoraHKA.GetPrinterStatus()
                iStatus = StatusError.PrinterStatusCode
                iError = StatusError.PrinterErrorCode
            End If
        End If
        '********************************************
        ' PIE DEL TIQUETE
        '********************************************

        If CDec(RemCurSymbol(Frm_NotaCredito.Txt_IGTF.Text)) > 0 Then

            ' pagos is Txt_Total minus Txt_BaseIGTF, after the same RemCurSymbol step. Values of
            ' 150.25 and 100 give "219000000005025". A zero or negative pagos skips 219, and 121
            ' and 199 follow either way. A negative IGTF sends none of these commands.
            Dim pagos As Decimal = CDec(RemCurSymbol(Frm_NotaCredito.Txt_Total.Text)) - CDec(RemCurSymbol(Frm_NotaCredito.Txt_BaseIGTF.Text))

            If pagos > 0 Then
                sRet = "219" & Formatoprecio1(pagos)
                bRes = ImpresoraHKA.SendCmd(sRet)

                StatusError = ImpresoraHKA.GetPrinterStatus()
                iStatus = StatusError.PrinterStatusCode
                iError = StatusError.PrinterErrorCode
            End If

            sRet = "121" ' IGTF
            bRes = ImpresoraHKA.SendCmd(sRet)

            StatusError = ImpresoraHKA.GetPrinterStatus()
            iStatus = StatusError.PrinterStatusCode
            iError = StatusError.PrinterErrorCode
            sRet = "199"
            bRes = ImpresoraHKA.SendCmd(sRet)

            StatusError = ImpresoraHKA.GetPrinterStatus()
            iStatus = StatusError.PrinterStatusCode
            iError = StatusError.PrinterErrorCode

        End If
' Reached after the refund commands, or by a GoTo from a retry that stayed short. Only bRes is
' returned, with no error text and no annulment.
salthka:
        If bRes Then
            Return True ' Envio de comando exitoso

        Else


            Return False
        End If

    End Function

    ''' <summary>
    ''' Sends the single command I0X on the connection that is already open and returns whether
    ''' SendCmd accepted it. The status read afterwards only updates the module fields.
    ''' </summary>
    Function CorteXFHKA(ByVal Puerto As String) As Boolean
        'CIERRE DE CAJA CORTE X
        Dim sRet As String
        Dim bRes As Boolean

        'i0X
        sRet = "I0X"
        bRes = ImpresoraHKA.SendCmd(sRet)

        StatusError = ImpresoraHKA.GetPrinterStatus()
        iStatus = StatusError.PrinterStatusCode
        iError = StatusError.PrinterErrorCode
        If bRes Then
            Return True ' Envio de comando exitoso
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Prints three 800 text lines, each followed by the first cell of the first row of Tables(0),
    ''' Tables(1) and Tables(2), and then sends 810. Each table needs at least one row, or Rows(0)
    ''' throws, and there is no Try. Only the result of 810 is returned.
    ''' </summary>
    Function EstatusFacturas(ByVal Datos As DataSet) As Boolean
        Dim sRet As String
        Dim bRes As Boolean

        sRet = "800Facturas Procesadas: " & Datos.Tables(0).Rows(0)(0)
        bRes = ImpresoraHKA.SendCmd(sRet)

        StatusError = ImpresoraHKA.GetPrinterStatus()
        iStatus = StatusError.PrinterStatusCode
        iError = StatusError.PrinterErrorCode

        sRet = "800Facturas en Espera: " & Datos.Tables(1).Rows(0)(0)
        bRes = ImpresoraHKA.SendCmd(sRet)

        StatusError = ImpresoraHKA.GetPrinterStatus()
        iStatus = StatusError.PrinterStatusCode
        iError = StatusError.PrinterErrorCode

        sRet = "800Facturas sin enviar a SAP: " & Datos.Tables(2).Rows(0)(0)
        bRes = ImpresoraHKA.SendCmd(sRet)

        StatusError = ImpresoraHKA.GetPrinterStatus()
        iStatus = StatusError.PrinterStatusCode
        iError = StatusError.PrinterErrorCode

        sRet = "810"
        bRes = ImpresoraHKA.SendCmd(sRet)

        StatusError = ImpresoraHKA.GetPrinterStatus()
        iStatus = StatusError.PrinterStatusCode
        iError = StatusError.PrinterErrorCode

        If bRes Then
            Return True ' Envio de comando exitoso
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Prints 800 lines from Frm_CargarFacturaE: one with ClientePrecuenta, then one per grid row,
    ''' then 810. An empty grid prints only the client line before 810. Only the result of 810 is
    ''' returned.
    ''' </summary>
    Function Precuenta() As Boolean
        Dim sRet As String
        Dim bRes As Boolean

        sRet = "800Precuenta: " & Frm_CargarFacturaE.ClientePrecuenta
        bRes = ImpresoraHKA.SendCmd(sRet)

        StatusError = ImpresoraHKA.GetPrinterStatus()
        iStatus = StatusError.PrinterStatusCode
        iError = StatusError.PrinterErrorCode

        If Frm_CargarFacturaE.grd_linea.Rows.Count > 0 Then
            For a = 0 To Frm_CargarFacturaE.grd_linea.Rows.Count - 1
                ' Each product line shows Descripcion, three spaces, and Cantidad formatted to two
                ' decimals in the current culture.
                sRet = "800Producto: " & Frm_CargarFacturaE.grd_linea.Rows(a).Cells("Descripcion").Value & "   " & FormatNumber(Frm_CargarFacturaE.grd_linea.Rows(a).Cells("Cantidad").Value, 2)
                bRes = ImpresoraHKA.SendCmd(sRet)

                StatusError = ImpresoraHKA.GetPrinterStatus()
                iStatus = StatusError.PrinterStatusCode
                iError = StatusError.PrinterErrorCode
            Next
        End If
        sRet = "810"
        bRes = ImpresoraHKA.SendCmd(sRet)

        StatusError = ImpresoraHKA.GetPrinterStatus()
        iStatus = StatusError.PrinterStatusCode
        iError = StatusError.PrinterErrorCode

        If bRes Then
            Return True ' Envio de comando exitoso
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Sends the single command I0Z and returns whether SendCmd accepted it. The status read
    ''' afterwards only updates the module fields.
    ''' </summary>
    Function CorteZFHKA(ByVal Puerto As String) As Boolean
        'CIERRE DE CAJA CORTE Z
        Dim sRet As String
        Dim bRes As Boolean

        sRet = "I0Z"
        bRes = ImpresoraHKA.SendCmd(sRet)

        StatusError = ImpresoraHKA.GetPrinterStatus()
        iStatus = StatusError.PrinterStatusCode
        iError = StatusError.PrinterErrorCode

        If bRes Then
            Return True ' Envio de comando exitoso
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Sends the single command 0 and returns whether SendCmd accepted it.
    ''' </summary>
    Function AbrirGavetaFHKA(ByVal Puerto As String) As Boolean
        Dim sRet As String
        Dim bRes As Boolean

        '0
        sRet = "0"
        bRes = ImpresoraHKA.SendCmd(sRet)

        StatusError = ImpresoraHKA.GetPrinterStatus()
        iStatus = StatusError.PrinterStatusCode
        iError = StatusError.PrinterErrorCode

        If bRes Then
            Return True ' Envio de comando exitoso
        Else
            Return False
        End If
    End Function

    'nuevas funciones realizada
    Function Formatoprecio(ByVal monto As Decimal) As String
        ' Turns an amount into 11 digits, eight integer and three decimal, with no separator.
        ' Format gives three decimals in the current culture and PadLeft pads to 12 characters.
        ' Removing both "." and "," makes the result the same whatever the culture's decimal mark:
        ' 12.5 becomes "12.500", then "00000012.500", then "00000012500".
        Dim precioformateado As String
        Dim complepreformateado As String
        precioformateado = Format(monto, "0.000")
        complepreformateado = precioformateado.Trim().PadLeft(12, "0")
        complepreformateado = Reemplazar(complepreformateado, ".", "")
        complepreformateado = Reemplazar(complepreformateado, ",", "")
        complepreformateado = LTrim(complepreformateado)
        ' Only an amount whose three-decimal text is 13 characters reaches 12 digits here. Its
        ' first digit is dropped, so 123456789.5 ("123456789500") becomes "23456789500". Longer
        ' texts give longer results that pass through unchanged.
        If complepreformateado.Length = 12 Then
            complepreformateado = complepreformateado.Remove(0, 1)
        End If
        Return complepreformateado
    End Function



    ''' <summary>
    ''' Renders an amount as 12 digits, ten integer and two decimal, for the 201, 219 and 9001
    ''' commands. For example, 50.25 becomes "50.25", then "000000050.25", then "00000005025" (11
    ''' digits), then "000000005025".
    ''' </summary>
    Function Formatoprecio1(ByVal monto As Decimal) As String
        Dim precioformateado As String
        Dim complepreformateado As String
        Dim cobol As String
        cobol = RemCurSymbolHKA(monto)
        precioformateado = Format(monto, "0.00")
        complepreformateado = precioformateado.Trim().PadLeft(12, "0")
        complepreformateado = Reemplazar(complepreformateado, ".", "")
        complepreformateado = Reemplazar(complepreformateado, ",", "")
        complepreformateado = LTrim(complepreformateado)
        ' A 13-digit result, from a two-decimal text of 14 characters, loses its first three
        ' digits and is left with 10. A 12-digit result, from a 13-character text, is returned as
        ' it is.
        If complepreformateado.Length = 13 Then
            complepreformateado = complepreformateado.Remove(0, 3)
        End If
        ' Every amount whose text fits the 12-character padding is 11 digits long after the
        ' separator is removed. This branch gives those amounts their twelfth digit as a leading
        ' zero.
        If complepreformateado.Length = 11 Then
            complepreformateado = "0" & complepreformateado
        End If
        Return complepreformateado
    End Function

    Function EgresoFHKA(ByVal Monto As Decimal) As Boolean
        Dim sRet As String
        Dim bRes As Boolean

        '9
        sRet = "9001" & Formatoprecio1(Monto)
        ' Sends 9001 followed by Formatoprecio1(Monto), then t; a Monto of 50 gives
        ' "9001000000005000". Only the result of t is returned, and its status read replaces the
        ' one taken after 9001.
        bRes = ImpresoraHKA.SendCmd(sRet)

        StatusError = ImpresoraHKA.GetPrinterStatus()
        iStatus = StatusError.PrinterStatusCode
        iError = StatusError.PrinterErrorCode

        'timbra
        sRet = "t"
        bRes = ImpresoraHKA.SendCmd(sRet)

        StatusError = ImpresoraHKA.GetPrinterStatus()
        iStatus = StatusError.PrinterStatusCode
        iError = StatusError.PrinterErrorCode

        If bRes Then
            Return True ' Envio de comando exitoso
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Turns a quantity into five integer digits and three decimals. FormatNumber rounds to three
    ''' decimals in the current culture, RemCurSymbolHKA drops any leading non-numeric characters,
    ''' and the text is split on ",". In a comma-decimal culture, 2.5 gives "2,500", then "00002"
    ''' and "500", then "00002500".
    ''' </summary>
    Private Function Formatocantidad(ByVal cantidad As Decimal) As String
        Dim formatopreformateado As String 'Para formatear la cantidad con 3 decimales
        formatopreformateado = FormatNumber(cantidad, 3, , , )
        formatopreformateado = RemCurSymbolHKA(formatopreformateado)
        Dim listportotal As String()
        Dim valor As String
        Dim preporentero As String
        Dim preporcentavos As String
        ' The split needs a comma in the text. A culture that writes "2.500" gives a one-element
        ' array, and listportotal(1) throws. An integer part longer than five digits is not cut,
        ' which makes the result longer than eight characters.
        listportotal = formatopreformateado.Split(",")
        preporentero = listportotal(0)
        preporcentavos = listportotal(1)
        preporentero = preporentero.Trim().PadLeft(5, "0")
        preporentero = LTrim(preporentero)
        preporcentavos = preporcentavos.Trim().PadRight(3, "0")
        preporcentavos = LTrim(preporcentavos)
        valor = preporentero + preporcentavos
        Return valor
    End Function

    ''' <summary>
    ''' Same steps and the same eight-character result as Formatocantidad.
    ''' </summary>
    Private Function Formatocantidad5int3dec(ByVal cantidad As Decimal) As String
        Dim formatopreformateado As String 'Para formatear la cantidad con 3 decimales
        formatopreformateado = FormatNumber(cantidad, 3, , , )
        formatopreformateado = RemCurSymbolHKA(formatopreformateado)
        Dim listportotal As String()
        Dim valor As String
        Dim preporentero As String
        Dim preporcentavos As String
        listportotal = formatopreformateado.Split(",")
        preporentero = listportotal(0)
        preporcentavos = listportotal(1)
        preporentero = preporentero.Trim().PadLeft(5, "0")
        preporentero = LTrim(preporentero)
        preporcentavos = preporcentavos.Trim().PadRight(3, "0")
        preporcentavos = LTrim(preporcentavos)
        valor = preporentero + preporcentavos
        Return valor
    End Function

    ''' <summary>
    ''' Same steps and the same eight-character result as Formatocantidad.
    ''' </summary>
    Private Function FormatocantidadOLD(ByVal cantidad As Decimal) As String
        Dim formatopreformateado As String 'Para formatear la cantidad con 3 decimales
        formatopreformateado = FormatNumber(cantidad, 3, , , )
        formatopreformateado = RemCurSymbolHKA(formatopreformateado)
        Dim listportotal As String()
        Dim valor As String
        Dim preporentero As String
        Dim preporcentavos As String
        listportotal = formatopreformateado.Split(",")
        preporentero = listportotal(0)
        preporcentavos = listportotal(1)
        preporentero = preporentero.Trim().PadLeft(5, "0")
        preporentero = LTrim(preporentero)
        preporcentavos = preporcentavos.Trim().PadRight(3, "0")
        preporcentavos = LTrim(preporcentavos)
        valor = preporentero + preporcentavos
        Return valor
    End Function

    ''' <summary>
    ''' Turns an amount into nine digits, seven integer and two decimal. Format rounds to two
    ''' decimals, PadLeft pads to 10 characters, and both separators are removed. For example, 3.75
    ''' becomes "3.75", then "0000003.75", then "000000375".
    ''' </summary>
    Public Function Formatodescuento(ByVal cantidad As Decimal) As String
        Dim formatopreformateado As String 'Para formatear el monto con 2 decimales
        formatopreformateado = Format(cantidad, "0.00")
        formatopreformateado = formatopreformateado.Trim().PadLeft(10, "0")
        formatopreformateado = Reemplazar(formatopreformateado, ".", "")
        formatopreformateado = Reemplazar(formatopreformateado, ",", "")
        formatopreformateado = LTrim(formatopreformateado)
        ' An 11-digit result, from a 12-character two-decimal text, loses its first digit. Texts
        ' of 10 or 11 characters give 9 or 10 digits unchanged.
        If formatopreformateado.Length = 11 Then
            formatopreformateado = formatopreformateado.Remove(0, 1)
        End If
        Return formatopreformateado
    End Function

    ''' <summary>
    ''' Two-decimal layout built by splitting: FormatNumber rounds to two decimals, the text is
    ''' split on ",", the integer part is padded to at least two digits and the decimals to two. In
    ''' a comma-decimal culture, 3.5 gives "3,50", then "03" and "50", then "0350". Like
    ''' Formatocantidad, it needs a comma in the formatted text.
    ''' </summary>
    Public Function Formatodescuentoant(ByVal cantidad As Decimal) As String
        Dim formatopreformateado As String 'Para formatear el monto con 2 decimales
        formatopreformateado = FormatNumber(cantidad, 2, , , )
        formatopreformateado = RemCurSymbolHKA(formatopreformateado)
        Dim listportotal As String()
        Dim valor As String
        Dim preporentero As String
        Dim preporcentavos As String
        listportotal = formatopreformateado.Split(",")
        preporentero = listportotal(0)
        preporcentavos = listportotal(1)
        preporentero = preporentero.Trim().PadLeft(2, "0")
        preporentero = LTrim(preporentero)
        preporcentavos = preporcentavos.Trim().PadRight(2, "0")
        preporcentavos = LTrim(preporcentavos)
        valor = preporentero + preporcentavos
        Return valor
    End Function

    ''' <summary>
    ''' Replaces every occurrence (start 1, count -1) using text comparison, which ignores case. The
    ''' formatters use it to strip "." and ",".
    ''' </summary>
    Public Function Reemplazar(ByVal Cadena As String, ByVal LetraBuscada As String, ByVal LetraNueva As String) As String

        Return Replace(Cadena, LetraBuscada, LetraNueva, 1, -1, CompareMethod.Text)

    End Function

    ''' <summary>
    ''' Returns the text from its first digit or minus sign to the end and drops anything before it,
    ''' so "Bs 12,50" gives "12,50". Everything after that point is kept, including separators and
    ''' letters. Text with no digit or minus sign gives an empty string.
    ''' </summary>
    Public Function RemCurSymbolHKA(ByVal Monto As String) As String
        ' Empty input becomes "0", so an empty amount reads as zero. In Visual Basic, Nothing also
        ' compares equal to "" and gets the same treatment.
        If Monto = "" Then Monto = 0

        Try
            Dim k As Byte
            Dim strNumber As String = ""
            For k = 1 To Len(Monto)

                If IsNumeric(Mid$(Monto, k, 1)) Or (Mid$(Monto, k, 1) = "-") Then
                    strNumber = strNumber + Mid$(Monto, k, Len(Monto) - (k - 1))
                    ' Setting k to the length ends the For loop after this pass, so only the first
                    ' qualifying position is used.
                    k = Len(Monto)
                End If

            Next


            RemCurSymbolHKA = strNumber

        Catch ex As System.NullReferenceException
            FrmMensaje_SoloAceptar.Show(ex.Message, "Informacion del Sistema")
            RemCurSymbolHKA = ""
        End Try
    End Function

    ''' <summary>
    ''' Reads the printer status into its two ByRef arguments and returns True only when the error
    ''' code is 0. The iError parameter hides the module field of the same name, so this function
    ''' updates StatusError but leaves the module's iError and iStatus as they were.
    ''' </summary>
    Function ValidarStatus(ByRef Status As Integer, ByRef iError As Integer) As Boolean
        StatusError = ImpresoraHKA.GetPrinterStatus()
        Status = StatusError.PrinterStatusCode
        iError = StatusError.PrinterErrorCode

        If iError = 0 Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Builds the text that is logged after a failed send, from the error and status codes. An
    ''' error code of 0 gives an empty string. Each listed error code gets both numbers and a fixed
    ''' description, and any other nonzero error code gets "Error desconocido".
    ''' </summary>
    Function ErrorPrinter(miStatus As Long, miError As Long) As String
        Dim msgError As String

        Select Case miError
            Case = 0
                msgError = ""
            Case = 1
                msgError = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Fin en la entrega de papel."
            Case = 2
                msgError = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Error de índole mecánico en la entrega de papel."
            Case = 3
                msgError = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Fin en la entrega de papel y error mecánico."
            Case = 80
                msgError = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Comando inválido / Valor inválido."
            Case = 84
                msgError = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Tasa inválida."
            Case = 88
                msgError = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "No hay asignadas directivas."
            Case = 92
                msgError = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Comando inválido."
            Case = 96
                msgError = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Error fiscal."
            Case = 100
                msgError = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Error de la memoria fiscal."
            Case = 108
                msgError = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Memoria fiscal llena."
            Case = 112
                msgError = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Buffer lleno."
            Case = 128
                msgError = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Error de comunicación."
            Case = 137
                msgError = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "No hay respuesta de la impresora."
            Case = 144
                msgError = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Error LRC."
            Case = 145
                msgError = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Error interno API."
            Case = 153
                msgError = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Error en la apertura del archivo."
            Case Else
                If Not miError = 0 Then
                    msgError = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Error desconocido."
                Else
                    Select Case miStatus
                        Case = 1
                            msgError = "Estado Impresora #" & miStatus & vbLf & "En modo prueba y en espera."
                        Case = 2
                            msgError = "Estado Impresora #" & miStatus & vbLf & "En modo prueba y emisión de documentos fiscales."
                        Case = 3
                            msgError = "Estado Impresora #" & miStatus & vbLf & "En modo prueba y emisión de documentos no fiscales."
                        Case = 4
                            msgError = "Estado Impresora #" & miStatus & vbLf & "En modo fiscal y en espera."
                        Case = 5
                            msgError = "Estado Impresora #" & miStatus & vbLf & "En modo fiscal y emisión de documentos fiscales."
                        Case = 6
                            msgError = "Estado Impresora #" & miStatus & vbLf & "En modo fiscal y emisión de documentos no fiscales."
                        Case = 7
                            msgError = "Estado Impresora #" & miStatus & vbLf & "En modo fiscal, cercana carga completa de la memoria fiscal y en espera."
                        Case = 8
                            msgError = "Estado Impresora #" & miStatus & vbLf & "En modo fiscal, cercana carga completa de la memoria fiscal y en emisión de documentos fiscales."
                        Case = 9
                            msgError = "Estado Impresora #" & miStatus & vbLf & "En modo fiscal, cercana carga completa de la memoria fiscal y en emisión de documentos no fiscales."
                        Case = 10
                            msgError = "Estado Impresora #" & miStatus & vbLf & "En modo fiscal, carga completa de la memoria fiscal y en espera."
                        Case = 11
                            msgError = "Estado Impresora #" & miStatus & vbLf & "En modo fiscal, carga completa de la memoria fiscal y en emisión de documentos fiscales."
                        Case = 12
                            msgError = "Estado Impresora #" & miStatus & vbLf & "En modo fiscal, carga completa de la memoria fiscal y en emisión de documentos no fiscales."
                        Case Else
                            msgError = "Estado desconocido"
                    End Select
                End If
        End Select

        ErrorPrinter = msgError
    End Function

    ''' <summary>
    ''' Prints a multi-line text as 800 lines, with a fixed title line first and 810 at the end, and
    ''' returns only the result of 810.
    ''' </summary>
    Function VoucherSitef(ByVal mensaje As String) As Boolean
        Dim sRet As String
        Dim bRes As Boolean

        sRet = "800                    SITEF"
        bRes = ImpresoraHKA.SendCmd(sRet)

        StatusError = ImpresoraHKA.GetPrinterStatus()
        iStatus = StatusError.PrinterStatusCode
        iError = StatusError.PrinterErrorCode

        ' Splitting on carriage return and then removing line feeds from each piece handles CR LF
        ' and CR-only breaks: "A" & vbCrLf & "B" becomes "800A" and "800B". Text with only LF
        ' breaks stays a single line with the breaks removed. An empty mensaje sends one empty
        ' "800" line.
        Dim lineas() As String = mensaje.Split(vbCr)


        For i = 0 To lineas.Count - 1
            Dim unatextica As String = lineas(i)
            unatextica = unatextica.Replace(vbLf, "")
            sRet = "800" & unatextica
            bRes = ImpresoraHKA.SendCmd(sRet)

            StatusError = ImpresoraHKA.GetPrinterStatus()
            iStatus = StatusError.PrinterStatusCode
            iError = StatusError.PrinterErrorCode
        Next
        sRet = "810"
        bRes = ImpresoraHKA.SendCmd(sRet)

        StatusError = ImpresoraHKA.GetPrinterStatus()
        iStatus = StatusError.PrinterStatusCode
        iError = StatusError.PrinterErrorCode
        Return bRes
    End Function

    Function LeerInfoImpresora() As String()

        Dim DatosS1(14) As String

        'Lee el reporte S1
        ReporteS1 = ImpresoraHKA.GetS1PrinterData()

        ' Keeps the report in ReporteS1 and returns its 15 fields as strings in a fixed order, for
        ' example index 6 for LastInvoiceNumber and index 4 for LastCreditNoteNumber. The array
        ' always has 15 elements.
        DatosS1(0) = ReporteS1.AuditReportsCounter
        DatosS1(1) = ReporteS1.CashierNumber
        DatosS1(2) = ReporteS1.CurrentPrinterDateTime
        DatosS1(3) = ReporteS1.DailyClosureCounter
        DatosS1(4) = ReporteS1.LastCreditNoteNumber
        DatosS1(5) = ReporteS1.LastDebitNoteNumber
        DatosS1(6) = ReporteS1.LastInvoiceNumber
        DatosS1(7) = ReporteS1.LastNonFiscalDocNumber
        DatosS1(8) = ReporteS1.QuantityNonFiscalDocuments
        DatosS1(9) = ReporteS1.QuantityOfCreditNotesToday
        DatosS1(10) = ReporteS1.QuantityOfDebitNotesToday
        DatosS1(11) = ReporteS1.QuantityOfInvoicesToday
        DatosS1(12) = ReporteS1.RegisteredMachineNumber
        DatosS1(13) = ReporteS1.RIF
        DatosS1(14) = ReporteS1.TotalDailySales

        Return DatosS1

    End Function

    ''' <summary>
    ''' Reads the S2 report of the document being printed and returns its eight fields as strings.
    ''' The print functions use index 5 for their subtotal checks, and ImprimirFacturaFHKA treats an
    ''' array in which every field is "0" as meaning no document is open.
    ''' </summary>
    Function LeerEstadoDocumentoFiscalAbierto() As String()

        Dim DatosS2(7) As String


        'Lee el reporte S2
        ReporteS2 = ImpresoraHKA.GetS2PrinterData()

        DatosS2(0) = ReporteS2.AmountPayable.ToString
        DatosS2(1) = ReporteS2.Condition.ToString
        DatosS2(2) = ReporteS2.DataDummy.ToString
        DatosS2(3) = ReporteS2.NumberPaymentsMade.ToString
        DatosS2(4) = ReporteS2.QuantityArticles
        ' Index 5 is the figure compared with sumaiva after failed item and discount sends.
        ' Callers convert it back with CDec, so its text must parse in the current culture.
        DatosS2(5) = ReporteS2.SubTotalBases.ToString
        DatosS2(6) = ReporteS2.SubTotalTax.ToString
        DatosS2(7) = ReporteS2.TypeDocument.ToString

        Return DatosS2

    End Function

    ''' <summary>
    ''' Reads the S5 report, keeps it in ReporteS5, and returns its six fields as strings in a fixed
    ''' order.
    ''' </summary>
    Friend Function LeerEstadoMemoriaFiscal() As String()

        Dim DatosS5(5) As String

        ReporteS5 = ImpresoraHKA.GetS5PrinterData()

        DatosS5(0) = ReporteS5.AuditMemoryFreeCapacity
        DatosS5(1) = ReporteS5.AuditMemoryNumber
        DatosS5(2) = ReporteS5.AuditMemoryTotalCapacity
        DatosS5(3) = ReporteS5.NumberRegisteredDocuments
        DatosS5(4) = ReporteS5.RegisteredMachineNumber
        DatosS5(5) = ReporteS5.RIF

        Return DatosS5

    End Function

    ''' <summary>
    ''' Sends 7 and returns whether it was accepted. ImprimirFacturaFHKA calls it after a failure
    ''' when S2 shows an open document.
    ''' </summary>
    Function AnularDocFiscalActualHKA() As Boolean
        Dim sRet As String
        Dim bRes As Boolean

        sRet = "7"
        bRes = ImpresoraHKA.SendCmd(sRet)

        StatusError = ImpresoraHKA.GetPrinterStatus()
        iStatus = StatusError.PrinterStatusCode
        iError = StatusError.PrinterErrorCode

        If bRes Then
            Return True ' Envio de comando exitoso
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns the result of CheckFPrinter for the shared printer object.
    ''' </summary>
    Function CheckPrinterConnectedHKA() As Boolean
        Dim HKAEstado As Boolean
        HKAEstado = ImpresoraHKA.CheckFPrinter()
        If HKAEstado Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Stores into ConfigCaja the invoice, credit-note and debit-note numbers from the S1 report.
    ''' Each is padded to eight digits by DarFormatoCorrelativoFical and then passed through
    ''' IncDecFunc with "SUMA". Because LeerInfoImpresora always returns 15 elements, the function
    ''' returns 0 whenever that read completes.
    ''' </summary>
    Function ObtenerCorrelativoFiscal() As Integer
        Dim Letrero() As String
        ' Objetos para captura de datos
        Letrero = LeerInfoImpresora()
        If Letrero.Count > 0 Then
            ' The values come from ReporteS1, which LeerInfoImpresora has just set, not from the
            ' Letrero array.
            ConfigCaja.NumActualFacturaImpresora = ReporteS1.LastInvoiceNumber.ToString
            ConfigCaja.NumActualFacturaImpresora = DarFormatoCorrelativoFical(ConfigCaja.NumActualFacturaImpresora)
            ConfigCaja.NumActualFacturaImpresora = IncDecFunc(ConfigCaja.NumActualFacturaImpresora, "SUMA")
            ConfigCaja.NumNCActualImpresora = ReporteS1.LastCreditNoteNumber.ToString
            ConfigCaja.NumNCActualImpresora = DarFormatoCorrelativoFical(ConfigCaja.NumNCActualImpresora)
            ConfigCaja.NumNCActualImpresora = IncDecFunc(ConfigCaja.NumNCActualImpresora, "SUMA")
            ConfigCaja.NumNotaDebitoActualImpresora = ReporteS1.LastDebitNoteNumber.ToString
            ConfigCaja.NumNotaDebitoActualImpresora = DarFormatoCorrelativoFical(ConfigCaja.NumNotaDebitoActualImpresora)
            ConfigCaja.NumNotaDebitoActualImpresora = IncDecFunc(ConfigCaja.NumNotaDebitoActualImpresora, "SUMA")
            Return 0
        Else
            Return -1
        End If
    End Function
    Private Function DarFormatoCorrelativoFical(ByVal Correlativo As String) As String
        Dim numeroFormateado As String
        numeroFormateado = Correlativo

        ' Left-pads with zeros to eight characters, so "1234" becomes "00001234". Longer text is
        ' returned unchanged.
        numeroFormateado = numeroFormateado.PadLeft(8, "0")

        Return numeroFormateado
    End Function

End Module
