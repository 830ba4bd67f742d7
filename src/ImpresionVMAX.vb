' Drives a fiscal printer through one shared VmaxComClass instance. It opens and closes the port,
' prints fiscal invoices and credit notes from DataSets, and reprints documents. It also prints
' non-fiscal slips (vouchers, cash slips, pre-bills, raffle, quote, donation and cashback
' tickets), runs X and Z reports, and reads counters and status. Every device call writes its
' result to the module field Res. Most Integer functions return 0 when the device reports 0, the
' device code otherwise, and -1 after an exception they catch; Boolean functions report whether
' CerrarDNF returned 0. Fiscal documents go AbrirCF, then Item per line with its text and discount
' lines, then DescuentoCF, subtotal and payment, then Cerrar; non-fiscal ones go AbrirDNF,
' TextoNoFiscal lines, then CerrarDNF. Several functions read values straight from open forms
' rather than from their parameters.
Option Explicit On
Imports System.Text.RegularExpressions
Imports VmaxComVe
Module ImpresionVMAX

    ''' <summary>
    ''' Holds the result of the most recent device call. Every function writes it, so its value only
    ''' describes the last call made through this module, whichever function made it.
    ''' </summary>
    Private Res As UInt32 = 0
    ''' <summary>
    ''' Keeps the Cerrar result of ImprimirFacturaVMAX apart from Res, which the steps before it
    ''' overwrite many times.
    ''' </summary>
    Private Res1 As UInt32 = 0
    Private iError As Integer
    Private iStatus As Integer
    Private bRet As Boolean
    ''' <summary>
    ''' Set from the printer's RetornoAbrirFactura after AbrirCF succeeds in ImprimirFacturaVMAX; no
    ''' other function in the module assigns it.
    ''' </summary>
    Private NumFactura As Integer = 0
    ''' <summary>
    ''' The single device object every function prints through. The port opened by AbrirpuertoVMAX
    ''' on it is the one all later calls use, and no function here creates another instance.
    ''' </summary>
    Private objImpresion As New VmaxComVe.VmaxComClass
    ''' <summary>Result of AbrirpuertoVMAX when the port opened.</summary>
    Friend Enum statusOpen
        Success = 0
    End Enum


    ''' <summary>
    ''' Passes the port name to AbrirPuerto and returns 0 on success, which equals
    ''' statusOpen.Success, or the device's nonzero code unchanged.
    ''' </summary>
    Friend Function AbrirpuertoVMAX(ByVal Puerto As String) As Integer
        Res = objImpresion.AbrirPuerto(Puerto)
        If (Res = 0) Then
            Return 0
        Else
            Return Res
        End If
    End Function

    ''' <summary>
    ''' CerrarPuerto's result is stored in Res, but the function returns 0 in every case, so a
    ''' caller cannot tell a failed close from the return value alone.
    ''' </summary>
    Public Function CerrarpuertoVMAX() As Integer
        Res = objImpresion.CerrarPuerto
        Return 0
    End Function

    ''' <summary>
    ''' Sends AbrirCajonDinero with the fixed argument 0 and returns 0 or the device's nonzero code.
    ''' </summary>
    Public Function AbrirGavetaVMAX(ByVal Puerto As String) As Integer
        Res = objImpresion.AbrirCajonDinero(0)
        If (Res = 0) Then
            Return 0
        Else
            Return Res
        End If
    End Function

    ''' <summary>
    ''' Prints a fiscal invoice. Tables(0).Rows(0) supplies the customer, address, header discounts,
    ''' IGTF amounts and POS number, and Tables(1) supplies the lines. Returns 0 after a successful
    ''' Cerrar, the failing code of AbrirCF, of an Item or of Cerrar, or -1 when an exception is
    ''' caught.
    ''' </summary>
    Public Function ImprimirFacturaVMAX(ByVal datos As DataSet) As Integer
        Try
            Dim ArrCabecera As Object()
            ' The first row of DT_ComentariosImpresora becomes the argument array for the
            ' configured comment lines printed near the end. An empty table throws here, before
            ' anything is sent to the printer.
            ArrCabecera = DT_ComentariosImpresora.Rows(0).ItemArray()
            ' Mid keeps at most the first 40 characters of the customer name; the other arguments
            ' are fixed values passed to the device as given.
            Res = objImpresion.AbrirCF(Mid(datos.Tables(0).Rows(0)("NomCliente"), 1, 40).ToString, datos.Tables(0).Rows(0)("CodCliente").ToString, "1", "294", "12345", "", "", 40)
            Dim ResApertura As UInt32 = Res

            ' The address is split into chunks: characters 1–40 with a "Direccion: " prefix, then
            ' 41–90, then 91–140; anything past 140 characters is not printed. For a 100-character
            ' address the three lines carry 40, 50 and 10 characters. An empty address prints
            ' neither the address nor the separator line.
            Dim ctSegundaFila As Integer = datos.Tables(0).Rows(0)("Direccion").ToString.Length
            If ctSegundaFila > 0 Then
                If ctSegundaFila <= 40 Then
                    Res = objImpresion.TextoNoFiscal("Direccion: " + Mid(datos.Tables(0).Rows(0)("Direccion"), 1, 40).ToString)
                ElseIf ctSegundaFila <= 90 Then
                    Res = objImpresion.TextoNoFiscal("Direccion: " + Mid(datos.Tables(0).Rows(0)("Direccion"), 1, 40).ToString)
                    Res = objImpresion.TextoNoFiscal(Mid(datos.Tables(0).Rows(0)("Direccion"), 41, 50).ToString)
                Else
                    Res = objImpresion.TextoNoFiscal("Direccion: " + Mid(datos.Tables(0).Rows(0)("Direccion"), 1, 40).ToString)
                    Res = objImpresion.TextoNoFiscal(Mid(datos.Tables(0).Rows(0)("Direccion"), 41, 50).ToString)
                    Res = objImpresion.TextoNoFiscal(Mid(datos.Tables(0).Rows(0)("Direccion"), 91, 50).ToString)

                End If

                ' Printed only when there is an address, closing the address block before the
                ' items.
                Res = objImpresion.TextoNoFiscal("----------------------------------------")
            End If
            ' ResApertura holds the result of AbrirCF; the address and separator lines do not
            ' decide whether the receipt goes on.
            If (ResApertura = 0) Then
                ' RetornoAbrirFactura is read only here, after AbrirCF returned 0.
                NumFactura = objImpresion.RetornoAbrirFactura.uiNumeroFactura

                Dim dtLineaOrdenada As New DataTable
                ' With OrdenAlfabeticoImpDoc set, the lines are sorted by Descripcion into a new
                ' table named LINE; otherwise a plain copy keeps the dataset's order.
                ' CopyToDataTable throws when Tables(1) has no rows, which ends in the catch block
                ' after AbrirCF has already succeeded.
                If Globales.ConfigPOS.OrdenAlfabeticoImpDoc Then
                    dtLineaOrdenada = (From row In datos.Tables(1).Copy
                                       Order By row.Field(Of String)("Descripcion") Select row).CopyToDataTable()
                    dtLineaOrdenada.TableName = "LINE"
                Else
                    dtLineaOrdenada = datos.Tables(1).Copy
                End If

                For i As Integer = 0 To dtLineaOrdenada.Rows.Count - 1
                    ' Donation lines are looked up through the web service. They are skipped only
                    ' when a HDR row exists and its IncluirEnFactura is false; when the lookup
                    ' returns no tables or no rows, the line is printed.
                    If CBool(dtLineaOrdenada.Rows(i).Item("Donativo")) Then
                        Dim ds As DataSet = Globales.Ws.GetCampaniaDonacionSelectByCodigo(dtLineaOrdenada.Rows(i).Item("CodDonativo"))
                        If (ds.Tables.Count > 0) AndAlso (ds.Tables("HDR").Rows.Count > 0) Then
                            If (Not ds.Tables("HDR").Rows(0).Item("IncluirEnFactura")) Then
                                Continue For
                            End If
                        End If
                    End If
                    Dim Impuesto As String
                    ' Maps the line's tax rate to the printer's tax code by exact comparison:
                    ' PorcImp_G gives "1", PorcImp_R "2", PorcImp_A "3", and any other rate gives
                    ' "0". The same code is sent with the line's discount.
                    If CDbl(dtLineaOrdenada.Rows(i).Item("PorcImpuesto").ToString) = Convert.ToDouble(Globales.ConfigPOS.ImpresoraFiscal.PorcImp_G) Then
                        Impuesto = "1"
                    Else
                        If CDbl(dtLineaOrdenada.Rows(i).Item("PorcImpuesto").ToString) = Convert.ToDouble(Globales.ConfigPOS.ImpresoraFiscal.PorcImp_R) Then
                            Impuesto = "2"
                        Else
                            If CDbl(dtLineaOrdenada.Rows(i).Item("PorcImpuesto").ToString) = Convert.ToDouble(Globales.ConfigPOS.ImpresoraFiscal.PorcImp_A) Then
                                Impuesto = "3"
                            Else
                                Impuesto = "0"
                            End If
                        End If
                    End If

                    ' Quantities above 999 are sent as several Item calls of at most 999 each, so
                    ' 2500 becomes 999, 999 and 502. A zero or negative quantity never enters the
                    ' loop, so nothing is printed for that line.
                    Dim Cantidad As Decimal = dtLineaOrdenada.Rows(i).Item("Cantidad")

                    While Cantidad > 999 Or Cantidad > 0
                        Dim QtyTemp As Decimal
                        If CDec(Cantidad) > 999 Then
                            QtyTemp = 999
                        Else
                            QtyTemp = CDec(Cantidad)
                        End If
                        ' Quantity is sent as digits with three implied decimals: FormatNumber
                        ' gives "2.500" for 2.5, and removing both separators leaves "2500"; 999
                        ' becomes "999000". Stripping both "," and "." gives the same digits
                        ' whichever decimal separator the regional settings use.
                        Dim Cant As String = FormatNumber(QtyTemp, 3)
                        Cant = Replace(Cant, ",", "")
                        Cant = Replace(Cant, ".", "")
                        ' Price uses two implied decimals with the same stripping. 1234.5 formats
                        ' as "1,234.50" and is sent as "123450", because the grouping separator is
                        ' removed along with the decimal one.
                        Dim Precio As String = FormatNumber(dtLineaOrdenada.Rows(i).Item("Precio"), 2)
                        Precio = Trim(Replace(Precio, ".", ""))
                        Precio = Replace(Precio, ",", "")
                        Dim CodigoBarra As String
                        Dim Descripcion As String
                        CodigoBarra = ""
                        Descripcion = ""
                        If (Globales.ConfigPOS.ImpresoraFiscal.ImpCodBarArt) Then CodigoBarra = dtLineaOrdenada.Rows(i).Item("CodBarra")
                        If Len(CodigoBarra) <= 0 Then CodigoBarra = dtLineaOrdenada.Rows(i).Item("CodBarra")
                        ' Descripcion is built from the article code, the description, or both as
                        ' configured, joined by " / " when both are on, for example "A100 /
                        ' Screw". When it stays empty, no text line follows the item.
                        If (Globales.ConfigPOS.ImpresoraFiscal.ImpCodArt) Then Descripcion = dtLineaOrdenada.Rows(i).Item("CodArticulo")
                        If (Globales.ConfigPOS.ImpresoraFiscal.ImpDescArt) Then Descripcion = Descripcion & (If(Len(Descripcion) <= 0, "", " / ") & dtLineaOrdenada.Rows(i).Item("Descripcion"))

                        ' Item is sent once; a nonzero result is returned. The description, unit and
                        ' discount lines for a chunk are sent only after its Item call succeeds.
                        While True
                            Res = objImpresion.Item(CodigoBarra, Cant, Precio, Impuesto, "1", 40)
                            If Res = 0 Then
                                If (Len(Descripcion) > 0) Then
                                    Res = objImpresion.TextoNoFiscal(Descripcion)
                                End If

                                ' The unit-of-measure line is printed only when sales by unit are
                                ' enabled and the line is not a service.
                                If (Globales.ConfigPOS.VentaPorUndMed AndAlso Not CBool(dtLineaOrdenada.Rows(i).Item("ArtServicio"))) Then
                                    Res = objImpresion.TextoNoFiscal("UM: " & dtLineaOrdenada.Rows(i).Item("ArtUMVenta"))
                                End If

                                ' A line discount is spread over the chunks in proportion to their
                                ' quantity. MontoDescuento 30 over Cantidad 2500 gives 0.012 per
                                ' unit, so a 999-unit chunk gets 11.988, formatted "11.99" and
                                ' sent as "1199". The division uses the row's original Cantidad,
                                ' which is above zero whenever this loop runs.
                                If (dtLineaOrdenada.Rows(i).Item("MontoDescuento") > 0) Then
                                    Dim Cantotrodw As Decimal
                                    Cantotrodw = dtLineaOrdenada.Rows(i).Item("MontoDescuento") / dtLineaOrdenada.Rows(i).Item("Cantidad")
                                    Dim canrealdw As Decimal = Cantotrodw * QtyTemp
                                    Dim Canfadw As String = FormatNumber(canrealdw, 2)
                                    Canfadw = Replace(Canfadw, ",", "")
                                    Canfadw = Replace(Canfadw, ".", "")

                                    ' ItemDesc's result, like those of the text lines above it, is
                                    ' overwritten and does not stop the receipt. "1000" and the
                                    ' other fixed arguments are passed as given.
                                    Res = objImpresion.ItemDesc("Descuento", "1000", Canfadw, Impuesto, "0", 40)
                                End If

                                Exit While
                            Else
                                ' This return leaves the function before the header discounts,
                                ' payment, comments and Cerrar steps that follow the loop.
                                Return Res
                            End If
                        End While
                        ' Reduces the remaining quantity by the chunk just printed; the loop ends
                        ' once nothing is left.
                        Cantidad = Cantidad - QtyTemp
                    End While
                Next

                ' A header loyalty discount is sent as one DescuentoCF. Its amounts are the
                ' per-line MontoDescuentoFidel sums grouped by rate: PorcImp_G rows go into
                ' xSubtotalExFiscal, PorcImp_R into xSubtotalGravado, PorcImp_A into xSubtotalIVA
                ' and PorcImp_E into xMontoTotal. Rows matching none of the four rates add to no
                ' sum.
                If datos.Tables(0).Rows(0)("MontoDescuentoFidel") > 0 Then
                    Dim SubtotalExFiscal As Decimal = Nothing
                    Dim SubtotalGravado As Decimal = Nothing
                    Dim SubtotalIVA As Decimal = Nothing
                    Dim MontoTotal As Decimal = Nothing

                    ' The sums cover every row of dtLineaOrdenada, including donation rows skipped
                    ' when printing. Field(Of Decimal) throws when PorcImpuesto or the discount
                    ' column holds DBNull or a non-Decimal value.
                    SubtotalExFiscal = dtLineaOrdenada.AsEnumerable().Where(
                        Function(s) s.Field(Of Decimal)("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_G
                    ).Sum(
                        Function(s) s.Field(Of Decimal)("MontoDescuentoFidel")
                    )

                    SubtotalGravado = dtLineaOrdenada.AsEnumerable().Where(
                        Function(s) s.Field(Of Decimal)("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_R
                    ).Sum(
                        Function(s) s.Field(Of Decimal)("MontoDescuentoFidel")
                    )

                    SubtotalIVA = dtLineaOrdenada.AsEnumerable().Where(
                        Function(s) s.Field(Of Decimal)("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_A
                    ).Sum(
                        Function(s) s.Field(Of Decimal)("MontoDescuentoFidel")
                    )

                    MontoTotal = dtLineaOrdenada.AsEnumerable().Where(
                        Function(s) s.Field(Of Decimal)("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_E
                    ).Sum(
                        Function(s) s.Field(Of Decimal)("MontoDescuentoFidel")
                    )
                    ' Each amount is sent as digits with two implied decimals, so 12.5 becomes
                    ' "1250" and 0 becomes "000".
                    Dim xSubtotalExFiscal As String = FormatNumber(SubtotalExFiscal, 2).Replace(",", "").Replace(".", "")
                    Dim xSubtotalGravado As String = FormatNumber(SubtotalGravado, 2).Replace(",", "").Replace(".", "")
                    Dim xSubtotalIVA As String = FormatNumber(SubtotalIVA, 2).Replace(",", "").Replace(".", "")
                    Dim xMontoTotal As String = FormatNumber(MontoTotal, 2).Replace(",", "").Replace(".", "")
                    ' The result is not checked; Res is overwritten by the later steps.
                    Res = objImpresion.DescuentoCF("Desc. Fidelización", xMontoTotal, xSubtotalExFiscal, xSubtotalGravado, xSubtotalIVA, "0")
                End If
                ' Same grouping by rate and the same formatting as the loyalty discount, applied
                ' to the MontoDescuentoFormPago column.
                If datos.Tables(0).Rows(0)("MontoDescuentoFormPago") > 0 Then
                    Dim SubtotalExFiscal As Decimal = Nothing
                    Dim SubtotalGravado As Decimal = Nothing
                    Dim SubtotalIVA As Decimal = Nothing
                    Dim MontoTotal As Decimal = Nothing

                    SubtotalExFiscal = dtLineaOrdenada.AsEnumerable().Where(
                        Function(s) s.Field(Of Decimal)("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_G
                    ).Sum(
                        Function(s) s.Field(Of Decimal)("MontoDescuentoFormPago")
                    )

                    SubtotalGravado = dtLineaOrdenada.AsEnumerable().Where(
                        Function(s) s.Field(Of Decimal)("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_R
                    ).Sum(
                        Function(s) s.Field(Of Decimal)("MontoDescuentoFormPago")
                    )

                    SubtotalIVA = dtLineaOrdenada.AsEnumerable().Where(
                        Function(s) s.Field(Of Decimal)("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_A
                    ).Sum(
                        Function(s) s.Field(Of Decimal)("MontoDescuentoFormPago")
                    )

                    MontoTotal = dtLineaOrdenada.AsEnumerable().Where(
                        Function(s) s.Field(Of Decimal)("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_E
                    ).Sum(
                        Function(s) s.Field(Of Decimal)("MontoDescuentoFormPago")
                    )
                    Dim xSubtotalExFiscal As String = FormatNumber(SubtotalExFiscal, 2).Replace(",", "").Replace(".", "")
                    Dim xSubtotalGravado As String = FormatNumber(SubtotalGravado, 2).Replace(",", "").Replace(".", "")
                    Dim xSubtotalIVA As String = FormatNumber(SubtotalIVA, 2).Replace(",", "").Replace(".", "")
                    Dim xMontoTotal As String = FormatNumber(MontoTotal, 2).Replace(",", "").Replace(".", "")
                    Res = objImpresion.DescuentoCF("Desc. Promocion Por FP", xMontoTotal, xSubtotalExFiscal, xSubtotalGravado, xSubtotalIVA, "0")
                End If
                Dim MontoDivisas As Decimal = 0
                Dim BaseDivisas As Decimal = 0
                ' MontoIGTF decides how the receipt is totalled. Zero leads to Subtotal and a
                ' PagoCF for the full subtotal, a value above zero leads to SubtotalT_sinRetorno
                ' with BaseIGTF, and a negative value leads to neither step.
                MontoDivisas = datos.Tables(0).Rows(0)("MontoIGTF")
                BaseDivisas = datos.Tables(0).Rows(0)("BaseIGTF")
                If MontoDivisas = 0 Then
                    Res = objImpresion.Subtotal
                    'Mostrar las Formas de Pagos 
                    If Res = 0 Then
                        ' The payment label follows the radio button on Frm_Pago; when neither
                        ' Credito nor Contado is checked, no PagoCF is sent. The amount is the
                        ' printer's own subtotal from RetornoSubtotal, read only after Subtotal
                        ' returned 0.
                        If Frm_Pago.Btn_Credito.Checked Then
                            Res = objImpresion.PagoCF(objImpresion.RetornoSubtotal.llSubtotal.ToString(), "Credito             ", 1)
                        ElseIf Frm_Pago.Btn_Contado.Checked Then
                            Res = objImpresion.PagoCF(objImpresion.RetornoSubtotal.llSubtotal.ToString(), "Monto Pagado             ", 1)
                        End If
                    End If

                End If

                If MontoDivisas > 0 Then
                    ' BaseIGTF becomes a 14-digit string with two implied decimals: 125.5 gives
                    ' "125.50", then "12550", then "00000000012550".
                    Dim Monto As String = Darformatomonto(FormatNumber(BaseDivisas, 2))
                    Res = objImpresion.SubtotalT_sinRetorno(Monto)


                    ' The Divisas line shows BaseIGTF in the regional number format, with its
                    ' separators kept.
                    Res = objImpresion.TextoNoFiscal("Divisas                                      " & FormatNumber(BaseDivisas, 2))

                End If

                ' Printed on every invoice that reaches this point; the call's result is
                ' discarded.
                objImpresion.TextoNoFiscal("Nro Doc POS: " & datos.Tables(0).Rows(0)("NumFactura"))

                '''''Comentarios que dice la impresora
                Dim listaComentarios As String() =
                  {
                       Globales.ConfigPOS.ImpresoraFiscal.ComentarioCabecera1, _
                       Globales.ConfigPOS.ImpresoraFiscal.ComentarioCabecera2, _
                       Globales.ConfigPOS.ImpresoraFiscal.ComentarioCabecera3, _
                       Globales.ConfigPOS.ImpresoraFiscal.ComentarioCabecera4, _
                       Globales.ConfigPOS.ImpresoraFiscal.ComentarioCabecera5, _
                       Globales.ConfigPOS.ImpresoraFiscal.ComentarioCabecera6, _
                       Globales.ConfigPOS.ImpresoraFiscal.ComentarioCabecera7, _
                       Globales.ConfigPOS.ImpresoraFiscal.ComentarioCabecera8, _
                       Globales.ConfigPOS.ImpresoraFiscal.ComentarioPie1, _
                       Globales.ConfigPOS.ImpresoraFiscal.ComentarioPie2, _
                       Globales.ConfigPOS.ImpresoraFiscal.ComentarioPie3, _
                       Globales.ConfigPOS.ImpresoraFiscal.ComentarioPie4, _
                       Globales.ConfigPOS.ImpresoraFiscal.ComentarioPie5, _
                       Globales.ConfigPOS.ImpresoraFiscal.ComentarioPie6, _
                       Globales.ConfigPOS.ImpresoraFiscal.ComentarioPie7, _
                       Globales.ConfigPOS.ImpresoraFiscal.ComentarioPie8
                  }

                ' Header comments 1–8, then footer comments 1–8, are printed in that order after
                ' the payment lines. Entries that are Nothing or blank are skipped, and each
                ' remaining one is used as a composite format string filled from ArrCabecera.
                For Each lineaFormato As String In listaComentarios
                    Dim comentarioProcesado As String = If(lineaFormato?.ToString().Trim(), "")
                    If comentarioProcesado.Length > 0 Then
                        ProcesarYEnviarComandoComentario(comentarioProcesado, ArrCabecera)
                    End If
                Next


                ' Once the receipt has opened and every Item has succeeded, only Cerrar's result
                ' decides the return value.
                Res1 = objImpresion.Cerrar()
                If (Res1 = 0) Then
                    Return 0
                Else
                    Return Res1
                End If
            Else
                Return ResApertura
            End If
        Catch ex As Exception
            ' Any exception shows the full exception text in a dialog and returns -1. No Cerrar is
            ' sent from here, so the document stays in whatever state the printer had reached.
            FrmMensaje_SoloAceptar.Show(ex.ToString, "Error imprimiendo factura")
            Return -1
        End Try

    End Function

    Public Function ReImprimirFacturaVMAX(ByVal NDocumento As String) As Integer
        ' The document number is cut to its last eight characters or left-padded to eight digits;
        ' its content is passed on as given. Document type "0" is used here; the credit-note
        ' reprint uses "1".
        If Len(NDocumento) > 8 Then NDocumento = Mid(NDocumento, NDocumento.Length - 7, 8)
        If Len(NDocumento) < 8 Then NDocumento = NDocumento.PadLeft(8, "0")
        ' For example, "123" is sent as "00000123" and "1234567890" as "34567890". The function
        ' returns 0 or the device code.
        Res = objImpresion.ReimprimirDocumento("0", NDocumento)
        If (Res = 0) Then
            Return 0
        Else
            Return Res
        End If
    End Function

    ''' <summary>
    ''' Prints a credit note against an earlier fiscal invoice. AbrirCF gets "2" where the invoice
    ''' passes "1", plus the affected fiscal invoice number, the printer serial from ConfigCaja and
    ''' the invoice date in short date format. Lines, donation filter, tax codes, 999 chunks and
    ''' header discounts follow the same rules as ImprimirFacturaVMAX. The address lines, PagoCF,
    ''' POS number and configured comments are not printed here.
    ''' </summary>
    Public Function ImprimirNotaCreditoVMAX(ByVal Datos As DataSet) As Integer
        Try

            Res = objImpresion.AbrirCF(Mid(Datos.Tables(0).Rows(0)("NomCliente"), 1, 40).ToString, Datos.Tables(0).Rows(0)("CodCliente").ToString, _
                    "2", Datos.Tables(0).Rows(0)("NumFactFiscalAfectada").ToString, ConfigCaja.SerialImpresora, FormatDateTime(Datos.Tables(0).Rows(0)("FechaFactura"), DateFormat.ShortDate), "1030", 40)
            ' Res still carries AbrirCF's result here, since nothing is sent between the open and
            ' this test.
            If (Res = 0) Then
                Dim dtLineaOrdenada As New DataTable
                If Globales.ConfigPOS.OrdenAlfabeticoImpDoc Then
                    dtLineaOrdenada = (From row In Datos.Tables(1).Copy
                                       Order By row.Field(Of String)("Descripcion") Select row).CopyToDataTable()
                    dtLineaOrdenada.TableName = "LINE"
                Else
                    dtLineaOrdenada = Datos.Tables(1).Copy
                End If

                For i As Integer = 0 To dtLineaOrdenada.Rows.Count - 1
                    If CBool(dtLineaOrdenada.Rows(i).Item("Donativo")) Then
                        Dim ds As DataSet = Globales.Ws.GetCampaniaDonacionSelectByCodigo(dtLineaOrdenada.Rows(i).Item("CodDonativo"))
                        If (ds.Tables.Count > 0) AndAlso (ds.Tables("HDR").Rows.Count > 0) Then
                            If (Not ds.Tables("HDR").Rows(0).Item("IncluirEnFactura")) Then
                                Continue For
                            End If
                        End If
                    End If
                    Dim Impuesto As String
                    If CDbl(dtLineaOrdenada.Rows(i).Item("PorcImpuesto").ToString) = Convert.ToDouble(Globales.ConfigPOS.ImpresoraFiscal.PorcImp_G) Then
                        Impuesto = "1"
                    Else
                        If CDbl(dtLineaOrdenada.Rows(i).Item("PorcImpuesto").ToString) = Convert.ToDouble(Globales.ConfigPOS.ImpresoraFiscal.PorcImp_R) Then
                            Impuesto = "2"
                        Else
                            If CDbl(dtLineaOrdenada.Rows(i).Item("PorcImpuesto").ToString) = Convert.ToDouble(Globales.ConfigPOS.ImpresoraFiscal.PorcImp_A) Then
                                Impuesto = "3"
                            Else
                                Impuesto = "0"
                            End If
                        End If
                    End If

                    ' Same chunking as in the invoice: parts of at most 999, with the line
                    ' discount split in proportion to each part's quantity.
                    Dim Cantidad As Decimal = dtLineaOrdenada.Rows(i).Item("Cantidad")

                    While Cantidad > 999 Or Cantidad > 0
                        Dim QtyTemp As Decimal
                        If CDec(Cantidad) > 999 Then
                            QtyTemp = 999
                        Else
                            QtyTemp = CDec(Cantidad)
                        End If
                        Dim Cant As String = FormatNumber(QtyTemp, 3)
                        Cant = Replace(Cant, ",", "")
                        Cant = Replace(Cant, ".", "")
                        Dim Precio As String = FormatNumber(dtLineaOrdenada.Rows(i).Item("Precio"), 2)
                        Precio = Trim(Replace(Precio, ".", ""))
                        Precio = Replace(Precio, ",", "")
                        Dim CodigoBarra As String
                        Dim Descripcion As String
                        CodigoBarra = ""
                        Descripcion = ""
                        If (Globales.ConfigPOS.ImpresoraFiscal.ImpCodBarArt) Then CodigoBarra = dtLineaOrdenada.Rows(i).Item("CodBarra")
                        If Len(CodigoBarra) <= 0 Then CodigoBarra = dtLineaOrdenada.Rows(i).Item("CodBarra")
                        If (Globales.ConfigPOS.ImpresoraFiscal.ImpCodArt) Then Descripcion = dtLineaOrdenada.Rows(i).Item("CodArticulo")
                        If (Globales.ConfigPOS.ImpresoraFiscal.ImpDescArt) Then Descripcion = Descripcion & (If(Len(Descripcion) <= 0, "", " / ") & dtLineaOrdenada.Rows(i).Item("Descripcion"))


                        While True
                            ' An Item failure returns its code at once, skipping the header
                            ' discounts, subtotal and Cerrar below.
                            Res = objImpresion.Item(CodigoBarra, Cant, Precio, Impuesto, "1", 40)
                            If Res = 0 Then
                                If (Len(Descripcion) > 0) Then
                                    Res = objImpresion.TextoNoFiscal(Descripcion)
                                End If

                                If (Globales.ConfigPOS.VentaPorUndMed AndAlso Not CBool(dtLineaOrdenada.Rows(i).Item("ArtServicio"))) Then
                                    Res = objImpresion.TextoNoFiscal("UM: " & dtLineaOrdenada.Rows(i).Item("ArtUMVenta"))
                                End If

                                If (dtLineaOrdenada.Rows(i).Item("MontoDescuento") > 0) Then
                                    Dim Cantotrodw As Decimal
                                    Cantotrodw = dtLineaOrdenada.Rows(i).Item("MontoDescuento") / dtLineaOrdenada.Rows(i).Item("Cantidad")
                                    Dim canrealdw As Decimal = Cantotrodw * QtyTemp
                                    Dim Canfadw As String = FormatNumber(canrealdw, 2)
                                    Canfadw = Replace(Canfadw, ",", "")
                                    Canfadw = Replace(Canfadw, ".", "")

                                    Res = objImpresion.ItemDesc("Descuento", "1000", Canfadw, Impuesto, "0", 40)
                                End If

                                Exit While
                            Else
                                Return Res
                            End If
                        End While
                        Cantidad = Cantidad - QtyTemp
                    End While
                Next

                If Datos.Tables(0).Rows(0)("MontoDescuentoFidel") > 0 Then
                    Dim SubtotalExFiscal As Decimal = Nothing
                    Dim SubtotalGravado As Decimal = Nothing
                    Dim SubtotalIVA As Decimal = Nothing
                    Dim MontoTotal As Decimal = Nothing

                    SubtotalExFiscal = dtLineaOrdenada.AsEnumerable().Where(
                        Function(s) s.Field(Of Decimal)("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_G
                    ).Sum(
                        Function(s) s.Field(Of Decimal)("MontoDescuentoFidel")
                    )

                    SubtotalGravado = dtLineaOrdenada.AsEnumerable().Where(
                        Function(s) s.Field(Of Decimal)("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_R
                    ).Sum(
                        Function(s) s.Field(Of Decimal)("MontoDescuentoFidel")
                    )

                    SubtotalIVA = dtLineaOrdenada.AsEnumerable().Where(
                        Function(s) s.Field(Of Decimal)("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_A
                    ).Sum(
                        Function(s) s.Field(Of Decimal)("MontoDescuentoFidel")
                    )

                    MontoTotal = dtLineaOrdenada.AsEnumerable().Where(
                        Function(s) s.Field(Of Decimal)("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_E
                    ).Sum(
                        Function(s) s.Field(Of Decimal)("MontoDescuentoFidel")
                    )
                    Dim xSubtotalExFiscal As String = FormatNumber(SubtotalExFiscal, 2).Replace(",", "").Replace(".", "")
                    Dim xSubtotalGravado As String = FormatNumber(SubtotalGravado, 2).Replace(",", "").Replace(".", "")
                    Dim xSubtotalIVA As String = FormatNumber(SubtotalIVA, 2).Replace(",", "").Replace(".", "")
                    Dim xMontoTotal As String = FormatNumber(MontoTotal, 2).Replace(",", "").Replace(".", "")
                    Res = objImpresion.DescuentoCF("Desc. Fidelización", xMontoTotal, xSubtotalExFiscal, xSubtotalGravado, xSubtotalIVA, "0")
                End If
                If Datos.Tables(0).Rows(0)("MontoDescuentoFormPago") > 0 Then
                    Dim SubtotalExFiscal As Decimal = Nothing
                    Dim SubtotalGravado As Decimal = Nothing
                    Dim SubtotalIVA As Decimal = Nothing
                    Dim MontoTotal As Decimal = Nothing

                    SubtotalExFiscal = dtLineaOrdenada.AsEnumerable().Where(
                        Function(s) s.Field(Of Decimal)("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_G
                    ).Sum(
                        Function(s) s.Field(Of Decimal)("MontoDescuentoFormPago")
                    )

                    SubtotalGravado = dtLineaOrdenada.AsEnumerable().Where(
                        Function(s) s.Field(Of Decimal)("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_R
                    ).Sum(
                        Function(s) s.Field(Of Decimal)("MontoDescuentoFormPago")
                    )

                    SubtotalIVA = dtLineaOrdenada.AsEnumerable().Where(
                        Function(s) s.Field(Of Decimal)("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_A
                    ).Sum(
                        Function(s) s.Field(Of Decimal)("MontoDescuentoFormPago")
                    )

                    MontoTotal = dtLineaOrdenada.AsEnumerable().Where(
                        Function(s) s.Field(Of Decimal)("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_E
                    ).Sum(
                        Function(s) s.Field(Of Decimal)("MontoDescuentoFormPago")
                    )
                    Dim xSubtotalExFiscal As String = FormatNumber(SubtotalExFiscal, 2).Replace(",", "").Replace(".", "")
                    Dim xSubtotalGravado As String = FormatNumber(SubtotalGravado, 2).Replace(",", "").Replace(".", "")
                    Dim xSubtotalIVA As String = FormatNumber(SubtotalIVA, 2).Replace(",", "").Replace(".", "")
                    Dim xMontoTotal As String = FormatNumber(MontoTotal, 2).Replace(",", "").Replace(".", "")
                    Res = objImpresion.DescuentoCF("Desc. Promocion Por FP", xMontoTotal, xSubtotalExFiscal, xSubtotalGravado, xSubtotalIVA, "0")
                End If


                ' The IGTF amounts come from Frm_NotaCredito's text boxes after RemCurSymbol, not
                ' from the dataset. Text that CDec cannot convert throws and ends in the catch
                ' block. A zero amount leads to Subtotal alone, whose result is not checked.
                If (CDec(RemCurSymbol(Frm_NotaCredito.Txt_IGTF.Text)) = 0) Then
                    Res = objImpresion.Subtotal
                End If
                'Mostrar las Formas de Pagos 

                If (CDec(RemCurSymbol(Frm_NotaCredito.Txt_IGTF.Text)) > 0) Then
                    Dim Monto As String = Darformatomonto(FormatNumber(CDec(RemCurSymbol(Frm_NotaCredito.Txt_BaseIGTF.Text)), 2))
                    Res = objImpresion.SubtotalT_sinRetorno(Monto)


                    ' FormatNumber with -1 digits uses the regional default number of decimals
                    ' rather than a fixed two.
                    Res = objImpresion.TextoNoFiscal("Divisas                                     " & FormatNumber(CDec(RemCurSymbol(Frm_NotaCredito.Txt_BaseIGTF.Text)), -1))

                End If

                ' Cerrar's result is the return value; a failure in the discount or subtotal calls
                ' before it is not reported.
                Res = objImpresion.Cerrar()
                If (Res = 0) Then
                    Return 0
                Else
                    Return Res
                End If
            Else
                Return Res
            End If
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(ex.ToString, "Error imprimiendo nota de crédito")
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Same eight-character cut or padding as the invoice reprint, so "12345" is sent as
    ''' "00012345".
    ''' </summary>
    Public Function ReImprimirNotaCreditoVMAX(ByVal NDocumento As String) As Integer
        If Len(NDocumento) > 8 Then NDocumento = Mid(NDocumento, NDocumento.Length - 7, 8)
        If Len(NDocumento) < 8 Then NDocumento = NDocumento.PadLeft(8, "0")
        Res = objImpresion.ReimprimirDocumento("1", NDocumento)
        If (Res = 0) Then
            Return 0
        Else
            Return Res
        End If
    End Function

    ''' <summary>
    ''' Prints the given message as a non-fiscal document: a space-padded title, a "." line, then
    ''' one line per CR-separated segment. Line feeds are removed from each segment, so CRLF text
    ''' prints one row per line, while LF-only text prints as a single line with its breaks dropped.
    ''' An empty message prints one blank line. Only CerrarDNF's result decides the return value.
    ''' </summary>
    Public Function Voucher(ByVal mensaje As String) As Boolean
        Try
            Res = objImpresion.AbrirDNF
            Res = objImpresion.TextoNoFiscal("                       MERCHANT")
            Res = objImpresion.TextoNoFiscal(".")
            Dim Lineas As String() = mensaje.Split(New Char() {vbCr}) 'Coloco el texto dividido por lineas 
            For k As Integer = 0 To Lineas.Count - 1 'Recorro todas las lineas y las imprimo en el voucher

                Dim e As String = Lineas(k).Replace(vbLf, "")

                Res = objImpresion.TextoNoFiscal(e) 'Imprimo 
            Next
            Res = objImpresion.CerrarDNF()
            If (Res = 0) Then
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
    ''' Same layout and return rule as Voucher, with the SITEF title.
    ''' </summary>
    Public Function VoucherSitef(ByVal mensaje As String) As Boolean
        Try
            Res = objImpresion.AbrirDNF
            Res = objImpresion.TextoNoFiscal("                       SITEF")
            Res = objImpresion.TextoNoFiscal(".")
            Dim Lineas As String() = mensaje.Split(New Char() {vbCr}) 'Coloco el texto dividido por lineas 
            For k As Integer = 0 To Lineas.Count - 1 'Recorro todas las lineas y las imprimo en el voucher

                Dim e As String = Lineas(k).Replace(vbLf, "")

                Res = objImpresion.TextoNoFiscal(e) 'Imprimo 
            Next
            Res = objImpresion.CerrarDNF()
            If (Res = 0) Then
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
    ''' Same layout and return rule as Voucher, with the INSTAPAGO title.
    ''' </summary>
    Public Function VoucherInstaPago(ByVal mensaje As String) As Boolean
        Try
            Res = objImpresion.AbrirDNF
            Res = objImpresion.TextoNoFiscal("                       INSTAPAGO")
            Res = objImpresion.TextoNoFiscal(".")
            Dim Lineas As String() = mensaje.Split(New Char() {vbCr}) 'Coloco el texto dividido por lineas 
            For k As Integer = 0 To Lineas.Count - 1 'Recorro todas las lineas y las imprimo en el voucher

                Dim e As String = Lineas(k).Replace(vbLf, "")

                Res = objImpresion.TextoNoFiscal(e) 'Imprimo 
            Next
            Res = objImpresion.CerrarDNF()
            If (Res = 0) Then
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
    ''' Reads Frm_Egresos.Txt_codigo, Cmb_tipo and Frm_Main.lblfecha as they are at the moment of
    ''' the call. Only CerrarDNF's result is returned, or -1 after an exception.
    ''' </summary>
    Public Function EgresoCajaVMAX() As Integer
        Try
            Res = objImpresion.AbrirDNF
            Res = objImpresion.TextoNoFiscal("Egreso de Caja: " & Frm_Egresos.Txt_codigo.Text)
            Res = objImpresion.TextoNoFiscal("Fecha: " & Frm_Main.lblfecha.Text)
            Res = objImpresion.TextoNoFiscal("Tipo: " & Frm_Egresos.Cmb_tipo.Text)
            Res = objImpresion.CerrarDNF()

            If (Res = 0) Then
                Return 0
            Else
                Return Res
            End If
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(ex.ToString, "Error imprimiendo egreso de caja")
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Lists each row of Frm_CargarFacturaE.grd_linea with its description and its quantity to two
    ''' decimals. An empty grid prints only the customer line.
    ''' </summary>
    Public Function Precuenta() As Integer
        Try
            Res = objImpresion.AbrirDNF
            Res = objImpresion.TextoNoFiscal("Precuenta: " & Frm_CargarFacturaE.ClientePrecuenta)
            If Frm_CargarFacturaE.grd_linea.Rows.Count > 0 Then
                For i As Integer = 0 To Frm_CargarFacturaE.grd_linea.Rows.Count - 1
                    Res = objImpresion.TextoNoFiscal("Producto: " & Frm_CargarFacturaE.grd_linea.Rows(i).Cells("Descripcion").Value & "   " & FormatNumber(Frm_CargarFacturaE.grd_linea.Rows(i).Cells("Cantidad").Value, 2))
                Next
            End If

            Res = objImpresion.CerrarDNF()

            If (Res = 0) Then
                Return 0
            Else
                Return Res
            End If
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(ex.ToString, "Error imprimiendo egreso de caja")
            Return -1
        End Try
    End Function

    ''Funcion que imprime los ticket del sorteo
    Public Function TicketSorteo(ByVal DatosTicket As DataSet) As Boolean
        ' Prints fields from the first row of the DatosSorteo table. A missing table or row throws
        ' and returns False through the catch block.
        Try
            Res = objImpresion.AbrirDNF()
            Res = objImpresion.TextoNoFiscal("                       SORTEO")
            Res = objImpresion.TextoNoFiscal(" ")
            Res = objImpresion.TextoNoFiscal($"NroTicket: {DatosTicket.Tables("DatosSorteo").Rows(0)("NroTicket")}")
            Res = objImpresion.TextoNoFiscal($"Cod. Sorteo: {DatosTicket.Tables("DatosSorteo").Rows(0)("CodSorteo")}")
            Res = objImpresion.TextoNoFiscal($"{DatosTicket.Tables("DatosSorteo").Rows(0)("NomSorteo")}")
            Res = objImpresion.TextoNoFiscal("            DATOS DE CLIENTE")
            Res = objImpresion.TextoNoFiscal($"Rif: {DatosTicket.Tables("DatosSorteo").Rows(0)("CodCliente")}")
            Res = objImpresion.TextoNoFiscal($"Razon Social: {DatosTicket.Tables("DatosSorteo").Rows(0)("NomCliente")}")
            Res = objImpresion.TextoNoFiscal($"Direccion: {DatosTicket.Tables("DatosSorteo").Rows(0)("Direccion")}")
            Res = objImpresion.TextoNoFiscal($"Telefono: {DatosTicket.Tables("DatosSorteo").Rows(0)("Telefono")}")
            Res = objImpresion.TextoNoFiscal($"Correo: {DatosTicket.Tables("DatosSorteo").Rows(0)("Correo")}")
            Res = objImpresion.CerrarDNF()
            If (Res = 0) Then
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
    ''' Prints a quote as non-fiscal text from the HDR table's first row and every LINE row, using
    ''' the USD columns for all amounts.
    ''' </summary>
    Public Function ImprimirCotizacion(Datos As DataSet) As Boolean
        Try
            Res = objImpresion.AbrirDNF()
            Res = objImpresion.TextoNoFiscal($"Telefono: {ConfigEmpresa.Telefono1}")
            Res = objImpresion.TextoNoFiscal($"Correo: {ConfigEmpresa.Correo}")
            Res = objImpresion.TextoNoFiscal("                  COTIZACIÓN")
            Res = objImpresion.TextoNoFiscal($"Nro. Cotización: {Datos.Tables("HDR").Rows(0)("NumTicketFiscal")}")
            Res = objImpresion.TextoNoFiscal("DATOS DEL CLIENTE")
            Res = objImpresion.TextoNoFiscal($"Rif: {Datos.Tables("HDR").Rows(0)("CodCliente")}")
            Res = objImpresion.TextoNoFiscal($"Razon Social: {Datos.Tables("HDR").Rows(0)("NomCliente")}")
            Res = objImpresion.TextoNoFiscal($"Direccion: {Datos.Tables("HDR").Rows(0)("Direccion")}")
            ''Imprimimos las Lineas        
            For Each listaLinea As DataRow In Datos.Tables("LINE").Rows
                Res = objImpresion.TextoNoFiscal($"Producto: {listaLinea("CodArticulo")}")
                Res = objImpresion.TextoNoFiscal($"{listaLinea("Descripcion")}")
                Res = objImpresion.TextoNoFiscal($"Cantidad: {FormatNumber(listaLinea("Cantidad"), ConfigPOS.Interfaces.NumDecimalesCantidad)}")
                Res = objImpresion.TextoNoFiscal($"Precio: ${FormatNumber(listaLinea("PrecioUsd"), 2)}")
                Res = objImpresion.TextoNoFiscal($"Descuento: {FormatNumber(listaLinea("PorcDescuento"), 2)}%  ${FormatNumber(listaLinea("DescuentoUSD"), 2)}")
                Res = objImpresion.TextoNoFiscal($"Total: ${FormatNumber(listaLinea("TotalLineaDespDescUsd"), 2)}")
            Next
            '''Sumarizamos las lineas para los totales
            Dim resultado = From fila In Datos.Tables("LINE")
                            Select
                                SubTotal = CDec(fila.Field(Of Decimal)("TotalLineaDespDescUsd")),
                                Impuesto = CDec(fila.Field(Of Decimal)("IvaUSD"))
            ' Totals are recomputed from the lines: the subtotal is the sum of
            ' TotalLineaDespDescUsd and the tax is the sum of IvaUSD. Both columns must hold
            ' Decimal values for Field(Of Decimal).
            Dim montoSubTotal As Decimal = resultado.Sum(Function(d) d.SubTotal)
            Dim iva As Decimal = resultado.Sum(Function(d) d.Impuesto)
            ' The two header discounts are added and divided by TasaUSD, so 100 plus 50 at rate 50
            ' gives 3.00. The total is subtotal plus tax minus that discount, for example 20 +
            ' 3.20 − 3 = 20.20.
            Dim descuento As Decimal = (Datos.Tables("HDR").Rows(0)("MontoDescuentoFidel") + Datos.Tables("HDR").Rows(0)("MontoDescuentoFormPago")) / Datos.Tables("HDR").Rows(0)("TasaUSD")
            Dim Total = montoSubTotal + iva - descuento
            Res = objImpresion.TextoNoFiscal($"SUBTOTAL: ${FormatNumber(montoSubTotal, 2)}")
            Res = objImpresion.TextoNoFiscal($"DESCUENTO: ${FormatNumber(descuento, 2)}")
            Res = objImpresion.TextoNoFiscal($"IVA: ${FormatNumber(iva, 2)}")
            Res = objImpresion.TextoNoFiscal($"TOTAL: ${FormatNumber(Total, 2)}")
            Res = objImpresion.TextoNoFiscal("Comentario:")
            Res = objImpresion.TextoNoFiscal($"{Datos.Tables("HDR").Rows(0)("Comentario")}")
            Res = objImpresion.TextoNoFiscal("Sin Derecho a Crédito Fiscal")
            Res = objImpresion.CerrarDNF()
            If (Res = 0) Then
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
    ''' Prints the donated amount with two decimals, followed by a thank-you line.
    ''' </summary>
    Public Function TicketDonacion(Monto As Decimal) As Boolean
        Try
            Res = objImpresion.AbrirDNF()
            Res = objImpresion.TextoNoFiscal($"Monto Donacion: {FormatNumber(Monto, 2)}")
            Res = objImpresion.TextoNoFiscal("Gracias por su Colaboracion")
            Res = objImpresion.CerrarDNF()
            If (Res = 0) Then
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
    ''' Prints MontoUSD and PuntosFidelizacionGastados from the HDR table's first row, each with two
    ''' decimals.
    ''' </summary>
    Public Function TicketCashBack(Datos As DataSet) As Boolean
        Try
            Res = objImpresion.AbrirDNF()
            Res = objImpresion.TextoNoFiscal($"Monto CashBack: ${FormatNumber(Datos.Tables("HDR").Rows(0)("MontoUSD"), 2)}")
            Res = objImpresion.TextoNoFiscal($"Puntos Consumidos: ${FormatNumber(Datos.Tables("HDR").Rows(0)("PuntosFidelizacionGastados"), 2)}")
            Res = objImpresion.CerrarDNF()
            If (Res = 0) Then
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
    ''' Sends ReporteX and returns 0 or the device code.
    ''' </summary>
    Public Function CorteXVMAX(ByVal Puerto As String) As Integer
        Res = objImpresion.ReporteX()
        If (Res = 0) Then
            Return 0
        Else
            Return Res
        End If
    End Function

    ''' <summary>
    ''' Sends ReporteZ and returns 0 or the device code.
    ''' </summary>
    Public Function CorteZVMAX(ByVal Puerto As String) As Integer
        Res = objImpresion.ReporteZ
        If (Res = 0) Then
            Return 0
        Else
            Return Res
        End If
    End Function

    ''' <summary>
    ''' Reads the printer counters and stores the next invoice and credit-note numbers in
    ''' ConfigCaja. Each last-opened number is padded to eight digits (1234 becomes "00001234") and
    ''' then passed through IncDecFunc with "SUMA". On a nonzero result ConfigCaja is left unchanged
    ''' and the code is returned.
    ''' </summary>
    Public Function ObtenerCorrelativoFiscal() As Integer
        Res = objImpresion.ObtenerContadores()
        If (Res = 0) Then
            ConfigCaja.NumActualFacturaImpresora = objImpresion.RetornoContadores.uiUltFacturaAbierta.ToString
            ConfigCaja.NumActualFacturaImpresora = DarFormatoCorrelativoFical(ConfigCaja.NumActualFacturaImpresora)
            ConfigCaja.NumActualFacturaImpresora = IncDecFunc(ConfigCaja.NumActualFacturaImpresora, "SUMA")
            ConfigCaja.NumNCActualImpresora = objImpresion.RetornoContadores.uiUltNCAbierta.ToString
            ConfigCaja.NumNCActualImpresora = DarFormatoCorrelativoFical(ConfigCaja.NumNCActualImpresora)
            ConfigCaja.NumNCActualImpresora = IncDecFunc(ConfigCaja.NumNCActualImpresora, "SUMA")
            Return 0
        Else
            Return Res
        End If
    End Function

    ''' <summary>
    ''' Only the result of ObtenerEstado is returned; the state it reads is not examined here.
    ''' </summary>
    Public Function ValidarStatus() As Integer
        Res = objImpresion.ObtenerEstado()
        If (Res = 0) Then
            Return 0
        Else
            Return Res
        End If
    End Function

    ''' <summary>
    ''' Turns a state code from 0 to 10 into a Spanish label for display. Any other value, including
    ''' a negative one, gives the unknown-state text.
    ''' </summary>
    Public Function ValoresEstados(Codigo As Integer) As String
        Select Case Codigo
            Case 0
                Return "En Espera"
            Case 1
                Return "Inicio Venta"
            Case 2
                Return "Venta"
            Case 3
                Return "Subtotal"
            Case 4
                Return "Pago"
            Case 5
                Return "Fin Venta"
            Case 6
                Return "No Fiscal"
            Case 7
                Return "Programación"
            Case 8
                Return "Error"
            Case 9
                Return "Inicio Devolución"
            Case 10
                Return "Devolución"
            Case Else
                Return "Valor de Estado Desconocido"
        End Select
    End Function

    ''' <summary>
    ''' Strips both separators and left-pads with zeros to 14 characters. A longer string is
    ''' returned as is, since PadLeft never truncates.
    ''' </summary>
    Private Function Darformatomonto(ByVal monto As String) As String
        Dim montoret As String = monto
        montoret = Trim(Replace(montoret, ".", ""))
        montoret = Replace(montoret, ",", "")

        montoret = montoret.PadLeft(14, "0")
        Return montoret
    End Function

    ''' <summary>
    ''' Pads to eight characters with leading zeros; longer values are returned unchanged.
    ''' </summary>
    Private Function DarFormatoCorrelativoFical(ByVal Correlativo As String) As String
        Dim FormatoCorr As String
        FormatoCorr = Correlativo
        FormatoCorr = FormatoCorr.PadLeft(8, "0")
        Return FormatoCorr
    End Function


    ''' <summary>
    ''' Procesa un formato de comando y lo envía a la impresora. Si el valor de datos
    ''' en uno de los índices ignorables no es mayor que cero, se elimina del formato
    ''' la sección que contiene ese placeholder.
    ''' </summary>
    ''' <param name="formato">Cadena de formato con placeholders.</param>
    ''' <param name="datos">Datos a formatear.</param>
    Private Sub ProcesarYEnviarComandoComentario(ByVal formato As String, ByVal datos As Object())
        ' datos is passed to String.Format as the whole argument array, so {n} in the format picks
        ' datos(n). An index at or past datos.Length, or text that is not a valid format, makes
        ' String.Format throw.
        Dim formatoAProcesar As String = formato

        ' Indices de los campos ignorables si su valor es cero
        Dim camposConcatenadosIgnorables As Integer() = {12, 13}

        For Each i As Integer In camposConcatenadosIgnorables
            Dim valor As Decimal = 0
            Dim omitirLinea As Boolean = False

            ' Verificar si el valor en datos(i) es 0. Si es así, se omite la línea.
            If i < datos.Length AndAlso datos(i) IsNot Nothing Then
                If (Decimal.TryParse(datos(i).ToString(), valor) AndAlso valor > 0) Then
                    'Continuar con el proceso normal
                Else
                    omitirLinea = True
                End If
            Else
                omitirLinea = True ' si no existe el valor, omitir también.
            End If

            If omitirLinea Then
                ' Eliminar la sección del formato correspondiente al placeholder indicado
                Dim regex As String = "[^\{]*\{" & i & "[^\}]*\}"
                formatoAProcesar = System.Text.RegularExpressions.Regex.Replace(formatoAProcesar, regex, "")
            End If
        Next

        ' The printer's result for this line is not checked.
        objImpresion.TextoNoFiscal(String.Format(formatoAProcesar, datos))
    End Sub
End Module
