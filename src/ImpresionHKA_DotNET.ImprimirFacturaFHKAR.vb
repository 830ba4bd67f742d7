' Prints a fiscal invoice on an HKA fiscal printer by sending a fixed sequence of text commands
' built from a DataSet, where row 0 of table 0 holds the header values and each row of table 1 is
' one invoice line. The order is: open with header columns 4 and 3, print info lines for the
' document number, address and cashier, send one sale command per line plus an optional line
' discount, apply an optional global discount, print the footer and the "y" command, then close
' with "120". After each SendCmd the code reads GetPrinterStatus into the shared StatusError,
' iStatus and iError, so those always reflect the latest command. A failed command does not stop
' the sequence; the result reflects only the closing command, and any exception outside the footer
' block gives False.
Imports TfhkaNet

Partial Module ImpresionHKA_DotNET

    '*****************************************************************
    '
    '   Funcion : ImprimirFacturaFHKAR
    '   Proposito : FUncion para Imprimir la Factura en Impresoras Fiscales
    '               HKA
    '   Entradas : Datos del Pedido.
    '   Retorno : True o False.
    '
    '*****************************************************************
    Public Function ImprimirFacturaFHKAR(ByVal datos As DataSet) As Boolean

        ' Any exception from here on is caught by the final Catch and turns into False, with no
        ' closing "120" sent. Examples are a missing table, row or column, or a value the
        ' late-bound comparisons and string functions cannot handle. Exceptions inside the footer
        ' block are the exception to this, since that block has its own Try.
        Try
            ' comando is rebuilt before every SendCmd; nothing is accumulated across commands.
            Dim comando As String
            ' Each SendCmd overwrites resultado, and only the value from the closing "120" command
            ' decides the return value. The resend checks compare it with 0, which for this
            ' Boolean means False.
            Dim resultado As Boolean

            'Imprimir la Factura HKA********************

            'COMANDO AL LECTOR FISCAL - ABRIR DOC

            comando = "iS* " & datos.Tables(0).Rows(0).Item(4)
            ' The result of opening the document is not checked. If it fails, every following
            ' command is still sent, and only the close decides what the caller sees.
            resultado = ImpresoraHKA.SendCmd(comando)
            ' Reading the status after each command replaces the previous iStatus and iError, so
            ' after the method returns they describe only the last command sent.
            StatusError = ImpresoraHKA.GetPrinterStatus()
            iStatus = StatusError.PrinterStatusCode
            iError = StatusError.PrinterErrorCode

            'AGREGAR CLIENTE RIF- 
            comando = "iR* " & datos.Tables(0).Rows(0).Item(3)
            resultado = ImpresoraHKA.SendCmd(comando)
            StatusError = ImpresoraHKA.GetPrinterStatus()
            iStatus = StatusError.PrinterStatusCode
            iError = StatusError.PrinterErrorCode

            ' Header column 0 is printed here and is also the value sent with the "y" command near
            ' the end, so both use the same field.
            comando = "i00Nro Doc POS: " & datos.Tables(0).Rows(0).Item(0)
            resultado = ImpresoraHKA.SendCmd(comando)
            StatusError = ImpresoraHKA.GetPrinterStatus()
            iStatus = StatusError.PrinterStatusCode
            iError = StatusError.PrinterErrorCode

            ' Direc1 and Direc2 are only used when the address is longer than 30 characters. The
            ' short branch prints the whole field directly.
            Dim Direc1 As String
            Dim Direc2 As String

            ' The address in header column 5 is cut into pieces of at most 30 and 60 characters.
            ' For a 75-character address, Direc1 is characters 1–30 and Direc2 is characters
            ' 31–75.
            Direc1 = Mid(datos.Tables(0).Rows(0).Item(5), 1, 30)
            ' Mid starts at character 31 and takes up to 60 characters, so anything past character
            ' 90 is not printed in the long-address layout.
            Direc2 = Mid(datos.Tables(0).Rows(0).Item(5), 31, 60)

            ' Only addresses longer than 30 characters take two lines; one of exactly 30
            ' characters goes to the Else branch. The branches differ in the numbering of later
            ' info lines: i03 to i07 here, i02 to i06 in the Else branch. The item loop,
            ' discounts, footer text and close are the same in both.
            If Len(datos.Tables(0).Rows(0).Item(5)) > 30 Then
                comando = "i01Direccion: " + Direc1
                resultado = ImpresoraHKA.SendCmd(comando)
                StatusError = ImpresoraHKA.GetPrinterStatus()
                iStatus = StatusError.PrinterStatusCode
                iError = StatusError.PrinterErrorCode

                ' The continuation line carries a leading space instead of the "Direccion: "
                ' label, so the second half of the address sits under the first.
                comando = "i02 " & Direc2
                resultado = ImpresoraHKA.SendCmd(comando)
                StatusError = ImpresoraHKA.GetPrinterStatus()
                iStatus = StatusError.PrinterStatusCode
                iError = StatusError.PrinterErrorCode

                ' The cashier line joins header columns 9 and 20; it is numbered i03 because the
                ' address used i01 and i02.
                comando = "i03Cajero: " & datos.Tables(0).Rows(0).Item(9) & " " & "Caja:" & " " & datos.Tables(0).Rows(0).Item(20)
                resultado = ImpresoraHKA.SendCmd(comando)
                StatusError = ImpresoraHKA.GetPrinterStatus()
                iStatus = StatusError.PrinterStatusCode
                iError = StatusError.PrinterErrorCode

                Dim i As Integer
                ' The loop makes one pass per row of table 1. Each row sends at most one item
                ' command, and a discount too if its column 7 is positive. An empty table sends no
                ' item commands, and the footer then reports 0 articles.
                For i = 0 To datos.Tables(1).Rows.Count - 1

                    Dim Precio As String
                    Dim Cantidad As String
                    Dim Precio1 As String
                    Dim Precio2 As String
                    Dim Cantidad1 As String
                    Dim Cantidad2 As String

                    ' The formatted price and quantity are cut at fixed positions so the GF
                    ' commands can carry a decimal comma. Price becomes 9 characters, a comma,
                    ' then 2 characters. If Formatoprecio returned '00000125050', Precio1 is
                    ' '000001250' and Precio2 is '50', sent as '000001250,50'. A shorter string
                    ' leaves the fraction short or empty, since Mid returns only the characters
                    ' available.
                    Precio = Formatoprecio(datos.Tables(1).Rows(i).Item(5))
                    Cantidad = Formatocantidad(datos.Tables(1).Rows(i).Item(4))
                    Precio1 = Mid(Precio, 1, 9)
                    Precio2 = Mid(Precio, 10, 2)
                    ' Quantity becomes characters 1–9 and 10–12. If Formatocantidad returned
                    ' '000000002000', the command carries '000000002,000'.
                    Cantidad1 = Mid(Cantidad, 1, 9)
                    Cantidad2 = Mid(Cantidad, 10, 3)

                    ' Column 12 is tested before PorcImpuesto, so every row with 0 there gets the
                    ' "GF+0" prefix whatever its tax value. Other rows are matched in order
                    ' against 9 or PorcImp_R, 16 or PorcImp_G, then 7 or PorcImp_A. A row matching
                    ' none sends no item command, though its discount below is still sent.
                    If datos.Tables(1).Rows(i).Item(12) = 0 Then

                        ' Both arms of the CodBarra length test build and send the same command,
                        ' so a 5-character barcode prints exactly like any other.
                        If Len(datos.Tables(1).Rows(i).Item("CodBarra")) <> 5 Then
                            ' After the split price and quantity, the command carries columns 2
                            ' and 11 joined by '/', then column 3 after '|'.
                            comando = "GF+0" & Precio1 & "," & Precio2 & "||" & Cantidad1 & "," & Cantidad2 & "|||" & datos.Tables(1).Rows(i).Item(2) & _
                                                "/" & datos.Tables(1).Rows(i).Item(11) & "|" & datos.Tables(1).Rows(i).Item(3)
                            resultado = ImpresoraHKA.SendCmd(comando)
                            StatusError = ImpresoraHKA.GetPrinterStatus()
                            iStatus = StatusError.PrinterStatusCode
                            iError = StatusError.PrinterErrorCode
                            ' If SendCmd returned False, the identical command is sent exactly
                            ' once more. A second failure is not retried, and the loop moves on to
                            ' the discount check.
                            If resultado = 0 Then
                                comando = "GF+0" & Precio1 & "," & Precio2 & "||" & Cantidad1 & "," & Cantidad2 & "|||" & datos.Tables(1).Rows(i).Item(2) & _
                                                "/" & datos.Tables(1).Rows(i).Item(11) & "|" & datos.Tables(1).Rows(i).Item(3)
                                resultado = ImpresoraHKA.SendCmd(comando)
                                StatusError = ImpresoraHKA.GetPrinterStatus()
                                iStatus = StatusError.PrinterStatusCode
                                iError = StatusError.PrinterErrorCode
                            End If
                        Else
                            ' This is the same command and single resend as the other CodBarra
                            ' arm.
                            comando = "GF+0" & Precio1 & "," & Precio2 & "||" & Cantidad1 & "," & Cantidad2 & "|||" & datos.Tables(1).Rows(i).Item(2) & _
                                                "/" & datos.Tables(1).Rows(i).Item(11) & "|" & datos.Tables(1).Rows(i).Item(3)
                            resultado = ImpresoraHKA.SendCmd(comando)
                            StatusError = ImpresoraHKA.GetPrinterStatus()
                            iStatus = StatusError.PrinterStatusCode
                            iError = StatusError.PrinterErrorCode
                            If resultado = 0 Then
                                comando = "GF+0" & Precio1 & "," & Precio2 & "||" & Cantidad1 & "," & Cantidad2 & "|||" & datos.Tables(1).Rows(i).Item(2) & _
                                                "/" & datos.Tables(1).Rows(i).Item(11) & "|" & datos.Tables(1).Rows(i).Item(3)
                                resultado = ImpresoraHKA.SendCmd(comando)
                                StatusError = ImpresoraHKA.GetPrinterStatus()
                                iStatus = StatusError.PrinterStatusCode
                                iError = StatusError.PrinterErrorCode
                            End If
                        End If
                    ElseIf datos.Tables(1).Rows(i).Item("PorcImpuesto") = 9 Or datos.Tables(1).Rows(i).Item("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_R Then 'IMPUESTO EXE
                        ' Rows in this case use the unsplit Formatoprecio and Formatocantidad
                        ' strings right after a double-quote character, with column 3 appended.
                        ' They have no resend, and the status is read once after whichever arm
                        ' ran.
                        If Len(datos.Tables(1).Rows(i).Item("CodBarra")) <> 5 Then
                            comando = Chr(34) & Formatoprecio(datos.Tables(1).Rows(i).Item(5)) & Formatocantidad(datos.Tables(1).Rows(i).Item(4)) & datos.Tables(1).Rows(i).Item(3)
                            resultado = ImpresoraHKA.SendCmd(comando)
                        Else
                            comando = Chr(34) & Formatoprecio(datos.Tables(1).Rows(i).Item(5)) & Formatocantidad(datos.Tables(1).Rows(i).Item(4)) & datos.Tables(1).Rows(i).Item(3)
                            resultado = ImpresoraHKA.SendCmd(comando)
                        End If

                        StatusError = ImpresoraHKA.GetPrinterStatus()
                        iStatus = StatusError.PrinterStatusCode
                        iError = StatusError.PrinterErrorCode

                    ElseIf datos.Tables(1).Rows(i).Item("PorcImpuesto") = 16 Or datos.Tables(1).Rows(i).Item("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_G Then
                        If Len(datos.Tables(1).Rows(i).Item("CodBarra")) <> 5 Then
                            ' Same layout and single resend as the "GF+0" case, but with "GF+1"
                            ' for rows whose PorcImpuesto is 16 or PorcImp_G.
                            comando = "GF+1" & Precio1 & "," & Precio2 & "||" & Cantidad1 & "," & Cantidad2 & "|||" & datos.Tables(1).Rows(i).Item(2) & _
                                                "/" & datos.Tables(1).Rows(i).Item(11) & "|" & datos.Tables(1).Rows(i).Item(3)
                            resultado = ImpresoraHKA.SendCmd(comando)
                            StatusError = ImpresoraHKA.GetPrinterStatus()
                            iStatus = StatusError.PrinterStatusCode
                            iError = StatusError.PrinterErrorCode
                            If resultado = 0 Then
                                comando = "GF+1" & Precio1 & "," & Precio2 & "||" & Cantidad1 & "," & Cantidad2 & "|||" & datos.Tables(1).Rows(i).Item(2) & _
                                                "/" & datos.Tables(1).Rows(i).Item(11) & "|" & datos.Tables(1).Rows(i).Item(3)
                                resultado = ImpresoraHKA.SendCmd(comando)
                                StatusError = ImpresoraHKA.GetPrinterStatus()
                                iStatus = StatusError.PrinterStatusCode
                                iError = StatusError.PrinterErrorCode
                            End If
                        Else
                            ' This is identical to the arm above, including the single resend on
                            ' False.
                            comando = "GF+1" & Precio1 & "," & Precio2 & "||" & Cantidad1 & "," & Cantidad2 & "|||" & datos.Tables(1).Rows(i).Item(2) & _
                                                "/" & datos.Tables(1).Rows(i).Item(11) & "|" & datos.Tables(1).Rows(i).Item(3)
                            resultado = ImpresoraHKA.SendCmd(comando)
                            StatusError = ImpresoraHKA.GetPrinterStatus()
                            iStatus = StatusError.PrinterStatusCode
                            iError = StatusError.PrinterErrorCode
                            If resultado = 0 Then
                                comando = "GF+1" & Precio1 & "," & Precio2 & "||" & Cantidad1 & "," & Cantidad2 & "|||" & datos.Tables(1).Rows(i).Item(2) & _
                                                "/" & datos.Tables(1).Rows(i).Item(11) & "|" & datos.Tables(1).Rows(i).Item(3)
                                resultado = ImpresoraHKA.SendCmd(comando)
                                StatusError = ImpresoraHKA.GetPrinterStatus()
                                iStatus = StatusError.PrinterStatusCode
                                iError = StatusError.PrinterErrorCode
                            End If
                        End If
                    ElseIf datos.Tables(1).Rows(i).Item("PorcImpuesto") = 7 Or datos.Tables(1).Rows(i).Item("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_A Then 'NO SUJETO
                        ' The build is the same as in the Chr(34) case but with '#' as the first
                        ' character, and again there is no resend.
                        If Len(datos.Tables(1).Rows(i).Item("CodBarra")) <> 5 Then
                            comando = "#" & Formatoprecio(datos.Tables(1).Rows(i).Item(5)) & Formatocantidad(datos.Tables(1).Rows(i).Item(4)) & datos.Tables(1).Rows(i).Item(3)
                            resultado = ImpresoraHKA.SendCmd(comando)
                        Else
                            comando = "#" & Formatoprecio(datos.Tables(1).Rows(i).Item(5)) & Formatocantidad(datos.Tables(1).Rows(i).Item(4)) & datos.Tables(1).Rows(i).Item(3)
                            resultado = ImpresoraHKA.SendCmd(comando)
                        End If
                        StatusError = ImpresoraHKA.GetPrinterStatus()
                        iStatus = StatusError.PrinterStatusCode
                        iError = StatusError.PrinterErrorCode

                    End If
                    ' A positive column 7 sends a "q-" discount immediately after that row's item
                    ' command. Zero or negative values send nothing.
                    If datos.Tables(1).Rows(i).Item(7) > 0 Then
                        comando = "q-" & Formatodescuento(datos.Tables(1).Rows(i).Item(7))
                        resultado = ImpresoraHKA.SendCmd(comando)
                        StatusError = ImpresoraHKA.GetPrinterStatus()
                        iStatus = StatusError.PrinterStatusCode
                        iError = StatusError.PrinterErrorCode

                    End If

                Next

                ' A positive header column 11 sends "3" and then a "q-" discount, in that order.
                ' Both are sent only after every item row, and they use the same Formatodescuento
                ' as the line discounts.
                If datos.Tables(0).Rows(0).Item(11) > 0 Then
                    comando = "3"
                    resultado = ImpresoraHKA.SendCmd(comando)
                    StatusError = ImpresoraHKA.GetPrinterStatus()
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode

                    comando = "q-" & Formatodescuento(datos.Tables(0).Rows(0).Item(11))
                    resultado = ImpresoraHKA.SendCmd(comando)
                    StatusError = ImpresoraHKA.GetPrinterStatus()
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode

                End If

                ' The footer and the "y" command have their own Try with an empty Catch. An
                ' exception here skips the remaining footer lines, yet the closing "120" is still
                ' sent and its result returned.
                Try
                    comando = "i04Gracias por su Compra"
                    resultado = ImpresoraHKA.SendCmd(comando)
                    StatusError = ImpresoraHKA.GetPrinterStatus()
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode

                    comando = "i05Cambios, fact original max. 7 dias"
                    resultado = ImpresoraHKA.SendCmd(comando)
                    StatusError = ImpresoraHKA.GetPrinterStatus()
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode

                    comando = "i06No se devuelve dinero"
                    resultado = ImpresoraHKA.SendCmd(comando)
                    StatusError = ImpresoraHKA.GetPrinterStatus()
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode

                    ' The count is the number of rows in table 1, not the sum of their quantities.
                    ' Rows that matched no tax case and sent no item command are still counted.
                    comando = "i07Articulos facturados: " & datos.Tables(1).Rows.Count
                    resultado = ImpresoraHKA.SendCmd(comando)
                    StatusError = ImpresoraHKA.GetPrinterStatus()
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode

                    ' This sends header column 0 after "y", the same value printed on the i00
                    ' line.
                    comando = "y" & datos.Tables(0).Rows(0).Item(0)
                    resultado = ImpresoraHKA.SendCmd(comando)
                    StatusError = ImpresoraHKA.GetPrinterStatus()
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode

                Catch
                End Try
            Else

                ' An address of 30 characters or fewer is printed whole on one line. The cashier
                ' and footer lines therefore start one number lower than in the long-address
                ' branch.
                comando = "i01Direccion: " & datos.Tables(0).Rows(0).Item(5)
                resultado = ImpresoraHKA.SendCmd(comando)
                StatusError = ImpresoraHKA.GetPrinterStatus()
                iStatus = StatusError.PrinterStatusCode
                iError = StatusError.PrinterErrorCode

                comando = "i02Cajero: " & datos.Tables(0).Rows(0).Item(9) & " " & "Caja:" & " " & datos.Tables(0).Rows(0).Item(20)
                resultado = ImpresoraHKA.SendCmd(comando)
                StatusError = ImpresoraHKA.GetPrinterStatus()
                iStatus = StatusError.PrinterStatusCode
                iError = StatusError.PrinterErrorCode

                Dim i As Integer
                ' This loop repeats the item, resend and discount logic of the long-address branch
                ' unchanged. A change to either copy must be made to both, or the two address
                ' layouts will print items differently.
                For i = 0 To datos.Tables(1).Rows.Count - 1

                    Dim Precio As String
                    Dim Cantidad As String
                    Dim Precio1 As String
                    Dim Precio2 As String
                    Dim Cantidad1 As String
                    Dim Cantidad2 As String

                    Precio = Formatoprecio(datos.Tables(1).Rows(i).Item(5))
                    Cantidad = Formatocantidad(datos.Tables(1).Rows(i).Item(4))
                    Precio1 = Mid(Precio, 1, 9)
                    Precio2 = Mid(Precio, 10, 2)
                    Cantidad1 = Mid(Cantidad, 1, 9)
                    Cantidad2 = Mid(Cantidad, 10, 3)

                    ' Column 12 is checked before any tax value here too, so rows with 0 always
                    ' get "GF+0".
                    If datos.Tables(1).Rows(i).Item(12) = 0 Then
                        If Len(datos.Tables(1).Rows(i).Item("CodBarra")) <> 5 Then
                            comando = "GF+0" & Precio1 & "," & Precio2 & "||" & Cantidad1 & "," & Cantidad2 & "|||" & datos.Tables(1).Rows(i).Item(2) & _
                                                "/" & datos.Tables(1).Rows(i).Item(11) & "|" & datos.Tables(1).Rows(i).Item(3)
                            resultado = ImpresoraHKA.SendCmd(comando)
                            StatusError = ImpresoraHKA.GetPrinterStatus()
                            iStatus = StatusError.PrinterStatusCode
                            iError = StatusError.PrinterErrorCode
                            If resultado = 0 Then
                                comando = "GF+0" & Precio1 & "," & Precio2 & "||" & Cantidad1 & "," & Cantidad2 & "|||" & datos.Tables(1).Rows(i).Item(2) & _
                                                "/" & datos.Tables(1).Rows(i).Item(11) & "|" & datos.Tables(1).Rows(i).Item(3)
                                resultado = ImpresoraHKA.SendCmd(comando)
                                StatusError = ImpresoraHKA.GetPrinterStatus()
                                iStatus = StatusError.PrinterStatusCode
                                iError = StatusError.PrinterErrorCode
                            End If
                        Else
                            comando = "GF+0" & Precio1 & "," & Precio2 & "||" & Cantidad1 & "," & Cantidad2 & "|||" & datos.Tables(1).Rows(i).Item(2) & _
                                                "/" & datos.Tables(1).Rows(i).Item(11) & "|" & datos.Tables(1).Rows(i).Item(3)
                            resultado = ImpresoraHKA.SendCmd(comando)
                            StatusError = ImpresoraHKA.GetPrinterStatus()
                            iStatus = StatusError.PrinterStatusCode
                            iError = StatusError.PrinterErrorCode
                            If resultado = 0 Then
                                comando = "GF+0" & Precio1 & "," & Precio2 & "||" & Cantidad1 & "," & Cantidad2 & "|||" & datos.Tables(1).Rows(i).Item(2) & _
                                                "/" & datos.Tables(1).Rows(i).Item(11) & "|" & datos.Tables(1).Rows(i).Item(3)
                                resultado = ImpresoraHKA.SendCmd(comando)
                                StatusError = ImpresoraHKA.GetPrinterStatus()
                                iStatus = StatusError.PrinterStatusCode
                                iError = StatusError.PrinterErrorCode
                            End If
                        End If
                    ElseIf datos.Tables(1).Rows(i).Item("PorcImpuesto") = 9 Or datos.Tables(1).Rows(i).Item("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_R Then 'IMPUESTO EXE
                        ' This sends the unsplit price and quantity after Chr(34), the same as in
                        ' the other branch.
                        If Len(datos.Tables(1).Rows(i).Item("CodBarra")) <> 5 Then
                            comando = Chr(34) & Formatoprecio(datos.Tables(1).Rows(i).Item(5)) & Formatocantidad(datos.Tables(1).Rows(i).Item(4)) & datos.Tables(1).Rows(i).Item(3)
                            resultado = ImpresoraHKA.SendCmd(comando)
                        Else
                            comando = Chr(34) & Formatoprecio(datos.Tables(1).Rows(i).Item(5)) & Formatocantidad(datos.Tables(1).Rows(i).Item(4)) & datos.Tables(1).Rows(i).Item(3)
                            resultado = ImpresoraHKA.SendCmd(comando)
                        End If
                        StatusError = ImpresoraHKA.GetPrinterStatus()
                        iStatus = StatusError.PrinterStatusCode
                        iError = StatusError.PrinterErrorCode

                    ElseIf datos.Tables(1).Rows(i).Item("PorcImpuesto") = 16 Or datos.Tables(1).Rows(i).Item("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_G Then
                        If Len(datos.Tables(1).Rows(i).Item("CodBarra")) <> 5 Then
                            comando = "GF+1" & Precio1 & "," & Precio2 & "||" & Cantidad1 & "," & Cantidad2 & "|||" & datos.Tables(1).Rows(i).Item(2) & _
                                                "/" & datos.Tables(1).Rows(i).Item(11) & "|" & datos.Tables(1).Rows(i).Item(3)
                            resultado = ImpresoraHKA.SendCmd(comando)
                            StatusError = ImpresoraHKA.GetPrinterStatus()
                            iStatus = StatusError.PrinterStatusCode
                            iError = StatusError.PrinterErrorCode
                            If resultado = 0 Then
                                comando = "GF+1" & Precio1 & "," & Precio2 & "||" & Cantidad1 & "," & Cantidad2 & "|||" & datos.Tables(1).Rows(i).Item(2) & _
                                                "/" & datos.Tables(1).Rows(i).Item(11) & "|" & datos.Tables(1).Rows(i).Item(3)
                                resultado = ImpresoraHKA.SendCmd(comando)
                                StatusError = ImpresoraHKA.GetPrinterStatus()
                                iStatus = StatusError.PrinterStatusCode
                                iError = StatusError.PrinterErrorCode
                            End If
                        Else
                            comando = "GF+1" & Precio1 & "," & Precio2 & "||" & Cantidad1 & "," & Cantidad2 & "|||" & datos.Tables(1).Rows(i).Item(2) & _
                                                "/" & datos.Tables(1).Rows(i).Item(11) & "|" & datos.Tables(1).Rows(i).Item(3)
                            resultado = ImpresoraHKA.SendCmd(comando)
                            StatusError = ImpresoraHKA.GetPrinterStatus()
                            iStatus = StatusError.PrinterStatusCode
                            iError = StatusError.PrinterErrorCode
                            If resultado = 0 Then
                                comando = "GF+1" & Precio1 & "," & Precio2 & "||" & Cantidad1 & "," & Cantidad2 & "|||" & datos.Tables(1).Rows(i).Item(2) & _
                                                "/" & datos.Tables(1).Rows(i).Item(11) & "|" & datos.Tables(1).Rows(i).Item(3)
                                resultado = ImpresoraHKA.SendCmd(comando)
                                StatusError = ImpresoraHKA.GetPrinterStatus()
                                iStatus = StatusError.PrinterStatusCode
                                iError = StatusError.PrinterErrorCode
                            End If
                        End If
                    ElseIf datos.Tables(1).Rows(i).Item("PorcImpuesto") = 7 Or datos.Tables(1).Rows(i).Item("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_A Then 'NO SUJETO
                        If Len(datos.Tables(1).Rows(i).Item("CodBarra")) <> 5 Then
                            comando = "#" & Formatoprecio(datos.Tables(1).Rows(i).Item(5)) & Formatocantidad(datos.Tables(1).Rows(i).Item(4)) & datos.Tables(1).Rows(i).Item(3)
                            resultado = ImpresoraHKA.SendCmd(comando)
                        Else
                            comando = "#" & Formatoprecio(datos.Tables(1).Rows(i).Item(5)) & Formatocantidad(datos.Tables(1).Rows(i).Item(4)) & datos.Tables(1).Rows(i).Item(3)
                            resultado = ImpresoraHKA.SendCmd(comando)
                        End If
                        StatusError = ImpresoraHKA.GetPrinterStatus()
                        iStatus = StatusError.PrinterStatusCode
                        iError = StatusError.PrinterErrorCode

                    End If
                    ' The line discount follows its own row's item command, as in the long-address
                    ' branch.
                    If datos.Tables(1).Rows(i).Item(7) > 0 Then
                        comando = "q-" & Formatodescuento(datos.Tables(1).Rows(i).Item(7))
                        resultado = ImpresoraHKA.SendCmd(comando)
                        StatusError = ImpresoraHKA.GetPrinterStatus()
                        iStatus = StatusError.PrinterStatusCode
                        iError = StatusError.PrinterErrorCode

                    End If

                Next

                ' The global discount is again sent as "3" followed by "q-", only when header
                ' column 11 is positive.
                If datos.Tables(0).Rows(0).Item(11) > 0 Then

                    comando = "3"
                    resultado = ImpresoraHKA.SendCmd(comando)
                    StatusError = ImpresoraHKA.GetPrinterStatus()
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode

                    comando = "q-" & Formatodescuento(datos.Tables(0).Rows(0).Item(11))
                    resultado = ImpresoraHKA.SendCmd(comando)
                    StatusError = ImpresoraHKA.GetPrinterStatus()
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode

                End If

                ' Footer numbering starts at i03 because only one address line and the cashier
                ' line came before it. An exception here is swallowed so the close still runs.
                Try
                    comando = "i03Gracias por su Compra"
                    resultado = ImpresoraHKA.SendCmd(comando)
                    StatusError = ImpresoraHKA.GetPrinterStatus()
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode

                    comando = "i04Cambios, fact original max. 7 dias"
                    resultado = ImpresoraHKA.SendCmd(comando)
                    StatusError = ImpresoraHKA.GetPrinterStatus()
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode

                    comando = "i05No se devuelve dinero"
                    resultado = ImpresoraHKA.SendCmd(comando)
                    StatusError = ImpresoraHKA.GetPrinterStatus()
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode

                    ' This is the row count of table 1, not the total quantity.
                    comando = "i06Articulos facturados: " & datos.Tables(1).Rows.Count
                    resultado = ImpresoraHKA.SendCmd(comando)
                    StatusError = ImpresoraHKA.GetPrinterStatus()
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode

                    comando = "y" & datos.Tables(0).Rows(0).Item(0)
                    resultado = ImpresoraHKA.SendCmd(comando)
                    StatusError = ImpresoraHKA.GetPrinterStatus()
                    iStatus = StatusError.PrinterStatusCode
                    iError = StatusError.PrinterErrorCode

                Catch
                End Try

            End If

            'CERRAR DOCUMENTO****
            comando = "120"
            ' Closing the document is the only command whose result reaches the caller. Earlier
            ' failed commands still end in True if this one succeeds.
            resultado = ImpresoraHKA.SendCmd(comando)
            StatusError = ImpresoraHKA.GetPrinterStatus()
            iStatus = StatusError.PrinterStatusCode
            iError = StatusError.PrinterErrorCode

            If resultado Then
                Return True
            Else
                Return False
            End If

        Catch
            ' Any exception outside the footer block lands here and returns False without sending
            ' the closing "120". iStatus and iError keep the status of the last command whose
            ' status was read.
            Return False
        End Try

    End Function

End Module
