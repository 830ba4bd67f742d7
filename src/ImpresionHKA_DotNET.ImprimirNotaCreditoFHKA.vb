' Prints a credit note on an HKA fiscal printer by sending text commands built from a two-table
' DataSet and from totals shown on Frm_NotaCredito. Header commands go first. Each item row
' follows in chunks of at most 999 units, with its discount sent after each chunk, and a closing
' sequence chosen by the IGTF field comes last. After every send the printer status is copied into
' the module-level StatusError, iStatus and iError, which ErrorPrinter reads when an item or
' discount send fails. A failed item or discount is checked against the printer's running total
' from LeerEstadoDocumentoFiscalAbierto and resent up to three times before control jumps to the
' end of the function.
Partial Module ImpresionHKA_DotNET
    ''' <summary>
    ''' Reads the customer, affected invoice and cashier fields from Datos.Tables(0).Rows(0).
    ''' Datos.Tables(1) holds one row per item with CodArticulo, CodBarra, Descripcion, Precio,
    ''' Cantidad, PorcImpuesto and MontoDescuento. The result is the success flag of the most recent
    ''' SendCmd, not of the whole sequence, so a failed header command followed by successful later
    ''' sends still returns True.
    ''' </summary>
    Public Function ImprimirNotaCreditoFHKA(Datos As DataSet) As Boolean
        ' Holds whichever command is about to be sent and is reassigned before every SendCmd call.
        Dim ComandoCierreC As String
        Dim Retorno As Boolean
        ' Filled only when an item or discount send fails, with the text ErrorPrinter builds from
        ' the current iStatus and iError; it is then passed to PrinterErrorLog.
        Dim MensajeError As String = ""
        ' Fields read back from the open fiscal document by LeerEstadoDocumentoFiscalAbierto.
        ' Element 5 is compared with the running total, and an array whose every element is "0" is
        ' treated as having nothing to compare.
        Dim status As String()
        Dim MontoFaltanteAnexo As Decimal = 0
        ' Running total of what this method has sent so far. Each item chunk adds its rounded
        ' quantity times its rounded price, and each discount subtracts its two-decimal amount.
        ' After a failure this total is matched against the printer's own figure to tell whether
        ' the command took effect.
        Dim MontoAcumuladoFactura As Decimal = 0
        Dim MontoAcumuladoAnexo As Decimal = 0

        ' Header: each of these six commands sends one field of Tables(0).Rows(0) as text after a
        ' fixed prefix. Their Retorno values are not tested, since each is overwritten by the next
        ' send.
        ComandoCierreC = "iR* " & Datos.Tables(0).Rows(0).Item("CodCliente")
        ' SendCmd returns the flag that ends up in Retorno; only the item and discount sends below
        ' act on a False value.
        Retorno = ImpresoraHKA.SendCmd(ComandoCierreC)
        ' Reading the status after every send keeps StatusError, iStatus and iError at the latest
        ' printer state, which ErrorPrinter needs when a later check finds Retorno False.
        StatusError = ImpresoraHKA.GetPrinterStatus
        iStatus = StatusError.PrinterStatusCode
        iError = StatusError.PrinterErrorCode

        ' Customer name, sent the same way as the code above.
        ComandoCierreC = "iS* " & Datos.Tables(0).Rows(0).Item("NomCliente")
        Retorno = ImpresoraHKA.SendCmd(ComandoCierreC)
        StatusError = ImpresoraHKA.GetPrinterStatus
        iStatus = StatusError.PrinterStatusCode
        iError = StatusError.PrinterErrorCode

        ' Number of the fiscal invoice this credit note refers to.
        ComandoCierreC = "iF* " & Datos.Tables(0).Rows(0).Item("NumFactFiscalAfectada")
        Retorno = ImpresoraHKA.SendCmd(ComandoCierreC)
        StatusError = ImpresoraHKA.GetPrinterStatus
        iStatus = StatusError.PrinterStatusCode
        iError = StatusError.PrinterErrorCode

        ' Serial of the printer that issued the affected invoice; this prefix ends with a colon
        ' rather than an asterisk.
        ComandoCierreC = "iI*:" & Datos.Tables(0).Rows(0).Item("SerialImpresoraFiscalAfectada")
        Retorno = ImpresoraHKA.SendCmd(ComandoCierreC)
        StatusError = ImpresoraHKA.GetPrinterStatus
        iStatus = StatusError.PrinterStatusCode
        iError = StatusError.PrinterErrorCode

        ' FormatDateTime with DateFormat.ShortDate renders FechaFactura in the current culture's
        ' short date pattern, so the date text sent depends on the machine's regional settings.
        ComandoCierreC = "iD0" & FormatDateTime(Datos.Tables(0).Rows(0).Item("FechaFactura"), DateFormat.ShortDate)
        Retorno = ImpresoraHKA.SendCmd(ComandoCierreC)
        StatusError = ImpresoraHKA.GetPrinterStatus
        iStatus = StatusError.PrinterStatusCode
        iError = StatusError.PrinterErrorCode

        ' Puts the cashier name and NumNota on one line, separated by two spaces and "POS: ".
        ComandoCierreC = "i00Cajero: " & Datos.Tables(0).Rows(0).Item("NombreVendedorPOS") & "  " & "POS:" & " " & Datos.Tables(0).Rows(0).Item("NumNota")
        Retorno = ImpresoraHKA.SendCmd(ComandoCierreC)
        StatusError = ImpresoraHKA.GetPrinterStatus
        iStatus = StatusError.PrinterStatusCode
        iError = StatusError.PrinterErrorCode

        ' Item rows are sent in table order. An empty Tables(1) sends no items and goes straight
        ' to the closing commands.
        For i As Integer = 0 To Datos.Tables(1).Rows.Count - 1

            ' Characters available for the item description on the printer line.
            Dim LongitudDescripcionLinea As Integer
            If DescripcionAmpliaHKA = True Then
                ' With the wide description on, the "CodArticulo/CodBarra" text shares the line,
                ' so its length is taken off. Example: LongitudDescripcionHKA 40, CodArticulo
                ' "A12" and CodBarra "7591234" give "A12/7591234", 11 characters, leaving 29. The
                ' GC+ commands then cut the description to 28 characters and the d2/d3 commands to
                ' 29.
                LongitudDescripcionLinea = LongitudDescripcionHKA - Len(Datos.Tables(1).Rows(i).Item("CodArticulo") & "/" & Datos.Tables(1).Rows(i).Item("CodBarra"))
            Else
                LongitudDescripcionLinea = LongitudDescripcionHKA
            End If

            ' Quantity of the row still to send, reduced by each chunk at the bottom of the loop
            ' body.
            Dim CantidadLetrasTemp As Decimal = Datos.Tables(1).Rows(i).Item("Cantidad")
            ' The first test is implied by the second, so the loop runs while any quantity
            ' remains. Example: Cantidad 2500 is sent as 999, 999 and 502; Cantidad 0.5 is one
            ' chunk of 0.5. A Cantidad of 0 or below sends nothing for the row, including its
            ' discount.
            While CantidadLetrasTemp > 999 Or CantidadLetrasTemp > 0
                Dim CantidadLetras As Decimal
                ' Caps each item command at 999 units. Because a chunk never reaches 1000,
                ' FormatNumber below never puts a thousands separator into the quantity text.
                If CantidadLetrasTemp > 999 Then
                    CantidadLetras = 999
                Else
                    CantidadLetras = CantidadLetrasTemp
                End If

                Dim MontoTotalItem As Decimal = 0
                Dim MontoTotalDescuento As Decimal = 0

                Dim CantidadLetrasTXT As String
                Dim PrecioLetrasTXT As String

                ' The price is rounded to two decimals and the chunk to three, and the same texts
                ' are converted back with CDec, so the running total uses the rounded figures.
                ' Example: Precio 10.456 with a chunk of 2 gives "10.46" and "2.000", which adds
                ' 20.92.
                PrecioLetrasTXT = Format(Datos.Tables(1).Rows(i).Item("Precio"), "0.00")
                CantidadLetrasTXT = FormatNumber(CantidadLetras, 3)
                ' The quantity text passes through RemCurSymbolHKA before CDec converts it on the
                ' next line.
                CantidadLetrasTXT = RemCurSymbolHKA(CantidadLetrasTXT)

                ' The amount is added before the item is sent. If the send then fails and the
                ' printer's total is lower, the gap shows the item did not register.
                MontoAcumuladoFactura = MontoAcumuladoFactura + CDec(CantidadLetrasTXT) * CDec(PrecioLetrasTXT)

                ' Formatoprecio and Formatocantidad return fixed-layout text. Mid takes characters
                ' 1–9 as the whole part, then characters 10–11 for the price or 10–12 for the
                ' quantity as the fraction, and each command puts a comma between the two parts.
                Dim Precio1 As String = Formatoprecio(Datos.Tables(1).Rows(i).Item("Precio"))
                Dim Cantidad1 As String = Formatocantidad(CantidadLetras)
                Dim Precio2 As String = Mid(Precio1, 1, 9)
                Dim Precio3 As String = Mid(Precio1, 10, 2)
                Dim Cantidad2 As String = Mid(Cantidad1, 1, 9)
                Dim Cantidad3 As String = Mid(Cantidad1, 10, 3)

                ' The tax rate selects the command. Rate 0 sends GC+0, 16 sends GC+1, 12 sends
                ' GC+2, 9 sends d2 and 7 sends d3; the fiscal printer's general, reduced and
                ' additional rates (PorcImp_G, PorcImp_R, PorcImp_A) send GC+1, d2 and d3, its
                ' tax codes 1, 2 and 3. Any other rate sends no item command, yet its amount is
                ' already in MontoAcumuladoFactura and its discount is still sent.
                If Datos.Tables(1).Rows(i).Item("PorcImpuesto") = 0 Then
                    ' Both arms send the same GC+0 command and run the same recovery, so the
                    ' five-character barcode test only selects which copy runs.
                    If Not Len(Datos.Tables(1).Rows(i).Item("CodBarra")) = 5 Then
                        If DescripcionAmpliaHKA = True Then
                            ' GC+ layout: price, "||", quantity, "|||", then the description cut
                            ' to one character below the line width. With the wide description on,
                            ' "CodArticulo/CodBarra|" comes before the description.
                            ComandoCierreC = "GC+0" + Precio2 + "," + Precio3 + "||" + Cantidad2 + "," + Cantidad3 + "|||" & Datos.Tables(1).Rows(i).Item("CodArticulo") & "/" & Datos.Tables(1).Rows(i).Item("CodBarra") & "|" + Mid(Datos.Tables(1).Rows(i).Item("Descripcion"), 1, LongitudDescripcionLinea - 1)
                        Else
                            ComandoCierreC = "GC+0" + Precio2 + "," + Precio3 + "||" + Cantidad2 + "," + Cantidad3 + "|||" + Mid(Datos.Tables(1).Rows(i).Item("Descripcion"), 1, LongitudDescripcionLinea - 1)
                        End If
                        ' Status is read right after the send, so the ErrorPrinter call below
                        ' describes this command.
                        Retorno = ImpresoraHKA.SendCmd(ComandoCierreC)
                        StatusError = ImpresoraHKA.GetPrinterStatus
                        iStatus = StatusError.PrinterStatusCode
                        iError = StatusError.PrinterErrorCode

                        ' Recovery for a failed item: log it, then ask the printer what the open
                        ' document already totals, because a send can report failure yet still
                        ' have registered the item.
                        If Retorno = False Then
                            MensajeError = ImpresionHKA_DotNET.ErrorPrinter(iStatus, iError)
                            Dim ConteoError As Integer = 0
                            ' Exceptions from logging are swallowed, so a logging failure never
                            ' interrupts the credit note.
                            Try
                                PrinterErrorLog("Error en Impresora Fiscal HKA:" & vbCrLf & MensajeError.ToString())
                            Catch ex As Exception

                            End Try
                            ' When every field comes back "0" there is nothing to compare. No
                            ' resend happens and the method moves on with Retorno still False.
                            status = LeerEstadoDocumentoFiscalAbierto()
                            If status.All(Function(valor) valor = "0") Then

                            Else
                                ' Equal totals mean the item already reached the printer, so
                                ' resending would register it twice.
                                If MontoAcumuladoFactura = CDec(status(5)) Then

                                Else
                                    ' Resends only while the printer's total is below the running
                                    ' total, at most three times. Example: a running total of
                                    ' 50.00 after adding a 20.00 item, with status(5) reading
                                    ' "30.00", triggers a resend. If the next read shows "50.00",
                                    ' the loop stops. A printer total above the running total
                                    ' triggers no resend.
                                    While MontoAcumuladoFactura > CDec(status(5)) And ConteoError < 3
                                        If DescripcionAmpliaHKA = True Then
                                            ' The resend text is built exactly like the first
                                            ' attempt.
                                            ComandoCierreC = "GC+0" + Precio2 + "," + Precio3 + "||" + Cantidad2 + "," + Cantidad3 + "|||" & Datos.Tables(1).Rows(i).Item("CodArticulo") & "/" & Datos.Tables(1).Rows(i).Item("CodBarra") & "|" + Mid(Datos.Tables(1).Rows(i).Item("Descripcion"), 1, LongitudDescripcionLinea - 1)
                                        Else
                                            ComandoCierreC = "GC+0" + Precio2 + "," + Precio3 + "||" + Cantidad2 + "," + Cantidad3 + "|||" + Mid(Datos.Tables(1).Rows(i).Item("Descripcion"), 1, LongitudDescripcionLinea - 1)
                                        End If
                                        Retorno = ImpresoraHKA.SendCmd(ComandoCierreC)
                                        StatusError = ImpresoraHKA.GetPrinterStatus

                                        iStatus = StatusError.PrinterStatusCode
                                        iError = StatusError.PrinterErrorCode
                                        ' Status is re-read after each resend so the loop test
                                        ' compares against the printer's new total. An all-"0"
                                        ' read ends the loop early.
                                        status = LeerEstadoDocumentoFiscalAbierto()
                                        If status.All(Function(valor) valor = "0") Then
                                            Exit While
                                        End If
                                        ' Counts resends. The test after the loop needs
                                        ' ConteoError to be exactly 3 to give up.
                                        ConteoError = ConteoError + 1
                                    End While
                                    ' Still short after three resends: the remaining chunks, rows,
                                    ' discounts and closing commands are all skipped. The function
                                    ' returns the result of the last resend.
                                    If MontoAcumuladoFactura > CDec(status(5)) And ConteoError = 3 Then
                                        StatusError = ImpresoraHKA.GetPrinterStatus
                                        iStatus = StatusError.PrinterStatusCode
                                        iError = StatusError.PrinterErrorCode
                                        ' Jumps to inicio, past every remaining command.
                                        GoTo inicio
                                    End If
                                End If
                            End If
                        End If
                    Else
                        ' Same GC+0 command and recovery as the other arm, used for barcodes of
                        ' exactly five characters.
                        If DescripcionAmpliaHKA = True Then
                            ComandoCierreC = "GC+0" + Precio2 + "," + Precio3 + "||" + Cantidad2 + "," + Cantidad3 + "|||" & Datos.Tables(1).Rows(i).Item("CodArticulo") & "/" & Datos.Tables(1).Rows(i).Item("CodBarra") & "|" + Mid(Datos.Tables(1).Rows(i).Item("Descripcion"), 1, LongitudDescripcionLinea - 1)
                        Else
                            ComandoCierreC = "GC+0" + Precio2 + "," + Precio3 + "||" + Cantidad2 + "," + Cantidad3 + "|||" + Mid(Datos.Tables(1).Rows(i).Item("Descripcion"), 1, LongitudDescripcionLinea - 1)
                        End If
                        ' Same send, status read and recovery sequence as the first GC+0 arm.
                        Retorno = ImpresoraHKA.SendCmd(ComandoCierreC)
                        StatusError = ImpresoraHKA.GetPrinterStatus
                        iStatus = StatusError.PrinterStatusCode
                        iError = StatusError.PrinterErrorCode

                        If Retorno = False Then
                            MensajeError = ImpresionHKA_DotNET.ErrorPrinter(iStatus, iError)
                            Dim ConteoError As Integer = 0
                            Try
                                PrinterErrorLog("Error en Impresora Fiscal HKA:" & vbCrLf & MensajeError.ToString())
                            Catch ex As Exception

                            End Try
                            ' Reads the printer's open-document figures to decide whether this
                            ' item needs resending.
                            status = LeerEstadoDocumentoFiscalAbierto()
                            If status.All(Function(valor) valor = "0") Then

                            Else
                                If MontoAcumuladoFactura = CDec(status(5)) Then

                                Else
                                    ' Same resend rule: only while the printer's total stays below
                                    ' the running total, three attempts at most.
                                    While MontoAcumuladoFactura > CDec(status(5)) And ConteoError < 3
                                        If DescripcionAmpliaHKA = True Then
                                            ComandoCierreC = "GC+0" + Precio2 + "," + Precio3 + "||" + Cantidad2 + "," + Cantidad3 + "|||" & Datos.Tables(1).Rows(i).Item("CodArticulo") & "/" & Datos.Tables(1).Rows(i).Item("CodBarra") & "|" + Mid(Datos.Tables(1).Rows(i).Item("Descripcion"), 1, LongitudDescripcionLinea - 1)
                                        Else
                                            ComandoCierreC = "GC+0" + Precio2 + "," + Precio3 + "||" + Cantidad2 + "," + Cantidad3 + "|||" + Mid(Datos.Tables(1).Rows(i).Item("Descripcion"), 1, LongitudDescripcionLinea - 1)
                                        End If
                                        Retorno = ImpresoraHKA.SendCmd(ComandoCierreC)
                                        StatusError = ImpresoraHKA.GetPrinterStatus
                                        iStatus = StatusError.PrinterStatusCode
                                        iError = StatusError.PrinterErrorCode
                                        status = LeerEstadoDocumentoFiscalAbierto()
                                        If status.All(Function(valor) valor = "0") Then
                                            Exit While
                                        End If
                                        ConteoError = ConteoError + 1
                                    End While
                                    ' Gives up after three resends that left the printer short, as
                                    ' in the first arm.
                                    If MontoAcumuladoFactura > CDec(status(5)) And ConteoError = 3 Then
                                        StatusError = ImpresoraHKA.GetPrinterStatus
                                        iStatus = StatusError.PrinterStatusCode
                                        iError = StatusError.PrinterErrorCode
                                        GoTo inicio
                                    End If
                                End If
                            End If
                        End If
                    End If
                Else


                    ' d2 differs from GC+: it has no separators between price, quantity and
                    ' description and no article code, and the description uses the full
                    ' LongitudDescripcionLinea.
                    If Datos.Tables(1).Rows(i).Item("PorcImpuesto") = 9 Or Datos.Tables(1).Rows(i).Item("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_R Then
                        ' Both arms build the same d2 text. The status read and recovery after the
                        ' If are shared by both.
                        If Not Len(Datos.Tables(1).Rows(i).Item("CodBarra")) = 5 Then
                            If DescripcionAmpliaHKA = True Then
                                ComandoCierreC = "d2" + Precio2 + "," + Precio3 + Cantidad2 + "," + Cantidad3 + Mid(Datos.Tables(1).Rows(i).Item("Descripcion"), 1, LongitudDescripcionLinea)
                            Else
                                ComandoCierreC = "d2" + Precio2 + "," + Precio3 + Cantidad2 + "," + Cantidad3 + Mid(Datos.Tables(1).Rows(i).Item("Descripcion"), 1, LongitudDescripcionLinea)
                            End If
                            Retorno = ImpresoraHKA.SendCmd(ComandoCierreC)
                        Else
                            If DescripcionAmpliaHKA = True Then
                                ComandoCierreC = "d2" + Precio2 + "," + Precio3 + Cantidad2 + "," + Cantidad3 + Mid(Datos.Tables(1).Rows(i).Item("Descripcion"), 1, LongitudDescripcionLinea)
                            Else
                                ComandoCierreC = "d2" + Precio2 + "," + Precio3 + Cantidad2 + "," + Cantidad3 + Mid(Datos.Tables(1).Rows(i).Item("Descripcion"), 1, LongitudDescripcionLinea)
                            End If
                            Retorno = ImpresoraHKA.SendCmd(ComandoCierreC)
                        End If

                        ' A single status read covers whichever arm sent the command.
                        StatusError = ImpresoraHKA.GetPrinterStatus
                        iStatus = StatusError.PrinterStatusCode
                        iError = StatusError.PrinterErrorCode

                        ' Same failure handling as the GC+0 branch, resending the d2 command.
                        If Retorno = False Then
                            MensajeError = ImpresionHKA_DotNET.ErrorPrinter(iStatus, iError)
                            Dim ConteoError As Integer = 0
                            Try
                                PrinterErrorLog("Error en Impresora Fiscal HKA:" & vbCrLf & MensajeError.ToString())
                            Catch ex As Exception

                            End Try
                            ' All "0" skips any resend; an equal total means the item already
                            ' registered.
                            status = LeerEstadoDocumentoFiscalAbierto()
                            If status.All(Function(valor) valor = "0") Then

                            Else
                                If MontoAcumuladoFactura = CDec(status(5)) Then

                                Else
                                    ' Resends the d2 item while the printer's total stays below
                                    ' the running total, up to three times.
                                    While MontoAcumuladoFactura > CDec(status(5)) And ConteoError < 3
                                        If DescripcionAmpliaHKA = True Then
                                            ComandoCierreC = "d2" + Precio2 + "," + Precio3 + Cantidad2 + "," + Cantidad3 + Mid(Datos.Tables(1).Rows(i).Item("Descripcion"), 1, LongitudDescripcionLinea)
                                        Else
                                            ComandoCierreC = "d2" + Precio2 + "," + Precio3 + Cantidad2 + "," + Cantidad3 + Mid(Datos.Tables(1).Rows(i).Item("Descripcion"), 1, LongitudDescripcionLinea)
                                        End If
                                        Retorno = ImpresoraHKA.SendCmd(ComandoCierreC)
                                        StatusError = ImpresoraHKA.GetPrinterStatus
                                        iStatus = StatusError.PrinterStatusCode
                                        iError = StatusError.PrinterErrorCode
                                        status = LeerEstadoDocumentoFiscalAbierto()
                                        If status.All(Function(valor) valor = "0") Then
                                            Exit While
                                        End If
                                        ConteoError = ConteoError + 1
                                    End While
                                    ' A printer still short after three resends skips everything
                                    ' left and ends the function.
                                    If MontoAcumuladoFactura > CDec(status(5)) And ConteoError = 3 Then
                                        StatusError = ImpresoraHKA.GetPrinterStatus
                                        iStatus = StatusError.PrinterStatusCode
                                        iError = StatusError.PrinterErrorCode
                                        GoTo inicio
                                    End If
                                End If
                            End If
                        End If
                    ElseIf Datos.Tables(1).Rows(i).Item("PorcImpuesto") = 16 Or Datos.Tables(1).Rows(i).Item("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_G Then
                        ' Rate 16 or PorcImp_G sends GC+1, with the same layout, arms and recovery
                        ' as the rate-0 branch.
                        If Not Len(Datos.Tables(1).Rows(i).Item("CodBarra")) = 5 Then
                            If DescripcionAmpliaHKA = True Then
                                ComandoCierreC = "GC+1" + Precio2 + "," + Precio3 + "||" + Cantidad2 + "," + Cantidad3 + "|||" & Datos.Tables(1).Rows(i).Item("CodArticulo") & "/" & Datos.Tables(1).Rows(i).Item("CodBarra") & "|" + Mid(Datos.Tables(1).Rows(i).Item("Descripcion"), 1, LongitudDescripcionLinea - 1)
                            Else
                                ComandoCierreC = "GC+1" + Precio2 + "," + Precio3 + "||" + Cantidad2 + "," + Cantidad3 + "|||" + Mid(Datos.Tables(1).Rows(i).Item("Descripcion"), 1, LongitudDescripcionLinea - 1)
                            End If
                            ' Each arm of this branch reads status and runs its own recovery right
                            ' after sending.
                            Retorno = ImpresoraHKA.SendCmd(ComandoCierreC)
                            StatusError = ImpresoraHKA.GetPrinterStatus
                            iStatus = StatusError.PrinterStatusCode
                            iError = StatusError.PrinterErrorCode

                            ' On failure, the comparison with status(5) decides between doing
                            ' nothing, resending, or giving up.
                            If Retorno = False Then
                                MensajeError = ImpresionHKA_DotNET.ErrorPrinter(iStatus, iError)
                                Dim ConteoError As Integer = 0
                                Try
                                    PrinterErrorLog("Error en Impresora Fiscal HKA:" & vbCrLf & MensajeError.ToString())
                                Catch ex As Exception

                                End Try
                                status = LeerEstadoDocumentoFiscalAbierto()
                                If status.All(Function(valor) valor = "0") Then

                                Else
                                    If MontoAcumuladoFactura = CDec(status(5)) Then

                                    Else
                                        ' Resend loop for GC+1, bounded at three attempts and
                                        ' ended early by an all-"0" status.
                                        While MontoAcumuladoFactura > CDec(status(5)) And ConteoError < 3
                                            If DescripcionAmpliaHKA = True Then
                                                ComandoCierreC = "GC+1" + Precio2 + "," + Precio3 + "||" + Cantidad2 + "," + Cantidad3 + "|||" & Datos.Tables(1).Rows(i).Item("CodArticulo") & "/" & Datos.Tables(1).Rows(i).Item("CodBarra") & "|" + Mid(Datos.Tables(1).Rows(i).Item("Descripcion"), 1, LongitudDescripcionLinea - 1)
                                            Else
                                                ComandoCierreC = "GC+1" + Precio2 + "," + Precio3 + "||" + Cantidad2 + "," + Cantidad3 + "|||" + Mid(Datos.Tables(1).Rows(i).Item("Descripcion"), 1, LongitudDescripcionLinea - 1)
                                            End If
                                            Retorno = ImpresoraHKA.SendCmd(ComandoCierreC)
                                            StatusError = ImpresoraHKA.GetPrinterStatus
                                            iStatus = StatusError.PrinterStatusCode
                                            iError = StatusError.PrinterErrorCode
                                            status = LeerEstadoDocumentoFiscalAbierto()
                                            If status.All(Function(valor) valor = "0") Then
                                                Exit While
                                            End If
                                            ConteoError = ConteoError + 1
                                        End While
                                        ' Three GC+1 resends that leave the printer short skip the
                                        ' rest of the document.
                                        If MontoAcumuladoFactura > CDec(status(5)) And ConteoError = 3 Then
                                            StatusError = ImpresoraHKA.GetPrinterStatus
                                            iStatus = StatusError.PrinterStatusCode
                                            iError = StatusError.PrinterErrorCode
                                            GoTo inicio
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            If DescripcionAmpliaHKA = True Then
                                ComandoCierreC = "GC+1" + Precio2 + "," + Precio3 + "||" + Cantidad2 + "," + Cantidad3 + "|||" & Datos.Tables(1).Rows(i).Item("CodArticulo") & "/" & Datos.Tables(1).Rows(i).Item("CodBarra") & "|" + Mid(Datos.Tables(1).Rows(i).Item("Descripcion"), 1, LongitudDescripcionLinea - 1)
                            Else
                                ComandoCierreC = "GC+1" + Precio2 + "," + Precio3 + "||" + Cantidad2 + "," + Cantidad3 + "|||" + Mid(Datos.Tables(1).Rows(i).Item("Descripcion"), 1, LongitudDescripcionLinea - 1)
                            End If
                            ' The five-character-barcode arm sends the same GC+1 text and repeats
                            ' the recovery.
                            Retorno = ImpresoraHKA.SendCmd(ComandoCierreC)
                            StatusError = ImpresoraHKA.GetPrinterStatus
                            iStatus = StatusError.PrinterStatusCode
                            iError = StatusError.PrinterErrorCode

                            If Retorno = False Then
                                MensajeError = ImpresionHKA_DotNET.ErrorPrinter(iStatus, iError)
                                Dim ConteoError As Integer = 0
                                Try
                                    PrinterErrorLog("Error en Impresora Fiscal HKA:" & vbCrLf & MensajeError.ToString())
                                Catch ex As Exception

                                End Try
                                status = LeerEstadoDocumentoFiscalAbierto()
                                If status.All(Function(valor) valor = "0") Then

                                Else
                                    If MontoAcumuladoFactura = CDec(status(5)) Then

                                    Else
                                        ' Same resend bound and stop conditions as the other GC+1
                                        ' arm.
                                        While MontoAcumuladoFactura > CDec(status(5)) And ConteoError < 3
                                            If DescripcionAmpliaHKA = True Then
                                                ComandoCierreC = "GC+1" + Precio2 + "," + Precio3 + "||" + Cantidad2 + "," + Cantidad3 + "|||" & Datos.Tables(1).Rows(i).Item("CodArticulo") & "/" & Datos.Tables(1).Rows(i).Item("CodBarra") & "|" + Mid(Datos.Tables(1).Rows(i).Item("Descripcion"), 1, LongitudDescripcionLinea - 1)
                                            Else
                                                ComandoCierreC = "GC+1" + Precio2 + "," + Precio3 + "||" + Cantidad2 + "," + Cantidad3 + "|||" + Mid(Datos.Tables(1).Rows(i).Item("Descripcion"), 1, LongitudDescripcionLinea - 1)
                                            End If
                                            Retorno = ImpresoraHKA.SendCmd(ComandoCierreC)
                                            StatusError = ImpresoraHKA.GetPrinterStatus
                                            iStatus = StatusError.PrinterStatusCode
                                            iError = StatusError.PrinterErrorCode
                                            status = LeerEstadoDocumentoFiscalAbierto()
                                            If status.All(Function(valor) valor = "0") Then
                                                Exit While
                                            End If
                                            ConteoError = ConteoError + 1
                                        End While
                                        ' Gives up the same way, jumping to inicio.
                                        If MontoAcumuladoFactura > CDec(status(5)) And ConteoError = 3 Then
                                            StatusError = ImpresoraHKA.GetPrinterStatus
                                            iStatus = StatusError.PrinterStatusCode
                                            iError = StatusError.PrinterErrorCode
                                            GoTo inicio
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    ElseIf Datos.Tables(1).Rows(i).Item("PorcImpuesto") = 12 Then
                        ' Both GC+2 arms send the same text. Unlike the GC+0 and GC+1 branches,
                        ' status and recovery follow the If once, as in the d2 branch.
                        If Not Len(Datos.Tables(1).Rows(i).Item("CodBarra")) = 5 Then
                            If DescripcionAmpliaHKA = True Then
                                ComandoCierreC = "GC+2" + Precio2 + "," + Precio3 + "||" + Cantidad2 + "," + Cantidad3 + "|||" & Datos.Tables(1).Rows(i).Item("CodArticulo") & "/" & Datos.Tables(1).Rows(i).Item("CodBarra") & "|" + Mid(Datos.Tables(1).Rows(i).Item("Descripcion"), 1, LongitudDescripcionLinea - 1)
                            Else
                                ComandoCierreC = "GC+2" + Precio2 + "," + Precio3 + "||" + Cantidad2 + "," + Cantidad3 + "|||" + Mid(Datos.Tables(1).Rows(i).Item("Descripcion"), 1, LongitudDescripcionLinea - 1)
                            End If
                            Retorno = ImpresoraHKA.SendCmd(ComandoCierreC)
                        Else
                            If DescripcionAmpliaHKA = True Then
                                ComandoCierreC = "GC+2" + Precio2 + "," + Precio3 + "||" + Cantidad2 + "," + Cantidad3 + "|||" & Datos.Tables(1).Rows(i).Item("CodArticulo") & "/" & Datos.Tables(1).Rows(i).Item("CodBarra") & "|" + Mid(Datos.Tables(1).Rows(i).Item("Descripcion"), 1, LongitudDescripcionLinea - 1)
                            Else
                                ComandoCierreC = "GC+2" + Precio2 + "," + Precio3 + "||" + Cantidad2 + "," + Cantidad3 + "|||" + Mid(Datos.Tables(1).Rows(i).Item("Descripcion"), 1, LongitudDescripcionLinea - 1)
                            End If
                            Retorno = ImpresoraHKA.SendCmd(ComandoCierreC)
                        End If

                        ' A single status read after whichever GC+2 arm ran.
                        StatusError = ImpresoraHKA.GetPrinterStatus
                        iStatus = StatusError.PrinterStatusCode
                        iError = StatusError.PrinterErrorCode

                        ' Recovery for GC+2 uses the same checks against status(5).
                        If Retorno = False Then
                            MensajeError = ImpresionHKA_DotNET.ErrorPrinter(iStatus, iError)
                            Dim ConteoError As Integer = 0
                            Try
                                PrinterErrorLog("Error en Impresora Fiscal HKA:" & vbCrLf & MensajeError.ToString())
                            Catch ex As Exception

                            End Try
                            status = LeerEstadoDocumentoFiscalAbierto()
                            If status.All(Function(valor) valor = "0") Then

                            Else
                                If MontoAcumuladoFactura = CDec(status(5)) Then

                                Else
                                    ' Resends GC+2 while the printer's total is below the running
                                    ' total, three times at most.
                                    While MontoAcumuladoFactura > CDec(status(5)) And ConteoError < 3
                                        If DescripcionAmpliaHKA = True Then
                                            ComandoCierreC = "GC+2" + Precio2 + "," + Precio3 + "||" + Cantidad2 + "," + Cantidad3 + "|||" & Datos.Tables(1).Rows(i).Item("CodArticulo") & "/" & Datos.Tables(1).Rows(i).Item("CodBarra") & "|" + Mid(Datos.Tables(1).Rows(i).Item("Descripcion"), 1, LongitudDescripcionLinea - 1)
                                        Else
                                            ComandoCierreC = "GC+2" + Precio2 + "," + Precio3 + "||" + Cantidad2 + "," + Cantidad3 + "|||" + Mid(Datos.Tables(1).Rows(i).Item("Descripcion"), 1, LongitudDescripcionLinea - 1)
                                        End If
                                        Retorno = ImpresoraHKA.SendCmd(ComandoCierreC)
                                        StatusError = ImpresoraHKA.GetPrinterStatus
                                        iStatus = StatusError.PrinterStatusCode
                                        iError = StatusError.PrinterErrorCode
                                        status = LeerEstadoDocumentoFiscalAbierto()
                                        If status.All(Function(valor) valor = "0") Then
                                            Exit While
                                        End If
                                        ConteoError = ConteoError + 1
                                    End While
                                    ' Three GC+2 resends still short end the function through
                                    ' inicio.
                                    If MontoAcumuladoFactura > CDec(status(5)) And ConteoError = 3 Then
                                        StatusError = ImpresoraHKA.GetPrinterStatus
                                        iStatus = StatusError.PrinterStatusCode
                                        iError = StatusError.PrinterErrorCode
                                        GoTo inicio
                                    End If
                                End If
                            End If
                        End If
                    ElseIf Datos.Tables(1).Rows(i).Item("PorcImpuesto") = 7 Or Datos.Tables(1).Rows(i).Item("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_A Then
                        ' d3 uses the d2 layout: no separators, no article code, and the
                        ' full-width description.
                        If Not Len(Datos.Tables(1).Rows(i).Item("CodBarra")) = 5 Then
                            If DescripcionAmpliaHKA = True Then
                                ComandoCierreC = "d3" + Precio2 + "," + Precio3 + Cantidad2 + "," + Cantidad3 + Mid(Datos.Tables(1).Rows(i).Item("Descripcion"), 1, LongitudDescripcionLinea)
                            Else
                                ComandoCierreC = "d3" + Precio2 + "," + Precio3 + Cantidad2 + "," + Cantidad3 + Mid(Datos.Tables(1).Rows(i).Item("Descripcion"), 1, LongitudDescripcionLinea)
                            End If
                            Retorno = ImpresoraHKA.SendCmd(ComandoCierreC)
                        Else
                            If DescripcionAmpliaHKA = True Then
                                ComandoCierreC = "d3" + Precio2 + "," + Precio3 + Cantidad2 + "," + Cantidad3 + Mid(Datos.Tables(1).Rows(i).Item("Descripcion"), 1, LongitudDescripcionLinea)
                            Else
                                ComandoCierreC = "d3" + Precio2 + "," + Precio3 + Cantidad2 + "," + Cantidad3 + Mid(Datos.Tables(1).Rows(i).Item("Descripcion"), 1, LongitudDescripcionLinea)
                            End If
                            Retorno = ImpresoraHKA.SendCmd(ComandoCierreC)
                        End If

                        ' One status read covers both d3 arms.
                        StatusError = ImpresoraHKA.GetPrinterStatus
                        iStatus = StatusError.PrinterStatusCode
                        iError = StatusError.PrinterErrorCode

                        ' Same failure handling, resending the d3 command.
                        If Retorno = False Then
                            MensajeError = ImpresionHKA_DotNET.ErrorPrinter(iStatus, iError)
                            Dim ConteoError As Integer = 0
                            Try
                                PrinterErrorLog("Error en Impresora Fiscal HKA:" & vbCrLf & MensajeError.ToString())
                            Catch ex As Exception

                            End Try
                            status = LeerEstadoDocumentoFiscalAbierto()
                            If status.All(Function(valor) valor = "0") Then

                            Else
                                If MontoAcumuladoFactura = CDec(status(5)) Then

                                Else
                                    ' Resends d3 while the printer's total is below the running
                                    ' total, up to three times.
                                    While MontoAcumuladoFactura > CDec(status(5)) And ConteoError < 3
                                        If DescripcionAmpliaHKA = True Then
                                            ComandoCierreC = "d3" + Precio2 + "," + Precio3 + Cantidad2 + "," + Cantidad3 + Mid(Datos.Tables(1).Rows(i).Item("Descripcion"), 1, LongitudDescripcionLinea)
                                        Else
                                            ComandoCierreC = "d3" + Precio2 + "," + Precio3 + Cantidad2 + "," + Cantidad3 + Mid(Datos.Tables(1).Rows(i).Item("Descripcion"), 1, LongitudDescripcionLinea)
                                        End If
                                        Retorno = ImpresoraHKA.SendCmd(ComandoCierreC)
                                        StatusError = ImpresoraHKA.GetPrinterStatus
                                        iStatus = StatusError.PrinterStatusCode
                                        iError = StatusError.PrinterErrorCode
                                        status = LeerEstadoDocumentoFiscalAbierto()
                                        If status.All(Function(valor) valor = "0") Then
                                            Exit While
                                        End If
                                        ConteoError = ConteoError + 1
                                    End While
                                    ' A printer still short after three d3 resends skips the rest
                                    ' of the document.
                                    If MontoAcumuladoFactura > CDec(status(5)) And ConteoError = 3 Then
                                        StatusError = ImpresoraHKA.GetPrinterStatus
                                        iStatus = StatusError.PrinterStatusCode
                                        iError = StatusError.PrinterErrorCode
                                        GoTo inicio
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

                ' The discount is applied per chunk, right after that chunk's item command, so it
                ' always follows the item it reduces.
                If Datos.Tables(1).Rows(i).Item("MontoDescuento") > 0 Then
                    ' Per-unit discount taken from the row total. The division by Cantidad is
                    ' reached only when Cantidad is positive, because the chunk loop does not run
                    ' otherwise. Example: MontoDescuento 30 over Cantidad 2500 is 0.012 per unit.
                    ' A 999-unit chunk gets 11.988, sent and subtracted as 11.99, and the three
                    ' chunks total 11.99 + 11.99 + 6.02 = 30.00.
                    Dim PrecioDescuentoOriginal As Decimal = Datos.Tables(1).Rows(i).Item("MontoDescuento") / Datos.Tables(1).Rows(i).Item("Cantidad")
                    Dim MontoDescuento As Decimal = PrecioDescuentoOriginal * CantidadLetras
                    Dim MontoDescuentoTXT As String = Format(MontoDescuento, "0.00")
                    ' Subtracted before the send so the recovery below can compare against the
                    ' printer.
                    MontoAcumuladoFactura = MontoAcumuladoFactura - CDec(MontoDescuentoTXT)
                    ' Formatodescuento output is split like the price: characters 1–9, a comma,
                    ' then characters 10–11, after the "GM-*" prefix.
                    Dim Monto As String = Formatodescuento(MontoDescuento)
                    Dim Monto1 As String = Mid(Monto, 1, 9)
                    Dim Monto2 As String = Mid(Monto, 10, 2)

                    ComandoCierreC = "GM-*" + Monto1 + "," + Monto2
                    Retorno = ImpresoraHKA.SendCmd(ComandoCierreC)
                    StatusError = ImpresoraHKA.GetPrinterStatus
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode

                    ' Same logging and status read as for items; only the direction of the
                    ' comparison changes.
                    If Retorno = False Then
                        MensajeError = ImpresionHKA_DotNET.ErrorPrinter(iStatus, iError)
                        Dim ConteoError As Integer = 0
                        Try
                            PrinterErrorLog("Error en Impresora Fiscal HKA:" & vbCrLf & MensajeError.ToString())
                        Catch ex As Exception

                        End Try
                        status = LeerEstadoDocumentoFiscalAbierto()
                        If status.All(Function(valor) valor = "0") Then

                        Else
                            ' An equal total means the discount already registered, so it is not
                            ' resent.
                            If MontoAcumuladoFactura = CDec(status(5)) Then

                            Else
                                ' The test is reversed from the item loops. A discount lowers the
                                ' printer's total, so a missing discount shows as the printer's
                                ' total being above the running total. Example: the running total
                                ' drops from 20.92 to 18.92 after a 2.00 discount; if status(5)
                                ' still reads "20.92", the discount is resent.
                                While MontoAcumuladoFactura < CDec(status(5)) And ConteoError < 3
                                    ComandoCierreC = "GM-*" + Monto1 + "," + Monto2
                                    Retorno = ImpresoraHKA.SendCmd(ComandoCierreC)
                                    StatusError = ImpresoraHKA.GetPrinterStatus

                                    iStatus = StatusError.PrinterStatusCode
                                    iError = StatusError.PrinterErrorCode
                                    status = LeerEstadoDocumentoFiscalAbierto()
                                    If status.All(Function(valor) valor = "0") Then
                                        Exit While
                                    End If
                                    ConteoError = ConteoError + 1
                                End While
                                ' Three discount resends that leave the printer's total high skip
                                ' everything left, as for items.
                                If MontoAcumuladoFactura < CDec(status(5)) And ConteoError = 3 Then
                                    StatusError = ImpresoraHKA.GetPrinterStatus
                                    iStatus = StatusError.PrinterStatusCode
                                    iError = StatusError.PrinterErrorCode
                                    GoTo inicio
                                End If
                            End If
                        End If
                    End If
                End If
                ' Moves to the next chunk. Example: 2500 becomes 1501, then 502, then 0, which
                ' ends the loop.
                CantidadLetrasTemp = CantidadLetrasTemp - CantidadLetras
            End While
        Next

        ' Closing without IGTF. The raw text is compared with 0 through Visual Basic's implicit
        ' conversion, while the IGTF test below strips the currency symbol first.
        If Frm_NotaCredito.Txt_IGTF.Text = 0 Then
            ' The closing sequence is "119" and then "199", both sent without a status comparison.
            ComandoCierreC = "119"
            Retorno = ImpresoraHKA.SendCmd(ComandoCierreC)
            StatusError = ImpresoraHKA.GetPrinterStatus
            iStatus = StatusError.PrinterStatusCode
            iError = StatusError.PrinterErrorCode
            ' "119" is retried once on failure, without checking the printer's total.
            If Retorno = False Then
                ComandoCierreC = "119"
                Retorno = ImpresoraHKA.SendCmd(ComandoCierreC)
                StatusError = ImpresoraHKA.GetPrinterStatus
                iStatus = StatusError.PrinterStatusCode
                iError = StatusError.PrinterErrorCode
            End If
            ' The result of "199" becomes Retorno and therefore the function's return value on
            ' this path.
            ComandoCierreC = "199"
            Retorno = ImpresoraHKA.SendCmd(ComandoCierreC)
            StatusError = ImpresoraHKA.GetPrinterStatus
            iStatus = StatusError.PrinterStatusCode
            iError = StatusError.PrinterErrorCode
        End If

        ' IGTF closing. RemCurSymbol strips the text before CDec converts it. An IGTF value below
        ' zero runs neither closing block.
        If CDec(RemCurSymbol(Frm_NotaCredito.Txt_IGTF.Text)) > 0 Then
            ' Amount outside the IGTF base. Example: Txt_Total 100.00 and Txt_BaseIGTF 40.00 give
            ' 60.00, sent as "219" plus Formatoprecio1(60.00).
            Dim MontoAfecto As Decimal = CDec(RemCurSymbol(Frm_NotaCredito.Txt_Total.Text)) - CDec(RemCurSymbol(Frm_NotaCredito.Txt_BaseIGTF.Text))
            ' A zero or negative difference skips "219", but "121" and "199" are still sent.
            If MontoAfecto > 0 Then
                ComandoCierreC = "219" + Formatoprecio1(MontoAfecto)
                Retorno = ImpresoraHKA.SendCmd(ComandoCierreC)
                StatusError = ImpresoraHKA.GetPrinterStatus
                iStatus = StatusError.PrinterStatusCode
                iError = StatusError.PrinterErrorCode

            End If
            ' Sent on every IGTF path, followed by "199", whose result becomes the return value.
            ComandoCierreC = "121"
            Retorno = ImpresoraHKA.SendCmd(ComandoCierreC)
            StatusError = ImpresoraHKA.GetPrinterStatus
            iStatus = StatusError.PrinterStatusCode
            iError = StatusError.PrinterErrorCode
            ComandoCierreC = "199"
            Retorno = ImpresoraHKA.SendCmd(ComandoCierreC)
            StatusError = ImpresoraHKA.GetPrinterStatus
            iStatus = StatusError.PrinterStatusCode
            iError = StatusError.PrinterErrorCode
        End If
' Target of every give-up jump and also the normal end of the function.
inicio:
        ' The return value is whatever the most recent SendCmd reported, whether that was the
        ' final closing command or the last resend before a jump.
        If Retorno = True Then
            ImprimirNotaCreditoFHKA = True
        Else
            ImprimirNotaCreditoFHKA = False
        End If
    End Function

End Module
