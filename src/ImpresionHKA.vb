' Drives a fiscal printer through the native functions declared below, turning DataSets and
' on-screen payment grids into the printer's text commands. It prints invoices, credit and debit
' notes, reprints, non-fiscal vouchers and tickets, and partial and Z closes. Nearly every method
' builds a command string and passes it to SendCmd, which writes the printer's latest status and
' error into the shared iStatus and iError fields, so after a method returns those fields describe
' only the last command it sent. The port must be opened with AbrirPuertoFHKA before printing and
' closed with CerrarPuertoFHKA; ProgramacionInicialHKA does both around setting the clock and
' naming the 24 payment slots whose numbers the document methods later send. Status queries have
' the library write a reply file under HKA_Status, then slice its first line at fixed positions,
' and the Formato helpers turn amounts into the fixed-width digit strings that the commands embed.
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Threading

''' <summary>
''' Every member used by the rest of the program is Shared, so one set of status fields serves the
''' whole process and no instance is needed to print.
''' </summary>
Public Class ImpresionHKA

    ''' <summary>
    ''' Native printer calls; each one that takes status and error by reference has the library
    ''' write the printer's state back into those two integers.
    ''' </summary>
    Private Declare Function OpenFpctrl Lib "tfhkaif.dll" (ByVal lpPortName As String) As Boolean
    Private Declare Function CloseFpctrl Lib "tfhkaif.dll" () As Boolean
    Private Declare Function CheckFprinter Lib "tfhkaif.dll" () As Boolean
    Private Declare Function ReadFpStatus Lib "tfhkaif.dll" (ByRef status As Integer, ByRef [error] As Integer) As Boolean
    Private Declare Function SendNcmd Lib "tfhkaif.dll" (ByRef status As Integer, ByRef [error] As Integer, ByVal buffer As String) As Integer
    Private Declare Function SendFileCmd Lib "tfhkaif.dll" (ByRef status As Integer, ByRef [error] As Integer, ByVal file As String) As Integer
    ''' <summary>
    ''' UploadStatusCmd is the one the status readers use: it is given a query name and a file path,
    ''' and the code then reads that file's first line as the reply.
    ''' </summary>
    Private Declare Function UploadStatusCmd Lib "tfhkaif.dll" (ByRef status As Integer, ByRef [error] As Integer, ByVal cmd As String, ByVal file As String) As Boolean
    Private Declare Function UploadStatusDin Lib "tfhkaif.dll" (ByRef status As Integer, ByRef [error] As Integer, ByVal cmd As String, ByVal Cadena As String) As Boolean
    ''' <summary>
    ''' UploadReportCmd is used the same way by ExtraerDocumentoZ, with the reply going to a
    ''' per-report file.
    ''' </summary>
    Private Declare Function UploadReportCmd Lib "tfhkaif.dll" (ByRef status As Integer, ByRef [error] As Integer, ByVal cmd As String, ByVal file As String) As Boolean
    ''' <summary>
    ''' SendCmd carries every printing command in this class; the code treats a False result as a
    ''' rejected command.
    ''' </summary>
    Private Declare Function SendCmd Lib "tfhkaif.dll" (ByRef status As Integer, ByRef [error] As Integer, ByVal cmd As String) As Boolean

    ''' <summary>
    ''' bRet, iStatus and iError are shared by all calls. Each SendCmd overwrites iStatus and
    ''' iError, so they reflect only the most recent command, whichever method sent it.
    ''' </summary>
    Private Shared bRet As Boolean
    Private Shared iStatus, iError As Integer
    Private Shared ReporteS1 As String = Space(4000)

    Private r As String

#Region "Conexión con Impresora"
    Public Shared Function AbrirPuertoFHKA(Puerto As String) As Boolean

        ' The result mirrors OpenFpctrl; callers such as ProgramacionInicialHKA pass the port name
        ' from ConfigCaja.PuertoImpresora.
        bRet = OpenFpctrl(Puerto)

        If bRet Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Shared Function CerrarPuertoFHKA() As Boolean

        ' The close result is kept in bRet, but the method reports True whatever it was, so the
        ' return value says nothing about the close.
        bRet = CloseFpctrl()
        Return True

    End Function

    Public Shared Function AbrirGavetaFHKA(Puerto As String) As Boolean
        Dim cmd As String
        ' The single-character command goes over the port opened earlier; only its acceptance is
        ' reported.
        cmd = "0"
        Dim Resp As Boolean = SendCmd(iStatus, iError, cmd)
        If Resp Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Shared Function AnularDocFiscalActualHKA() As Boolean

        Dim cmd As String
        ' Command 7 is sent on the open port; the result is only SendCmd's acceptance flag for it.
        cmd = "7"
        Dim Resp As Boolean = SendCmd(iStatus, iError, cmd)

        If Resp Then
            Return True
        Else
            Return False
        End If

    End Function
#End Region

#Region "Impresión de Documentos"
    ''' <summary>
    ''' Imprime una Factura
    ''' </summary>
    ''' <param name="datos"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ImprimirFacturaFHKA(ByVal datos As DataSet) As Boolean
        ' cmd is rebuilt before each send. Resp is overwritten by every SendCmd, so only the last
        ' command decides it, while ItemRechazado latches any rejected item line for the whole
        ' document.
        Dim cmd As String
        Dim ItemRechazado As Boolean = False
        Dim Resp As Boolean, Respuesta As String = ""
        Dim DireccionLn1 As String, DireccionLn2 As String

        ' PREPARA EL COMENTARIO PARA CODIGO DE BARRA
        Dim comentario() As Object = DT_ComentariosImpresora.Rows.Item(0).ItemArray ' para el codigo de barras

        ' comentario, read just above and outside this Try, is the first row of
        ' DT_ComentariosImpresora, so an empty table raises to the caller instead of returning
        ' False. Its values feed both the comment placeholders and the barcode format string
        ' below.
        Try

            '--> Datos del Cliente
            cmd = "iS* " & datos.Tables(0).Rows(0).Item("NomCliente")
            ' Customer name, customer code and POS document number go out as the first header
            ' lines; their individual results are not checked.
            Resp = SendCmd(iStatus, iError, cmd)
            cmd = "iR* " & datos.Tables(0).Rows(0).Item("CodCliente")
            Resp = SendCmd(iStatus, iError, cmd)
            cmd = "i00Nro Doc POS: " & datos.Tables(0).Rows(0).Item("NumFactura")
            Resp = SendCmd(iStatus, iError, cmd)

            ' The address is cut for two lines, characters 1-30 and 31-90. A 45-character address
            ' gives characters 1-30 and 31-45, and anything past character 90 is never printed.
            DireccionLn1 = Mid(datos.Tables(0).Rows(0).Item("Direccion"), 1, 30)
            DireccionLn2 = Mid(datos.Tables(0).Rows(0).Item("Direccion"), 31, 60)
            ' Ini_Linea holds the prefix for the first configured comment line, and its value
            ' depends on how many lines the address used.
            Dim Ini_Linea As String = "i02"
            ' If the address is over 30 characters, i01 carries the label and first part, i02 the
            ' rest, and comments start at i03. Otherwise the whole address goes on i01 and
            ' comments start at i02.
            If Len(datos.Tables(0).Rows(0).Item("Direccion")) > 30 Then
                cmd = "i01" & "Direccion: " & DireccionLn1
                Resp = SendCmd(iStatus, iError, cmd)
                cmd = "i02 " & DireccionLn2
                Resp = SendCmd(iStatus, iError, cmd)
                Ini_Linea = "i03"
            Else
                cmd = "i01" & "Direccion: " & datos.Tables(0).Rows(0).Item("Direccion")
                Resp = SendCmd(iStatus, iError, cmd)
                Ini_Linea = "i02"
            End If


            '--> Comentario del Cliente ========================================================
            Dim arrComents As String() = {ConfigPOS.ImpresoraFiscal.ComentarioCabecera1,
                                     ConfigPOS.ImpresoraFiscal.ComentarioCabecera2,
                                     ConfigPOS.ImpresoraFiscal.ComentarioCabecera3,
                                     ConfigPOS.ImpresoraFiscal.ComentarioCabecera4,
                                     ConfigPOS.ImpresoraFiscal.ComentarioCabecera5,
                                     ConfigPOS.ImpresoraFiscal.ComentarioCabecera6,
                                     ConfigPOS.ImpresoraFiscal.ComentarioCabecera7,
                                     ConfigPOS.ImpresoraFiscal.ComentarioCabecera8}
            ' Nothing or blank entries are skipped. Each non-empty one is formatted with the
            ' comentario row values and sent under the current prefix.
            For Each varF As String In arrComents
                Dim lineaF As String = If(varF IsNot Nothing, varF.ToString().Trim(), "")
                If lineaF.Length > 0 Then
                    ProcesarYEnviarComandoComentario(lineaF, Ini_Linea, comentario)
                    ' The prefix is moved on through IncDecFunc only after a line was sent, so
                    ' skipped entries do not use up a prefix.
                    Ini_Linea = IncDecFunc(Ini_Linea, "SUMA")
                End If
            Next
            '-------------------------------

            Dim DT_LINE As DataTable = New DataTable
            ' Sorting works on a copy, so datos keeps its own order. CopyToDataTable throws on an
            ' empty sequence, which lands in the Catch below and gives False.
            If ConfigPOS.OrdenAlfabeticoImpDoc Then
                DT_LINE = datos.Tables(1).Copy.AsEnumerable.OrderBy(Function(row) row.Field(Of String)("Descripcion")).CopyToDataTable
                DT_LINE.TableName = "LINE"
            Else
                DT_LINE = datos.Tables(1).Copy
            End If

            '--> Detalle de la Factura
            For j As Integer = 0 To DT_LINE.Rows.Count - 1

                ' Donation lines are looked up by CodDonativo through ws. A line is left off only
                ' when the campaign's HDR row has IncluirEnFactura false; no tables or no rows
                ' means it prints.
                If CBool(DT_LINE.Rows(j).Item("Donativo")) Then
                    Dim DT_Campania As DataSet = ws.GetCampaniaDonacionSelectByCodigo(DT_LINE.Rows(j).Item("CodDonativo"))
                    If DT_Campania.Tables.Count > 0 Then
                        If DT_Campania.Tables("HDR").Rows.Count > 0 Then
                            If Not DT_Campania.Tables("HDR").Rows(0).Item("IncluirEnFactura") Then
                                Continue For
                            End If
                        End If
                    End If
                End If

                ' DEfiniendo alicuota según tab que se utilice ...
                If DT_LINE.Rows(j).Item("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_G Then
                    ' Tax prefix by rate, checked in order: PorcImp_G gives GF+1, PorcImp_R gives
                    ' GF+2, PorcImp_A gives GF+3, and any other rate gives GF+0. The credit and
                    ' debit notes use the same digits with GC and GD.
                    Respuesta = "GF+1"
                ElseIf DT_LINE.Rows(j).Item("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_R Then
                    Respuesta = "GF+2"
                ElseIf DT_LINE.Rows(j).Item("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_A Then
                    Respuesta = "GF+3"
                Else
                    Respuesta = "GF+0"
                End If
                '---------------------------------------------
                Dim Cant_Faltante As Decimal = DT_LINE.Rows(j).Item("Cantidad")
                ' Quantities are printed in chunks of at most 99999, so 150000 units go out as
                ' 99999 and then 50001. A zero or negative quantity never enters the loop, and no
                ' item line is sent for it.
                While Cant_Faltante > 99999 Or Cant_Faltante > 0
                    Dim CantA_Imprimir As Decimal
                    If Cant_Faltante > 99999 Then
                        CantA_Imprimir = 99999
                    Else
                        CantA_Imprimir = Cant_Faltante
                    End If
                    ' Price and quantity are cut at fixed positions. A price of 1234.5 formats to
                    ' 00000123450, giving 000001234 and 50, and a quantity of 2.5 gives 000000002
                    ' and 500. With GF+1 the command starts GF+1000001234,50||000000002,500|||.
                    Dim Precio As String = FormatoPrecio(DT_LINE.Rows(j).Item("Precio"))
                    Dim Cantidad As String = FormatoCantidad(CantA_Imprimir)
                    Dim Pre1 As String = Mid(Precio, 1, 9)
                    Dim Pre2 As String = Mid(Precio, 10, 2)
                    Dim Canti1 As String = Mid(Cantidad, 1, 9)
                    Dim Canti2 As String = Mid(Cantidad, 10, 3)

                    ' The code and description texts are rebuilt for every chunk from the
                    ' configuration flags.
                    Dim Codigo_Arti As String = ""
                    Dim Desc_Arti As String = ""

                    '--> Define Codigo de Articulo a Imprimir
                    If ConfigPOS.ImpresoraFiscal.ImpCodArt Then
                        Codigo_Arti = Codigo_Arti & DT_LINE.Rows(j).Item("CodArticulo")
                    End If

                    '--> Define Codigo de Barra a Imprimir
                    If ConfigPOS.ImpresoraFiscal.ImpCodBarArt Then
                        ' The barcode is added only when it differs from the article code,
                        ' ignoring case and surrounding spaces. With both flags on, code ABC1 and
                        ' barcode 12345 give ABC1/12345.
                        If UCase(Trim(DT_LINE.Rows(j).Item("CodArticulo"))) <> UCase(Trim(DT_LINE.Rows(j).Item("CodBarra"))) Then
                            Codigo_Arti = Codigo_Arti & If(Len(Codigo_Arti) > 0, "/", "") & DT_LINE.Rows(j).Item("CodBarra")
                        End If
                    End If

                    '--> Define Descripción a Imprimir Y UM
                    If ConfigPOS.ImpresoraFiscal.ImpDescArt Then
                        Desc_Arti = Desc_Arti & DT_LINE.Rows(j).Item("Descripcion")
                    End If

                    ' When selling by unit of measure, non-service articles get a UM: prefix
                    ' before the description, even when the description flag is off.
                    If ConfigPOS.VentaPorUndMed AndAlso Not CBool(DT_LINE.Rows(j).Item("ArtServicio")) Then
                        Desc_Arti = $"UM: {DT_LINE.Rows(j).Item("ArtUMVenta")} " & Desc_Arti
                    End If

                    '--> Si no esta identificado de algund forma el articulo, entonces dejo el codigo
                    If Len(Trim(Codigo_Arti)) = 0 And Len(Trim(Desc_Arti)) = 0 Then
                        Codigo_Arti = Codigo_Arti & DT_LINE.Rows(j).Item("CodArticulo")
                    End If

                    ' After the third bar the text is either the code alone, code|description, or
                    ' the description alone when no code was chosen.
                    If Len(Codigo_Arti) > 0 Then
                        cmd = Respuesta & Pre1 & "," & Pre2 & "||" & Canti1 & "," & Canti2 & "|||" & Codigo_Arti + (If(Len(Trim(Desc_Arti)) = 0, "", "|" & Desc_Arti))
                    Else
                        cmd = Respuesta & Pre1 & "," & Pre2 & "||" & Canti1 & "," & Canti2 & "|||" & Desc_Arti
                    End If
                    Resp = SendCmd(iStatus, iError, cmd)

                    ' A rejected item line marks the invoice as failed, but printing goes on. The
                    ' serial is sent only after an accepted line.
                    If Not Resp Then
                        ItemRechazado = True
                    Else
                        If ConfigPOS.ImpresoraFiscal.ImpSerialArt = True Then
                            Dim Serial_Art As String
                            ' A serial that is DBNull, Nothing or empty sends nothing. One longer
                            ' than 20 characters keeps its last 20, so a 25-character serial sends
                            ' characters 6 to 25.
                            If IsDBNull(DT_LINE.Rows(j).Item("Serial")) OrElse IsNothing(DT_LINE.Rows(j).Item("Serial")) OrElse DT_LINE.Rows(j).Item("Serial") = "" Then
                                Serial_Art = ""
                            Else
                                If Len(DT_LINE.Rows(j).Item("Serial")) > 20 Then
                                    Dim Longitud_Serial As Integer = Len(DT_LINE.Rows(j).Item("Serial"))
                                    Dim Serial_Ajust As String = DT_LINE.Rows(j).Item("Serial")
                                    Serial_Art = Serial_Ajust.Substring(Longitud_Serial - 20, 20)
                                Else
                                    Serial_Art = DT_LINE.Rows(j).Item("Serial")
                                End If
                            End If

                            If Serial_Art <> "" Then
                                ' The serial goes out as an @ line directly after its item, so it
                                ' prints under that item.
                                cmd = "@" & Serial_Art
                                Resp = SendCmd(iStatus, iError, cmd)
                            End If
                        End If
                    End If

                    '========= DESCUENTOS POR LINEA ============
                    If DT_LINE.Rows(j).Item("MontoDescuento") > 0 Then
                        ' The line discount is spread per unit over the full Cantidad and charged
                        ' only for this chunk. A discount of 1.50 over 3 units is 0.50 each, and a
                        ' single chunk of 3 sends GM-*000000001,50.
                        Dim PrecUnDescLinea As Decimal = DT_LINE.Rows(j).Item("MontoDescuento") / DT_LINE.Rows(j).Item("Cantidad")
                        Dim MontoDescLineaAImprimir As Decimal = PrecUnDescLinea * CantA_Imprimir
                        Dim Descunto As String = FormatoDescuento(MontoDescLineaAImprimir)
                        Dim Desc1 As String = Mid(Descunto, 1, 9)
                        Dim Desc2 As String = Mid(Descunto, 10, 2)
                        cmd = "GM-*" & Desc1 & "," & Desc2
                        Resp = SendCmd(iStatus, iError, cmd)
                    End If
                    ' Reducing the remainder by the printed chunk ends the loop once the whole
                    ' quantity has been sent.
                    Cant_Faltante -= CantA_Imprimir
                End While
                '================================================================
            Next

            ' Loyalty discount: 3 is sent first, then q- with the amount, then an @ label. For
            ' example, 25.5 formats to 000002550, which is split into 0000025 and 50, so the
            ' command is q-000002550.
            If datos.Tables(0).Rows(0).Item("MontoDescuentoFidel") > 0 Then

                cmd = "3"
                Resp = SendCmd(iStatus, iError, cmd)
                Dim MontoDescuentoFidel As Decimal = datos.Tables(0).Rows(0).Item("MontoDescuentoFidel")
                Dim Descuento_Monto As String = FormatoDescuentoFidelidad(MontoDescuentoFidel)
                Dim Desc1 As String = Mid(Descuento_Monto, 1, 7)
                Dim Desc2 As String = Mid(Descuento_Monto, 8, 2)
                cmd = "q-" & Desc1 & Desc2
                Resp = SendCmd(iStatus, iError, cmd)

                Resp = SendCmd(iStatus, iError, "@Descuento de Fidelización")
            End If
            '========= DESCUENTOS FORMA DE PAGO ============
            If datos.Tables(0).Rows(0).Item("MontoDescuentoFormPago") > 0 Then

                ' The payment-method discount uses the same three-command sequence and 9-digit
                ' amount as the loyalty discount, with its own label.
                cmd = "3"
                Resp = SendCmd(iStatus, iError, cmd)
                Dim MontoDescuentoFormPago As Decimal = datos.Tables(0).Rows(0).Item("MontoDescuentoFormPago")
                Dim Descuento_Monto As String = FormatoDescuentoFidelidad(MontoDescuentoFormPago)
                Dim Desc1 As String = Mid(Descuento_Monto, 1, 7)
                Dim Desc2 As String = Mid(Descuento_Monto, 8, 2)
                cmd = "q-" & Desc1 & Desc2
                Resp = SendCmd(iStatus, iError, cmd)

                Resp = SendCmd(iStatus, iError, "@Descuento por Promocion FP")
            End If

            ' Footer comments restart at i01, whatever number of header lines was used.
            Ini_Linea = "i01"

            '--> Comentario del Pie ========================================================
            Dim arrPieF As String() = {ConfigPOS.ImpresoraFiscal.ComentarioPie1,
                                 ConfigPOS.ImpresoraFiscal.ComentarioPie2,
                                 ConfigPOS.ImpresoraFiscal.ComentarioPie3,
                                 ConfigPOS.ImpresoraFiscal.ComentarioPie4,
                                 ConfigPOS.ImpresoraFiscal.ComentarioPie5,
                                 ConfigPOS.ImpresoraFiscal.ComentarioPie6,
                                 ConfigPOS.ImpresoraFiscal.ComentarioPie7,
                                 ConfigPOS.ImpresoraFiscal.ComentarioPie8}
            ' The skip-and-advance rules are the same as in the header loop.
            For Each varF As String In arrPieF
                Dim lineaF As String = If(varF IsNot Nothing, varF.ToString().Trim(), "")
                If lineaF.Length > 0 Then
                    ProcesarYEnviarComandoComentario(lineaF, Ini_Linea, comentario)
                    Ini_Linea = IncDecFunc(Ini_Linea, "SUMA")
                End If
            Next

            ' ============= BC-IMPRESORA-FISCAL Imprimir Codigo de Barra ==============
            If ConfigPOS.ImpresoraFiscal.PrintCodBarra Then
                ' ContenidoCodigoBarra is a format string whose placeholders index the comentario
                ' row. A placeholder beyond the row's last column makes String.Format throw, which
                ' ends in the Catch.
                cmd = "y" + String.Format(ConfigPOS.ImpresoraFiscal.ContenidoCodigoBarra.ToString(), comentario)
                Resp = SendCmd(iStatus, iError, cmd)
            End If

            ' --------- USANDO IGTF ----------------
            '--> Monto a Pagar
            Dim igtfRecibido As Decimal = 0
            Dim BaseRecibido As Decimal = 0

            ' MontoIGTF chooses the payment path: zero uses the plain path and positive uses the
            ' IGTF path. A negative value runs neither, so no payment or total command is sent.
            igtfRecibido = datos.Tables(0).Rows(0).Item("MontoIGTF")
            BaseRecibido = datos.Tables(0).Rows(0).Item("BaseIGTF")
            If igtfRecibido = 0 Then
                ' The plain path reads the payment grid on Frm_Pago, which must still hold this
                ' sale's payments. Exactly one row without credit sends slot codes with no amount;
                ' any other case sends each row with its amount.
                If Frm_Pago.Grd_Pagos.Rows.Count = 1 And Not Frm_Pago.Btn_Credito.Checked Then

                    ' Retentions go on slot 17 with their amount, but only when
                    ' SumaRetencionEnPago is off.
                    If datos.Tables(0).Rows(0).Item("TotalRetenciones") > 0 And Not ConfigPOS.SumaRetencionEnPago Then
                        cmd = "217" & FormatoPago(CDec(datos.Tables(0).Rows(0).Item("TotalRetenciones")))
                        Resp = SendCmd(iStatus, iError, cmd)
                    End If

                    ' The last two digits pick the slot that ProgramarMediosDePago names: 01
                    ' Efectivo, 02 Transferencia, 04 Merchant, 05 Transf.Merchant, 06 Pago Móvil,
                    ' and so on up to 15 Cashea. A leading 1 sends the slot with nothing appended,
                    ' and unknown types fall back to slot 01.
                    For i_pago = 0 To Frm_Pago.Grd_Pagos.Rows.Count - 1
                        Dim PagosPOS As String = Frm_Pago.Grd_Pagos.Rows(i_pago).Cells.Item("TipoCobro").Value
                        If PagosPOS = "EFECTIVO" Then
                            cmd = "101"
                        ElseIf PagosPOS = "Transferencia" Then
                            cmd = "102"
                        ElseIf PagosPOS = "Merchant" Then
                            cmd = "104"
                        ElseIf PagosPOS = "Transferencia Merchant" Then
                            cmd = "105"
                        ElseIf PagosPOS = "Pago móvil" Then
                            cmd = "106"
                        ElseIf PagosPOS = "Cheque" Then
                            cmd = "107"
                        ElseIf PagosPOS = "Pago Nota de crédito" Or PagosPOS = "Anticipo Cliente" Then
                            ' Credit-note payments and customer advances share slot 08, whose
                            ' label ProgramarMediosDePago switches with ManejaSaldoAfavor.
                            cmd = "108"
                        ElseIf PagosPOS = "BioPago" Then
                            cmd = "109"
                        ElseIf PagosPOS = "Gift Card" Then
                            cmd = "110"
                        ElseIf PagosPOS = "Wallet" Then
                            cmd = "112" 'Monedero electronico
                        ElseIf PagosPOS = "Tarjeta débito" Then
                            cmd = "113"
                        ElseIf PagosPOS = "Tarjeta crédito" Then
                            cmd = "114"
                        ElseIf PagosPOS = "Cashea" Then
                            cmd = "115"
                        Else
                            cmd = "101"
                        End If
                        Resp = SendCmd(iStatus, iError, cmd)
                    Next
                Else
                    If datos.Tables(0).Rows(0).Item("TotalRetenciones") > 0 And Not ConfigPOS.SumaRetencionEnPago Then
                        cmd = "217" & FormatoPago(CDec(datos.Tables(0).Rows(0).Item("TotalRetenciones")))
                        Resp = SendCmd(iStatus, iError, cmd)
                    End If
                    '--> Pago Fact a Crédito
                    For i_pago = 0 To Frm_Pago.Grd_Pagos.Rows.Count - 1
                        Dim PagosPOSxr As String = Frm_Pago.Grd_Pagos.Rows(i_pago).Cells.Item("TipoCobro").Value
                        If PagosPOSxr = "EFECTIVO" Then
                            ' A leading 2 is followed by the row's Monto as 12 digits, so 150.75
                            ' in cash sends 201000000015075.
                            cmd = "201" & FormatoPago(CDec(Frm_Pago.Grd_Pagos.Rows(i_pago).Cells.Item("Monto").Value))

                        ElseIf PagosPOSxr = "Transferencia" Then
                            cmd = "202" & FormatoPago(CDec(Frm_Pago.Grd_Pagos.Rows(i_pago).Cells.Item("Monto").Value))

                        ElseIf PagosPOSxr = "Merchant" Then
                            cmd = "204" & FormatoPago(CDec(Frm_Pago.Grd_Pagos.Rows(i_pago).Cells.Item("Monto").Value))

                        ElseIf PagosPOSxr = "Transferencia Merchant" Then
                            cmd = "205" & FormatoPago(CDec(Frm_Pago.Grd_Pagos.Rows(i_pago).Cells.Item("Monto").Value))

                        ElseIf PagosPOSxr = "Pago móvil" Then
                            cmd = "206" & FormatoPago(CDec(Frm_Pago.Grd_Pagos.Rows(i_pago).Cells.Item("Monto").Value))

                        ElseIf PagosPOSxr = "Cheque" Then
                            cmd = "207" & FormatoPago(CDec(Frm_Pago.Grd_Pagos.Rows(i_pago).Cells.Item("Monto").Value))

                        ElseIf PagosPOSxr = "Pago Nota de crédito" Or PagosPOSxr = "Anticipo Cliente" Then
                            cmd = "208" & FormatoPago(CDec(Frm_Pago.Grd_Pagos.Rows(i_pago).Cells.Item("Monto").Value))

                        ElseIf PagosPOSxr = "BioPago" Then
                            cmd = "209" & FormatoPago(CDec(Frm_Pago.Grd_Pagos.Rows(i_pago).Cells.Item("Monto").Value))

                        ElseIf PagosPOSxr = "Gift Card" Then
                            cmd = "210" & FormatoPago(CDec(Frm_Pago.Grd_Pagos.Rows(i_pago).Cells.Item("Monto").Value))

                        ElseIf PagosPOSxr = "Wallet" Then
                            cmd = "212" & FormatoPago(CDec(Frm_Pago.Grd_Pagos.Rows(i_pago).Cells.Item("Monto").Value))

                        ElseIf PagosPOSxr = "Tarjeta débito" Then
                            cmd = "213" & FormatoPago(CDec(Frm_Pago.Grd_Pagos.Rows(i_pago).Cells.Item("Monto").Value))

                        ElseIf PagosPOSxr = "Tarjeta crédito" Then
                            cmd = "214" & FormatoPago(CDec(Frm_Pago.Grd_Pagos.Rows(i_pago).Cells.Item("Monto").Value))

                        ElseIf PagosPOSxr = "Cashea" Then
                            cmd = "215" & FormatoPago(CDec(Frm_Pago.Grd_Pagos.Rows(i_pago).Cells.Item("Monto").Value))

                        Else
                            cmd = "201" & FormatoPago(CDec(Frm_Pago.Grd_Pagos.Rows(i_pago).Cells.Item("Monto").Value))

                        End If
                        Resp = SendCmd(iStatus, iError, cmd)
                    Next
                    ' Credit sales add slot 03, Fact. a Crédito, with no amount, after the listed
                    ' payments.
                    If Frm_Pago.Btn_Credito.Checked Then
                        '--> IMPRIMIR PAGO EN CREDITO
                        cmd = "103"
                        Resp = SendCmd(iStatus, iError, cmd)
                    End If

                    ' A 101 with no amount is also sent after the rows in this branch, whether or
                    ' not credit was added.
                    cmd = "101"
                    Resp = SendCmd(iStatus, iError, cmd)
                End If

                '--> Total a Pagar
                cmd = "199"
                ' 199 closes the plain path, and its acceptance becomes Resp, which decides the
                ' result together with ItemRechazado.
                Resp = SendCmd(iStatus, iError, cmd)
            End If

            If igtfRecibido > 0 Then
                ' The amount outside the IGTF base is Txt_aPagar on Frm_Pago minus BaseIGTF. With
                ' 100 to pay and a base of 40, 60 remains and the grid rows are sent with amounts;
                ' with nothing left, the rows are skipped.
                Dim MontoAPagar As Decimal = CDec(Frm_Pago.Txt_aPagar.Text) - BaseRecibido

                If MontoAPagar > 0 Then


                    For i_pago = 0 To Frm_Pago.Grd_Pagos.Rows.Count - 1
                        Dim PagosPOSxr As String = Frm_Pago.Grd_Pagos.Rows(i_pago).Cells.Item("TipoCobro").Value
                        ' ComentarioUSD separates Transferencia Merchant rows: an empty comment
                        ' sends slot 05, and a non-empty one falls through to the last branch.
                        Dim COmentarioUSD As String = Frm_Pago.Grd_Pagos.Rows(i_pago).Cells.Item("ComentarioUSD").Value

                        If PagosPOSxr = "EFECTIVO" Then
                            cmd = "201" & FormatoPago(CDec(Frm_Pago.Grd_Pagos.Rows(i_pago).Cells.Item("Monto").Value))
                        ElseIf PagosPOSxr = "Transferencia" Then
                            cmd = "202" & FormatoPago(CDec(Frm_Pago.Grd_Pagos.Rows(i_pago).Cells.Item("Monto").Value))
                        ElseIf PagosPOSxr = "Merchant" Then
                            cmd = "204" & FormatoPago(CDec(Frm_Pago.Grd_Pagos.Rows(i_pago).Cells.Item("Monto").Value))
                        ElseIf PagosPOSxr = "Transferencia Merchant" And COmentarioUSD = "" Then
                            cmd = "205" & FormatoPago(CDec(Frm_Pago.Grd_Pagos.Rows(i_pago).Cells.Item("Monto").Value))
                        ElseIf PagosPOSxr = "Pago móvil" Then
                            cmd = "206" & FormatoPago(CDec(Frm_Pago.Grd_Pagos.Rows(i_pago).Cells.Item("Monto").Value))
                        ElseIf PagosPOSxr = "Cheque" Then
                            cmd = "207" & FormatoPago(CDec(Frm_Pago.Grd_Pagos.Rows(i_pago).Cells.Item("Monto").Value))
                        ElseIf PagosPOSxr = "Pago Nota de crédito" Or PagosPOSxr = "Anticipo Cliente" Then
                            cmd = "208" & FormatoPago(CDec(Frm_Pago.Grd_Pagos.Rows(i_pago).Cells.Item("Monto").Value))
                        ElseIf PagosPOSxr = "BioPago" Then
                            cmd = "209" & FormatoPago(CDec(Frm_Pago.Grd_Pagos.Rows(i_pago).Cells.Item("Monto").Value))
                        ElseIf PagosPOSxr = "Gift Card" Then
                            cmd = "210" & FormatoPago(CDec(Frm_Pago.Grd_Pagos.Rows(i_pago).Cells.Item("Monto").Value))
                        ElseIf PagosPOSxr = "Cashea" Then
                            cmd = "215" & FormatoPago(CDec(Frm_Pago.Grd_Pagos.Rows(i_pago).Cells.Item("Monto").Value))
                        ElseIf PagosPOSxr = "Wallet" Then
                            cmd = "212" & FormatoPago(CDec(Frm_Pago.Grd_Pagos.Rows(i_pago).Cells.Item("Monto").Value))
                        ElseIf PagosPOSxr = "Tarjeta débito" Then
                            cmd = "213" & FormatoPago(CDec(Frm_Pago.Grd_Pagos.Rows(i_pago).Cells.Item("Monto").Value))
                        ElseIf PagosPOSxr = "Tarjeta crédito" Then
                            cmd = "214" & FormatoPago(CDec(Frm_Pago.Grd_Pagos.Rows(i_pago).Cells.Item("Monto").Value))
                        ElseIf PagosPOSxr = "Tarjeta alimentación" Then
                            ' Tarjeta alimentación is sent on slot 01 with its amount.
                            cmd = "201" & FormatoPago(CDec(Frm_Pago.Grd_Pagos.Rows(i_pago).Cells.Item("Monto").Value))
                        Else
                            ' These rows are left out: Efectivo OM, IGTF in any case, and, with
                            ' CobrarIGTFEnTransfOM, Transferencia OM or a Transferencia Merchant
                            ' row with a USD comment. And binds tighter than Or, so the comment
                            ' test applies only to Transferencia Merchant. Other unknown types go
                            ' to slot 01.
                            If PagosPOSxr = "Efectivo OM" Or PagosPOSxr.ToUpper = "IGTF" Or
                            (
                                ConfigPOS.IGTF.CobrarIGTFEnTransfOM AndAlso (PagosPOSxr = "Transferencia OM" Or PagosPOSxr = "Transferencia Merchant" And COmentarioUSD <> "")
                            ) Then
                                Continue For
                            End If

                            cmd = "201" & FormatoPago(CDec(Frm_Pago.Grd_Pagos.Rows(i_pago).Cells.Item("Monto").Value))
                        End If
                        Resp = SendCmd(iStatus, iError, cmd)
                    Next
                End If

                '--> Pago Fact a Crédito
                If Frm_Pago.Btn_Credito.Checked Then
                    ' Credit in the IGTF path sends slot 03 with MontoSinAplicar as its amount,
                    ' unlike the plain path, which sends no amount.
                    cmd = "203" & FormatoPago(datos.Tables(0).Rows(0).Item("MontoSinAplicar"))
                    Resp = SendCmd(iStatus, iError, cmd)

                End If

                ' Here retentions follow the payments and come before the slot-21 line.
                If datos.Tables(0).Rows(0).Item("TotalRetenciones") > 0 And Not ConfigPOS.SumaRetencionEnPago Then
                    cmd = "217" & FormatoPago(CDec(datos.Tables(0).Rows(0).Item("TotalRetenciones")))
                    Resp = SendCmd(iStatus, iError, cmd)
                End If
                '----------Imprimir IGTF-------------
                cmd = "121"
                ' 121 sends slot 21, which ProgramarMediosDePago labels Pago en Divisas, with no
                ' amount; 199 then closes the document.
                Resp = SendCmd(iStatus, iError, cmd)

                '--> Total a Pagar
                cmd = "199"
                Resp = SendCmd(iStatus, iError, cmd)

            End If

            '--> Imprime la Factura
            If Resp AndAlso Not ItemRechazado Then
                ' The result is False when the last command or any item line was rejected.
                ImprimirFacturaFHKA = True
            Else
                Dim mensaje As String = ErrorPrinter(iStatus, iError)
                Try

                Catch ex As Exception

                End Try
                Return False
            End If

        Catch ex As Exception

            ' Any exception, such as a missing column, a bad conversion or a failing web call,
            ' gives False. Commands the printer already accepted are not undone here.
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Re Imprime la Factura a partir del Num de Ticket
    ''' </summary>
    ''' <param name="NDocumento"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ReImprimirFacturaFHKA(ByVal NDocumento As String) As Boolean
        Try
            ' The first character is dropped and at most the next seven are kept, so a longer
            ' number loses its tail: X12345678 gives 1234567.
            NDocumento = Mid(NDocumento, 2, 7)
            ' Fewer than 7 characters are padded on the left; for example "5" becomes "0000005".
            If Len(NDocumento) < 7 Then
                NDocumento = NDocumento.PadLeft(7, "0")
            End If

            ' The padded number is written twice after RF, so 0000123 gives RF00001230000123.
            Dim cmd As String = $"RF{NDocumento}{NDocumento}"
            Dim resp As Boolean = SendCmd(iStatus, iError, cmd)
            If resp Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Imprime Nota de Credito
    ''' </summary>
    ''' <param name="Datos" ></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ImprimirNotaCreditoFHKA(ByVal Datos As DataSet) As Boolean
        ' No Try wraps this method, so a missing column, a failing ws call or a bad conversion
        ' raises to the caller. Unlike the invoice, a rejected item line does not change the
        ' result, which is only the last command's acceptance.
        Dim cmd As String
        Dim Resp As Boolean, Respuesta As String = ""

        cmd = "iR* " & Datos.Tables(0).Rows(0).Item("CodCliente")
        Resp = SendCmd(iStatus, iError, cmd)
        cmd = "iS* " & Datos.Tables(0).Rows(0).Item("NomCliente")
        Resp = SendCmd(iStatus, iError, cmd)

        ' Reference data from the header row, NumFactFiscalAfectada, SerialImpresoraFiscalAfectada
        ' and FechaFactura, goes out as the iF*, iI*: and iD0 lines, in that order.
        cmd = "iF* " & Datos.Tables(0).Rows(0).Item("NumFactFiscalAfectada")
        Resp = SendCmd(iStatus, iError, cmd)

        cmd = "iI*:" & Datos.Tables(0).Rows(0).Item("SerialImpresoraFiscalAfectada")
        Resp = SendCmd(iStatus, iError, cmd)

        Dim Fecha As String
        ' ShortDate follows the current culture, so the date text sent depends on the machine's
        ' regional settings.
        Fecha = FormatDateTime(Datos.Tables(0).Rows(0).Item("FechaFactura"), DateFormat.ShortDate)
        cmd = "iD0" & Fecha
        Resp = SendCmd(iStatus, iError, cmd)

        '--> POS
        cmd = "i00Cajero: " & Datos.Tables(0).Rows(0).Item("NombreVendedorPOS") & "  " & "POS:" & " " & Datos.Tables(0).Rows(0).Item("NumNota")
        ' One i00 line carries the cashier and the note number; credit notes print no address or
        ' configured comments.
        Resp = SendCmd(iStatus, iError, cmd)

        Dim DT_LINE As DataTable = New DataTable
        If ConfigPOS.OrdenAlfabeticoImpDoc Then
            ' CopyToDataTable throws on an empty line table, and with no Try here that exception
            ' leaves the method.
            DT_LINE = Datos.Tables(1).Copy.AsEnumerable.OrderBy(Function(row) row.Field(Of String)("Descripcion")).CopyToDataTable
            DT_LINE.TableName = "LINE"
        Else
            DT_LINE = Datos.Tables(1).Copy
        End If

        For j As Integer = 0 To DT_LINE.Rows.Count - 1

            ' The donation rule is the same as in the invoice: only a campaign row with
            ' IncluirEnFactura false removes the line.
            If CBool(DT_LINE.Rows(j).Item("Donativo")) Then
                Dim DT_Campania As DataSet = ws.GetCampaniaDonacionSelectByCodigo(DT_LINE.Rows(j).Item("CodDonativo"))
                If DT_Campania.Tables.Count > 0 Then
                    If DT_Campania.Tables("HDR").Rows.Count > 0 Then
                        If Not DT_Campania.Tables("HDR").Rows(0).Item("IncluirEnFactura") Then
                            Continue For
                        End If
                    End If
                End If
            End If

            ' DEfiniendo alicuota según tab que se utilice ...
            If DT_LINE.Rows(j).Item("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_G Then
                ' GC prefixes follow the same rate order as the invoice's GF prefixes.
                Respuesta = "GC+1"
            ElseIf DT_LINE.Rows(j).Item("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_R Then
                Respuesta = "GC+2"
            ElseIf DT_LINE.Rows(j).Item("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_A Then
                Respuesta = "GC+3"
            Else
                Respuesta = "GC+0"
            End If
            '---------------------------------------------

            Dim CantAImprimir As Decimal = DT_LINE.Rows(j).Item("Cantidad")
            ' This uses the same 99999-unit chunking as the invoice; ImpCodBarArt is not applied
            ' here, so only the code and description build the text.
            While CantAImprimir > 99999 Or CantAImprimir > 0
                Dim Cantidad_APimprimir As Decimal
                If CantAImprimir > 99999 Then
                    Cantidad_APimprimir = 99999
                Else
                    Cantidad_APimprimir = CantAImprimir
                End If

                Dim Precio As String = FormatoPrecio(DT_LINE.Rows(j).Item("Precio"))
                Dim Cantidad As String = FormatoCantidad(Cantidad_APimprimir)
                Dim Pre1 As String = Mid(Precio, 1, 9)
                Dim Pre2 As String = Mid(Precio, 10, 2)
                Dim Canti1 As String = Mid(Cantidad, 1, 9)
                Dim Canti2 As String = Mid(Cantidad, 10, 3)

                Dim Codigo_Arti As String = ""
                Dim Desc_Arti As String = ""
                If ConfigPOS.ImpresoraFiscal.ImpCodArt Then
                    Codigo_Arti = Codigo_Arti & DT_LINE.Rows(j).Item("CodArticulo")
                End If

                If ConfigPOS.ImpresoraFiscal.ImpDescArt Then
                    Desc_Arti = Desc_Arti & DT_LINE.Rows(j).Item("Descripcion")
                End If

                If ConfigPOS.VentaPorUndMed AndAlso Not CBool(DT_LINE.Rows(j).Item("ArtServicio")) Then
                    Desc_Arti = $"UM: {DT_LINE.Rows(j).Item("ArtUMVenta")} " & Desc_Arti
                End If

                '--> Si no esta identificado de algund forma el articulo, entonces dejo el codigo
                If Len(Trim(Codigo_Arti)) = 0 And Len(Trim(Desc_Arti)) = 0 Then
                    Codigo_Arti = Codigo_Arti & DT_LINE.Rows(j).Item("CodArticulo")
                End If

                If Len(Codigo_Arti) > 0 Then
                    cmd = Respuesta & Pre1 & "," & Pre2 & "||" & Canti1 & "," & Canti2 & "|||" & Codigo_Arti + (If(Len(Trim(Desc_Arti)) = 0, "", "|" & Desc_Arti))
                Else
                    cmd = Respuesta & Pre1 & "," & Pre2 & "||" & Canti1 & "," & Canti2 & "|||" & Desc_Arti
                End If
                Resp = SendCmd(iStatus, iError, cmd)

                ' A rejected line is not recorded anywhere; the serial is still sent only after an
                ' accepted line.
                If Not Resp Then
                Else
                    If ConfigPOS.ImpresoraFiscal.ImpSerialArt = True Then
                        Dim Serial_Art As String
                        If IsDBNull(DT_LINE.Rows(j).Item("Serial")) OrElse IsNothing(DT_LINE.Rows(j).Item("Serial")) OrElse DT_LINE.Rows(j).Item("Serial") = "" Then
                            Serial_Art = ""
                        Else
                            If Len(DT_LINE.Rows(j).Item("Serial")) > 20 Then
                                Dim Longitud_Serial As Integer = Len(DT_LINE.Rows(j).Item("Serial"))
                                Dim Serial_Ajust As String = DT_LINE.Rows(j).Item("Serial")
                                Serial_Art = Serial_Ajust.Substring(Longitud_Serial - 20, 20)
                            Else
                                Serial_Art = DT_LINE.Rows(j).Item("Serial")
                            End If
                        End If

                        If Serial_Art <> "" Then
                            cmd = "@" & Serial_Art
                            Resp = SendCmd(iStatus, iError, cmd)
                        End If
                    End If
                End If
                '========= DESCUENTOS POR LINEA ============
                If DT_LINE.Rows(j).Item("MontoDescuento") > 0 Then

                    ' The per-unit line discount is multiplied by the chunk size, as in the
                    ' invoice.
                    Dim PrecUnDescLinea As Decimal = DT_LINE.Rows(j).Item("MontoDescuento") / DT_LINE.Rows(j).Item("Cantidad")
                    Dim MontoDescLineaAImprimir As Decimal = PrecUnDescLinea * Cantidad_APimprimir
                    Dim Descunto As String = FormatoDescuento(MontoDescLineaAImprimir)
                    Dim Desc1 As String = Mid(Descunto, 1, 9)
                    Dim Desc2 As String = Mid(Descunto, 10, 2)
                    cmd = "GM-*" & Desc1 & "," & Desc2
                    Resp = SendCmd(iStatus, iError, cmd)
                End If
                CantAImprimir -= Cantidad_APimprimir
            End While
        Next
        '============== DESCUENTO PROGRAMA DE FIDELIDAD ===============
        If Datos.Tables(0).Rows(0).Item("MontoDescuentoFidel") > 0 Then
            ' Loyalty and payment-method discounts use the invoice's 3, q- and @ sequence with the
            ' same 9-digit amounts.
            cmd = "3"
            Resp = SendCmd(iStatus, iError, cmd)
            Dim MontoDescuentoFidel As Decimal = Datos.Tables(0).Rows(0).Item("MontoDescuentoFidel")
            Dim Descuento_Monto As String = FormatoDescuentoFidelidad(MontoDescuentoFidel)
            Dim Desc1 As String = Mid(Descuento_Monto, 1, 7)
            Dim Desc2 As String = Mid(Descuento_Monto, 8, 2)
            cmd = "q-" & Desc1 & Desc2
            Resp = SendCmd(iStatus, iError, cmd)

            Resp = SendCmd(iStatus, iError, "@Descuento de Fidelización")
        End If
        '========= DESCUENTOS FORMA DE PAGO ============
        If Datos.Tables(0).Rows(0).Item("MontoDescuentoFormPago") > 0 Then

            cmd = "3"
            Resp = SendCmd(iStatus, iError, cmd)
            Dim MontoDescuentoFormPago As Decimal = Datos.Tables(0).Rows(0).Item("MontoDescuentoFormPago")
            Dim Descuento_Monto As String = FormatoDescuentoFidelidad(MontoDescuentoFormPago)
            Dim Desc1 As String = Mid(Descuento_Monto, 1, 7)
            Dim Desc2 As String = Mid(Descuento_Monto, 8, 2)
            cmd = "q-" & Desc1 & Desc2
            Resp = SendCmd(iStatus, iError, cmd)

            Resp = SendCmd(iStatus, iError, "@Descuento por Promocion FP")
        End If

        '=============================================================

        If CDec(RemCurSymbol(Frm_NotaCredito.Txt_IGTF.Text)) = 0 Then

            '--> Monto a Pagar
            If Datos.Tables(0).Rows(0).Item("TotalRetenciones") > 0 And Not ConfigPOS.SumaRetencionEnPago Then
                ' Without IGTF, judged from Frm_NotaCredito's IGTF text box after RemCurSymbol,
                ' retentions go on slot 18, Retención NC, and then slot 19, Nota de Crédito, is
                ' sent with no amount.
                cmd = "218" & FormatoPago(CDec(Datos.Tables(0).Rows(0).Item("TotalRetenciones")))
                Resp = SendCmd(iStatus, iError, cmd)
            End If
            ' 119 is sent and, if rejected, sent once more; the retry's acceptance replaces Resp.
            cmd = "119"
            Resp = SendCmd(iStatus, iError, cmd)
            If Not Resp Then
                '--> Pago Efectivo
                cmd = "119"
                Resp = SendCmd(iStatus, iError, cmd)
            End If
            '--> Total a Pagar
            cmd = "199"
            ' 199 closes the note, and its acceptance is the result unless the IGTF block below
            ' also runs.
            Resp = SendCmd(iStatus, iError, cmd)
        End If

        ' --------- USANDO IGTF ----------------
        '--> Monto a Pagar
        If CDec(RemCurSymbol(Frm_NotaCredito.Txt_IGTF.Text)) > 0 Then

            ' Total minus the IGTF base, both read from the form's text boxes. For example, 100
            ' and 40 leave 60, which is sent as 219000000006000 on slot 19.
            Dim MontoAPagar As Decimal = CDec(RemCurSymbol(Frm_NotaCredito.Txt_Total.Text)) - CDec(RemCurSymbol(Frm_NotaCredito.Txt_BaseIGTF.Text))

            If MontoAPagar > 0 Then
                cmd = "219" & FormatoPago(MontoAPagar)
                Resp = SendCmd(iStatus, iError, cmd)

            End If

            ' Retentions come after the slot-19 amount on this path.
            If Datos.Tables(0).Rows(0).Item("TotalRetenciones") > 0 And Not ConfigPOS.SumaRetencionEnPago Then
                cmd = "218" & FormatoPago(CDec(Datos.Tables(0).Rows(0).Item("TotalRetenciones")))
                Resp = SendCmd(iStatus, iError, cmd)
            End If
            '----------Imprimir IGTF-------------
            cmd = "121"
            ' 121 and then 199 close the note, as in the invoice's IGTF path.
            Resp = SendCmd(iStatus, iError, cmd)

            '--> Total a Pagar
            cmd = "199"
            Resp = SendCmd(iStatus, iError, cmd)

        End If
        If Resp Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Re Imprime la Nota de Credito a partir del Num del Ticket
    ''' </summary>
    ''' <param name="NDocumento"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ReImprimirNotaCreditoFHKA(ByVal NDocumento As String) As Boolean
        Try
            ' The number is handled as in ReImprimirFacturaFHKA; only the RC prefix differs.
            NDocumento = Mid(NDocumento, 2, 7)
            If Len(NDocumento) < 7 Then
                NDocumento = NDocumento.PadLeft(7, "0")
            End If

            Dim cmd As String = $"RC{NDocumento}{NDocumento}"
            Dim resp As Boolean = SendCmd(iStatus, iError, cmd)
            If resp Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Debit notes print inside a Try, so errors give False, except the comentario read that comes
    ''' before it. The header adds the base document's fiscal number, printer serial and date ahead
    ''' of the cashier and address lines.
    ''' </summary>
    Public Shared Function ImprimirNotaDebitoFHKA(ByVal datos As DataSet) As Boolean
        Dim cmd As String
        Dim Resp As Boolean, Respuesta As String = ""
        Dim DireccionLn1 As String, DireccionLn2 As String

        ' PREPARA EL COMENTARIO PARA CODIGO DE BARRAS
        Dim comentario() As Object = DT_ComentariosImpresora.Rows.Item(0).ItemArray ' para el codigo de barras

        Dim ItemTemporal As Decimal = 0.0

        Dim ContCaracter As Integer = 10
        Dim NotaResultado As Integer = 0
        Try

            '--> Datos del Cliente
            cmd = "iR* " & datos.Tables(0).Rows(0).Item("CodCliente")
            Resp = SendCmd(iStatus, iError, cmd)
            cmd = "iS* " & datos.Tables(0).Rows(0).Item("NomCliente")
            Resp = SendCmd(iStatus, iError, cmd)

            ' NumTicketFiscalBase, SerialImpresoraDocBase and FechaDocBase go out in the same iF*,
            ' iI*:, iD0 order as on the credit note.
            cmd = "iF* " & datos.Tables(0).Rows(0).Item("NumTicketFiscalBase")
            Resp = SendCmd(iStatus, iError, cmd)

            cmd = "iI*:" & datos.Tables(0).Rows(0).Item("SerialImpresoraDocBase")
            Resp = SendCmd(iStatus, iError, cmd)

            cmd = "iD0" & FormatDateTime(datos.Tables(0).Rows(0).Item("FechaDocBase"), DateFormat.ShortDate)
            Resp = SendCmd(iStatus, iError, cmd)

            ' The cashier goes on i00 and the POS note number on i01.
            cmd = "i00Cajero: " & datos.Tables(0).Rows(0).Item("NombreVendedorPOS")
            Resp = SendCmd(iStatus, iError, cmd)

            cmd = "i01Nro Doc POS: " & datos.Tables(0).Rows(0).Item("NumNota")
            Resp = SendCmd(iStatus, iError, cmd)

            ' The address uses the invoice's 30 and 60 split one line lower, starting at i02,
            ' because i01 already holds the note number.
            DireccionLn1 = Mid(datos.Tables(0).Rows(0).Item("Direccion"), 1, 30)
            DireccionLn2 = Mid(datos.Tables(0).Rows(0).Item("Direccion"), 31, 60)
            ' Inicio las dos direcciones
            Dim Ini_Linea As String = "i02"
            If Len(datos.Tables(0).Rows(0).Item("Direccion")) > 30 Then
                cmd = "i02Direccion: " & DireccionLn1
                Resp = SendCmd(iStatus, iError, cmd)
                cmd = "i03 " & DireccionLn2
                Resp = SendCmd(iStatus, iError, cmd)
                Ini_Linea = "i04"
            Else
                cmd = "i02Direccion: " & datos.Tables(0).Rows(0).Item("Direccion")
                Resp = SendCmd(iStatus, iError, cmd)
                Ini_Linea = "i03"
            End If

            Dim DT_LINE As DataTable = New DataTable
            If ConfigPOS.OrdenAlfabeticoImpDoc Then
                DT_LINE = datos.Tables(1).Copy.AsEnumerable.OrderBy(Function(row) row.Field(Of String)("Descripcion")).CopyToDataTable
                DT_LINE.TableName = "LINE"
            Else
                DT_LINE = datos.Tables(1).Copy
            End If

            '--> Detalle de la Nota
            For j As Integer = 0 To DT_LINE.Rows.Count - 1

                ' Tax prefixes are GD by rate. Unlike the invoice and the credit note, donation
                ' lines are not checked here, so every line prints.
                If DT_LINE.Rows(j).Item("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_G Then
                    Respuesta = "GD+1"
                ElseIf DT_LINE.Rows(j).Item("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_R Then
                    Respuesta = "GD+2"
                ElseIf DT_LINE.Rows(j).Item("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_A Then
                    Respuesta = "GD+3"
                Else
                    Respuesta = "GD+0"
                End If
                '---------------------------------------------
                Dim Cant_Faltante As Decimal = DT_LINE.Rows(j).Item("Cantidad")
                ' The chunking is the same as in the invoice; the barcode-code flag applies here
                ' too.
                While Cant_Faltante > 99999 Or Cant_Faltante > 0
                    Dim CantA_Imprimir As Decimal
                    If Cant_Faltante > 99999 Then
                        CantA_Imprimir = 99999
                    Else
                        CantA_Imprimir = Cant_Faltante
                    End If
                    Dim Precio As String = FormatoPrecio(DT_LINE.Rows(j).Item("Precio"))
                    Dim Cantidad As String = FormatoCantidad(CantA_Imprimir)
                    Dim Pre1 As String = Mid(Precio, 1, 9)
                    Dim Pre2 As String = Mid(Precio, 10, 2)
                    Dim Canti1 As String = Mid(Cantidad, 1, 9)
                    Dim Canti2 As String = Mid(Cantidad, 10, 3)

                    Dim Codigo_Arti As String = ""
                    Dim Desc_Arti As String = ""

                    '--> Define Codigo de Articulo a Imprimir
                    If ConfigPOS.ImpresoraFiscal.ImpCodArt Then
                        Codigo_Arti = Codigo_Arti & DT_LINE.Rows(j).Item("CodArticulo")
                    End If

                    '--> Define Codigo de Barra a Imprimir
                    If ConfigPOS.ImpresoraFiscal.ImpCodBarArt Then
                        If UCase(Trim(DT_LINE.Rows(j).Item("CodArticulo"))) <> UCase(Trim(DT_LINE.Rows(j).Item("CodBarra"))) Then
                            Codigo_Arti = Codigo_Arti & If(Len(Codigo_Arti) > 0, "/", "") & DT_LINE.Rows(j).Item("CodBarra")
                        End If
                    End If

                    '--> Define Descripción a Imprimir Y UM
                    If ConfigPOS.ImpresoraFiscal.ImpDescArt Then
                        Desc_Arti = Desc_Arti & DT_LINE.Rows(j).Item("Descripcion")
                    End If

                    If ConfigPOS.VentaPorUndMed AndAlso Not CBool(DT_LINE.Rows(j).Item("ArtServicio")) Then
                        Desc_Arti = $"UM: {DT_LINE.Rows(j).Item("ArtUMVenta")} " & Desc_Arti
                    End If

                    '--> Si no esta identificado de algund forma el articulo, entonces dejo el codigo
                    If Len(Trim(Codigo_Arti)) = 0 And Len(Trim(Desc_Arti)) = 0 Then
                        Codigo_Arti = Codigo_Arti & DT_LINE.Rows(j).Item("CodArticulo")
                    End If

                    If Len(Codigo_Arti) > 0 Then
                        cmd = Respuesta & Pre1 & "," & Pre2 & "||" & Canti1 & "," & Canti2 & "|||" & Codigo_Arti + (If(Len(Trim(Desc_Arti)) = 0, "", "|" & Desc_Arti))
                    Else
                        cmd = Respuesta & Pre1 & "," & Pre2 & "||" & Canti1 & "," & Canti2 & "|||" & Desc_Arti
                    End If

                    Resp = SendCmd(iStatus, iError, cmd)

                    ' Here the serial follows the item even when SendCmd rejected the item line.
                    If ConfigPOS.ImpresoraFiscal.ImpSerialArt = True Then
                        Dim Serial_Art As String
                        If IsDBNull(DT_LINE.Rows(j).Item("Serial")) OrElse IsNothing(DT_LINE.Rows(j).Item("Serial")) OrElse DT_LINE.Rows(j).Item("Serial") = "" Then
                            Serial_Art = ""
                        Else
                            If Len(DT_LINE.Rows(j).Item("Serial")) > 20 Then
                                Dim Longitud_Serial As Integer = Len(DT_LINE.Rows(j).Item("Serial"))
                                Dim Serial_Ajust As String = DT_LINE.Rows(j).Item("Serial")
                                Serial_Art = Serial_Ajust.Substring(Longitud_Serial - 20, 20)
                            Else
                                Serial_Art = DT_LINE.Rows(j).Item("Serial")
                            End If
                        End If

                        If Serial_Art <> "" Then
                            cmd = "@" & Serial_Art
                            Resp = SendCmd(iStatus, iError, cmd)
                        End If
                    End If

                    '========= DESCUENTOS POR LINEA ============
                    If DT_LINE.Rows(j).Item("MontoDescuento") > 0 Then
                        Dim PrecUnDescLinea As Decimal = DT_LINE.Rows(j).Item("MontoDescuento") / DT_LINE.Rows(j).Item("Cantidad")
                        Dim MontoDescLineaAImprimir As Decimal = PrecUnDescLinea * CantA_Imprimir
                        Dim Descunto As String = FormatoDescuento(MontoDescLineaAImprimir)
                        Dim Desc1 As String = Mid(Descunto, 1, 9)
                        Dim Desc2 As String = Mid(Descunto, 10, 2)
                        cmd = "GM-*" & Desc1 & "," & Desc2
                        Resp = SendCmd(iStatus, iError, cmd)
                    End If
                    Cant_Faltante -= CantA_Imprimir
                End While
                '================================================================
            Next

            ' ============= BC-IMPRESORA-FISCAL Imprimir Codigo de Barra ==============
            If ConfigPOS.ImpresoraFiscal.PrintCodBarra Then
                ' The barcode uses the same format string and comentario row as the invoice.
                cmd = "y" + String.Format(ConfigPOS.ImpresoraFiscal.ContenidoCodigoBarra.ToString(), comentario)
                Resp = SendCmd(iStatus, iError, cmd)
            End If

            '--> Monto a Pagar
            If datos.Tables(0).Rows(0).Item("TotalRetenciones") > 0 And Not ConfigPOS.SumaRetencionEnPago Then
                ' Retentions go on slot 17, then a fixed 101 with no amount and 199; no payment
                ' grid is read for debit notes.
                cmd = "217" & FormatoPago(datos.Tables(0).Rows(0).Item("TotalRetenciones"))
                Resp = SendCmd(iStatus, iError, cmd)
            End If
            '--> Pago Efectivo
            cmd = "101"
            Resp = SendCmd(iStatus, iError, cmd)
            '--> Total a Pagar
            cmd = "199"
            Resp = SendCmd(iStatus, iError, cmd)

            '--> Imprime la Nota
            If Resp Then
                ImprimirNotaDebitoFHKA = True
            Else
                Dim mensaje As String = ErrorPrinter(iStatus, iError)
                Try

                Catch ex As Exception

                End Try
                Return False
            End If

        Catch ex As Exception

            Return False

        End Try

    End Function

    ''' <summary>
    ''' Re Imprime la Nota de Debito a partir del Num del Ticket
    ''' </summary>
    ''' <param name="NDocumento"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ReImprimirNotaDebitoFHKA(ByVal NDocumento As String) As Boolean
        Try
            ' The number is handled as in the other reprints, with the RD prefix.
            NDocumento = Mid(NDocumento, 2, 7)
            If Len(NDocumento) < 7 Then
                NDocumento = NDocumento.PadLeft(7, "0")
            End If

            Dim cmd As String = $"RD{NDocumento}{NDocumento}"
            Dim resp As Boolean = SendCmd(iStatus, iError, cmd)
            If resp Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Imprime Vouhcer
    ''' </summary>
    ''' <param name="mensaje"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Voucher(ByVal mensaje As String) As Boolean
        Dim cmd As String
        Dim Resp As Boolean
        ' The header is 800 plus 20 spaces of indent and a label; each text line is also prefixed
        ' with 800, and 810 ends the voucher.
        cmd = "800" & Space(20) & "MERCHANT"
        Resp = SendCmd(iStatus, iError, cmd)
        ' Splitting on CR and removing LF gives one command per line: A, CR, LF, B sends 800A and
        ' 800B. A trailing CR yields a final empty 800 line.
        Dim mensaje_voucher() As String = mensaje.Split(vbCr)
        For i = 0 To mensaje_voucher.Count - 1
            Dim mensaje_actual As String = mensaje_voucher(i).Replace(vbLf, "")
            cmd = "800" & mensaje_actual
            Resp = SendCmd(iStatus, iError, cmd)
        Next
        cmd = "810"
        Resp = SendCmd(iStatus, iError, cmd)

        ' The result is the acceptance of 810 alone.
        Return Resp
    End Function

    ''' <summary>
    ''' The sequence is the same as in Voucher, with a different header label.
    ''' </summary>
    Public Shared Function VoucherSitef(ByVal mensaje As String) As Boolean
        Dim cmd As String
        Dim Resp As Boolean
        cmd = "800" & Space(20) & "SITEF"
        Resp = SendCmd(iStatus, iError, cmd)
        Dim mensaje_voucher() As String = mensaje.Split(vbCr)
        For i = 0 To mensaje_voucher.Count - 1
            Dim mensaje_actual As String = mensaje_voucher(i).Replace(vbLf, "")
            cmd = "800" & mensaje_actual
            Resp = SendCmd(iStatus, iError, cmd)
        Next
        cmd = "810"
        Resp = SendCmd(iStatus, iError, cmd)

        Return Resp
    End Function

    ''' <summary>
    ''' The sequence is the same as in Voucher, with a different header label.
    ''' </summary>
    Public Shared Function VoucherInstaPago(ByVal mensaje As String) As Boolean
        Dim cmd As String
        Dim Resp As Boolean
        cmd = "800" & Space(20) & "INSTAPAGO"
        Resp = SendCmd(iStatus, iError, cmd)
        Dim mensaje_voucher() As String = mensaje.Split(vbCr)
        For i = 0 To mensaje_voucher.Count - 1
            Dim mensaje_actual As String = mensaje_voucher(i).Replace(vbLf, "")
            cmd = "800" & mensaje_actual
            Resp = SendCmd(iStatus, iError, cmd)
        Next
        cmd = "810"
        Resp = SendCmd(iStatus, iError, cmd)

        Return Resp
    End Function

    Public Shared Function EgresoFHKA(ByVal Monto As Decimal) As Boolean
        Dim cmd As String
        Dim Resp As Boolean

        ' 9001 is followed by the amount as 12 digits, then t is sent, and only the acceptance of
        ' t is returned. An amount of 250 sends 9001000000025000.
        cmd = "9001" & FormatoPago(Monto)
        Resp = SendCmd(iStatus, iError, cmd)

        cmd = "t"
        Resp = SendCmd(iStatus, iError, cmd)

        If Resp Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Shared Function Precuenta() As Boolean
        Dim cmd As String
        Dim Resp As Boolean


        ' The customer and line grid are read straight from Frm_CargarFacturaE, so that form must
        ' hold the order. Each product line shows Descripcion and Cantidad with two decimals.
        cmd = "800" & "Precuenta: " & Frm_CargarFacturaE.ClientePrecuenta
        Resp = SendCmd(iStatus, iError, cmd)
        If Frm_CargarFacturaE.grd_linea.Rows.Count > 0 Then
            For i = 0 To Frm_CargarFacturaE.grd_linea.Rows.Count - 1
                cmd = "800" & "Producto: " & Frm_CargarFacturaE.grd_linea.Rows(i).Cells("Descripcion").Value & "   " & FormatNumber(Frm_CargarFacturaE.grd_linea.Rows(i).Cells("Cantidad").Value, 2)
                Resp = SendCmd(iStatus, iError, cmd)
            Next
        End If

        cmd = "810"
        Resp = SendCmd(iStatus, iError, cmd)

        If Resp Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Imprime Ticket Actividad por Sorteo
    ''' </summary>
    ''' <param name="Datos"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function TicketSorteo(ByVal Datos As DataSet) As Boolean
        Dim cmd As String
        Dim Resp As Boolean

        ' Every field comes from row 0 of the DatosSorteo table; a missing table or column throws
        ' out of the method, since only the barcode step is guarded.
        cmd = "800" & Space(20) & "SORTEO"
        Resp = SendCmd(iStatus, iError, cmd)

        cmd = $"800NroTicket: {Datos.Tables("DatosSorteo").Rows(0).Item("NroTicket")}"
        Resp = SendCmd(iStatus, iError, cmd)

        cmd = $"800Cod. Sorteo: {Datos.Tables("DatosSorteo").Rows(0).Item("CodSorteo")}"
        Resp = SendCmd(iStatus, iError, cmd)

        cmd = $"800 {Datos.Tables("DatosSorteo").Rows(0).Item("NomSorteo")}"
        Resp = SendCmd(iStatus, iError, cmd)

        cmd = $"800DATOS DEL CLIENTE"
        Resp = SendCmd(iStatus, iError, cmd)

        cmd = $"800Rif: {Datos.Tables("DatosSorteo").Rows(0).Item("CodCliente")}"
        Resp = SendCmd(iStatus, iError, cmd)

        cmd = $"800Razon Social: {Datos.Tables("DatosSorteo").Rows(0).Item("NomCliente")}"
        Resp = SendCmd(iStatus, iError, cmd)

        cmd = $"800Direccion: {Datos.Tables("DatosSorteo").Rows(0).Item("Direccion")}"
        Resp = SendCmd(iStatus, iError, cmd)

        cmd = $"800Telefono: {Datos.Tables("DatosSorteo").Rows(0).Item("Telefono")}"
        Resp = SendCmd(iStatus, iError, cmd)

        cmd = $"800Correo: {Datos.Tables("DatosSorteo").Rows(0).Item("Correo")}"
        Resp = SendCmd(iStatus, iError, cmd)

        ' An exception while building or sending the y barcode command is ignored, so 810 still
        ' closes the ticket.
        Try
            cmd = "y" & Datos.Tables("DatosSorteo").Rows(0).Item("NroTicket")
            Resp = SendCmd(iStatus, iError, cmd)
        Catch ex As Exception

        End Try

        cmd = "810"
        Resp = SendCmd(iStatus, iError, cmd)

        Return Resp

    End Function
    Public Shared Function ImprimirCotizacionHKA(ByVal Datos As DataSet) As Boolean

        Dim cmd As String
        Dim Resp As Boolean

        ' The company phone and email come from ConfigEmpresa, followed by the title indented by
        ' 18 spaces.
        cmd = $"800Telefono: {ConfigEmpresa.Telefono1}"
        Resp = SendCmd(iStatus, iError, cmd)

        cmd = $"800Correo: {ConfigEmpresa.Correo}"
        Resp = SendCmd(iStatus, iError, cmd)

        cmd = $"800{Space(18)}COTIZACIÓN"
        Resp = SendCmd(iStatus, iError, cmd)

        cmd = $"800Nro. Cotización: {Datos.Tables("HDR").Rows(0).Item("NumTicketFiscal")}"
        Resp = SendCmd(iStatus, iError, cmd)

        cmd = $"800DATOS DEL CLIENTE"
        Resp = SendCmd(iStatus, iError, cmd)

        cmd = $"800Rif: {Datos.Tables("HDR").Rows(0).Item("CodCliente")}"
        Resp = SendCmd(iStatus, iError, cmd)

        cmd = $"800Razon Social: {Datos.Tables("HDR").Rows(0).Item("NomCliente")}"
        Resp = SendCmd(iStatus, iError, cmd)

        cmd = $"800Direccion: {Datos.Tables("HDR").Rows(0).Item("Direccion")}"
        Resp = SendCmd(iStatus, iError, cmd)

        ' Per line the ticket shows the code, the description, the quantity with
        ' NumDecimalesCantidad decimals, then the USD price, the discount percent and amount, and
        ' the line total. The $ before each brace is literal text in the interpolated string.
        For Each fila As DataRow In Datos.Tables("LINE").Rows
            cmd = $"800Producto: {fila.Item("CodArticulo")}"
            Resp = SendCmd(iStatus, iError, cmd)

            cmd = $"800{fila.Item("Descripcion")}"
            Resp = SendCmd(iStatus, iError, cmd)

            cmd = $"800Cantidad: {FormatNumber(fila.Item("Cantidad"), ConfigPOS.Interfaces.NumDecimalesCantidad)}"
            Resp = SendCmd(iStatus, iError, cmd)

            cmd = $"800Precio: ${FormatNumber(fila.Item("PrecioUsd"), 2)}"
            Resp = SendCmd(iStatus, iError, cmd)

            cmd = $"800Descuento: {FormatNumber(fila.Item("PorcDescuento"), 2)}%  ${FormatNumber(fila.Item("DescuentoUSD"), 2)}"
            Resp = SendCmd(iStatus, iError, cmd)

            cmd = $"800Total: ${FormatNumber(fila.Item("TotalLineaDespDescUsd"), 2)}"
            Resp = SendCmd(iStatus, iError, cmd)
        Next

        ' Field(Of Decimal) needs non-null Decimal values in both columns; a DBNull makes the
        ' query throw when Sum runs it.
        Dim Totales = From fila As DataRow In Datos.Tables("LINE")
                      Select SubTotalLinea = fila.Field(Of Decimal)("TotalLineaDespDescUsd"), ImpuestoLinea = fila.Field(Of Decimal)("IvaUSD")

        Dim SubTotal As Decimal = Totales.Sum(Function(d) d.SubTotalLinea)
        Dim Impuesto As Decimal = Totales.Sum(Function(d) d.ImpuestoLinea)
        ' Header discounts are divided by TasaUSD to match the USD lines. For example, a subtotal
        ' of 100, IVA of 16 and discounts of 360 at a rate of 36 give a discount of 10 and a total
        ' of 106.
        Dim Descuento As Decimal = (Datos.Tables("HDR").Rows(0).Item("MontoDescuentoFidel") + Datos.Tables("HDR").Rows(0).Item("MontoDescuentoFormPago")) / Datos.Tables("HDR").Rows(0).Item("TasaUSD")
        Dim Total As Decimal = (SubTotal + Impuesto) - Descuento

        cmd = $"800SUBTOTAL: ${FormatNumber(SubTotal, 2)}"
        Resp = SendCmd(iStatus, iError, cmd)

        cmd = $"800DESCUENTO: ${FormatNumber(Descuento, 2)}"
        Resp = SendCmd(iStatus, iError, cmd)

        cmd = $"800IVA: ${FormatNumber(Impuesto, 2)}"
        Resp = SendCmd(iStatus, iError, cmd)

        cmd = $"800TOTAL: ${FormatNumber(Total, 2)}"
        Resp = SendCmd(iStatus, iError, cmd)

        cmd = $"800Comentario:"
        Resp = SendCmd(iStatus, iError, cmd)

        cmd = $"800{Datos.Tables("HDR").Rows(0).Item("Comentario")}"
        Resp = SendCmd(iStatus, iError, cmd)

        cmd = $"800Sin Derecho a Crédito Fiscal"
        Resp = SendCmd(iStatus, iError, cmd)

        ' As on the raffle ticket, a failing barcode step is ignored so that 810 is still sent.
        Try
            cmd = "y" & Datos.Tables("HDR").Rows(0).Item("NumTicketFiscal")
            Resp = SendCmd(iStatus, iError, cmd)
        Catch ex As Exception

        End Try

        cmd = "810"
        Resp = SendCmd(iStatus, iError, cmd)

        Return Resp

    End Function
    ''' <summary>
    ''' Imprime Ticket de Donacion
    ''' </summary>
    ''' <param name="Monto"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function TicketDonacionFHKA(ByVal Monto As Decimal) As Boolean
        Dim cmd As String
        Dim Resp As Boolean

        ' The method returns True even if a command was rejected.
        cmd = $"800Monto Donacion: {FormatNumber(Monto, 2)}"
        Resp = SendCmd(iStatus, iError, cmd)

        cmd = $"800Gracias por su Colaboracion"
        Resp = SendCmd(iStatus, iError, cmd)

        cmd = "810"
        Resp = SendCmd(iStatus, iError, cmd)

        Return True

    End Function

    ''' <summary>
    ''' Imprime el Ticket de Cash Back
    ''' </summary>
    ''' <param name="Datos"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function TicketCashBack(ByVal Datos As DataSet) As Boolean
        Dim cmd As String
        Dim Resp As Boolean
        Try
            ' Both values come from row 0 of HDR, and the points also print with a $ sign and two
            ' decimals. An exception shows its text in frmMensaje_SoloAceptar and gives False.
            cmd = $"800Monto CashBack: ${FormatNumber(Datos.Tables("HDR").Rows(0).Item("MontoUSD"), 2)}"
            Resp = SendCmd(iStatus, iError, cmd)

            cmd = $"800Puntos Consumidos: ${FormatNumber(Datos.Tables("HDR").Rows(0).Item("PuntosFidelizacionGastados"), 2)}"
            Resp = SendCmd(iStatus, iError, cmd)

            cmd = "810"
            Resp = SendCmd(iStatus, iError, cmd)
            Return True
        Catch ex As Exception
            frmMensaje_SoloAceptar.Show(ex.ToString, "Error imprimiendo Voucher")
            Return False
        End Try
    End Function
#End Region

#Region "Cierres Diarios y Parciales"
    ''' <summary>
    ''' The command goes over the port opened earlier, and only its acceptance is returned.
    ''' </summary>
    Public Shared Function CorteXFHKA(Puerto As String) As Boolean
        '=============== cierre Parcial ===========================

        Dim cmd As String = "I0X"
        Dim Resp As Boolean = SendCmd(iStatus, iError, cmd)

        If Resp Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' A rejected Z command returns False and nothing else runs; an accepted one returns True.
    ''' </summary>
    Public Shared Function CorteZFHKA(Puerto As String) As Boolean
        '=============== cierre Z ===========================
        Dim cmd As String = "I0Z"
        Dim Resp As Boolean = SendCmd(iStatus, iError, cmd)

        If Resp Then
            If ConfigPOS.GuardarTxtCorteZ Then

            End If

            Return True
        Else
            Return False
        End If
    End Function
#End Region

    ''' <summary>
    ''' Reads the S1 reply through LeerInfoImpresora, derives the next numbers for four document
    ''' fields and stores them, with the printer serial, in ConfigCaja. 0 means the values were
    ''' stored; -1 means a second read still gave all four fields as 00000001.
    ''' </summary>
    Public Shared Function ObtenerCorrelativoFiscal() As Integer

        ' Leer S1

        Dim NumCorrelativo() As String = LeerInfoImpresora(iStatus, iError, "S1")

        ' Fields 2, 4 and 6 are 8-character slices of the S1 line, and field 11 is a 4-character
        ' one. Each is padded to 8 digits before IncDecFunc, so 0123 becomes 00000123.
        If NumCorrelativo.Count > 0 Then

            'Incrementar a la respuesta del documento a verificar
            NumCorrelativo(2) = IncDecFunc(DarFormatoCorrelativoFical(NumCorrelativo(2).ToString), "SUMA")
            NumCorrelativo(6) = IncDecFunc(DarFormatoCorrelativoFical(NumCorrelativo(6).ToString), "SUMA")
            NumCorrelativo(4) = IncDecFunc(DarFormatoCorrelativoFical(NumCorrelativo(4).ToString), "SUMA")
            NumCorrelativo(11) = IncDecFunc(DarFormatoCorrelativoFical(NumCorrelativo(11).ToString), "SUMA")

            'Verificar si todos los correlativos de documentos quedaron en el correlativo inicial
            If {2, 4, 6, 11}.All(Function(index) NumCorrelativo(index) = "00000001") Then

                'Copy S1 TO S1_ErrorLectra
                Dim pathS1 As String = Path.Combine(My.Application.Info.DirectoryPath, "HKA_Status\S1.txt")
                ' When all four come out as 00000001, the current S1.txt is copied to
                ' S1_ErrorLectra.txt, replacing any earlier copy, and S1 is read once more.
                Dim pathS1_ErrorLectra As String = Path.Combine(My.Application.Info.DirectoryPath, "HKA_Status\S1_ErrorLectra.txt")

                If File.Exists(pathS1) Then
                    File.Copy(pathS1, pathS1_ErrorLectra, True)
                End If

                ' The second read writes S1.txt again, so the copy above is the only place the
                ' first reply survives.
                NumCorrelativo = LeerInfoImpresora(iStatus, iError, "S1")
                If NumCorrelativo.Count > 0 Then

                    'Incrementar a la respuesta del documento a verificar
                    NumCorrelativo(2) = IncDecFunc(DarFormatoCorrelativoFical(NumCorrelativo(2).ToString), "SUMA")
                    NumCorrelativo(6) = IncDecFunc(DarFormatoCorrelativoFical(NumCorrelativo(6).ToString), "SUMA")
                    NumCorrelativo(4) = IncDecFunc(DarFormatoCorrelativoFical(NumCorrelativo(4).ToString), "SUMA")
                    NumCorrelativo(11) = IncDecFunc(DarFormatoCorrelativoFical(NumCorrelativo(11).ToString), "SUMA")

                    'No hay correlativo, la impresora se cayó o algo le sucedio en la memoria fiscal
                    If {2, 4, 6, 11}.All(Function(index) NumCorrelativo(index) = "00000001") Then Return -1
                End If
            End If

            ' Field 2 goes to the invoice number, 6 to the credit note, 4 to the debit note and 11
            ' to TicketFiscal, all as returned by IncDecFunc.
            ConfigCaja.NumActualFacturaImpresora = NumCorrelativo(2).ToString
            ConfigCaja.NumNCActualImpresora = NumCorrelativo(6).ToString
            ConfigCaja.NumNotaDebitoActualImpresora = NumCorrelativo(4).ToString
            ConfigCaja.TicketFiscal = NumCorrelativo(11).ToString

            ' Field 13 is the 10-character slice at positions 93-102 and is stored unchanged as
            ' the serial.
            ConfigCaja.SerialImpresora = NumCorrelativo(13).ToString

            Return 0
        Else
            'Ocurrió un error al leer el archivo S1
            Return -1
        End If

    End Function


    ''' <summary>
    ''' Retorna Informacion del Contado (Status 1)
    ''' </summary>
    ''' <param name="Status"></param>
    ''' <param name="iError"></param>
    ''' <param name="cmd"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function LeerInfoImpresora(ByRef Status As Integer, ByRef iError As Integer, ByVal cmd As String) As String()
        Dim resp As Boolean
        Dim RespStatus As String = ""
        ' ins has 16 entries in every path; on failure they stay empty strings, which
        ' ObtenerCorrelativoFiscal pads to zeros.
        Dim ins(15) As String
        For i As Integer = 0 To 15
            ins(i) = ""
        Next

        Dim RutaSol As String = Path.Combine(My.Application.Info.DirectoryPath, "HKA_Status")
        Dim rutaS1 As String = Path.Combine(RutaSol, "S1.txt")

        ' The folder under the application directory is passed to CrearDirectorio before the
        ' library is asked to write into it.
        Call CrearDirectorio(RutaSol)
        ' There are up to three attempts. Each asks for the status file, waits 150 ms, reads the
        ' first line and accepts it once it is at least 105 characters after trimming; a failed
        ' attempt waits another 200 ms.
        Dim maxRetries As Integer = 3
        Dim retryCount As Integer = 0

        Do
            '******* guardo temporalemnte el estatus
            resp = ImpresionHKA.UploadStatusCmd(Status, iError, cmd, rutaS1)
            '*******
            If resp Then
                '*** leer el contenido del archivo************
                Thread.Sleep(150)
                If File.Exists(rutaS1) Then

                    Try
                        ' FileShare.ReadWrite lets the file open even while another handle still
                        ' has it open for writing; a read error just leaves an empty reply for
                        ' this attempt.
                        Using fileStream As New FileStream(rutaS1, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                            Using streamReader As New StreamReader(fileStream, Encoding.UTF8)
                                RespStatus = streamReader.ReadLine()
                            End Using
                        End Using
                    Catch ex As Exception
                        RespStatus = ""
                    End Try

                End If

                If Not String.IsNullOrEmpty(RespStatus) AndAlso RespStatus.Trim.Length >= 105 Then
                    Exit Do
                End If
            End If
            retryCount += 1
            Threading.Thread.Sleep(200)

        Loop While retryCount < maxRetries

        ' Fields are 1-based Mid slices of the untrimmed line, so leading spaces shift them. Mid
        ' past the end returns a shorter or empty string, so a 105-character line leaves field 14
        ' short and field 15 empty.
        If String.IsNullOrEmpty(RespStatus) OrElse RespStatus.Trim.Length < 105 Then
            Return ins
        Else
            Try
                ' Positions are 3-4 and 5-21, then alternating 8- and 5-character fields from 22
                ' to 73, then 74-77, 78-81, 82-92, 93-102, 103-108 and 109-114.
                ins(0) = Mid(RespStatus, 3, 2)
                ins(1) = Mid(RespStatus, 5, 17)
                ins(2) = Mid(RespStatus, 22, 8)
                ins(3) = Mid(RespStatus, 30, 5)
                ins(4) = Mid(RespStatus, 35, 8)
                ins(5) = Mid(RespStatus, 43, 5)
                ins(6) = Mid(RespStatus, 48, 8)
                ins(7) = Mid(RespStatus, 56, 5)
                ins(8) = Mid(RespStatus, 61, 8)
                ins(9) = Mid(RespStatus, 69, 5)
                ins(10) = Mid(RespStatus, 74, 4)
                ins(11) = Mid(RespStatus, 78, 4)
                ins(12) = Mid(RespStatus, 82, 11)
                ins(13) = Mid(RespStatus, 93, 10)
                ins(14) = Mid(RespStatus, 103, 6)
                ins(15) = Mid(RespStatus, 109, 6)
            Catch ex As Exception
                'Error al procesar la información de la impresora, el formato era inválido
            End Try
            Return ins
        End If
    End Function

    ''' <summary>
    ''' Retorna Informacion si Existe una Factura Fiscal Abierta (Se usa Status 2)
    ''' </summary>
    ''' <param name="Status"></param>
    ''' <param name="iError"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function LeerEstadoDocumentoFiscalAbierto(ByRef Status As Integer, ByRef iError As Integer) As String()
        Dim Resp As Boolean
        Dim RespStatus As String = ""
        ' The seven entries default to "0" and are returned unchanged when no reply or a short one
        ' arrives; any exception resets them all to "0".
        Dim ins(6) As String

        For i As Integer = 0 To 6
            ins(i) = "0"
        Next

        Try

            Dim RutaSol As String = Path.Combine(My.Application.Info.DirectoryPath, "HKA_Status")
            Dim rutaS2 As String = Path.Combine(RutaSol, "S2.txt")
            Call CrearDirectorio(RutaSol)

            ' guardo temporalemnte el estatus
            Resp = ImpresionHKA.UploadStatusCmd(Status, iError, "S2", rutaS2)
            ' There is a single attempt, unlike LeerInfoImpresora, with the same 150 ms wait
            ' before reading the first line of S2.txt.
            If Resp Then
                ' leer el contenido del archivo
                Thread.Sleep(150)
                If File.Exists(rutaS2) Then
                    Using fileStream As New FileStream(rutaS2, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                        Using streamReader As New StreamReader(fileStream, Encoding.UTF8)
                            RespStatus = streamReader.ReadLine()
                        End Using
                    End Using
                End If
            End If

            ' The reply must be at least 97 characters. The five amounts carry two implied
            ' decimals, so a slice of 00000000000012345 becomes 123.45.
            If Not String.IsNullOrEmpty(RespStatus) AndAlso RespStatus.Length >= 97 Then


                ins(0) = (CDec(Mid(RespStatus, 4, 17).Trim) / 100).ToString
                ins(1) = (CDec(Mid(RespStatus, 22, 17).Trim) / 100).ToString
                ins(2) = (CDec(Mid(RespStatus, 40, 17).Trim) / 100).ToString
                ins(3) = (CDec(Mid(RespStatus, 57, 17).Trim) / 100).ToString
                ins(4) = (CDec(Mid(RespStatus, 75, 17).Trim) / 100).ToString
                ' Positions 92-95 are parsed as an integer, and position 97 is kept as text, with
                ' a blank mapped to 0.
                ins(5) = CInt(Mid(RespStatus, 92, 4).Trim).ToString
                ins(6) = Mid(RespStatus, 97, 1).Trim
                If ins(6).Trim = "" Then
                    ins(6) = "0"
                End If

            End If
        Catch ex As Exception
            For i As Integer = 0 To 6
                ins(i) = "0"
            Next
        End Try

        Return ins
    End Function

    ''' <summary>
    ''' Retorna Estados de la Memoria Fiscal
    ''' </summary>
    ''' <param name="Status"></param>
    ''' <param name="iError"></param>
    ''' <param name="cmd"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function LeerEstadoMemoriaFiscal(ByRef Status As Integer, ByRef iError As Integer, ByVal cmd As String) As String()
        Dim Resp As Boolean
        Dim RespStatus As String = ""
        ' There are six fields, empty on failure; there is no retry, and exceptions are swallowed.
        Dim ins(5) As String

        For i As Integer = 0 To 5
            ins(i) = ""
        Next

        Try


            Dim RutaSol As String = Path.Combine(My.Application.Info.DirectoryPath, "HKA_Status")
            ' The query name comes from cmd, but the reply always goes to S5.txt.
            Dim rutaS5 As String = Path.Combine(RutaSol, "S5.txt")
            Call CrearDirectorio(RutaSol)

            '******* guardo temporalemnte el estatus
            Resp = ImpresionHKA.UploadStatusCmd(Status, iError, cmd, rutaS5)
            '*******
            If Resp Then
                '*** leer el contenido del archivo************
                Thread.Sleep(150)
                If File.Exists(rutaS5) Then
                    Using fileStream As New FileStream(rutaS5, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                        Using streamReader As New StreamReader(fileStream, Encoding.UTF8)
                            RespStatus = streamReader.ReadLine()
                        End Using
                    End Using
                End If

            End If
            ' The reply must be at least 41 characters, sliced at 3-13, 14-23, 24-27, 28-31, 32-35
            ' and 36-41.
            If Not String.IsNullOrEmpty(RespStatus) AndAlso RespStatus.Length >= 41 Then
                ins(0) = Mid(RespStatus, 3, 11)
                ins(1) = Mid(RespStatus, 14, 10)
                ins(2) = Mid(RespStatus, 24, 4)
                ins(3) = Mid(RespStatus, 28, 4)
                ins(4) = Mid(RespStatus, 32, 4)
                ins(5) = Mid(RespStatus, 36, 6)
            End If
        Catch ex As Exception

        End Try

        Return ins
    End Function

    Public Shared Function ExtraerDocumentoZ(ByRef Status As Integer, ByRef iError As Integer, ByVal NumZ As String) As Boolean
        Dim Resp As Boolean
        Dim RespStatus As String = ""
        Dim ins(6) As String

        Dim NumDoc As String

        Try

            ' NumZ padded to 7 digits is written twice after U4Z, so 42 gives U4Z00000420000042.
            ' The reply file is named Z_42.txt, using the unpadded number.
            NumDoc = DarFormatoCorrelativoFical(NumZ, 7)

            Dim RutaSol As String = String.Format("{0}\HKA_Status\ReportesZ", My.Application.Info.DirectoryPath)
            CrearDirectorio(RutaSol)
            RutaSol = String.Format("{0}\Z_{1}.txt", RutaSol, NumZ)

            Resp = ImpresionHKA.UploadReportCmd(Status, iError, String.Format("U4Z{0}{1}", NumDoc, NumDoc), RutaSol)

            ' File.OpenRead throws if the library wrote no file; that exception and all others are
            ' swallowed.
            Using fileStream As FileStream = File.OpenRead(RutaSol)
                Using streamReader As New StreamReader(fileStream, Encoding.UTF8)
                    RespStatus = streamReader.ReadLine()
                End Using
            End Using

            ' An empty first line triggers one more request to the same file, which is not read
            ' again here.
            If RespStatus.Trim.Length = 0 Then
                Resp = ImpresionHKA.UploadReportCmd(Status, iError, String.Format("U4Z{0}{1}", NumDoc, NumDoc), RutaSol)

            End If
        Catch ex As Exception

        End Try

        ' The method returns True in every path, so the report file's contents are the only sign
        ' of success.
        Return True
    End Function

#Region "Estado de Operación"
    ''' <summary>
    ''' Startup sequence: close any open port while ignoring errors, open
    ''' ConfigCaja.PuertoImpresora, check the status, set the clock from server time, name the
    ''' payment slots, and close the port. Any exception also closes the port.
    ''' </summary>
    Public Shared Sub ProgramacionInicialHKA()
        Try

            Try
                CerrarPuertoFHKA()
            Catch ex As Exception
            End Try
            If AbrirPuertoFHKA(ConfigCaja.PuertoImpresora) Then

                ' These locals shadow the shared iStatus and iError, so this status read leaves
                ' the shared fields untouched.
                Dim iStatus As Integer = 0
                Dim iError As Integer = 0
                Dim MsgError As String = ""

                ' A nonzero error code closes the port and skips all programming.
                If Not ImpresionHKA.ValidarStatus(iStatus, iError) Then
                    Call CerrarPuertoFHKA()
                    Return
                End If

                ' GetServerTimeOrDefault supplies the time. The clock is set before the payment
                ' names, and neither result is checked.
                Dim ServerTime = GetServerTimeOrDefault()

                ProgramarFechaHora(ServerTime)

                ProgramarMediosDePago()

                CerrarPuertoFHKA()
            End If

        Catch ex As Exception
            CerrarPuertoFHKA()
        End Try
    End Sub

    Private Shared Function ProgramarFechaHora(FechaHora As DateTime) As Boolean
        Dim cmd As String
        Dim Resp As Boolean

        ' PG takes the date as day, month and two-digit year, and PF takes the 24-hour time, so
        ' 14:05:09 gives PF140509. Only the acceptance of PF is returned.
        cmd = $"PG{FechaHora.ToString("ddMMyy")}"
        Resp = SendCmd(iStatus, iError, cmd)

        cmd = $"PF{FechaHora.ToString("HHmmss")}"
        Resp = SendCmd(iStatus, iError, cmd)

        If Resp Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Shared Function ProgramarMediosDePago() As Boolean
        Dim cmd As String
        Dim Resp As Boolean
        ' The position in this list is the slot number: entry i goes out as PE plus i+1 in two
        ' digits, so Efectivo is PE01Efectivo and Cashea is PE15Cashea. The document methods send
        ' fixed slot numbers such as 03, 17, 18, 19 and 21, so reordering entries changes what
        ' they print.
        Dim MediosDePago As New List(Of String) From {
            "Efectivo",
            "Transferencia",
            "Fact. a Crédito",
            "Merchant",
            "Transf.Merchant",
            "Pago Móvil",
            "Cheque",
            If(ConfigPOS.Modulos.ManejaSaldoAfavor, "Pago Anticipo", "Pago NC"),
            "BioPago",
            "Gift Card",
            "*No Utilizado",
            "Wallet",
            "Tarjeta Débito",
            "Tarjeta Crédito",
            "Cashea",
            "*No Utilizado",
            "Retención Fact",
            "Retención NC",
            "Nota de Crédito",
            "*No Utilizado",
            "Pago en Divisas",
            "*No Utilizado",
            "*No Utilizado",
            "*No Utilizado"
        }

        ' The loop bound of 23 matches the 24 entries, so adding or removing an entry means
        ' changing it. Only the acceptance of the last PE command is returned.
        For i As Integer = 0 To 23
            cmd = $"PE{(i + 1).ToString("00")}{MediosDePago(i)}"
            Resp = SendCmd(iStatus, iError, cmd)
        Next

        If Resp Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Shared Function CheckPrinterConnectedHKA() As Boolean
        Dim Resp As Boolean
        ' The method returns CheckFprinter's result unchanged.
        Resp = CheckFprinter()

        If Resp Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Shared Function ValidarStatus(ByRef Status As Integer, ByRef iError As Integer) As Boolean
        Dim Resp As Boolean

        ' ReadFpStatus's own Boolean is ignored; only a zero error code written back counts as
        ' valid, and Status passes through to the caller.
        Resp = ReadFpStatus(Status, iError)
        Return iError = 0
    End Function

    ''' <summary>
    ''' Maps an error code to a message that also shows the status number. Error 0 gives an empty
    ''' string, and codes not listed give the generic unknown-error text.
    ''' </summary>
    Public Shared Function ErrorPrinter(ByVal miStatus As Long, ByVal miError As Long) As String
        Select Case miError
            Case 0
                Return ""
            Case 1
                Return "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Fin en la entrega de papel."
            Case 2
                Return "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Error de índole mecánico en la entrega de papel."
            Case 3
                Return "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Fin en la entrega de papel y error mecánico."
            Case 80
                Return "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Comando inválido / Valor inválido."
            Case 84
                Return "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Tasa inválida."
            Case 88
                Return "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "No hay asignadas directivas."
            Case 92
                Return "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Comando inválido."
            Case 96
                Return "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Error fiscal."
            Case 100
                Return "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Error de la memoria fiscal."
            Case 108
                Return "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Memoria fiscal llena."
            Case 112
                Return "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Buffer lleno."
            Case 128
                Return "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Error de comunicación."
            Case 137
                Return "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "No hay respuesta de la impresora."
            Case 144
                Return "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Error LRC."
            Case 145
                Return "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Error interno API."
            Case 153
                Return "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Error en la apertura del archivo."
            Case Else
                If miError Then
                    Return "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Error desconocido."
                Else
                    Select Case miStatus
                        Case 1
                            Return "Estado Impresora #" & miStatus & vbLf & "En modo prueba y en espera."
                        Case 2
                            Return "Estado Impresora #" & miStatus & vbLf & "En modo prueba y emisión de documentos fiscales."
                        Case 3
                            Return "Estado Impresora #" & miStatus & vbLf & "En modo prueba y emisión de documentos no fiscales."
                        Case 4
                            Return "Estado Impresora #" & miStatus & vbLf & "En modo fiscal y en espera."
                        Case 5
                            Return "Estado Impresora #" & miStatus & vbLf & "En modo fiscal y emisión de documentos fiscales."
                        Case 6
                            Return "Estado Impresora #" & miStatus & vbLf & "En modo fiscal y emisión de documentos no fiscales."
                        Case 7
                            Return "Estado Impresora #" & miStatus & vbLf & "En modo fiscal, cercana carga completa de la memoria fiscal y en espera."
                        Case 8
                            Return "Estado Impresora #" & miStatus & vbLf & "En modo fiscal, cercana carga completa de la memoria fiscal y en emisión de documentos fiscales."
                        Case 9
                            Return "Estado Impresora #" & miStatus & vbLf & "En modo fiscal, cercana carga completa de la memoria fiscal y en emisión de documentos no fiscales."
                        Case 10
                            Return "Estado Impresora #" & miStatus & vbLf & "En modo fiscal, carga completa de la memoria fiscal y en espera."
                        Case 11
                            Return "Estado Impresora #" & miStatus & vbLf & "En modo fiscal, carga completa de la memoria fiscal y en emisión de documentos fiscales."
                        Case 12
                            Return "Estado Impresora #" & miStatus & vbLf & "En modo fiscal, carga completa de la memoria fiscal y en emisión de documentos no fiscales."
                        Case Else
                            Return "Estado desconocido"
                    End Select
                End If
        End Select
    End Function

#End Region

#Region "Formato Numeros"

    Public Shared Function RemCurSymbol(ByVal Monto As String) As String
        ' Empty input becomes "0" through implicit conversion, so the method returns "0" for it.
        If Monto = "" Then
            Monto = 0
        End If

        Try
            Dim Resultado As String = ""
            Dim i As Byte
            ' The loop scans for the first digit or minus sign and keeps everything from there, so
            ' $ 12,50 gives 12,50 and -3 keeps its sign. Setting i to the length ends the loop
            ' after the copy, and text with no digit or minus gives an empty string.
            For i = 1 To Len(Monto)
                If IsNumeric(Mid(Monto, i, 1)) Or Mid(Monto, i, 1) = "-" Then
                    Resultado = Resultado + Mid(Monto, i, Len(Monto) - (i - 1))
                    i = Len(Monto)
                End If
            Next i
            RemCurSymbol = Resultado

        Catch ex As System.NullReferenceException
            frmMensaje_SoloAceptar.Show(ex.Message, "Informacion del Sistema")
            RemCurSymbol = ""
        End Try
    End Function

    Public Shared Function FormatoPrecio(ByVal monto As Decimal) As String
        ' The 0.00 format gives two decimals and no group separator; the separator is then
        ' removed, whichever of . or , the culture uses.
        Dim Precio = Format(monto, "0.00")

        '=== arma la cantidad con ceros a la izq
        FormatoPrecio = Precio.Trim.PadLeft(12, "0")

        FormatoPrecio = Replace(FormatoPrecio, ".", "", 1, -1, CompareMethod.Text)
        FormatoPrecio = Replace(FormatoPrecio, ",", "", 1, -1, CompareMethod.Text)
        FormatoPrecio = LTrim(FormatoPrecio)

        ' Up to 12 formatted characters, the result is 11 digits, 9 integer and 2 decimal, as the
        ' item commands cut it. A longer formatted value yields 12 digits here and loses its first
        ' character.
        If FormatoPrecio.Length = 12 Then
            FormatoPrecio = FormatoPrecio.Remove(0, 1)
        End If

    End Function


    ''' <summary>
    ''' The quantity is formatted without group separators and with a comma as decimal separator,
    ''' whatever the current culture. For example, 2.5 becomes "2,500", which yields "000000002"
    ''' and "500", giving 12 characters. Quantities up to 999999999.999 produce exactly 12
    ''' characters.
    ''' </summary>
    Private Shared Function FormatoCantidad(ByVal cantidad As Decimal) As String

        Dim cant As String = cantidad.ToString("0.000", Globalization.CultureInfo.InvariantCulture).Replace(".", ",")

        cant = RemCurSymbol(cant)

        Dim parteEntera As String
        Dim parteDecimal As String


        '== Separa la parte entera y decimal
        Dim v() As String
        ' Replacing the point with a comma above guarantees that the split finds exactly two parts
        ' for any value.
        v = cant.Split(",")
        parteEntera = v(0)
        parteDecimal = v(1)

        '=== arma la parte entera con ceros a la izquierda
        parteEntera = parteEntera.Trim.PadLeft(9, "0")
        parteEntera = LTrim(parteEntera)

        '=== arma la parte decimal con ceros a la derecha
        parteDecimal = parteDecimal.Trim.PadRight(3, "0")
        parteDecimal = LTrim(parteDecimal)

        Return parteEntera & parteDecimal

    End Function

    ''' <summary>
    ''' The conversion matches FormatoPrecio; the 11 digits are split 9 and 2 into the GM-* line
    ''' discount command.
    ''' </summary>
    Public Shared Function FormatoDescuento(ByVal cantidad As Decimal) As String

        Dim Precio = Format(cantidad, "0.00")
        FormatoDescuento = Precio.Trim.PadLeft(12, "0")

        FormatoDescuento = Replace(FormatoDescuento, ".", "", 1, -1, CompareMethod.Text)
        FormatoDescuento = Replace(FormatoDescuento, ",", "", 1, -1, CompareMethod.Text)
        FormatoDescuento = LTrim(FormatoDescuento)

        If FormatoDescuento.Length = 12 Then
            FormatoDescuento = FormatoDescuento.Remove(0, 1)
        End If

    End Function

    ''' <summary>
    ''' Padding to 10 instead of 12 gives 9 digits, 7 integer and 2 decimal, matching the q- split.
    ''' An 11-character formatted value loses its first digit to stay at 9.
    ''' </summary>
    Public Shared Function FormatoDescuentoFidelidad(ByVal cantidad As Decimal) As String

        Dim Precio = Format(cantidad, "0.00")
        FormatoDescuentoFidelidad = Precio.Trim.PadLeft(10, "0")

        FormatoDescuentoFidelidad = Replace(FormatoDescuentoFidelidad, ".", "", 1, -1, CompareMethod.Text)
        FormatoDescuentoFidelidad = Replace(FormatoDescuentoFidelidad, ",", "", 1, -1, CompareMethod.Text)
        FormatoDescuentoFidelidad = LTrim(FormatoDescuentoFidelidad)

        If FormatoDescuentoFidelidad.Length = 10 Then
            FormatoDescuentoFidelidad = FormatoDescuentoFidelidad.Remove(0, 1)
        End If

    End Function
    ''' <summary>
    ''' Pads to 4 before removing the separator, so 5 gives 500 and 12.5 gives 1250.
    ''' </summary>
    Public Shared Function FormatoDescuentoFidelidadPorcentaje(ByVal cantidad As Decimal) As String

        Dim Precio = Format(cantidad, "0.00")
        FormatoDescuentoFidelidadPorcentaje = Precio.Trim.PadLeft(4, "0")

        FormatoDescuentoFidelidadPorcentaje = Replace(FormatoDescuentoFidelidadPorcentaje, ".", "", 1, -1, CompareMethod.Text)
        FormatoDescuentoFidelidadPorcentaje = Replace(FormatoDescuentoFidelidadPorcentaje, ",", "", 1, -1, CompareMethod.Text)
        FormatoDescuentoFidelidadPorcentaje = LTrim(FormatoDescuentoFidelidadPorcentaje)

        If FormatoDescuentoFidelidadPorcentaje.Length = 5 Then
            FormatoDescuentoFidelidadPorcentaje = FormatoDescuentoFidelidadPorcentaje.Remove(0, 1)
        End If

    End Function
    ''' <summary>
    ''' Produces 12 digits, 10 integer and 2 decimal: 150.75 becomes 000000150.75, then 00000015075,
    ''' and then gains a leading zero as 000000015075.
    ''' </summary>
    Public Shared Function FormatoPago(ByVal monto As Decimal) As String

        Dim Monto_aPAgr As String = RemCurSymbol(monto)

        Monto_aPAgr = Format(monto, "0.00")
        FormatoPago = Monto_aPAgr.Trim.PadLeft(12, "0")

        FormatoPago = Replace(FormatoPago, ".", "", 1, -1, CompareMethod.Text)
        FormatoPago = Replace(FormatoPago, ",", "", 1, -1, CompareMethod.Text)
        FormatoPago = LTrim(FormatoPago)

        ' A 12-digit result, from 13 formatted characters, is kept as it is; a 13-digit one has
        ' its first three characters removed.
        If FormatoPago.Length = 13 Then
            FormatoPago = FormatoPago.Remove(0, 3)
        End If
        If FormatoPago.Length = 11 Then
            FormatoPago = "0" & FormatoPago
        End If

    End Function
    ''' <summary>
    ''' Left-pads with zeros to CantDigitos, 8 by default, so 12 becomes 00000012; longer input is
    ''' returned unchanged.
    ''' </summary>
    Private Shared Function DarFormatoCorrelativoFical(ByVal Correlativo As String, Optional CantDigitos As Integer = 8) As String

        Dim NumCorrelativo = Correlativo
        NumCorrelativo = NumCorrelativo.PadLeft(CantDigitos, "0")
        Return NumCorrelativo

    End Function
    Private Shared Function FormatoCantidadOLD(ByVal cantidad As Decimal) As String

        ' FormatNumber follows the current culture, including group separators, and the split
        ' expects a comma as the decimal separator. Without a comma in the text, v(1) does not
        ' exist and an exception is raised. The integer part is padded to 5.
        Dim cant As String = FormatNumber(cantidad, 3)

        cant = RemCurSymbol(cant)

        Dim parteEntera As String
        Dim parteDecimal As String


        '== Separa la parte entera y decimal
        Dim v() As String
        v = cant.Split(",")
        parteEntera = v(0)
        parteDecimal = v(1)

        '=== arma la parte entera con ceros a la izquierda
        parteEntera = parteEntera.Trim.PadLeft(5, "0")
        parteEntera = LTrim(parteEntera)

        '=== arma la parte decimal con ceros a la derecha
        parteDecimal = parteDecimal.Trim.PadRight(3, "0")
        parteDecimal = LTrim(parteDecimal)

        Return parteEntera & parteDecimal

    End Function

    Public Shared Function FormatoDescuentoOLD(ByVal cantidad As Decimal) As String

        ' The same culture-dependent comma split as FormatoCantidadOLD, with 2-character padding
        ' on each side.
        Dim cant As String = FormatNumber(cantidad, 2)

        cant = RemCurSymbol(cant)

        Dim parteEntera As String
        Dim parteDecimal As String


        '== Separa la parte entera y decimal
        Dim v() As String
        v = cant.Split(",")
        parteEntera = v(0)
        parteDecimal = v(1)

        '=== arma la parte entera con ceros a la izquierda
        parteEntera = parteEntera.Trim.PadLeft(2, "0")
        parteEntera = LTrim(parteEntera)

        '=== arma la parte decimal con ceros a la derecha
        parteDecimal = parteDecimal.Trim.PadRight(2, "0")
        parteDecimal = LTrim(parteDecimal)

        Return parteEntera & parteDecimal

    End Function


#End Region

#Region "Funcionales Impresoras"
    ''' <summary>
    ''' Procesa la línea de comentario, elimina placeholders sin valor positivo y envía el comando.
    ''' </summary>
    ''' <param name="formato">Formato string con placeholders (ej: "text{12}-{13}")</param>
    ''' <param name="comando">Comando de impresora (ej: "i00")</param>
    ''' <param name="datos">Array de datos para formato (índices 12 y 13 para placeholders)</param>
    ''' <remarks>
    ''' Limpia placeholders {12} y/o {13} si no tienen valor positivo.
    ''' </remarks>
    Private Shared Sub ProcesarYEnviarComandoComentario(formato As String, comando As String, datos As Object())
        ' Limpiar placeholders sin valor positivo (evitar mostrar {12}/{13} vacíos).
        Dim formatoLimpio As String = formato

        For Each idx As Integer In {12, 13}
            Dim valor As Decimal = 0D
            Dim esValido As Boolean = False
            ' Decimal.TryParse uses the current culture. A value counts only when the index
            ' exists, is not Nothing, parses and is above zero.
            If idx < datos.Length AndAlso datos(idx) IsNot Nothing AndAlso Decimal.TryParse(datos(idx).ToString(), valor) AndAlso valor > 0D Then
                esValido = True
            End If
            If Not esValido Then
                ' The pattern removes the placeholder together with the text leading up to it.
                ' With datos(12) at 0, Puntos: {12:N2} Saldo {13} loses Puntos: {12:N2} and keeps
                ' Saldo {13}.
                Dim patronSeccion As String = "[^\{]*\{" & idx & "[^\}]*\}"
                formatoLimpio = Regex.Replace(formatoLimpio, patronSeccion, "")
            End If
        Next

        ' Enviar la línea
        Dim comentarioAImprimir As String = comando & String.Format(formatoLimpio, datos)
        ' The prefix, such as i02, goes in front of the formatted text. A remaining placeholder
        ' past the end of datos makes String.Format throw before this send, and the send's result
        ' is discarded.
        Dim respuesta = SendCmd(iStatus, iError, comentarioAImprimir)
    End Sub

#End Region


End Class
