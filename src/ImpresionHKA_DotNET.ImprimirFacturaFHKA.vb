' Prints a sales invoice on a fiscal printer through ImpresoraHKA.SendCmd, one text command at a
' time. It reads a DataSet whose first table's first row holds the header (customer, address,
' cashier, ticket number) and whose second table holds one row per article. The single function
' sends the header lines, then the item lines split into chunks of at most 999 units, each
' followed by its share of the discount, then the footer lines, the closing "y" command and the
' payment commands taken from Frm_Pago. After every command it refreshes the shared StatusError,
' iStatus and iError, so ErrorPrinter at the SaleImpDoc label sees the status of the last command.
' TotalFacturac tracks the total the printer should have reached and is compared with the open
' document's state to judge whether a failed line was registered anyway.
Imports System.Data.SqlClient
Imports InterconectadosLib
Imports TfhkaNet
Imports KLK_ComponentesVisuales.NumerosaPalabras.NumAPalabra
Imports EVSAZA.Datume
Imports System.Drawing.Printing

Partial Module ImpresionHKA_DotNET

    ''' <summary>
    ''' Returns the result of the last SendCmd made before reaching SaleImpDoc. Any exception raised
    ''' in the body is caught by the outer handler and gives False. Such exceptions include a
    ''' missing column, a DBNull that can't be converted, a non-numeric form text, or a status array
    ''' with fewer than six elements. Commands already sent stay on the printer in every case.
    ''' </summary>
    Function ImprimirFacturaFHKA(ByVal datos As DataSet) As Boolean
        Dim MessageResolve As String = ""
        Dim infoPrint As String()
        Dim cCmd, OAddres, OAddres2 As String
        Dim bSendStatus As Boolean
        ' TotalFacturac is the running total the printer should show. Each chunk adds its quantity
        ' times its price, at three and two decimals. Each discount subtracts its amount rounded
        ' to two decimals. Totalivas, TotalDoc and TotalPAgoHKA are set to zero here and not
        ' touched again.
        Dim TotalFacturac, TotalPAgoHKA, Totalivas, TotalDoc As Decimal
        TotalFacturac = 0 : TotalPAgoHKA = 0 : Totalivas = 0 : TotalDoc = 0
        Dim LongArtDesc As Integer
        '66 garabtiza q una linea no se pase de 40 caracteres
        If DescripcionAmpliaHKA = True Then
            ' In extended mode the GF item commands also carry CodArticulo and CodBarra, and the
            ' description allowance drops by 80. Example: LongitudDescripcionHKA 120 gives
            ' LongArtDesc 40, so descriptions are cut to 39 characters by the later Mid(...,
            ' LongArtDesc - 1). In this mode LongitudDescripcionHKA must be above 80. At 81 the
            ' descriptions come out empty, and below that Mid gets a negative length and throws.
            LongArtDesc = LongitudDescripcionHKA - 80
        Else
            ' Without extended mode the whole LongitudDescripcionHKA is used. Each Mid still
            ' subtracts one, so a value of 40 prints at most 39 description characters.
            LongArtDesc = LongitudDescripcionHKA
        End If

        Try
            ' The customer name goes out first with the iS* prefix, followed by the id with iR*.
            ' All header lines are sent before any item line. The values are concatenated as they
            ' come from the row, with no length cut.
            cCmd = "iS* " & datos.Tables(0).Rows(0).Item("NomCliente")
            bSendStatus = ImpresoraHKA.SendCmd(cCmd)
            ' StatusError, iStatus and iError are declared outside this function and are
            ' overwritten after every send. Header sends are not checked one by one. A failed
            ' header line only affects the result if it is the last send before SaleImpDoc.
            StatusError = ImpresoraHKA.GetPrinterStatus
            iStatus = StatusError.PrinterStatusCode
            iError = StatusError.PrinterErrorCode
            '------------------------------------------------------------
            cCmd = "iR* " & datos.Tables(0).Rows(0).Item("CodCliente")      'RIF cliente
            bSendStatus = ImpresoraHKA.SendCmd(cCmd)
            StatusError = ImpresoraHKA.GetPrinterStatus
            iStatus = StatusError.PrinterStatusCode
            iError = StatusError.PrinterErrorCode
            '------------------------------------------------------------
            cCmd = "i00Nro Doc POS: " & datos.Tables(0).Rows(0).Item("NumFactura")
            bSendStatus = ImpresoraHKA.SendCmd(cCmd)
            StatusError = ImpresoraHKA.GetPrinterStatus
            iStatus = StatusError.PrinterStatusCode
            iError = StatusError.PrinterErrorCode
            ' The address is split for two header lines. Mid's third argument is a length, so the
            ' second piece is up to 60 characters starting at character 31. Example: a
            ' 45-character address gives 30 characters here and 15 in OAddres2. Anything past
            ' character 90 is not printed.
            OAddres = Mid(datos.Tables(0).Rows(0).Item("Direccion"), 1, 30)       'Dirección del cliente
            OAddres2 = Mid(datos.Tables(0).Rows(0).Item("Direccion"), 31, 60)       'Dirección del cliente
            '-------------------------------------------------------------
            If Len(datos.Tables(0).Rows(0).Item("Direccion")) > 30 Then
                cCmd = "i01Direccion: " & OAddres      'Dirección del cliente
                bSendStatus = ImpresoraHKA.SendCmd(cCmd)
                StatusError = ImpresoraHKA.GetPrinterStatus
                iStatus = StatusError.PrinterStatusCode
                iError = StatusError.PrinterErrorCode
                '-----------------
                cCmd = "i02 " & OAddres2     'Dirección del cliente
                bSendStatus = ImpresoraHKA.SendCmd(cCmd)
                StatusError = ImpresoraHKA.GetPrinterStatus
                iStatus = StatusError.PrinterStatusCode
                iError = StatusError.PrinterErrorCode
                '-------------------------------------------------------------
                cCmd = "i03Cajero: " & datos.Tables(0).Rows(0).Item("NombreVendedorPOS") & " " & "Caja:" & " " & datos.Tables(0).Rows(0).Item("NomCaja")
                bSendStatus = ImpresoraHKA.SendCmd(cCmd)
                StatusError = ImpresoraHKA.GetPrinterStatus
                iStatus = StatusError.PrinterStatusCode
                iError = StatusError.PrinterErrorCode
            Else
                ' The whole address, 30 characters or fewer, fits on i01. OAddres2 is empty in
                ' this case, because Mid starting past the end of a string returns an empty
                ' string.
                cCmd = "i01Direccion: " & datos.Tables(0).Rows(0).Item("Direccion")
                bSendStatus = ImpresoraHKA.SendCmd(cCmd)
                StatusError = ImpresoraHKA.GetPrinterStatus
                iStatus = StatusError.PrinterStatusCode
                iError = StatusError.PrinterErrorCode
                '-------------------------------------------------------------
                cCmd = "i02Cajero: " & datos.Tables(0).Rows(0).Item("NombreVendedorPOS") & " " & "Caja:" & " " & datos.Tables(0).Rows(0).Item("NomCaja")
                bSendStatus = ImpresoraHKA.SendCmd(cCmd)
                StatusError = ImpresoraHKA.GetPrinterStatus
                iStatus = StatusError.PrinterStatusCode
                iError = StatusError.PrinterErrorCode
            End If
            ' Each article row of the second table is printed in chunks. A row whose Cantidad is
            ' zero or negative sends no item line and no discount, because the inner loop never
            ' runs.
            For m As Integer = 0 To datos.Tables(1).Rows.Count - 1
                ' CantiItem is the quantity of this row still to print. It drops by each chunk at
                ' the end of the inner loop.
                Dim CantiItem As Decimal = datos.Tables(1).Rows(m).Item("Cantidad")
                ' Only the second test matters, since any value above 999 is also above 0: the
                ' loop runs while quantity remains. Example: Cantidad 2500 prints chunks of 999,
                ' 999 and 502. Cantidad 1.5 prints a single chunk of 1.5.
                While CantiItem > 999 Or CantiItem > 0
                    Dim CantiVender As Decimal
                    ' Each item line carries at most 999 units. The rest of the row stays in
                    ' CantiItem for the next pass.
                    If CantiItem > 999 Then
                        CantiVender = 999
                    Else
                        CantiVender = CantiItem
                    End If
                    Dim PrecioVenta As String
                    Dim preg As String
                    '----------------------------------------------
                    PrecioVenta = Format(datos.Tables(1).Rows(m).Item("Precio"), "0.00")
                    preg = FormatNumber(CantiVender, 3, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                    ' The result of RemCurSymbolHKA is parsed back with CType to Decimal. It must
                    ' therefore be a number in the current culture's format; otherwise the
                    ' conversion throws and the outer Catch returns False.
                    preg = RemCurSymbolHKA(preg)
                    TotalFacturac += CType(preg, Decimal) * CType(PrecioVenta, Decimal)

                    Dim TotalItem, precio, cantidad, Preciocmd, Cantidadcmd As String
                    ' TotalItem first receives the whole formatted price and is overwritten two
                    ' lines below with part of it. precio has to be taken before that
                    ' reassignment.
                    TotalItem = Formatoprecio(CType(datos.Tables(1).Rows(m).Item("Precio"), Decimal))
                    cantidad = Formatocantidad(CType(CantiVender, Decimal))
                    ' The formatted price is sliced by position. The first nine characters become
                    ' the part before the comma and characters 10–11 the part after it. Despite
                    ' its name, TotalItem ends up holding those two characters of the unit price,
                    ' not a line total.
                    precio = Mid(TotalItem, 1, 9)
                    TotalItem = Mid(TotalItem, 10, 2)
                    ' Preciocmd and Cantidadcmd both come from the formatted quantity, despite
                    ' their names. Preciocmd is its first nine characters and Cantidadcmd is
                    ' characters 10–12, joined with a comma in every item command.
                    Preciocmd = Mid(cantidad, 1, 9)
                    Cantidadcmd = Mid(cantidad, 10, 3)

                    ' Only PorcImpuesto 0, 9, 16 and 7, and the fiscal printer's reduced, general
                    ' and additional rates (PorcImp_R, PorcImp_G, PorcImp_A, sent as 9, 16 and 7
                    ' are), send an item line. For any other value the chunk is still added to
                    ' TotalFacturac and its discount is still sent, but no item line goes out.
                    If datos.Tables(1).Rows(m).Item("PorcImpuesto") = 0 Then

                        ' The CodBarra length test doesn't change the output here. Both arms build
                        ' the same GF+0 command and run the same recovery, so a change to the
                        ' rate-0 line must be made in both arms and in both resend loops.
                        If Len(datos.Tables(1).Rows(m).Item("CodBarra")) <> 5 Then
                            ' In extended mode the line carries CodArticulo and CodBarra,
                            ' separated by a slash, before the description. Otherwise only the
                            ' description follows the "|||".
                            If DescripcionAmpliaHKA = True Then
                                ' GF+0 is the prefix this code uses for rate-0 lines, as GF+1 is
                                ' for rate 16 or PorcImp_G. The line is: price digits, comma,
                                ' price decimals, "||", quantity digits, comma, quantity decimals,
                                ' "|||", then the optional codes and the cut description.
                                cCmd = "GF+0" & precio & "," & TotalItem & "||" & Preciocmd & "," & Cantidadcmd & "|||" & datos.Tables(1).Rows(m).Item("CodArticulo") & "/" & datos.Tables(1).Rows(m).Item("CodBarra") & "|" & Mid(datos.Tables(1).Rows(m).Item("Descripcion"), 1, LongArtDesc - 1)
                            Else
                                cCmd = "GF+0" & precio & "," & TotalItem & "||" & Preciocmd & "," & Cantidadcmd & "|||" & Mid(datos.Tables(1).Rows(m).Item("Descripcion"), 1, LongArtDesc - 1)
                            End If
                            ' SendCmd's Boolean is the only failure signal acted on. The status
                            ' read right after it only feeds ErrorPrinter.
                            bSendStatus = ImpresoraHKA.SendCmd(cCmd)
                            StatusError = ImpresoraHKA.GetPrinterStatus()
                            iStatus = StatusError.PrinterStatusCode
                            iError = StatusError.PrinterErrorCode
                            ' Recovery after a failed item send. The open document's state is read
                            ' to decide whether the printer took the line anyway. TotalFacturac
                            ' already includes this chunk, so a matching infoPrint(5) means the
                            ' line is registered.
                            If bSendStatus = False Then         'Si no lo pudo enviar
                                MessageResolve = ErrorPrinter(iStatus, iError)
                                Try
                                Catch ex As Exception
                                End Try
                                ' Only two things are read from the returned string array: whether
                                ' every element is "0", and element 5 through CDec. When every
                                ' element is "0", nothing is done in this block and the loop goes
                                ' on to the discount and the next chunk.
                                infoPrint = LeerEstadoDocumentoFiscalAbierto()  'Estado documento fiscal abierto
                                If infoPrint.All(Function(valor) valor = "0") Then          'Si todos son igual a cero sale del documento
                                ElseIf TotalFacturac = CDec(infoPrint(5)) Then      'Verifica si ya el total coincide. Ojo esto puede pasar porque intento imprimir el item y por alguna razón solo se salió el error de la impresora. Es muy raro, pero puede ocurrir. En 16 años me a pasado solo una vez
                                Else
                                    'Si no lo lleva vuelve a tratar de enviar al item atraves de los firmwares.
                                    Dim cantRep As Integer = 0
                                    ' The line is resent up to three times while the printer's
                                    ' total stays below TotalFacturac. Example: earlier items
                                    ' total 50.00 and this chunk adds 31.50, so TotalFacturac is
                                    ' 81.50. A reported 50.00 triggers a resend, and a reported
                                    ' 81.50 after the first resend ends the loop with cantRep 1. A
                                    ' printer total above TotalFacturac neither resends nor jumps.
                                    While TotalFacturac > CDec(infoPrint(5)) And cantRep < 3
                                        If DescripcionAmpliaHKA = True Then
                                            cCmd = "GF+0" & precio & "," & TotalItem & "||" & Preciocmd & "," & Cantidadcmd & "|||" & datos.Tables(1).Rows(m).Item("CodArticulo") & "/" & datos.Tables(1).Rows(m).Item("CodBarra") & "|" & Mid(datos.Tables(1).Rows(m).Item("Descripcion"), 1, LongArtDesc - 1)
                                        Else
                                            cCmd = "GF+0" & precio & "," & TotalItem & "||" & Preciocmd & "," & Cantidadcmd & "|||" & Mid(datos.Tables(1).Rows(m).Item("Descripcion"), 1, LongArtDesc - 1)
                                        End If
                                        bSendStatus = ImpresoraHKA.SendCmd(cCmd)
                                        StatusError = ImpresoraHKA.GetPrinterStatus()
                                        iStatus = StatusError.PrinterStatusCode
                                        iError = StatusError.PrinterErrorCode
                                        ' The state is read again after each resend, so the While
                                        ' test compares against the fresh total and not the one
                                        ' read before the loop.
                                        infoPrint = LeerEstadoDocumentoFiscalAbierto()  'Estado documento fiscal abierto
                                        ' An all-"0" state stops the retries early. cantRep then
                                        ' stays below 3, so the jump below is not taken and
                                        ' printing continues.
                                        If infoPrint.All(Function(valor) valor = "0") Then          'Si todos son igual a cero sale del documento
                                            Exit While
                                        End If
                                        cantRep += 1
                                    End While
                                    ' The jump is taken only after three resends that all left the
                                    ' total short. Control then skips the remaining chunks and
                                    ' rows, the footer, the "y" command and every payment command.
                                    ' The return value at SaleImpDoc then comes from the last
                                    ' resend's bSendStatus.
                                    If TotalFacturac > CDec(infoPrint(5)) And cantRep = 3 Then    'Si han sido 3 repeticiones pasa al siguiente item
                                        '-------------------------------------------------------------------------
                                        StatusError = ImpresoraHKA.GetPrinterStatus
                                        iStatus = StatusError.PrinterStatusCode
                                        iError = StatusError.PrinterErrorCode
                                        GoTo SaleImpDoc
                                    End If
                                End If
                            End If
                        Else
                            ' This CodBarra-length-5 arm sends exactly what the other arm sends,
                            ' including the extended-mode codes.
                            If DescripcionAmpliaHKA = True Then
                                cCmd = "GF+0" & precio & "," & TotalItem & "||" & Preciocmd & "," &
                                    Cantidadcmd & "|||" & datos.Tables(1).Rows(m).Item("CodArticulo") & "/" &
                                    datos.Tables(1).Rows(m).Item("CodBarra") & "|" & Mid(datos.Tables(1).Rows(m).Item("Descripcion"), 1, LongArtDesc - 1)
                            Else
                                cCmd = "GF+0" & precio & "," & TotalItem & "||" & Preciocmd & "," &
                                   Cantidadcmd & "|||" & Mid(datos.Tables(1).Rows(m).Item("Descripcion"), 1, LongArtDesc - 1)
                            End If
                            bSendStatus = ImpresoraHKA.SendCmd(cCmd)
                            StatusError = ImpresoraHKA.GetPrinterStatus()
                            iStatus = StatusError.PrinterStatusCode
                            iError = StatusError.PrinterErrorCode
                            ' Same recovery as the arm above: check the state, accept a matching
                            ' total, otherwise resend.
                            If bSendStatus = False Then         'Si no lo pudo enviar
                                MessageResolve = ErrorPrinter(iStatus, iError)
                                Try
                                Catch ex As Exception
                                End Try
                                infoPrint = LeerEstadoDocumentoFiscalAbierto()  'Estado documento fiscal abierto
                                If infoPrint.All(Function(valor) valor = "0") Then          'Si todos son igual a cero sale del documento
                                ElseIf TotalFacturac = CDec(infoPrint(5)) Then      'Verifica si ya el total coincide. Ojo esto puede pasar porque intento imprimir el item y por alguna razón solo se salió el error de la impresora. Es muy raro, pero puede ocurrir. En 16 años me a pasado solo una vez
                                Else
                                    'Si no lo lleva vuelve a tratar de enviar al item atraves de los firmwares.
                                    Dim cantRep As Integer = 0
                                    ' Same retry rule as the other arm: resend while TotalFacturac
                                    ' exceeds infoPrint(5), at most three times, stopping early on
                                    ' an all-"0" state.
                                    While TotalFacturac > CDec(infoPrint(5)) And cantRep < 3
                                        If DescripcionAmpliaHKA = True Then
                                            cCmd = "GF+0" & precio & "," & TotalItem & "||" & Preciocmd & "," &
                                                    Cantidadcmd & "|||" & datos.Tables(1).Rows(m).Item("CodArticulo") & "/" &
                                                    datos.Tables(1).Rows(m).Item("CodBarra") & "|" & Mid(datos.Tables(1).Rows(m).Item("Descripcion"), 1, LongArtDesc - 1)

                                        Else
                                            cCmd = "GF+0" & precio & "," & TotalItem & "||" & Preciocmd & "," &
                                                    Cantidadcmd & "|||" & Mid(datos.Tables(1).Rows(m).Item("Descripcion"), 1, LongArtDesc - 1)
                                        End If
                                        bSendStatus = ImpresoraHKA.SendCmd(cCmd)
                                        StatusError = ImpresoraHKA.GetPrinterStatus
                                        iStatus = StatusError.PrinterStatusCode
                                        iError = StatusError.PrinterErrorCode
                                        infoPrint = LeerEstadoDocumentoFiscalAbierto()  'Estado documento fiscal abierto
                                        If infoPrint.All(Function(valor) valor = "0") Then          'Si todos son igual a cero sale del documento
                                            Exit While
                                        End If
                                        cantRep += 1
                                    End While
                                    ' Three failed resends skip the rest of the invoice, exactly
                                    ' as in the first arm.
                                    If TotalFacturac > CDec(infoPrint(5)) And cantRep = 3 Then    'Si han sido 3 repeticiones pasa al siguiente item
                                        '-------------------------------------------------------------------------
                                        StatusError = ImpresoraHKA.GetPrinterStatus
                                        iStatus = StatusError.PrinterStatusCode
                                        iError = StatusError.PrinterErrorCode
                                        GoTo SaleImpDoc
                                    End If
                                End If
                            End If


                        End If
                        'Aqui termina el filtro de tax = 0
                    ElseIf datos.Tables(1).Rows(m).Item("PorcImpuesto") = 9 Or datos.Tables(1).Rows(m).Item("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_R Then
                        ' The branches are tested in order, so a rate equal to a literal and also
                        ' to a later branch's configured value goes to the earlier branch. For
                        ' rate 9 or PorcImp_R the line starts with Chr(34), a double quote, and
                        ' has no pipe separators. Price digits, comma, price decimals, quantity
                        ' digits, comma, quantity decimals and the description run together. All
                        ' four branches below build the same string, so neither CodBarra nor
                        ' DescripcionAmpliaHKA changes this rate's line, and no article codes are
                        ' included.
                        If Len(datos.Tables(1).Rows(m).Item("CodBarra")) <> 5 Then
                            If DescripcionAmpliaHKA = True Then
                                cCmd = Chr(34) & precio & "," & TotalItem & Preciocmd & "," & Cantidadcmd &
                                    Mid(datos.Tables(1).Rows(m).Item("Descripcion"), 1, LongArtDesc - 1)
                            Else
                                cCmd = Chr(34) & precio & "," & TotalItem & Preciocmd & "," & Cantidadcmd &
                                    Mid(datos.Tables(1).Rows(m).Item("Descripcion"), 1, LongArtDesc - 1)
                            End If
                            ' Only the send sits inside the CodBarra test for this rate. The
                            ' status read and the recovery run once after it.
                            bSendStatus = ImpresoraHKA.SendCmd(cCmd)
                        Else
                            If DescripcionAmpliaHKA = True Then
                                cCmd = Chr(34) & precio & "," & TotalItem & Preciocmd & "," & Cantidadcmd &
                                    Mid(datos.Tables(1).Rows(m).Item("Descripcion"), 1, LongArtDesc - 1)
                            Else
                                cCmd = Chr(34) & precio & "," & TotalItem & Preciocmd & "," & Cantidadcmd &
                                    Mid(datos.Tables(1).Rows(m).Item("Descripcion"), 1, LongArtDesc - 1)
                            End If
                            bSendStatus = ImpresoraHKA.SendCmd(cCmd)
                        End If
                        ' Unlike the rate-0 and rate-16 branches, the status read here is shared
                        ' by both CodBarra arms.
                        StatusError = ImpresoraHKA.GetPrinterStatus()
                        iStatus = StatusError.PrinterStatusCode
                        iError = StatusError.PrinterErrorCode
                        ' Failed send for the rate-9 line: same state check and total comparison
                        ' as for the rate-0 line.
                        If bSendStatus = False Then         'Si no lo pudo enviar
                            MessageResolve = ErrorPrinter(iStatus, iError)
                            Try
                            Catch ex As Exception
                            End Try
                            infoPrint = LeerEstadoDocumentoFiscalAbierto()  'Estado documento fiscal abierto
                            If infoPrint.All(Function(valor) valor = "0") Then          'Si todos son igual a cero sale del documento
                            ElseIf TotalFacturac = CDec(infoPrint(5)) Then      'Verifica si ya el total coincide. Ojo esto puede pasar porque intento imprimir el item y por alguna razón solo se salió el error de la impresora. Es muy raro, pero puede ocurrir. En 16 años me a pasado solo una vez
                            Else
                                'Si no lo lleva vuelve a tratar de enviar al item atraves de los firmwares.
                                Dim cantRep As Integer = 0
                                ' Each resend rebuilds the same Chr(34) command. The loop stops
                                ' when the printer's total reaches TotalFacturac, after three
                                ' tries, or on an all-"0" state.
                                While TotalFacturac > CDec(infoPrint(5)) And cantRep < 3
                                    If DescripcionAmpliaHKA = True Then
                                        cCmd = Chr(34) & precio & "," & TotalItem & Preciocmd & "," & Cantidadcmd &
                                            Mid(datos.Tables(1).Rows(m).Item("Descripcion"), 1, LongArtDesc - 1)
                                    Else
                                        cCmd = Chr(34) & precio & "," & TotalItem & Preciocmd & "," & Cantidadcmd &
                                            Mid(datos.Tables(1).Rows(m).Item("Descripcion"), 1, LongArtDesc - 1)
                                    End If
                                    bSendStatus = ImpresoraHKA.SendCmd(cCmd)
                                    StatusError = ImpresoraHKA.GetPrinterStatus
                                    iStatus = StatusError.PrinterStatusCode
                                    iError = StatusError.PrinterErrorCode
                                    infoPrint = LeerEstadoDocumentoFiscalAbierto()  'Estado documento fiscal abierto
                                    If infoPrint.All(Function(valor) valor = "0") Then          'Si todos son igual a cero sale del documento
                                        Exit While
                                    End If
                                    cantRep += 1
                                End While
                                ' Still short after three tries: leave the invoice through
                                ' SaleImpDoc without footer or payment.
                                If TotalFacturac > CDec(infoPrint(5)) And cantRep = 3 Then    'Si han sido 3 repeticiones pasa al siguiente item
                                    '-------------------------------------------------------------------------
                                    StatusError = ImpresoraHKA.GetPrinterStatus
                                    iStatus = StatusError.PrinterStatusCode
                                    iError = StatusError.PrinterErrorCode
                                    GoTo SaleImpDoc
                                End If
                            End If
                        End If
                    ElseIf datos.Tables(1).Rows(m).Item("PorcImpuesto") = 16 Or datos.Tables(1).Rows(m).Item("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_G Then
                        ' Rate 16 or PorcImp_G uses GF+1 with the same layout as GF+0, codes
                        ' included in extended mode. As with rate 0, both CodBarra arms send the
                        ' same command.
                        If Len(datos.Tables(1).Rows(m).Item("CodBarra")) <> 5 Then
                            If DescripcionAmpliaHKA = True Then
                                cCmd = "GF+1" & precio & "," & TotalItem & "||" & Preciocmd & "," &
                                    Cantidadcmd & "|||" & datos.Tables(1).Rows(m).Item("CodArticulo") & "/" &
                                    datos.Tables(1).Rows(m).Item("CodBarra") & "|" & Mid(datos.Tables(1).Rows(m).Item("Descripcion"), 1, LongArtDesc - 1)
                            Else
                                cCmd = "GF+1" & precio & "," & TotalItem & "||" & Preciocmd & "," &
                                    Cantidadcmd & "|||" & Mid(datos.Tables(1).Rows(m).Item("Descripcion"), 1, LongArtDesc - 1)
                            End If

                            ' From here on the handling matches the rate-0 branch: check
                            ' bSendStatus, read the state, and resend if the printer's total falls
                            ' short.
                            bSendStatus = ImpresoraHKA.SendCmd(cCmd)
                            StatusError = ImpresoraHKA.GetPrinterStatus()
                            iStatus = StatusError.PrinterStatusCode
                            iError = StatusError.PrinterErrorCode
                            If bSendStatus = False Then         'Si no lo pudo enviar
                                MessageResolve = ErrorPrinter(iStatus, iError)
                                Try
                                Catch ex As Exception
                                End Try
                                infoPrint = LeerEstadoDocumentoFiscalAbierto()  'Estado documento fiscal abierto
                                If infoPrint.All(Function(valor) valor = "0") Then          'Si todos son igual a cero sale del documento
                                ElseIf TotalFacturac = CDec(infoPrint(5)) Then      'Verifica si ya el total coincide. Ojo esto puede pasar porque intento imprimir el item y por alguna razón solo se salió el error de la impresora. Es muy raro, pero puede ocurrir. En 16 años me a pasado solo una vez
                                Else
                                    'Si no lo lleva vuelve a tratar de enviar al item atraves de los firmwares.
                                    Dim cantRep As Integer = 0
                                    ' Resends the GF+1 line up to three times while the printer's
                                    ' total stays below TotalFacturac.
                                    While TotalFacturac > CDec(infoPrint(5)) And cantRep < 3
                                        If DescripcionAmpliaHKA = True Then
                                            cCmd = "GF+1" & precio & "," & TotalItem & "||" & Preciocmd & "," &
                                                    Cantidadcmd & "|||" & datos.Tables(1).Rows(m).Item("CodArticulo") & "/" &
                                                    datos.Tables(1).Rows(m).Item("CodBarra") & "|" & Mid(datos.Tables(1).Rows(m).Item("Descripcion"), 1, LongArtDesc - 1)
                                        Else
                                            cCmd = "GF+1" & precio & "," & TotalItem & "||" & Preciocmd & "," &
                                                    Cantidadcmd & "|||" & Mid(datos.Tables(1).Rows(m).Item("Descripcion"), 1, LongArtDesc - 1)
                                        End If
                                        bSendStatus = ImpresoraHKA.SendCmd(cCmd)
                                        StatusError = ImpresoraHKA.GetPrinterStatus
                                        iStatus = StatusError.PrinterStatusCode
                                        iError = StatusError.PrinterErrorCode
                                        infoPrint = LeerEstadoDocumentoFiscalAbierto()  'Estado documento fiscal abierto
                                        If infoPrint.All(Function(valor) valor = "0") Then          'Si todos son igual a cero sale del documento
                                            Exit While
                                        End If
                                        cantRep += 1
                                    End While
                                    ' Three unsuccessful resends abandon the remaining items and
                                    ' the payment.
                                    If TotalFacturac > CDec(infoPrint(5)) And cantRep = 3 Then    'Si han sido 3 repeticiones pasa al siguiente item
                                        '-------------------------------------------------------------------------
                                        StatusError = ImpresoraHKA.GetPrinterStatus
                                        iStatus = StatusError.PrinterStatusCode
                                        iError = StatusError.PrinterErrorCode
                                        GoTo SaleImpDoc
                                    End If
                                End If
                            End If
                        Else
                            ' CodBarra of length 5 takes this arm, which is identical to the
                            ' previous one.
                            If DescripcionAmpliaHKA = True Then
                                cCmd = "GF+1" & precio & "," & TotalItem & "||" & Preciocmd & "," &
                                    Cantidadcmd & "|||" & datos.Tables(1).Rows(m).Item("CodArticulo") & "/" &
                                    datos.Tables(1).Rows(m).Item("CodBarra") & "|" & Mid(datos.Tables(1).Rows(m).Item("Descripcion"), 1, LongArtDesc - 1)

                            Else
                                cCmd = "GF+1" & precio & "," & TotalItem & "||" & Preciocmd & "," &
                                    Cantidadcmd & "|||" & Mid(datos.Tables(1).Rows(m).Item("Descripcion"), 1, LongArtDesc - 1)

                            End If
                            bSendStatus = ImpresoraHKA.SendCmd(cCmd)
                            StatusError = ImpresoraHKA.GetPrinterStatus()
                            iStatus = StatusError.PrinterStatusCode
                            iError = StatusError.PrinterErrorCode
                            ' Same failure handling as the other GF+1 arm.
                            If bSendStatus = False Then         'Si no lo pudo enviar
                                MessageResolve = ErrorPrinter(iStatus, iError)
                                Try
                                Catch ex As Exception
                                End Try
                                infoPrint = LeerEstadoDocumentoFiscalAbierto()  'Estado documento fiscal abierto
                                If infoPrint.All(Function(valor) valor = "0") Then          'Si todos son igual a cero sale del documento
                                ElseIf TotalFacturac = CDec(infoPrint(5)) Then      'Verifica si ya el total coincide. Ojo esto puede pasar porque intento imprimir el item y por alguna razón solo se salió el error de la impresora. Es muy raro, pero puede ocurrir. En 16 años me a pasado solo una vez
                                Else
                                    'Si no lo lleva vuelve a tratar de enviar al item atraves de los firmwares.
                                    Dim cantRep As Integer = 0
                                    ' Same bounded resend of the GF+1 line.
                                    While TotalFacturac > CDec(infoPrint(5)) And cantRep < 3
                                        If DescripcionAmpliaHKA = True Then
                                            cCmd = "GF+1" & precio & "," & TotalItem & "||" & Preciocmd & "," &
                                                    Cantidadcmd & "|||" & datos.Tables(1).Rows(m).Item("CodArticulo") & "/" &
                                                    datos.Tables(1).Rows(m).Item("CodBarra") & "|" & Mid(datos.Tables(1).Rows(m).Item("Descripcion"), 1, LongArtDesc - 1)
                                        Else
                                            cCmd = "GF+1" & precio & "," & TotalItem & "||" & Preciocmd & "," &
                                                    Cantidadcmd & "|||" & Mid(datos.Tables(1).Rows(m).Item("Descripcion"), 1, LongArtDesc - 1)
                                        End If
                                        bSendStatus = ImpresoraHKA.SendCmd(cCmd)
                                        StatusError = ImpresoraHKA.GetPrinterStatus
                                        iStatus = StatusError.PrinterStatusCode
                                        iError = StatusError.PrinterErrorCode
                                        infoPrint = LeerEstadoDocumentoFiscalAbierto()  'Estado documento fiscal abierto
                                        If infoPrint.All(Function(valor) valor = "0") Then          'Si todos son igual a cero sale del documento
                                            Exit While
                                        End If
                                        cantRep += 1
                                    End While
                                    ' Same exit to SaleImpDoc after three short resends.
                                    If TotalFacturac > CDec(infoPrint(5)) And cantRep = 3 Then    'Si han sido 3 repeticiones pasa al siguiente item
                                        '-------------------------------------------------------------------------
                                        StatusError = ImpresoraHKA.GetPrinterStatus
                                        iStatus = StatusError.PrinterStatusCode
                                        iError = StatusError.PrinterErrorCode
                                        GoTo SaleImpDoc
                                    End If
                                End If
                            End If

                        End If
                    ElseIf datos.Tables(1).Rows(m).Item("PorcImpuesto") = 7 Or datos.Tables(1).Rows(m).Item("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_A Then
                        ' Rate 7 or PorcImp_A starts the line with Chr(35), a hash sign, and uses
                        ' the same run-together layout as the Chr(34) line. All four branches
                        ' again build the same string.
                        If Len(datos.Tables(1).Rows(m).Item("CodBarra")) <> 5 Then
                            If DescripcionAmpliaHKA = True Then
                                cCmd = Chr(35) & precio & "," & TotalItem & Preciocmd & "," & Cantidadcmd &
                                    Mid(datos.Tables(1).Rows(m).Item("Descripcion"), 1, LongArtDesc - 1)
                            Else
                                cCmd = Chr(35) & precio & "," & TotalItem & Preciocmd & "," & Cantidadcmd &
                                    Mid(datos.Tables(1).Rows(m).Item("Descripcion"), 1, LongArtDesc - 1)
                            End If
                            bSendStatus = ImpresoraHKA.SendCmd(cCmd)
                        Else
                            If DescripcionAmpliaHKA = True Then
                                cCmd = Chr(35) & precio & "," & TotalItem & Preciocmd & "," & Cantidadcmd &
                                    Mid(datos.Tables(1).Rows(m).Item("Descripcion"), 1, LongArtDesc - 1)
                            Else
                                cCmd = Chr(35) & precio & "," & TotalItem & Preciocmd & "," & Cantidadcmd &
                                    Mid(datos.Tables(1).Rows(m).Item("Descripcion"), 1, LongArtDesc - 1)
                            End If
                            bSendStatus = ImpresoraHKA.SendCmd(cCmd)
                        End If

                        ' One status read for both CodBarra arms, as in the rate-9 branch.
                        StatusError = ImpresoraHKA.GetPrinterStatus
                        iStatus = StatusError.PrinterStatusCode
                        iError = StatusError.PrinterErrorCode
                        ' Failed send of the Chr(35) line goes through the same state check.
                        If bSendStatus = False Then         'Si no lo pudo enviar
                            MessageResolve = ErrorPrinter(iStatus, iError)
                            Try
                            Catch ex As Exception
                            End Try
                            infoPrint = LeerEstadoDocumentoFiscalAbierto()  'Estado documento fiscal abierto
                            If infoPrint.All(Function(valor) valor = "0") Then          'Si todos son igual a cero sale del documento
                            ElseIf TotalFacturac = CDec(infoPrint(5)) Then      'Verifica si ya el total coincide. Ojo esto puede pasar porque intento imprimir el item y por alguna razón solo se salió el error de la impresora. Es muy raro, pero puede ocurrir. En 16 años me a pasado solo una vez
                            Else
                                'Si no lo lleva vuelve a tratar de enviar al item atraves de los firmwares.
                                Dim cantRep As Integer = 0
                                ' Resends the Chr(35) line at most three times while the printer's
                                ' total stays below TotalFacturac.
                                While TotalFacturac > CDec(infoPrint(5)) And cantRep < 3
                                    If DescripcionAmpliaHKA = True Then
                                        cCmd = Chr(35) & precio & "," & TotalItem & Preciocmd & "," & Cantidadcmd &
                                            Mid(datos.Tables(1).Rows(m).Item("Descripcion"), 1, LongArtDesc - 1)
                                    Else
                                        cCmd = Chr(35) & precio & "," & TotalItem & Preciocmd & "," & Cantidadcmd &
                                            Mid(datos.Tables(1).Rows(m).Item("Descripcion"), 1, LongArtDesc - 1)
                                    End If

                                    bSendStatus = ImpresoraHKA.SendCmd(cCmd)
                                    StatusError = ImpresoraHKA.GetPrinterStatus
                                    iStatus = StatusError.PrinterStatusCode
                                    iError = StatusError.PrinterErrorCode
                                    infoPrint = LeerEstadoDocumentoFiscalAbierto()  'Estado documento fiscal abierto
                                    If infoPrint.All(Function(valor) valor = "0") Then          'Si todos son igual a cero sale del documento
                                        Exit While
                                    End If
                                    cantRep += 1
                                End While
                                ' Leaves the invoice after three short resends of the rate-7 line.
                                If TotalFacturac > CDec(infoPrint(5)) And cantRep = 3 Then    'Si han sido 3 repeticiones pasa al siguiente item
                                    '-------------------------------------------------------------------------
                                    StatusError = ImpresoraHKA.GetPrinterStatus
                                    iStatus = StatusError.PrinterStatusCode
                                    iError = StatusError.PrinterErrorCode
                                    GoTo SaleImpDoc
                                End If
                            End If
                        End If
                    End If
                    ' MontoDescuento is the whole row's discount, spread over the chunks in
                    ' proportion to their quantity. Cantidad is above zero here, because the chunk
                    ' loop only runs while quantity remains, so the division below has a non-zero
                    ' divisor.
                    If datos.Tables(1).Rows(m).Item("MontoDescuento") > 0 Then
                        'Aplicar descuento a cada parcial
                        Dim DescuentoUnItem As Decimal = datos.Tables(1).Rows(m).Item("MontoDescuento") / datos.Tables(1).Rows(m).Item("Cantidad")
                        ' Example: MontoDescuento 30.00 on Cantidad 1500 gives 0.02 per unit. The
                        ' 999 chunk then gets 19.98 and the 501 chunk gets 10.02, which sum back
                        ' to 30.00.
                        Dim DesxCantParc As Decimal = DescuentoUnItem * CantiVender
                        ' The amount subtracted from TotalFacturac is rounded to two decimals. The
                        ' later total comparisons for this chunk and the following ones depend on
                        ' that reduced value.
                        Dim MontoDescuentoFHKA As String = Format(DesxCantParc, "0.00")
                        TotalFacturac -= CDec(MontoDescuentoFHKA)
                        Dim TotalDescuento, monto2, monto4 As String
                        '-------------------------------------
                        TotalDescuento = Formatodescuento(CType(DesxCantParc, Decimal))
                        monto2 = Mid(TotalDescuento, 1, 9)
                        monto4 = Mid(TotalDescuento, 10, 2)
                        '-----------------------------------------------
                        cCmd = "GM-" & Chr(42) & monto2 & "," & monto4       ' Descuento de Monto por cada ITEM 
                        ' The GM- command, with Chr(42) (an asterisk), is sent right after this
                        ' chunk's item line and before the next chunk's.
                        bSendStatus = ImpresoraHKA.SendCmd(cCmd)
                        StatusError = ImpresoraHKA.GetPrinterStatus
                        iStatus = StatusError.PrinterStatusCode
                        iError = StatusError.PrinterErrorCode
                        ' Failed discount send: the state is read to see whether the printer's
                        ' total already dropped to TotalFacturac.
                        If bSendStatus = False Then         'Si no lo pudo enviar
                            MessageResolve = ErrorPrinter(iStatus, iError)
                            Try
                            Catch ex As Exception
                            End Try
                            infoPrint = LeerEstadoDocumentoFiscalAbierto()  'Estado documento fiscal abierto
                            ' An all-"0" state or a matching total leaves the discount as it is
                            ' and moves on.
                            If infoPrint.All(Function(valor) valor = "0") Then          'Si todos son igual a cero sale del documento
                            ElseIf TotalFacturac = CDec(infoPrint(5)) Then      'Verifica si ya el total coincide. Ojo esto puede pasar porque intento imprimir el item y por alguna razón solo se salió el error de la impresora. Es muy raro, pero puede ocurrir. En 16 años me a pasado solo una vez
                            Else
                                'Si no lo lleva vuelve a tratar de enviar al item atraves de los firmwares.
                                Dim cantRep As Integer = 0
                                ' Up to three resends while the printer's total is still above
                                ' TotalFacturac, which is already reduced by this discount.
                                While TotalFacturac < CDec(infoPrint(5)) And cantRep < 3
                                    ' The resent discount command is identical to the first one,
                                    ' built from the same monto2 and monto4.
                                    cCmd = "GM-" & Chr(42) & monto2 & "," & monto4       ' Descuento de Monto por cada ITEM 

                                    bSendStatus = ImpresoraHKA.SendCmd(cCmd)
                                    StatusError = ImpresoraHKA.GetPrinterStatus
                                    iStatus = StatusError.PrinterStatusCode
                                    iError = StatusError.PrinterErrorCode
                                    ' Re-reading the state lets the While test see whether the
                                    ' discount finally lowered the printer's total.
                                    infoPrint = LeerEstadoDocumentoFiscalAbierto()  'Estado documento fiscal abierto
                                    If infoPrint.All(Function(valor) valor = "0") Then          'Si todos son igual a cero sale del documento
                                        Exit While
                                    End If
                                    cantRep += 1
                                End While
                                ' Still above TotalFacturac after three resends: the invoice is
                                ' abandoned at SaleImpDoc.
                                If TotalFacturac < CDec(infoPrint(5)) And cantRep = 3 Then    'Si han sido 3 repeticiones pasa al siguiente item
                                    '-------------------------------------------------------------------------
                                    StatusError = ImpresoraHKA.GetPrinterStatus
                                    iStatus = StatusError.PrinterStatusCode
                                    iError = StatusError.PrinterErrorCode
                                    GoTo SaleImpDoc
                                End If
                            End If
                        End If

                    End If
                    ' Removes the printed chunk from what remains. Example: 1000.5 units leave 1.5
                    ' after the first chunk, and that remainder becomes the second chunk.
                    CantiItem -= CantiVender
                End While

            Next
            ' The footer repeats the header's address-length test, but both arms send the same
            ' five commands: four fixed i01–i04 lines and the "y" command with NumTicketFiscal.
            ' Each arm has its own Try whose Catch is empty. An exception here therefore goes on
            ' to the payment commands instead of reaching the outer handler.
            If Len(datos.Tables(0).Rows(0).Item("Direccion")) > 30 Then
                Try
                    cCmd = "i01Gracias por su Compra"
                    ' Footer sends are not checked one by one. A failure only matters if no later
                    ' command is sent before SaleImpDoc.
                    bSendStatus = ImpresoraHKA.SendCmd(cCmd)
                    StatusError = ImpresoraHKA.GetPrinterStatus
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode
                    '---------------------------------------------------
                    cCmd = "i02Cambios, fact original max. 7 dias"
                    bSendStatus = ImpresoraHKA.SendCmd(cCmd)
                    StatusError = ImpresoraHKA.GetPrinterStatus
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode
                    '------------------------------------------------------------------------
                    cCmd = "i03No se devuelve dinero"
                    bSendStatus = ImpresoraHKA.SendCmd(cCmd)
                    StatusError = ImpresoraHKA.GetPrinterStatus
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode
                    '-------------------------------------------------------------
                    cCmd = "i04Articulos facturados: " & Frm_Main.txt_cantidad.Text
                    ' The article count printed comes from the text of Frm_Main.txt_cantidad, not
                    ' from the DataSet rows.
                    bSendStatus = ImpresoraHKA.SendCmd(cCmd)
                    StatusError = ImpresoraHKA.GetPrinterStatus
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode

                    '------------------------------------------------------------
                    cCmd = "y" & datos.Tables(0).Rows(0).Item("NumTicketFiscal")        'Cerrar el documento fiscal

                    ' The "y" command with the row's NumTicketFiscal is sent after the footer
                    ' lines and before any payment command.
                    bSendStatus = ImpresoraHKA.SendCmd(cCmd)
                    StatusError = ImpresoraHKA.GetPrinterStatus
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode
                    '-------------------------------------------------------------

                Catch ex As Exception

                End Try

            Else
                ' This arm is identical to the long-address one. The footer does not depend on the
                ' address length even though the test is made.
                Try
                    '------------------------------------------------------------
                    cCmd = "i01Gracias por su Compra"
                    ' Same four fixed lines, in the same order, as the other arm.
                    bSendStatus = ImpresoraHKA.SendCmd(cCmd)
                    StatusError = ImpresoraHKA.GetPrinterStatus
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode
                    '---------------------------------------------------
                    cCmd = "i02Cambios, fact original max. 7 dias"
                    bSendStatus = ImpresoraHKA.SendCmd(cCmd)
                    StatusError = ImpresoraHKA.GetPrinterStatus
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode
                    '------------------------------------------------------------------------
                    cCmd = "i03No se devuelve dinero"
                    bSendStatus = ImpresoraHKA.SendCmd(cCmd)
                    StatusError = ImpresoraHKA.GetPrinterStatus
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode
                    '-------------------------------------------------------------
                    cCmd = "i04Articulos facturados: " & Frm_Main.txt_cantidad.Text
                    bSendStatus = ImpresoraHKA.SendCmd(cCmd)
                    StatusError = ImpresoraHKA.GetPrinterStatus
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode
                    '----------------------------------------------------------------

                    cCmd = "y" & datos.Tables(0).Rows(0).Item("NumTicketFiscal")        'Cerrar el documento fiscal

                    ' Same "y" command with NumTicketFiscal.
                    bSendStatus = ImpresoraHKA.SendCmd(cCmd)
                    StatusError = ImpresoraHKA.GetPrinterStatus
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode
                    '-------------------------------------------------------------

                Catch ex As Exception

                End Try
            End If
            '-------------------------------------------------------------
            If Frm_Pago.Txt_IGTF.Text = 0 Then
                ' Txt_IGTF's text is compared with numbers through late-bound conversion. Zero
                ' leads here and a positive value leads to the block below. A negative value leads
                ' to neither, so no payment command is sent. A non-numeric text throws, and the
                ' outer Catch turns that into False.
                If Frm_Pago.Btn_Credito.Checked = True Then
                    ' A credit sale sends 103 and then 199 and jumps to SaleImpDoc, skipping the
                    ' payment grid and the second 199.
                    cCmd = "103"
                    bSendStatus = ImpresoraHKA.SendCmd(cCmd)
                    StatusError = ImpresoraHKA.GetPrinterStatus
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode
                    cCmd = "199"
                    bSendStatus = ImpresoraHKA.SendCmd(cCmd)
                    StatusError = ImpresoraHKA.GetPrinterStatus
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode
                    GoTo SaleImpDoc
                End If
                ' A single row in Grd_Pagos chooses the command from its TipoCobro, so this For
                ' loop runs exactly once. Zero rows or several rows send 104 instead.
                If Frm_Pago.Grd_Pagos.Rows.Count = 1 Then
                    For i As Integer = 0 To Frm_Pago.Grd_Pagos.Rows.Count - 1
                        ' TipoCobro is matched against these exact texts. "Pago Nota de crédito"
                        ' and any unlisted type send the same 101 as "EFECTIVO".
                        Select Case Frm_Pago.Grd_Pagos.Rows(i).Cells("TipoCobro").Value
                            Case "EFECTIVO"
                                cCmd = "101"
                                bSendStatus = ImpresoraHKA.SendCmd(cCmd)
                                StatusError = ImpresoraHKA.GetPrinterStatus
                                iStatus = StatusError.PrinterStatusCode
                                iError = StatusError.PrinterErrorCode
                            Case "Cheque"
                                cCmd = "107"
                                bSendStatus = ImpresoraHKA.SendCmd(cCmd)
                                StatusError = ImpresoraHKA.GetPrinterStatus
                                iStatus = StatusError.PrinterStatusCode
                                iError = StatusError.PrinterErrorCode
                            Case "Tarjeta débito"
                                cCmd = "113"
                                bSendStatus = ImpresoraHKA.SendCmd(cCmd)
                                StatusError = ImpresoraHKA.GetPrinterStatus
                                iStatus = StatusError.PrinterStatusCode
                                iError = StatusError.PrinterErrorCode
                            Case "Tarjeta crédito"
                                cCmd = "114"
                                bSendStatus = ImpresoraHKA.SendCmd(cCmd)
                                StatusError = ImpresoraHKA.GetPrinterStatus
                                iStatus = StatusError.PrinterStatusCode
                                iError = StatusError.PrinterErrorCode
                            Case "Tarjeta alimentación"
                                cCmd = "115"
                                bSendStatus = ImpresoraHKA.SendCmd(cCmd)
                                StatusError = ImpresoraHKA.GetPrinterStatus
                                iStatus = StatusError.PrinterStatusCode
                                iError = StatusError.PrinterErrorCode
                            Case "Pago Nota de crédito"
                                cCmd = "101"
                                bSendStatus = ImpresoraHKA.SendCmd(cCmd)
                                StatusError = ImpresoraHKA.GetPrinterStatus
                                iStatus = StatusError.PrinterStatusCode
                                iError = StatusError.PrinterErrorCode
                            Case "Transferencia"
                                cCmd = "102"  'Transferencia
                                bSendStatus = ImpresoraHKA.SendCmd(cCmd)
                                StatusError = ImpresoraHKA.GetPrinterStatus
                                iStatus = StatusError.PrinterStatusCode
                                iError = StatusError.PrinterErrorCode
                            Case Else
                                cCmd = "101"
                                bSendStatus = ImpresoraHKA.SendCmd(cCmd)
                                StatusError = ImpresoraHKA.GetPrinterStatus
                                iStatus = StatusError.PrinterStatusCode
                                iError = StatusError.PrinterErrorCode
                        End Select
                    Next
                Else
                    ' A grid with no rows or with more than one row sends the single command 104.
                    cCmd = "104"
                    bSendStatus = ImpresoraHKA.SendCmd(cCmd)
                    StatusError = ImpresoraHKA.GetPrinterStatus
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode
                End If
                ' 199 is sent after whichever payment command was chosen above.
                cCmd = "199"    'Totalizar documento
                bSendStatus = ImpresoraHKA.SendCmd(cCmd)
                StatusError = ImpresoraHKA.GetPrinterStatus
                iStatus = StatusError.PrinterStatusCode
                iError = StatusError.PrinterErrorCode
            End If
            If Frm_Pago.Txt_IGTF.Text > 0.0 Then

                ' The part of the amount to pay that lies outside the IGTF base is Txt_aPagar
                ' minus Txt_baseIGTF. Example: 150.00 to pay with a base of 100.00 sends 201
                ' followed by Formatoprecio1(50.00). A base equal to or above the amount to pay
                ' sends no 201 line.
                Dim MontoRestoabasehka As Decimal = CType(Frm_Pago.Txt_aPagar.Text, Decimal) - CType(Frm_Pago.Txt_baseIGTF.Text, Decimal)
                If MontoRestoabasehka > 0 Then
                    cCmd = "201" & Formatoprecio1(MontoRestoabasehka)         'Pagar en BS
                    bSendStatus = ImpresoraHKA.SendCmd(cCmd)
                    StatusError = ImpresoraHKA.GetPrinterStatus
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode
                End If
                ' 121 and then 199 are always sent in this block, whether or not the 201 line went
                ' out.
                cCmd = "121"    'Pagar igtf DIVISAS
                bSendStatus = ImpresoraHKA.SendCmd(cCmd)
                StatusError = ImpresoraHKA.GetPrinterStatus
                iStatus = StatusError.PrinterStatusCode
                iError = StatusError.PrinterErrorCode
                cCmd = "199"    'Totalizar documento
                bSendStatus = ImpresoraHKA.SendCmd(cCmd)
                StatusError = ImpresoraHKA.GetPrinterStatus
                iStatus = StatusError.PrinterStatusCode
                iError = StatusError.PrinterErrorCode
            End If
' Every path ends here: normal completion, a credit sale, or three failed resends of an item or
' discount. Only bSendStatus from the last SendCmd decides the result, so an earlier failed header
' or footer line does not by itself make the function return False.
SaleImpDoc:
            If bSendStatus = True Then
                Return True
            Else
                ' ErrorPrinter works from the status codes of the last command, which were stored
                ' in iStatus and iError. Its text stays in MessageResolve and is not part of the
                ' Boolean result.
                MessageResolve = ErrorPrinter(iStatus, iError)
                Try
                Catch ex As Exception
                End Try
                Return False
            End If
        Catch ex As Exception
            ' Any exception in the body ends here with False. Lines already sent, including a
            ' partly printed document, remain on the printer.
            Return False
        End Try

    End Function

End Module
