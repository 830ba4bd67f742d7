' Drives a fiscal printer through the native tfhkaif.dll library. It opens and closes the port,
' turns invoices, credit notes and debit notes from DataSets into sequences of text commands,
' prints non-fiscal text blocks such as vouchers and quotations, and reads printer status through
' files under HKA_Status in the application folder. Each print method sends its commands one at a
' time through SendCmd, which writes into the shared iStatus and iError fields, so after a
' document those fields hold the codes of its last command. Numbers go out as fixed-width digit
' strings built by the Formato* helpers. Payment data comes straight from the Frm_Pago and
' Frm_NotaCredito forms, and options come from ConfigPOS. ProgramacionInicialHKA shows the
' expected order: open the port, send commands, close the port.
Imports System.Data.SqlClient
Imports System.IO.Ports
Imports System.Drawing.Printing
Imports System.Threading.Thread
Imports System.Management
Imports TfhkaNet.IF
Imports TfhkaNet.IF.VE
''' <summary>
''' ESTE MODULO DE COMANDOS ES EL UTILIZADO PARA PROBAR (Imprimir Desde 0)
''' </summary>
Public Class ImpresionHKA_ComandosOLD
    ''' <summary>
    ''' Shared status and error codes that the SendCmd calls in this class overwrite by reference.
    ''' After a document has been sent they hold the values from its last command, and those are
    ''' what ImprimirFacturaFHKA and ImprimirNotaDebitoFHKA pass to ErrorPrinter on failure.
    ''' </summary>
    Private Shared iError, iStatus As Integer
    Dim r As String
    ''' <summary>
    ''' Holds the last result of OpenFpctrl or CloseFpctrl. ExtraerDocumentoZ declares a local with
    ''' the same name, so it does not touch this field.
    ''' </summary>
    Private Shared bRet As Boolean
    ''' <summary>
    ''' Native entry points of tfhkaif.dll. Status and error are passed ByRef so the library can
    ''' write the printer's status and error codes back into the caller's variables. Strings go by
    ''' value, as command text or as file paths.
    ''' </summary>
    Private Declare Function OpenFpctrl Lib "tfhkaif.dll" (ByVal lpPortName As String) As Boolean
    Private Declare Function CloseFpctrl Lib "tfhkaif.dll" () As Boolean
    Private Declare Function CheckFprinter Lib "tfhkaif.dll" () As Boolean
    Private Declare Function ReadFpStatus Lib "tfhkaif.dll" (ByRef status As Int32, ByRef [error] As Int32) As Boolean

    Private Declare Function SendNcmd Lib "tfhkaif.dll" (ByRef status As Int32, ByRef [error] As Int32, ByVal buffer As String) As Integer
    Private Declare Function SendFileCmd Lib "tfhkaif.dll" (ByRef status As Int32, ByRef [error] As Int32, ByVal file As String) As Integer ' File con comandos en VB
    Private Declare Function UploadStatusCmd Lib "tfhkaif.dll" (ByRef status As Int32, ByRef [error] As Int32, ByVal cmd As String, ByVal file As String) As Boolean ' Guardar en file los datos de la impresora de todos los registros
    Private Declare Function UploadStatusDin Lib "tfhkaif.dll" (ByRef status As Int32, ByRef [error] As Int32, ByVal cmd As String, ByVal Cadena As String) As Boolean ' Guarda en Cadena los datos de la impresora de todos los registros
    Private Declare Function UploadReportCmd Lib "tfhkaif.dll" (ByRef status As Int32, ByRef [error] As Int32, ByVal cmd As String, ByVal file As String) As Boolean 'Obtiene información de memoria fiscal y lo escribe en file 
    ''' <summary>
    ''' Sends one command string and returns whether the library reported success. Every print
    ''' routine below is built from sequences of calls to this function.
    ''' </summary>
    Private Declare Function SendCmd Lib "tfhkaif.dll" (ByRef status As Int32, ByRef [error] As Int32, ByVal cmd As String) As Boolean
    Private Shared ReporteS1 As String = Space(4000)

    ''' <summary>
    ''' Opens the port named by Puerto and returns OpenFpctrl's result, also keeping it in bRet.
    ''' ProgramacionInicialHKA sends commands only after this returns True.
    ''' </summary>
    Shared Function AbrirPuertoFHKA(Puerto As String) As Boolean

        bRet = OpenFpctrl(Puerto)
        If bRet = True Then
            Return True
        Else
            Return False
        End If

    End Function
    ''' <summary>
    ''' Always returns True. CloseFpctrl's own result is kept only in bRet. ProgramacionInicialHKA
    ''' calls this before opening (inside its own Try) and again on each exit path.
    ''' </summary>
    Public Shared Function CerrarPuertoFHKA() As Boolean

        bRet = CloseFpctrl()
        Return True

    End Function
    ''' <summary>
    ''' Sends the single command "0" on the port that is already open and returns whether SendCmd
    ''' succeeded.
    ''' </summary>
    Shared Function AbrirGavetaFHKA(Puerto As String) As Boolean
        Dim cad As String = "0"

        Dim res As Boolean = SendCmd(iStatus, iError, cad)
        If res = True Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Sends the single command "7" and returns SendCmd's result. Like the other one-command
    ''' helpers, it relies on the port being open already.
    ''' </summary>
    Shared Function AnularDocFiscalActualHKA() As Boolean
        Dim cad As String = "7"
        Dim res As Boolean = SendCmd(iStatus, iError, cad)
        If res = True Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Prints a fiscal invoice. Table 0, row 0 of the DataSet holds the header: customer, address,
    ''' global discounts, IGTF and retention amounts. Table 1 holds the item lines. Commands go out
    ''' in this order: header lines, configured header comments, items with serials and discounts,
    ''' global discounts, footer comments, optional barcode, and finally payments with the closing
    ''' "199". Payment rows are read from Frm_Pago's grid, not from the DataSet. Any exception
    ''' inside the Try gives False.
    ''' </summary>
    Shared Function ImprimirFacturaFHKA(ByVal datos As DataSet) As Boolean
        Dim i As Integer
        Dim msj As String = ""
        ' Values for the comment templates: the first row of DT_ComentariosImpresora as an object
        ' array. They fill the header and footer comments and the barcode template. This line runs
        ' before the Try, so an empty table makes Rows(0) throw to the caller instead of returning
        ' False.
        Dim TableComment = DT_ComentariosImpresora.Rows(0).ItemArray

        Try

            Dim cad As String

            Dim bres As Boolean
            Dim primeracad As String
            Dim segundacad As String

            ' Se envia el codigo del cliente 

            cad = "iR* " & datos.Tables(0).Rows(0)("CodCliente")
            ' Every SendCmd result is stored in bres, but only the value left after the final
            ' command decides the return. An earlier header line that fails therefore does not
            ' stop the document.
            bres = SendCmd(iStatus, iError, cad)
            ' se envia el nombre del cliente 
            cad = "iS* " & Mid(datos.Tables(0).Rows(0)("NomCliente"), 1, 20)
            bres = SendCmd(iStatus, iError, cad)

            ' C1 is the prefix of the next free header text line. It starts at "i00", and after
            ' each line sent under it, it is passed to IncDecFunc with "SUMA" before the next line
            ' is built.
            Dim C1 As String = "i00"

            ' The iS* field carries only the first 20 characters of the name. A longer name spills
            ' characters 21 to 55 onto an extra line under C1. Example: a 30-character name sends
            ' characters 1-20 after "iS* " and characters 21-30 after "i00". C1 is passed to
            ' IncDecFunc only when that extra line is actually printed.
            If Len(datos.Tables(0).Rows(0)("NomCliente")) > 20 Then
                cad = String.Format("{0}{1}", C1, Mid(datos.Tables(0).Rows(0)("NomCliente"), 21, 35))
                bres = SendCmd(iStatus, iError, cad)
                C1 = IncDecFunc(C1, "SUMA")
            End If

            ' The POS document number always takes the current C1 line, which is still "i00"
            ' unless the name needed a second line.
            cad = String.Format("{0}Nro Doc POS:", C1) & " " & datos.Tables(0).Rows(0)("NumFactura")
            bres = SendCmd(iStatus, iError, cad)
            C1 = IncDecFunc(C1, "SUMA")

            ' The address is cut into characters 1-28 and 29-88 (Mid with length 60), but the
            ' split is used only when the address is longer than 30 characters. Example: a
            ' 45-character address prints "Direc: " plus characters 1-28, then a second line with
            ' characters 29-45. A 30-character address goes out whole on one line.
            primeracad = Mid(datos.Tables(0).Rows(0)("Direccion"), 1, 28)
            segundacad = Mid(datos.Tables(0).Rows(0)("Direccion"), 29, 60)

            If Len(datos.Tables(0).Rows(0)("Direccion")) > 30 Then
                cad = String.Format("{0}Direc:", C1) & " " & primeracad
                bres = SendCmd(iStatus, iError, cad)

                C1 = IncDecFunc(C1, "SUMA")
                cad = String.Format("{0}", C1) & " " & segundacad
                bres = SendCmd(iStatus, iError, cad)
                C1 = IncDecFunc(C1, "SUMA")

            Else

                cad = String.Format("{0}Direc:", C1) & " " & datos.Tables(0).Rows(0)("Direccion")
                bres = SendCmd(iStatus, iError, cad)
                C1 = IncDecFunc(C1, "SUMA")

            End If

            ' Up to eight configured header templates. Entries that are Nothing or blank are
            ' skipped and do not consume a C1 prefix, so the printed lines stay consecutive.
            Dim Comentarios As String() = {ConfigPOS.ImpresoraFiscal.ComentarioCabecera1, ConfigPOS.ImpresoraFiscal.ComentarioCabecera2,
                                           ConfigPOS.ImpresoraFiscal.ComentarioCabecera3, ConfigPOS.ImpresoraFiscal.ComentarioCabecera4,
                                           ConfigPOS.ImpresoraFiscal.ComentarioCabecera5, ConfigPOS.ImpresoraFiscal.ComentarioCabecera6,
                                           ConfigPOS.ImpresoraFiscal.ComentarioCabecera7, ConfigPOS.ImpresoraFiscal.ComentarioCabecera8}

            ' Recorrer cada línea de comentario y procesarlo
            For Each comentario As String In Comentarios
                Dim comentarioTrimmed As String = If(comentario IsNot Nothing, comentario.ToString().Trim(), "")

                If comentarioTrimmed.Length > 0 Then
                    ' Fills the template with the TableComment values, dropping any part that
                    ' refers to a missing or non-positive rate, and sends it under the current
                    ' prefix.
                    ProcesarYEnviarComandoComentario(comentarioTrimmed, C1, TableComment)
                    C1 = IncDecFunc(C1, "SUMA")
                End If
            Next

            ' Líneas de factura
            Dim DTLineas As New DataTable

            ' With alphabetical ordering on, the lines are sorted by Descripcion into a new table.
            ' CopyToDataTable throws InvalidOperationException when there are no rows, and the
            ' outer Catch turns that into False. Without ordering, a plain copy of table 1 is
            ' used, and an empty table simply prints no items.
            If ConfigPOS.OrdenAlfabeticoImpDoc Then
                DTLineas = (From row In datos.Tables(1).Copy()
                            Order By row.Field(Of String)("Descripcion")
                            Select row).CopyToDataTable()
                DTLineas.TableName = "LINE"
            Else
                DTLineas = datos.Tables(1).Copy
            End If

            For Li = 0 To DTLineas.Rows.Count - 1
                ' A donation line is left out only when its campaign, fetched from the web service
                ' by CodDonativo, has an HDR row whose IncluirEnFactura is false. If the service
                ' returns no tables or no HDR row, the line prints like any other. Each donation
                ' line costs one service call.
                If DTLineas.Rows(Li)("Donativo") Then
                    Dim datosCampDonacion As DataSet
                    datosCampDonacion = Ws.GetCampaniaDonacionSelectByCodigo(DTLineas.Rows(Li)("CodDonativo"))
                    If datosCampDonacion.Tables.Count > 0 Then
                        If datosCampDonacion.Tables("HDR").Rows.Count > 0 Then
                            If Not datosCampDonacion.Tables("HDR").Rows(0)("IncluirEnFactura") Then
                                Continue For
                            End If
                        End If
                    End If
                End If
                Dim Categoria As String
                ' The tax category is chosen by comparing the line's PorcImpuesto with the three
                ' configured rates. The general rate gives "!", the reduced rate a double quote,
                ' the additional rate "#", and any other rate a space. This character starts the
                ' item command.
                If DTLineas.Rows(Li)("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_G Then
                    Categoria = "!"
                ElseIf DTLineas.Rows(Li)("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_R Then
                    Categoria = """"
                ElseIf DTLineas.Rows(Li)("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_A Then
                    Categoria = "#"
                Else
                    Categoria = " "
                End If

                ' Quantities above 999 are split into chunks of at most 999. Each chunk is sent as
                ' its own item line, with its own serial and its share of the discount. Example:
                ' 2500 sends three lines of 999, 999 and 502. A quantity of zero or less sends
                ' nothing for the line.
                Dim cantidad As Decimal = DTLineas.Rows(Li)("Cantidad")
                While cantidad > 999 Or cantidad > 0
                    Dim C2 As Decimal

                    If cantidad > 999 Then
                        C2 = 999
                    Else
                        C2 = cantidad
                    End If

                    ' FormatoPrecio yields 11 digits: 8 integer and 3 decimal. Only the first 10
                    ' are used, so the price goes out as 8 integer digits plus 2 decimals.
                    ' Example: 12.5 becomes "00000012500", giving pricex "00000012" and pricey
                    ' "50".
                    Dim price As String = FormatoPrecio(DTLineas.Rows(Li)("Precio"))
                    Dim cantidad_VECol As String = FormatoCantidad(C2)

                    Dim pricex As String = Mid(price, 1, 8)
                    Dim pricey As String = Mid(price, 9, 2)

                    ' FormatoCantidad yields 5 integer digits followed by 3 decimals, split here
                    ' into those two parts. Example: a chunk of 2.5 becomes "00002500", so
                    ' cantidadx is "00002" and cantidady is "500".
                    Dim cantidadx As String = Mid(cantidad_VECol, 1, 5)
                    Dim cantidady As String = Mid(cantidad_VECol, 6, 3)

                    Dim item As String = ""
                    Dim desc As String = ""


                    ' The line text is built from optional parts. First comes the article code,
                    ' then the barcode after a slash when it differs from the code (compared
                    ' trimmed and upper-cased). Separately comes the description, prefixed with
                    ' the sales unit for non-service articles when unit-of-measure sales are on.
                    ' If both item and description end up blank, the article code is used.
                    If ConfigPOS.ImpresoraFiscal.ImpCodArt Then item = item & DTLineas.Rows(Li)("CodArticulo")
                    If ConfigPOS.ImpresoraFiscal.ImpCodBarArt Then
                        If UCase(Trim(DTLineas.Rows(Li)("CodArticulo"))) <> UCase(Trim(DTLineas.Rows(Li)("CodBarra"))) Then
                            item = item & If(Len(item) > 0, "/", "") & DTLineas.Rows(Li)("CodBarra")
                        End If
                    End If
                    If ConfigPOS.ImpresoraFiscal.ImpDescArt Then desc = desc & DTLineas.Rows(Li)("Descripcion")

                    If ConfigPOS.VentaPorUndMed = True Then
                        If Not DTLineas.Rows(Li)("ArtServicio") Then desc = String.Format("UM: {0} ", DTLineas.Rows(Li)("ArtUMVenta")) & desc
                    End If
                    If Len(Trim(item)) = 0 And Len(Trim(desc)) = 0 Then item = item & DTLineas.Rows(Li)("CodArticulo")

                    If Len(item) > 0 Then

                        ' With the wide description option, the code text prints before the
                        ' description, and the description is cut to the room left within
                        ' LongitudDescripcionHKA. Example: a limit of 40 and item "A123/7890" (9
                        ' characters) leave 31 characters for the description. Without the option,
                        ' only the description prints, cut to the full limit, and item is not
                        ' included.
                        If DescripcionAmpliaHKA Then
                            i = LongitudDescripcionHKA - Len(item)
                            cad = Categoria & pricex & pricey & cantidadx & cantidady & item & If(Len(Trim(desc)) = 0, "", Mid(desc, 1, i))
                        Else
                            i = LongitudDescripcionHKA
                            cad = Categoria & pricex & pricey & cantidadx & cantidady & If(Len(Trim(desc)) = 0, "", Mid(desc, 1, i))
                        End If
                    Else
                        cad = Categoria & pricex & pricey & cantidadx & cantidady & Mid(desc, 1, i)
                    End If


                    ' The full item command is the category, 8+2 price digits, 5+3 quantity
                    ' digits, then the text.
                    bres = SendCmd(iStatus, iError, cad)

                    If bres = False Then
                    Else
                        ' A serial line is sent only after the item command succeeded, only when
                        ' ImpSerialArt is on, and only when the line has a serial. DBNull, Nothing
                        ' and an empty string all count as no serial. Longer serials keep their
                        ' last 20 characters; example: a 25-character serial sends characters 6 to
                        ' 25 after "@".
                        If ConfigPOS.ImpresoraFiscal.ImpSerialArt Then
                            Dim serial As String
                            If IsDBNull(DTLineas.Rows(Li)("Serial")) OrElse IsNothing(DTLineas.Rows(Li)("Serial")) OrElse (DTLineas.Rows(Li)("Serial") = "") Then
                                serial = ""
                            Else
                                If Len(DTLineas.Rows(Li)("Serial")) > 20 Then
                                    Dim t As Integer = Len(DTLineas.Rows(Li)("Serial"))

                                    Dim s As String = DTLineas.Rows(Li)("Serial")
                                    serial = s.Substring(t - 20, 20)
                                Else
                                    serial = DTLineas.Rows(Li)("Serial")
                                End If

                            End If


                            If serial <> "" Then
                                cad = "@" & serial
                                bres = SendCmd(iStatus, iError, cad)
                            End If
                        End If
                    End If


                    ' Descuento de la línea
                    If DTLineas.Rows(Li)("MontoDescuento") > 0 Then

                        ' The line discount is spread evenly over the whole quantity and charged
                        ' per chunk. Example: 30 on a quantity of 1500 is 0.02 per unit, so the
                        ' 999 chunk sends 19.98 and the 501 chunk sends 10.02.
                        ' FormatoDescuentoFidelidad gives 7 integer and 2 decimal digits, so 19.98
                        ' goes out as "q-000001998".
                        Dim Descuento As Decimal = DTLineas.Rows(Li)("MontoDescuento") / DTLineas.Rows(Li)("Cantidad")
                        Dim DescuentoMonto As Decimal = Descuento * C2

                        Dim DescuentoF As String = FormatoDescuentoFidelidad(DescuentoMonto)

                        Dim DescuentoX As String = Mid(DescuentoF, 1, 7)
                        Dim DescuentoY As String = Mid(DescuentoF, 8, 2)
                        cad = "q" & "-" & DescuentoX & DescuentoY
                        bres = SendCmd(iStatus, iError, cad)
                    End If

                    ' Reducing the remaining quantity after each chunk is what ends the While
                    ' loop.
                    cantidad -= C2

                End While
            Next

            ' The loyalty discount from the header is applied after all items. First "3" is sent,
            ' then the amount as "q-" with 7+2 digits, then a text line naming the discount.
            ' Example: 5.5 goes out as "q-000000550".
            If datos.Tables(0).Rows(0)("MontoDescuentoFidel") > 0 Then

                cad = "3"
                bres = SendCmd(iStatus, iError, cad)

                Dim Descuento As Decimal = datos.Tables(0).Rows(0)("MontoDescuentoFidel")

                Dim DescuentoF As String = FormatoDescuentoFidelidad(Descuento)

                Dim DescuentoX As String = Mid(DescuentoF, 1, 7)
                Dim DescuentoY As String = Mid(DescuentoF, 8, 2)
                cad = "q" & "-" & DescuentoX & DescuentoY
                bres = SendCmd(iStatus, iError, cad)
                bres = SendCmd(iStatus, iError, "@Descuento de Fidelización")
            End If

            ' The payment-method discount uses the same three-command sequence. When both
            ' discounts are present, "3" is sent twice.
            If datos.Tables(0).Rows(0)("MontoDescuentoFormPago") > 0 Then

                cad = "3"
                bres = SendCmd(iStatus, iError, cad)

                Dim Descuento As Decimal = datos.Tables(0).Rows(0)("MontoDescuentoFormPago")

                Dim DescuentoF As String = FormatoDescuentoFidelidad(Descuento)

                Dim DescuentoX As String = Mid(DescuentoF, 1, 7)
                Dim DescuentoY As String = Mid(DescuentoF, 8, 2)
                cad = "q" & "-" & DescuentoX & DescuentoY
                bres = SendCmd(iStatus, iError, cad)
                bres = SendCmd(iStatus, iError, "@Descuento por Promocion FP")
            End If

            ' Imprimir los comentarios         
            C1 = "i01"

            ' Recorrer cada línea de comentario y procesarlo                        
            Dim Comentarios_Pie As String() = {ConfigPOS.ImpresoraFiscal.ComentarioPie1, ConfigPOS.ImpresoraFiscal.ComentarioPie2,
                                               ConfigPOS.ImpresoraFiscal.ComentarioPie3, ConfigPOS.ImpresoraFiscal.ComentarioPie4,
                                               ConfigPOS.ImpresoraFiscal.ComentarioPie5, ConfigPOS.ImpresoraFiscal.ComentarioPie6,
                                               ConfigPOS.ImpresoraFiscal.ComentarioPie7, ConfigPOS.ImpresoraFiscal.ComentarioPie8}

            ' Footer comments restart their prefix at "i01" and follow the header rules: blank
            ' entries are skipped without using up a prefix.
            For Each ComentarioPie As String In Comentarios_Pie
                Dim ComentarioPieTrimmed As String = If(ComentarioPie IsNot Nothing, ComentarioPie.ToString().Trim(), "")

                If ComentarioPieTrimmed.Length > 0 Then
                    ProcesarYEnviarComandoComentario(ComentarioPieTrimmed, C1, TableComment)
                    C1 = IncDecFunc(C1, "SUMA")
                End If
            Next


            ' When enabled, the "y" command carries the configured template filled from the same
            ' TableComment values the comments use. It is sent after the footer comments and
            ' before any payment command.
            If ConfigPOS.ImpresoraFiscal.PrintCodBarra Then
                ' Formatear el texto del código de barra usando la plantilla configurada
                Dim msg As String = "y" & String.Format(ConfigPOS.ImpresoraFiscal.ContenidoCodigoBarra.ToString(), TableComment)
                bres = SendCmd(iStatus, iError, msg)
            End If

            'Pagos
            Dim MontoIGTF As Decimal = 0
            Dim BaseIGTF As Decimal = 0
            ' MontoIGTF picks one of the two payment paths below: zero takes the plain path and a
            ' positive value takes the IGTF path. A negative value matches neither, so no payment
            ' or "199" is sent.
            MontoIGTF = datos.Tables(0).Rows(0)("MontoIGTF")
            BaseIGTF = datos.Tables(0).Rows(0)("BaseIGTF")

            If MontoIGTF = 0 Then

                ' A single grid row without credit goes out in the short form, where codes
                ' starting with 1 carry no amount. The two trailing digits of every payment code
                ' are the slot numbers programmed by ProgramarMediosDePago, for example 01
                ' Efectivo, 02 Transferencia, 13 Tarjeta Débito and 17 the invoice retention.
                If Frm_Pago.Grd_Pagos.Rows.Count = 1 And Not Frm_Pago.Btn_Credito.Checked Then
                    '1ro retenciones para aplicar en la NC o Fact

                    If datos.Tables(0).Rows(0)("TotalRetenciones") > 0 And Not ConfigPOS.SumaRetencionEnPago Then
                        ' Retentions are paid first, in slot 17, with a 12-digit amount, unless
                        ' configuration folds them into the payments instead. Example: 150.75
                        ' becomes "217000000015075".
                        cad = "217" & FormatoPago(datos.Tables(0).Rows(0)("TotalRetenciones"))
                        bres = SendCmd(iStatus, iError, cad)
                    End If

                    '2do Obtengo la forma de pago

                    For i = 0 To Frm_Pago.Grd_Pagos.Rows.Count - 1
                        Dim MedioPago As String = Frm_Pago.Grd_Pagos.Rows(i).Cells("TipoCobro").Value

                        ' Grid labels are matched exactly and case-sensitively. Any label not
                        ' listed falls back to slot 01.
                        If MedioPago = "EFECTIVO" Then
                            cad = "101"
                        ElseIf MedioPago = "Transferencia" Then
                            cad = "102"
                        ElseIf MedioPago = "Merchant" Then
                            cad = "104"
                        ElseIf MedioPago = "Transferencia Merchant" Then
                            cad = "105"
                        ElseIf MedioPago = "Pago móvil" Then
                            cad = "106"
                        ElseIf MedioPago = "Cheque" Then
                            cad = "107"
                        ElseIf MedioPago = "Pago Nota de crédito" Or MedioPago = "Anticipo Cliente" Then
                            cad = "108"
                        ElseIf MedioPago = "BioPago" Then
                            cad = "109"
                        ElseIf MedioPago = "Gift Card" Then
                            cad = "110"
                        ElseIf MedioPago = "Wallet" Then
                            cad = "112"
                        ElseIf MedioPago = "Tarjeta débito" Then
                            cad = "113"
                        ElseIf MedioPago = "Tarjeta crédito" Then
                            cad = "114"
                        ElseIf MedioPago = "Cashea" Then
                            cad = "115"
                        Else
                            cad = "101"
                        End If
                        bres = SendCmd(iStatus, iError, cad)
                    Next


                Else

                    ' With several rows or with credit, each row goes out in the long form: a code
                    ' starting with 2, followed by that row's Monto cell formatted by FormatoPago.
                    If datos.Tables(0).Rows(0)("TotalRetenciones") > 0 And Not ConfigPOS.SumaRetencionEnPago Then
                        cad = "217" & FormatoPago(datos.Tables(0).Rows(0)("TotalRetenciones"))
                        bres = SendCmd(iStatus, iError, cad)
                    End If
                    For i = 0 To Frm_Pago.Grd_Pagos.Rows.Count - 1
                        Dim MedioPago As String = Frm_Pago.Grd_Pagos.Rows(i).Cells("TipoCobro").Value

                        If MedioPago = "EFECTIVO" Then
                            cad = "201" & FormatoPago(Frm_Pago.Grd_Pagos.Rows(i).Cells("Monto").Value)
                        ElseIf MedioPago = "Transferencia" Then
                            cad = "202" & FormatoPago(Frm_Pago.Grd_Pagos.Rows(i).Cells("Monto").Value)
                        ElseIf MedioPago = "Merchant" Then
                            cad = "204" & FormatoPago(Frm_Pago.Grd_Pagos.Rows(i).Cells("Monto").Value)
                        ElseIf MedioPago = "Transferencia Merchant" Then
                            cad = "205" & FormatoPago(Frm_Pago.Grd_Pagos.Rows(i).Cells("Monto").Value)
                        ElseIf MedioPago = "Pago móvil" Then
                            cad = "206" & FormatoPago(Frm_Pago.Grd_Pagos.Rows(i).Cells("Monto").Value)
                        ElseIf MedioPago = "Cheque" Then
                            cad = "207" & FormatoPago(Frm_Pago.Grd_Pagos.Rows(i).Cells("Monto").Value)
                        ElseIf MedioPago = "Pago Nota de crédito" Or MedioPago = "Anticipo Cliente" Then
                            cad = "208" & FormatoPago(Frm_Pago.Grd_Pagos.Rows(i).Cells("Monto").Value)
                        ElseIf MedioPago = "BioPago" Then
                            cad = "209" & FormatoPago(Frm_Pago.Grd_Pagos.Rows(i).Cells("Monto").Value)
                        ElseIf MedioPago = "Gift Card" Then
                            cad = "210" & FormatoPago(Frm_Pago.Grd_Pagos.Rows(i).Cells("Monto").Value)
                        ElseIf MedioPago = "Wallet" Then
                            cad = "212" & FormatoPago(Frm_Pago.Grd_Pagos.Rows(i).Cells("Monto").Value)
                        ElseIf MedioPago = "Tarjeta débito" Then
                            cad = "213" & FormatoPago(Frm_Pago.Grd_Pagos.Rows(i).Cells("Monto").Value)
                        ElseIf MedioPago = "Tarjeta crédito" Then
                            cad = "214" & FormatoPago(Frm_Pago.Grd_Pagos.Rows(i).Cells("Monto").Value)
                        ElseIf MedioPago = "Cashea" Then
                            cad = "215" & FormatoPago(Frm_Pago.Grd_Pagos.Rows(i).Cells("Monto").Value)
                        Else
                            cad = "201" & FormatoPago(Frm_Pago.Grd_Pagos.Rows(i).Cells("Monto").Value)
                        End If
                        bres = SendCmd(iStatus, iError, cad)
                    Next

                    ' Credit adds "103" (slot 03, "Fact. a Crédito") without an amount. "101" is
                    ' then sent in every case after the rows.
                    If Frm_Pago.Btn_Credito.Checked Then
                        cad = "103"
                        bres = SendCmd(iStatus, iError, cad)
                    End If

                    cad = "101"
                    bres = SendCmd(iStatus, iError, cad)

                End If

                'Total
                cad = "199"
                bres = SendCmd(iStatus, iError, cad)
            End If

            If MontoIGTF > 0 Then

                ' The amount payable in local currency is the form's total to pay minus the IGTF
                ' base. Example: 1000 to pay with a base of 400 leaves 600, so the local payment
                ' rows are sent. If the difference is 0 or less, they are skipped. Each row still
                ' sends its own Monto cell, not this difference.
                Dim MontoPagar As Decimal = CDec(Frm_Pago.Txt_aPagar.Text) - BaseIGTF

                '2do las formas de pago sin IGTF
                'A partir de los medios de pago en LOCAL
                If MontoPagar > 0 Then
                    For i = 0 To Frm_Pago.Grd_Pagos.Rows.Count - 1
                        Dim MedioPago As String = Frm_Pago.Grd_Pagos.Rows(i).Cells("TipoCobro").Value
                        ' ComentarioUSD marks a row paid in foreign currency. An empty value means
                        ' local currency, which is what the "Transferencia Merchant" test relies
                        ' on.
                        Dim MonedaPago As String = Frm_Pago.Grd_Pagos.Rows(i).Cells("ComentarioUSD").Value

                        If MedioPago = "EFECTIVO" Then
                            cad = "201" & FormatoPago(Frm_Pago.Grd_Pagos.Rows(i).Cells("Monto").Value)
                        ElseIf MedioPago = "Transferencia" Then
                            cad = "202" & FormatoPago(Frm_Pago.Grd_Pagos.Rows(i).Cells("Monto").Value)
                        ElseIf MedioPago = "Merchant" Then
                            cad = "204" & FormatoPago(Frm_Pago.Grd_Pagos.Rows(i).Cells("Monto").Value)
                        ElseIf MedioPago = "Transferencia Merchant" And MonedaPago = "" Then
                            cad = "205" & FormatoPago(Frm_Pago.Grd_Pagos.Rows(i).Cells("Monto").Value)
                        ElseIf MedioPago = "Pago móvil" Then
                            cad = "206" & FormatoPago(Frm_Pago.Grd_Pagos.Rows(i).Cells("Monto").Value)
                        ElseIf MedioPago = "Cheque" Then
                            cad = "207" & FormatoPago(Frm_Pago.Grd_Pagos.Rows(i).Cells("Monto").Value)
                        ElseIf MedioPago = "Pago Nota de crédito" Or MedioPago = "Anticipo Cliente" Then
                            cad = "208" & FormatoPago(Frm_Pago.Grd_Pagos.Rows(i).Cells("Monto").Value)
                        ElseIf MedioPago = "BioPago" Then
                            cad = "209" & FormatoPago(Frm_Pago.Grd_Pagos.Rows(i).Cells("Monto").Value)
                        ElseIf MedioPago = "Gift Card" Then
                            cad = "210" & FormatoPago(Frm_Pago.Grd_Pagos.Rows(i).Cells("Monto").Value)
                        ElseIf MedioPago = "Cashea" Then
                            cad = "215" & FormatoPago(Frm_Pago.Grd_Pagos.Rows(i).Cells("Monto").Value)
                        ElseIf MedioPago = "Wallet" Then
                            cad = "212" & FormatoPago(Frm_Pago.Grd_Pagos.Rows(i).Cells("Monto").Value)
                        ElseIf MedioPago = "Tarjeta débito" Then
                            cad = "213" & FormatoPago(Frm_Pago.Grd_Pagos.Rows(i).Cells("Monto").Value)
                        ElseIf MedioPago = "Tarjeta crédito" Then
                            cad = "214" & FormatoPago(Frm_Pago.Grd_Pagos.Rows(i).Cells("Monto").Value)
                        ElseIf MedioPago = "Tarjeta alimentación" Then
                            cad = "201" & FormatoPago(Frm_Pago.Grd_Pagos.Rows(i).Cells("Monto").Value)
                        ElseIf MedioPago = "Efectivo OM" Or MedioPago.ToUpper() = "IGTF" _
                        Or (ConfigPOS.IGTF.CobrarIGTFEnTransfOM AndAlso (MedioPago = "Transferencia OM" Or (MedioPago = "Transferencia Merchant" And MonedaPago <> ""))) Then
                            ' Foreign-currency rows are left to the closing slot 21: "Efectivo
                            ' OM", any "IGTF" row, and, when CobrarIGTFEnTransfOM is on,
                            ' "Transferencia OM" or a "Transferencia Merchant" with a currency
                            ' note. With that option off, such a Merchant transfer falls through
                            ' to slot 01 with its amount.
                            Continue For
                        Else
                            cad = "201" & FormatoPago(Frm_Pago.Grd_Pagos.Rows(i).Cells("Monto").Value)
                        End If
                        bres = SendCmd(iStatus, iError, cad)
                    Next
                End If

                'Si a Credito

                If Frm_Pago.Btn_Credito.Checked Then
                    ' On credit, this path sends slot 03 with the header's unapplied amount,
                    ' whereas the plain path sends "103" without an amount.
                    cad = "203" & FormatoPago(datos.Tables(0).Rows(0)("MontoSinAplicar"))
                    bres = SendCmd(iStatus, iError, cad)
                End If

                If datos.Tables(0).Rows(0)("TotalRetenciones") > 0 And Not ConfigPOS.SumaRetencionEnPago Then
                    cad = "217" & FormatoPago(datos.Tables(0).Rows(0)("TotalRetenciones"))
                    bres = SendCmd(iStatus, iError, cad)
                End If

                'Si es IGTF completo
                cad = "121"
                ' Slot 21 ("Pago en Divisas") is sent without an amount to settle what remains,
                ' followed by "199" as in the plain path.
                bres = SendCmd(iStatus, iError, cad)

                cad = "199"
                bres = SendCmd(iStatus, iError, cad)

            End If

            ' Only the status of the last command reaches this test. On failure the status and
            ' error codes are turned into a message by ErrorPrinter, and the method returns False.
            If bres = True Then
                Return True

            Else
                msj = ErrorPrinter(iStatus, iError)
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
    ''' Asks for an invoice reprint. Characters 2 to 8 of NDocumento, left-padded with zeros to 7,
    ''' are sent twice after "RF". Example: "F123" becomes "0000123", giving "RF00001230000123".
    ''' Exceptions give False.
    ''' </summary>
    Shared Function ReImprimirFacturaFHKA(NDocumento As String) As Boolean

        Try

            NDocumento = Mid(NDocumento, 2, 7)

            If Len(NDocumento) < 7 Then
                NDocumento = NDocumento.PadLeft(7, "0")
            End If

            Dim cad As String = String.Format("RF{0}{1}", NDocumento, NDocumento)
            Dim bres = SendCmd(iStatus, iError, cad)
            If bres = True Then
                Return True
            Else
                Return False

            End If

        Catch
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Prints a credit note from a DataSet shaped like the invoice one. Instead of an address and
    ''' comments, the header carries the affected invoice number, printer serial and date. Items use
    ''' d0-d3 tax prefixes and 9+2-digit line discounts. The closing payments depend on the IGTF
    ''' amount shown in Frm_NotaCredito, not on the DataSet. Returns the last command's result, or
    ''' False on any exception.
    ''' </summary>
    Shared Function ImprimirNotaCreditoFHKA(Datos As DataSet) As Boolean
        Dim i As Integer

        Try

            Dim cad As String
            Dim C1 As String

            Dim bres As Boolean
            Dim itemTax As String

            ' C1 is used only for the overflow name line and the cashier line, because credit
            ' notes print no configured comments.
            C1 = "i00"

            ' Se envia el codigo del cliente 
            cad = "iR* " & Datos.Tables(0).Rows(0)("CodCliente")
            bres = SendCmd(iStatus, iError, cad)

            ' se envia el nombre del cliente 
            cad = "iS* " & Mid(Datos.Tables(0).Rows(0)("NomCliente"), 1, 20)
            bres = SendCmd(iStatus, iError, cad)

            If Len(Datos.Tables(0).Rows(0)("NomCliente")) > 20 Then
                cad = String.Format("{0}{1}", C1, Mid(Datos.Tables(0).Rows(0)("NomCliente"), 21, 35))
                bres = SendCmd(iStatus, iError, cad)
                C1 = IncDecFunc(C1, "SUMA")
            End If

            'Se envia el numero de factura que se va a anular 
            cad = "iF* " & Datos.Tables(0).Rows(0)("NumFactFiscalAfectada")
            bres = SendCmd(iStatus, iError, cad)

            ' The affected document is identified by three commands sent in this order: its fiscal
            ' number, the serial of the printer that issued it after "iI*:", and its date after
            ' "iD0". FormatDateTime with ShortDate follows the current culture, so the date text
            ' depends on the machine's regional settings.
            cad = "iI*:" & Datos.Tables(0).Rows(0)("SerialImpresoraFiscalAfectada")
            bres = SendCmd(iStatus, iError, cad)

            cad = "iD0" & FormatDateTime(Datos.Tables(0).Rows(0)("FechaFactura"), DateFormat.ShortDate)
            bres = SendCmd(iStatus, iError, cad)

            ' Cashier name and POS note number share one text line, for example "i00Cajero: <name>
            ' POS: <number>" when the customer name fit in 20 characters.
            cad = String.Format("{0}Cajero:", C1) & " " & Datos.Tables(0).Rows(0)("NombreVendedorPOS") & "  " & "POS:" & " " & Datos.Tables(0).Rows(0)("NumNota")
            bres = SendCmd(iStatus, iError, cad)
            C1 = IncDecFunc(C1, "SUMA")

            'Lineas que se imprimen
            Dim DTLineas As New DataTable

            If ConfigPOS.OrdenAlfabeticoImpDoc Then
                DTLineas = (From row In Datos.Tables(1).Copy()
                            Order By row.Field(Of String)("Descripcion")
                            Select row).CopyToDataTable()
                DTLineas.TableName = "LINE"
            Else
                DTLineas = Datos.Tables(1).Copy
            End If

            ' Donation lines are filtered exactly as in ImprimirFacturaFHKA, with one web service
            ' call per donation line.
            For Li = 0 To DTLineas.Rows.Count - 1
                If DTLineas.Rows(Li)("Donativo") Then
                    Dim datosCampDonacion As DataSet
                    datosCampDonacion = Ws.GetCampaniaDonacionSelectByCodigo(DTLineas.Rows(Li)("CodDonativo"))
                    If datosCampDonacion.Tables.Count > 0 Then
                        If datosCampDonacion.Tables("HDR").Rows.Count > 0 Then
                            If Not datosCampDonacion.Tables("HDR").Rows(0)("IncluirEnFactura") Then
                                Continue For
                            End If
                        End If
                    End If
                End If
                'd0 el valor corresponde el iva % exento
                'd1 el valor corresponde el iva % general
                'd2 el valor corresponde el iva % reducido 
                'd3 el valor corresponde el iva % adicional
                If DTLineas.Rows(Li)("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_G Then
                    itemTax = "d1"
                ElseIf DTLineas.Rows(Li)("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_R Then
                    itemTax = "d2"
                ElseIf DTLineas.Rows(Li)("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_A Then
                    itemTax = "d3"
                Else
                    itemTax = "d0"
                End If

                ' Uses the same 999-unit chunking and the same price and quantity layout as the
                ' invoice. Only the tax prefix, the serial prefix "B" and the discount width
                ' differ.
                Dim cantidad As Decimal = DTLineas.Rows(Li)("Cantidad")

                While cantidad > 999 Or cantidad > 0
                    Dim C2 As Decimal
                    If cantidad > 999 Then
                        C2 = 999
                    Else
                        C2 = cantidad
                    End If

                    Dim price As String = FormatoPrecio(DTLineas.Rows(Li)("Precio"))
                    Dim cantidad_VECol As String = FormatoCantidad(C2)

                    Dim pricex As String = Mid(price, 1, 8)
                    Dim pricey As String = Mid(price, 9, 2)

                    Dim cantidadx As String = Mid(cantidad_VECol, 1, 5)
                    Dim cantidady As String = Mid(cantidad_VECol, 6, 3)

                    Dim item As String = ""
                    Dim desc As String = ""


                    ' Unlike the invoice, the barcode is never added to the item text here.
                    If ConfigPOS.ImpresoraFiscal.ImpCodArt Then item = item & DTLineas.Rows(Li)("CodArticulo")
                    If ConfigPOS.ImpresoraFiscal.ImpDescArt Then desc = desc & DTLineas.Rows(Li)("Descripcion")

                    If ConfigPOS.VentaPorUndMed = True Then
                        If Not DTLineas.Rows(Li)("ArtServicio") Then desc = String.Format("UM: {0} ", DTLineas.Rows(Li)("ArtUMVenta")) & desc
                    End If
                    If Len(Trim(item)) = 0 And Len(Trim(desc)) = 0 Then item = item & DTLineas.Rows(Li)("CodArticulo")

                    If Len(item) > 0 Then
                        If DescripcionAmpliaHKA Then
                            i = LongitudDescripcionHKA - Len(item)
                            cad = itemTax & pricex & pricey & cantidadx & cantidady & item & If(Len(Trim(desc)) = 0, "", Mid(desc, 1, i))
                        Else
                            i = LongitudDescripcionHKA
                            cad = itemTax & pricex & pricey & cantidadx & cantidady & If(Len(Trim(desc)) = 0, "", Mid(desc, 1, i))
                        End If
                    Else
                        cad = itemTax & pricex & pricey & cantidadx & cantidady & Mid(desc, 1, i)
                    End If

                    bres = SendCmd(iStatus, iError, cad)

                    If bres = False Then
                    Else
                        If ConfigPOS.ImpresoraFiscal.ImpSerialArt Then
                            Dim serial As String
                            If IsDBNull(DTLineas.Rows(Li)("Serial")) OrElse IsNothing(DTLineas.Rows(Li)("Serial")) OrElse (DTLineas.Rows(Li)("Serial") = "") Then
                                serial = ""
                            Else
                                If Len(DTLineas.Rows(Li)("Serial")) > 20 Then
                                    Dim t As Integer = Len(DTLineas.Rows(Li)("Serial"))

                                    Dim s As String = DTLineas.Rows(Li)("Serial")
                                    serial = s.Substring(t - 20, 20)
                                Else
                                    serial = DTLineas.Rows(Li)("Serial")
                                End If

                            End If


                            If serial <> "" Then
                                cad = "B" & serial
                                bres = SendCmd(iStatus, iError, cad)
                            End If
                        End If
                    End If


                    ' Descuento de la línea
                    If DTLineas.Rows(Li)("MontoDescuento") > 0 Then

                        ' The discount per chunk is computed as in the invoice, but
                        ' FormatoDescuento gives 9 integer and 2 decimal digits. Example: 19.98
                        ' becomes "00000001998", so the command is "q-00000001998".
                        Dim Descuento As Decimal = DTLineas.Rows(Li)("MontoDescuento") / DTLineas.Rows(Li)("Cantidad")
                        Dim DescuentoMonto As Decimal = Descuento * C2

                        Dim DescuentoF As String = FormatoDescuento(DescuentoMonto)

                        Dim DescuentoX As String = Mid(DescuentoF, 1, 9)
                        Dim DescuentoY As String = Mid(DescuentoF, 10, 2)
                        cad = "q" & "-" & DescuentoX & DescuentoY
                        bres = SendCmd(iStatus, iError, cad)
                    End If

                    cantidad -= C2
                End While
            Next

            ' Global discounts use the same 7+2-digit format and the same "3", amount, text
            ' sequence as the invoice.
            If Datos.Tables(0).Rows(0)("MontoDescuentoFidel") > 0 Then

                cad = "3"
                bres = SendCmd(iStatus, iError, cad)
                Dim Descuento = CDec(Datos.Tables(0).Rows(0)("MontoDescuentoFidel"))

                Dim DescuentoF As String = FormatoDescuentoFidelidad(Descuento)

                Dim DescuentoX As String = Mid(DescuentoF, 1, 7)
                Dim DescuentoY As String = Mid(DescuentoF, 8, 2)
                cad = "q" & "-" & DescuentoX & DescuentoY
                bres = SendCmd(iStatus, iError, cad)
                bres = SendCmd(iStatus, iError, "@Descuento de Fidelización")
            End If

            If Datos.Tables(0).Rows(0)("MontoDescuentoFormPago") > 0 Then

                cad = "3"
                bres = SendCmd(iStatus, iError, cad)
                Dim Descuento = CDec(Datos.Tables(0).Rows(0)("MontoDescuentoFormPago"))

                Dim DescuentoF As String = FormatoDescuentoFidelidad(Descuento)

                Dim DescuentoX As String = Mid(DescuentoF, 1, 7)
                Dim DescuentoY As String = Mid(DescuentoF, 8, 2)
                cad = "q" & "-" & DescuentoX & DescuentoY
                bres = SendCmd(iStatus, iError, cad)
                bres = SendCmd(iStatus, iError, "@Descuento por Promocion FP")
            End If

            ' The IGTF amount comes from the credit note form. RemCurSymbol drops any leading
            ' currency text and turns an empty box into "0". A zero amount takes the plain close:
            ' the retention in slot 18, then slot 19 without an amount (sent again if the first
            ' attempt fails), then "199".
            If CDec(RemCurSymbol(Frm_NotaCredito.Txt_IGTF.Text)) = 0 Then
                If Datos.Tables(0).Rows(0)("TotalRetenciones") > 0 And Not ConfigPOS.SumaRetencionEnPago Then
                    cad = "218" & FormatoPago(Datos.Tables(0).Rows(0)("TotalRetenciones"))
                    bres = SendCmd(iStatus, iError, cad)
                End If
                cad = "119"
                bres = SendCmd(iStatus, iError, cad)
                If bres = False Then
                    cad = "119"
                    bres = SendCmd(iStatus, iError, cad)
                End If


                cad = "199"
                bres = SendCmd(iStatus, iError, cad)
            End If

            If CDec(RemCurSymbol(Frm_NotaCredito.Txt_IGTF.Text)) > 0 Then

                ' Only the part not subject to IGTF is paid explicitly, in slot 19 with its
                ' amount. Example: a total of 500 with an IGTF base of 200 sends
                ' "219000000030000". The rest is then settled in slot 21 without an amount.
                Dim MontoPagar As Decimal = CDec(RemCurSymbol(Frm_NotaCredito.Txt_Total.Text)) - CDec(RemCurSymbol(Frm_NotaCredito.Txt_BaseIGTF.Text))

                'Primero a Pagar
                If MontoPagar > 0 Then
                    cad = "219" & FormatoPago(MontoPagar)
                    bres = SendCmd(iStatus, iError, cad)
                End If

                If Datos.Tables(0).Rows(0)("TotalRetenciones") > 0 And Not ConfigPOS.SumaRetencionEnPago Then
                    cad = "218" & FormatoPago(Datos.Tables(0).Rows(0)("TotalRetenciones"))
                    bres = SendCmd(iStatus, iError, cad)
                End If

                cad = "121"
                bres = SendCmd(iStatus, iError, cad)

                cad = "199"
                bres = SendCmd(iStatus, iError, cad)

            End If

            If bres = True Then
                Return True
            Else
                Return False

            End If
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Same number handling as ReImprimirFacturaFHKA, sent with the "RC" prefix.
    ''' </summary>
    Shared Function ReImprimirNotaCreditoFHKA(NDocumento As String) As Boolean

        Try

            NDocumento = Mid(NDocumento, 2, 7)

            If Len(NDocumento) < 7 Then
                NDocumento = NDocumento.PadLeft(7, "0")
            End If

            Dim cad As String = String.Format("RC{0}{1}", NDocumento, NDocumento)
            Dim bres = SendCmd(iStatus, iError, cad)

            If bres = True Then
                Return True
            Else
                Return False

            End If

        Catch
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Prints a debit note based on an earlier fiscal ticket. The header holds the customer, the
    ''' base document's number, printer serial and date, a cashier line, a POS number line, and the
    ''' address (on two lines when longer than 30 characters). Items use a prefix made of a
    ''' typographic left quote and a digit 0-3, with serial and 9+2 discount lines as in the credit
    ''' note. Payment is fixed: an optional retention in slot 17, slot 01 without an amount, then
    ''' "199".
    ''' </summary>
    Shared Function ImprimirNotaDebitoFHKA(ByVal datos As DataSet) As Boolean
        Dim i As Integer
        Dim msg As String
        Dim cad As String
        Dim C1 As String

        Dim bres As Boolean
        Dim msj As String = ""
        ' Loaded before the Try, so an empty DT_ComentariosImpresora raises to the caller instead
        ' of returning False. Here it only feeds the barcode template.
        Dim TableComment = DT_ComentariosImpresora.Rows(0).ItemArray
        Dim itemTax As String
        Dim SubTotalDoc As Decimal = 0
        Dim Columnas As Integer = 10
        Dim posPrecio As Integer = 0

        Dim primeracad As String
        Dim segundacad As String

        Try

            C1 = "i00"

            ' Se envia el codigo del cliente 
            cad = "iR* " & datos.Tables(0).Rows(0)("CodCliente")
            bres = SendCmd(iStatus, iError, cad)

            ' se envia el nombre del cliente 
            cad = "iS* " & Mid(datos.Tables(0).Rows(0)("NomCliente"), 1, 20)
            bres = SendCmd(iStatus, iError, cad)

            If Len(datos.Tables(0).Rows(0)("NomCliente")) > 20 Then
                cad = String.Format("{0}{1}", C1, Mid(datos.Tables(0).Rows(0)("NomCliente"), 21, 35))
                bres = SendCmd(iStatus, iError, cad)
                C1 = IncDecFunc(C1, "SUMA")
            End If

            cad = "iF* " & datos.Tables(0).Rows(0)("NumTicketFiscalBase")
            bres = SendCmd(iStatus, iError, cad)


            cad = "iI*:" & datos.Tables(0).Rows(0)("SerialImpresoraDocBase")
            bres = SendCmd(iStatus, iError, cad)

            cad = "iD0" & FormatDateTime(datos.Tables(0).Rows(0)("FechaDocBase"), DateFormat.ShortDate)
            bres = SendCmd(iStatus, iError, cad)

            cad = String.Format("{0}Cajero:", C1) & " " & datos.Tables(0).Rows(0)("NombreVendedorPOS")
            bres = SendCmd(iStatus, iError, cad)
            C1 = IncDecFunc(C1, "SUMA")

            cad = String.Format("{0}Nro Doc POS:", C1) & " " & datos.Tables(0).Rows(0)("NumNota")
            bres = SendCmd(iStatus, iError, cad)
            C1 = IncDecFunc(C1, "SUMA")

            ' The debit note splits the address into characters 1-30 and 31-90, matching its
            ' length test, whereas the invoice splits at 28.
            primeracad = Mid(datos.Tables(0).Rows(0)("Direccion"), 1, 30)
            segundacad = Mid(datos.Tables(0).Rows(0)("Direccion"), 31, 60)

            If Len(datos.Tables(0).Rows(0)("Direccion")) > 30 Then
                cad = String.Format("{0}Direc:", C1) & " " & primeracad
                bres = SendCmd(iStatus, iError, cad)

                C1 = IncDecFunc(C1, "SUMA")
                cad = String.Format("{0}", C1) & " " & segundacad
                bres = SendCmd(iStatus, iError, cad)
                C1 = IncDecFunc(C1, "SUMA")

            Else

                cad = String.Format("{0}Direc:", C1) & " " & datos.Tables(0).Rows(0)("Direccion")
                bres = SendCmd(iStatus, iError, cad)
                C1 = IncDecFunc(C1, "SUMA")

            End If

            ' Líneas de factura
            Dim DTLineas As New DataTable

            If ConfigPOS.OrdenAlfabeticoImpDoc Then
                DTLineas = (From row In datos.Tables(1).Copy()
                            Order By row.Field(Of String)("Descripcion")
                            Select row).CopyToDataTable()
                DTLineas.TableName = "LINE"
            Else
                DTLineas = datos.Tables(1).Copy
            End If

            ' Every line prints here, donation lines included, because there is no campaign
            ' lookup.
            For Li = 0 To DTLineas.Rows.Count - 1

                ' The tax prefix is a left single quote followed by 1, 2 or 3 for the general,
                ' reduced and additional rates, and by 0 for any other rate.
                If DTLineas.Rows(Li)("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_G Then
                    itemTax = "‘1"
                ElseIf DTLineas.Rows(Li)("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_R Then
                    itemTax = "‘2"
                ElseIf DTLineas.Rows(Li)("PorcImpuesto") = ConfigPOS.ImpresoraFiscal.PorcImp_A Then
                    itemTax = "‘3"
                Else
                    itemTax = "‘0"
                End If

                Dim cantidad As Decimal = DTLineas.Rows(Li)("Cantidad")

                While cantidad > 999 Or cantidad > 0
                    Dim C2 As Decimal
                    If cantidad > 999 Then
                        C2 = 999
                    Else
                        C2 = cantidad
                    End If

                    Dim price As String = FormatoPrecio(DTLineas.Rows(Li)("Precio"))
                    Dim cantidad_VECol As String = FormatoCantidad(C2)

                    Dim pricex As String = Mid(price, 1, 8)
                    Dim pricey As String = Mid(price, 9, 2)

                    Dim cantidadx As String = Mid(cantidad_VECol, 1, 5)
                    Dim cantidady As String = Mid(cantidad_VECol, 6, 3)

                    Dim item As String = ""
                    Dim desc As String = ""


                    If ConfigPOS.ImpresoraFiscal.ImpCodArt Then item = item & DTLineas.Rows(Li)("CodArticulo")
                    If ConfigPOS.ImpresoraFiscal.ImpCodBarArt Then
                        If UCase(Trim(DTLineas.Rows(Li)("CodArticulo"))) <> UCase(Trim(DTLineas.Rows(Li)("CodBarra"))) Then
                            item = item & If(Len(item) > 0, "/", "") & DTLineas.Rows(Li)("CodBarra")
                        End If
                    End If
                    If ConfigPOS.ImpresoraFiscal.ImpDescArt Then desc = desc & DTLineas.Rows(Li)("Descripcion")

                    If ConfigPOS.VentaPorUndMed = True Then
                        If Not DTLineas.Rows(Li)("ArtServicio") Then desc = String.Format("UM: {0} ", DTLineas.Rows(Li)("ArtUMVenta")) & desc
                    End If

                    If Len(Trim(item)) = 0 And Len(Trim(desc)) = 0 Then item = item & DTLineas.Rows(Li)("CodArticulo")

                    If Len(item) > 0 Then
                        If DescripcionAmpliaHKA Then
                            i = LongitudDescripcionHKA - Len(item)
                            cad = itemTax & pricex & pricey & cantidadx & cantidady & item & If(Len(Trim(desc)) = 0, "", Mid(desc, 1, i))
                        Else
                            i = LongitudDescripcionHKA
                            cad = itemTax & pricex & pricey & cantidadx & cantidady & If(Len(Trim(desc)) = 0, "", Mid(desc, 1, i))
                        End If
                    Else
                        cad = itemTax & pricex & pricey & cantidadx & cantidady & Mid(desc, 1, i)
                    End If


                    bres = SendCmd(iStatus, iError, cad)
                    ' Serials are sent with the "B" prefix even when the item command failed.
                    ' Longer values keep their last 20 characters.
                    If ConfigPOS.ImpresoraFiscal.ImpSerialArt Then
                        Dim serial As String
                        If IsDBNull(DTLineas.Rows(Li)("Serial")) OrElse IsNothing(DTLineas.Rows(Li)("Serial")) OrElse (DTLineas.Rows(Li)("Serial") = "") Then
                            serial = ""
                        Else
                            If Len(DTLineas.Rows(Li)("Serial")) > 20 Then
                                Dim t As Integer = Len(DTLineas.Rows(Li)("Serial"))

                                Dim s As String = DTLineas.Rows(Li)("Serial")
                                serial = s.Substring(t - 20, 20)
                            Else
                                serial = DTLineas.Rows(Li)("Serial")
                            End If

                        End If


                        If serial <> "" Then
                            cad = "B" & serial
                            bres = SendCmd(iStatus, iError, cad)
                        End If
                    End If

                    ' Descuento de la línea
                    If DTLineas.Rows(Li)("MontoDescuento") > 0 Then

                        Dim Descuento As Decimal = DTLineas.Rows(Li)("MontoDescuento") / DTLineas.Rows(Li)("Cantidad")
                        Dim DescuentoMonto As Decimal = Descuento * C2

                        Dim DescuentoF As String = FormatoDescuento(DescuentoMonto)

                        Dim DescuentoX As String = Mid(DescuentoF, 1, 9)
                        Dim DescuentoY As String = Mid(DescuentoF, 10, 2)
                        cad = "q" & "-" & DescuentoX & DescuentoY
                        bres = SendCmd(iStatus, iError, cad)
                    End If

                    cantidad -= C2
                End While

            Next

            ' The barcode template is filled from TableComment, as in the invoice.
            If ConfigPOS.ImpresoraFiscal.PrintCodBarra Then
                msg = "y" & String.Format(ConfigPOS.ImpresoraFiscal.ContenidoCodigoBarra.ToString(), TableComment)
                bres = SendCmd(iStatus, iError, msg)
            End If

            'Cancelación
            If datos.Tables(0).Rows(0)("TotalRetenciones") > 0 And Not ConfigPOS.SumaRetencionEnPago Then
                cad = "217" & FormatoPago(datos.Tables(0).Rows(0)("TotalRetenciones"))
                bres = SendCmd(iStatus, iError, cad)
            End If
            ' The debit note always closes with slot 01 without an amount. It never reads the
            ' payment grid and takes no IGTF path.
            cad = "101"
            bres = SendCmd(iStatus, iError, cad)

            'Total
            cad = "199"
            bres = SendCmd(iStatus, iError, cad)


            If bres = True Then
                Return True
            Else
                msj = ErrorPrinter(iStatus, iError)
                Try
                Catch ex As Exception

                End Try

                Return False
            End If


        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same number handling as the other reprint methods, with the "RD" prefix.
    ''' </summary>
    Shared Function ReImprimirNotaDebitoFHKA(NDocumento As String) As Boolean

        Try

            NDocumento = Mid(NDocumento, 2, 7)

            If Len(NDocumento) < 7 Then
                NDocumento = NDocumento.PadLeft(7, "0")
            End If

            Dim cad As String = String.Format("RD{0}{1}", NDocumento, NDocumento)
            Dim bres = SendCmd(iStatus, iError, cad)

            If bres = True Then
                Return True
            Else
                Return False

            End If

        Catch
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Prints a voucher as a non-fiscal text block. A title line comes first, then one "800" line
    ''' per carriage-return-separated part of mensaje with line feeds removed, then "810". Example:
    ''' "A" CR LF "B" produces "800A" and "800B". Only the result of the final "810" is returned.
    ''' </summary>
    Shared Function Voucher(mensaje As String) As Boolean
        ' El mensaje debe ser el voucher enviado por el merchant

        Dim cad = "800                    MERCHANT"


        Dim bres = SendCmd(iStatus, iError, cad)

        Dim lineas As String()
        lineas = mensaje.Split(Chr(13))


        For i = 0 To lineas.Count - 1

            Dim msg As String = lineas(i).Replace(Chr(10), "")
            cad = "800" & msg
            bres = SendCmd(iStatus, iError, cad)
        Next

        cad = "810"
        bres = SendCmd(iStatus, iError, cad)

        Return bres
    End Function
    ''' <summary>
    ''' Same layout as Voucher; only the title line differs.
    ''' </summary>
    Shared Function VoucherSitef(mensaje As String) As Boolean

        Dim cad = "800                    SITEF"

        Dim bres = SendCmd(iStatus, iError, cad)

        Dim lineas As String()
        lineas = mensaje.Split(Chr(13))


        For i = 0 To lineas.Count - 1

            Dim msg As String = lineas(i).Replace(Chr(10), "")
            cad = "800" & msg
            bres = SendCmd(iStatus, iError, cad)
        Next

        cad = "810"
        bres = SendCmd(iStatus, iError, cad)

        Return bres
    End Function

    ''' <summary>
    ''' Same layout as Voucher; only the title line differs.
    ''' </summary>
    Shared Function VoucherInstaPago(mensaje As String) As Boolean

        Dim cad = "800                    INSTAPAGO"

        Dim bres = SendCmd(iStatus, iError, cad)

        Dim lineas As String()
        lineas = mensaje.Split(Chr(13))


        For i = 0 To lineas.Count - 1

            Dim msg As String = lineas(i).Replace(Chr(10), "")
            cad = "800" & msg
            bres = SendCmd(iStatus, iError, cad)
        Next

        cad = "810"
        bres = SendCmd(iStatus, iError, cad)

        Return bres
    End Function


    ''' <summary>
    ''' Sends the amount after "9001" as 12 digits (10 integer, 2 decimal), then sends "t". Example:
    ''' 150.75 gives "9001000000015075". The return reflects only the "t" command.
    ''' </summary>
    Shared Function EgresoFHKA(Monto As Decimal) As Boolean

        Dim cad = "9001" & FormatoPago(Monto)

        Dim bres = SendCmd(iStatus, iError, cad)

        cad = "t"
        bres = SendCmd(iStatus, iError, cad)

        If bres = True Then
            Return True
        Else
            Return False
        End If


    End Function

    ''' <summary>
    ''' Prints a pre-bill for the order loaded in Frm_CargarFacturaE as "800" text lines. The
    ''' customer line comes first, then one line per grid row with its description and its quantity
    ''' formatted to 2 decimals, then "810". An empty grid still prints the customer line and the
    ''' closing command.
    ''' </summary>
    Shared Function Precuenta() As Boolean

        Dim cad = "800Precuenta: " & Frm_CargarFacturaE.ClientePrecuenta

        Dim bres = SendCmd(iStatus, iError, cad)

        If Frm_CargarFacturaE.grd_linea.Rows.Count > 0 Then
            For i = 0 To Frm_CargarFacturaE.grd_linea.Rows.Count - 1
                cad = "800" & "Producto: " & Frm_CargarFacturaE.grd_linea.Rows(i).Cells("Descripcion").Value & "   " & FormatNumber(Frm_CargarFacturaE.grd_linea.Rows(i).Cells("Cantidad").Value, 2)
                bres = SendCmd(iStatus, iError, cad)
            Next

        End If

        cad = "810"
        bres = SendCmd(iStatus, iError, cad)

        If bres = True Then
            Return True
        Else
            Return False
        End If


    End Function

    ''' <summary>
    ''' Prints a raffle ticket as non-fiscal text from row 0 of the DatosSorteo table; a missing
    ''' table or row throws to the caller. The ticket number is also sent with "y", the command the
    ''' invoice uses for its barcode, inside its own Try. An exception there is ignored, so the
    ''' closing "810" still goes out and its result is returned.
    ''' </summary>
    Shared Function TicketSorteo(Datos As DataSet) As Boolean
        Dim cad As String
        Dim bres As Boolean


        cad = "800                    SORTEO"
        bres = SendCmd(iStatus, iError, cad)
        cad = String.Format("800NroTicket: {0}", Datos.Tables("DatosSorteo").Rows(0)("NroTicket"))
        bres = SendCmd(iStatus, iError, cad)

        cad = String.Format("800Cod. Sorteo: {0}", Datos.Tables("DatosSorteo").Rows(0)("CodSorteo"))
        bres = SendCmd(iStatus, iError, cad)

        cad = String.Format("800 {0}", Datos.Tables("DatosSorteo").Rows(0)("NomSorteo"))
        bres = SendCmd(iStatus, iError, cad)

        cad = "800DATOS DEL CLIENTE"
        bres = SendCmd(iStatus, iError, cad)

        cad = String.Format("800Rif: {0}", Datos.Tables("DatosSorteo").Rows(0)("CodCliente"))
        bres = SendCmd(iStatus, iError, cad)

        cad = String.Format("800Razon Social: {0}", Datos.Tables("DatosSorteo").Rows(0)("NomCliente"))
        bres = SendCmd(iStatus, iError, cad)

        cad = String.Format("800Direccion: {0}", Datos.Tables("DatosSorteo").Rows(0)("Direccion"))
        bres = SendCmd(iStatus, iError, cad)

        cad = String.Format("800Telefono: {0}", Datos.Tables("DatosSorteo").Rows(0)("Telefono"))
        bres = SendCmd(iStatus, iError, cad)

        cad = String.Format("800Correo: {0}", Datos.Tables("DatosSorteo").Rows(0)("Correo"))
        bres = SendCmd(iStatus, iError, cad)

        Try
            cad = "y" & Datos.Tables("DatosSorteo").Rows(0)("NroTicket")
            bres = SendCmd(iStatus, iError, cad)
        Catch ex As Exception

        End Try

        cad = "810"
        bres = SendCmd(iStatus, iError, cad)

        Return bres
    End Function

    ''' <summary>
    ''' Prints a quotation as non-fiscal text. The block holds company contact data, a title, the
    ''' number, the customer data, six lines per item with USD amounts, totals computed here, the
    ''' header comment, a no-fiscal-credit notice, the number sent with "y", and "810". Uses the HDR
    ''' and LINE tables.
    ''' </summary>
    Shared Function ImprimirCotizacionHKA(Datos As DataSet) As Boolean
        Dim cad As String
        Dim bres As Boolean

        cad = String.Format("800Telefono: {0}", ConfigEmpresa.Telefono1)
        bres = SendCmd(iStatus, iError, cad)

        cad = String.Format("800Correo: {0}", ConfigEmpresa.Correo)
        bres = SendCmd(iStatus, iError, cad)

        cad = "800                  COTIZACIÓN"
        bres = SendCmd(iStatus, iError, cad)


        cad = String.Format("800Nro. Cotización: {0}", Datos.Tables("HDR").Rows(0)("NumTicketFiscal"))
        bres = SendCmd(iStatus, iError, cad)

        cad = "800DATOS DEL CLIENTE"
        bres = SendCmd(iStatus, iError, cad)

        cad = String.Format("800Rif: {0}", Datos.Tables("HDR").Rows(0)("CodCliente"))
        bres = SendCmd(iStatus, iError, cad)

        cad = String.Format("800Razon Social: {0}", Datos.Tables("HDR").Rows(0)("NomCliente"))
        bres = SendCmd(iStatus, iError, cad)

        cad = String.Format("800Direccion: {0}", Datos.Tables("HDR").Rows(0)("Direccion"))
        bres = SendCmd(iStatus, iError, cad)

        'Productos que se imprimen
        For Each fila As DataRow In Datos.Tables("LINE").Rows

            cad = String.Format("800Producto: {0}", fila("CodArticulo"))
            bres = SendCmd(iStatus, iError, cad)

            cad = String.Format("800{0}", fila("Descripcion"))
            bres = SendCmd(iStatus, iError, cad)

            ' Quantity uses the configured number of decimals, while money values always use 2.
            cad = String.Format("800Cantidad: {0}", FormatNumber(fila("Cantidad"), ConfigPOS.Interfaces.NumDecimalesCantidad))
            bres = SendCmd(iStatus, iError, cad)

            cad = String.Format("800Precio: ${0}", FormatNumber(fila("PrecioUsd"), 2))
            bres = SendCmd(iStatus, iError, cad)

            cad = String.Format("800Descuento: {0}%  ${1}", FormatNumber(fila("PorcDescuento"), 2), FormatNumber(fila("DescuentoUSD"), 2))
            bres = SendCmd(iStatus, iError, cad)

            cad = String.Format("800Total: ${0}", FormatNumber(fila("TotalLineaDespDescUsd"), 2))
            bres = SendCmd(iStatus, iError, cad)
        Next


        '------------------------------------------- Impresión de Totales----------------------------------------------

        Dim Decuento As Decimal
        Dim IVA As Decimal
        Dim Subtotal As Decimal
        Dim Total As Decimal

        ' Totals are summed from the lines in USD: SubTotal is the line total after discount and
        ' Impuesto is the line VAT. Field(Of Decimal) throws when either column holds DBNull.
        Dim totalesLineas = From fila In Datos.Tables("LINE")
                            Select New With {.SubTotal = fila.Field(Of Decimal)("TotalLineaDespDescUsd"), .Impuesto = fila.Field(Of Decimal)("IvaUSD")}

        Subtotal = totalesLineas.Sum(Function(d) d.SubTotal)
        IVA = totalesLineas.Sum(Function(d) d.Impuesto)

        ' Header discounts are divided by TasaUSD to express them in USD. Example: a loyalty
        ' discount of 40 and a payment discount of 10 at a rate of 50 give 1.00. With a line
        ' subtotal of 20 and VAT of 3.20, the total is then 22.20.
        Decuento = (Datos.Tables("HDR").Rows(0)("MontoDescuentoFidel") + Datos.Tables("HDR").Rows(0)("MontoDescuentoFormPago")) / Datos.Tables("HDR").Rows(0)("TasaUSD")
        Total = Subtotal + IVA - Decuento

        cad = String.Format("800SUBTOTAL: ${0}", FormatNumber(Subtotal, 2))
        bres = SendCmd(iStatus, iError, cad)

        cad = String.Format("800DESCUENTO: ${0}", FormatNumber(Decuento, 2))
        bres = SendCmd(iStatus, iError, cad)

        cad = String.Format("800IVA: ${0}", FormatNumber(IVA, 2))
        bres = SendCmd(iStatus, iError, cad)

        cad = String.Format("800TOTAL: ${0}", FormatNumber(Total, 2))
        bres = SendCmd(iStatus, iError, cad)

        cad = "800Comentario:"
        bres = SendCmd(iStatus, iError, cad)

        cad = String.Format("800{0}", Datos.Tables("HDR").Rows(0)("Comentario"))
        bres = SendCmd(iStatus, iError, cad)

        cad = "800Sin Derecho a Crédito Fiscal"
        bres = SendCmd(iStatus, iError, cad)

        Try
            cad = "y" & Datos.Tables("HDR").Rows(0)("NumTicketFiscal")
            bres = SendCmd(iStatus, iError, cad)
        Catch ex As Exception

        End Try


        cad = "810"
        bres = SendCmd(iStatus, iError, cad)

        Return bres
    End Function

    ''' <summary>
    ''' Prints a donation receipt as two text lines and "810". It always returns True, whatever
    ''' SendCmd reports. The amount uses FormatNumber with 2 decimals, so its separators follow the
    ''' current culture.
    ''' </summary>
    Shared Function TicketDonacionFHKA(Monto As Decimal) As Boolean
        Dim cad As String
        Dim bres As Boolean

        cad = String.Format("800Monto Donacion: {0}", FormatNumber(Monto, 2))
        bres = SendCmd(iStatus, iError, cad)

        cad = "800Gracias por su Colaboracion"
        bres = SendCmd(iStatus, iError, cad)

        cad = "810"
        bres = SendCmd(iStatus, iError, cad)
        Return True
    End Function

    ''' <summary>
    ''' Sends "I0X" and returns whether it succeeded.
    ''' </summary>
    Shared Function CorteXFHKA(Puerto As String) As Boolean

        Dim cad As String = "I0X"
        Dim bres = SendCmd(iStatus, iError, cad)

        If bres = True Then
            Return True
        Else
            Return False
        End If


    End Function

    ''' <summary>
    ''' Sends "I0Z" and returns whether it succeeded.
    ''' </summary>
    Shared Function CorteZFHKA(Puerto As String) As Boolean

        Dim cad As String = "I0Z"
        Dim bres = SendCmd(iStatus, iError, cad)
        If bres = True Then

            If ConfigPOS.GuardarTxtCorteZ Then


            End If

            Return True
        Else

            Return False

        End If


    End Function

    ''' <summary>
    ''' Reads the S1 status and stores the next invoice, credit note, debit note and ticket numbers,
    ''' plus the printer serial, in ConfigCaja. Each number read is zero-padded to 8 digits and
    ''' passed through IncDecFunc with "SUMA" before being stored. Returns 0 when values are stored
    ''' and -1 when the second read still shows "00000001" in all four fields.
    ''' </summary>
    Shared Function ObtenerCorrelativoFiscal() As Integer
        ' LeerInfoImpresora returns a 16-element array even when the upload fails; in that case
        ' every field is an empty string.
        Dim I_HKA_S1 As String() = LeerInfoImpresora(iStatus, iError, "S1")

        If I_HKA_S1.Count > 0 Then

            ' Field 2 feeds the invoice number, 6 the credit note, 4 the debit note and 11 the
            ' ticket, as assigned below. Field 11 is only 4 characters wide in S1 and is padded to
            ' 8 here.
            I_HKA_S1(2) = IncDecFunc(DarFormatoCorrelativoFical(I_HKA_S1(2).ToString, 8), "SUMA")
            I_HKA_S1(6) = IncDecFunc(DarFormatoCorrelativoFical(I_HKA_S1(6).ToString, 8), "SUMA")
            I_HKA_S1(4) = IncDecFunc(DarFormatoCorrelativoFical(I_HKA_S1(4).ToString, 8), "SUMA")
            I_HKA_S1(11) = IncDecFunc(DarFormatoCorrelativoFical(I_HKA_S1(11).ToString, 8), "SUMA")


            ' A value of "00000001" in any of the four fields triggers a second read of the
            ' status.
            Dim hasZero = {2, 4, 6, 11}.Any(Function(index) I_HKA_S1(index) = "00000001")


            If hasZero Then

                ' Before re-reading, the current S1.txt is copied to S1_ErrorLectra.txt,
                ' overwriting any earlier copy. The copy is skipped when S1.txt does not exist.
                Dim nombreArchivo = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "HKA_Status\S1.txt")
                Dim NombreArchivoError = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "HKA_Status\S1_ErrorLectra.txt")

                If IO.File.Exists(nombreArchivo) Then
                    System.IO.File.Copy(nombreArchivo, NombreArchivoError, True)
                End If


                'Volvemos a leer la información de la impresora para obtener los correlativos actualizados.
                I_HKA_S1 = LeerInfoImpresora(iStatus, iError, "S1")


                If I_HKA_S1.Count > 0 Then

                    I_HKA_S1(2) = IncDecFunc(DarFormatoCorrelativoFical(I_HKA_S1(2).ToString, 8), "SUMA")
                    I_HKA_S1(6) = IncDecFunc(DarFormatoCorrelativoFical(I_HKA_S1(6).ToString, 8), "SUMA")
                    I_HKA_S1(4) = IncDecFunc(DarFormatoCorrelativoFical(I_HKA_S1(4).ToString, 8), "SUMA")
                    I_HKA_S1(11) = IncDecFunc(DarFormatoCorrelativoFical(I_HKA_S1(11).ToString, 8), "SUMA")


                    ' After the second read the method gives up with -1 only if all four fields
                    ' are "00000001". If only some are, the re-read values are stored.
                    Dim hasZero_ = {2, 4, 6, 11}.All(Function(index) I_HKA_S1(index) = "00000001")

                    If hasZero_ Then
                        Return -1
                    End If


                End If


            End If

            ' Field 13 (10 characters from position 93) is stored as the printer serial without
            ' going through IncDecFunc.
            ConfigCaja.NumActualFacturaImpresora = I_HKA_S1(2).ToString
            ConfigCaja.NumNCActualImpresora = I_HKA_S1(6).ToString
            ConfigCaja.NumNotaDebitoActualImpresora = I_HKA_S1(4).ToString
            ConfigCaja.TicketFiscal = I_HKA_S1(11).ToString
            ConfigCaja.SerialImpresora = I_HKA_S1(13).ToString

            Return 0
        Else
            Return -1

        End If


    End Function

    ''' <summary>
    ''' Uploads the status answer for cmd into HKA_Status\S1.txt under the application folder,
    ''' whatever cmd is. It then reads the first line and slices it into 16 fixed-width fields
    ''' starting at character 3. If the upload fails, the file is not read and every field is empty.
    ''' A file that cannot be opened throws to the caller.
    ''' </summary>
    Shared Function LeerInfoImpresora(ByRef Status As Integer, ByRef iError As Integer, cmd As String) As String()
        Dim res As Boolean
        Dim mStr As String = ""
        Dim speriphericalResponse(15) As String
        Dim sConsulta As String

        sConsulta = My.Application.Info.DirectoryPath & "\HKA_Status\S1.txt"

        res = UploadStatusCmd(Status, iError, cmd, sConsulta)

        If res Then
            Dim fs As System.IO.FileStream = System.IO.File.OpenRead(My.Application.Info.DirectoryPath & "\HKA_Status\S1.txt")

            Dim sr As New System.IO.StreamReader(fs, System.Text.Encoding.UTF8)

            mStr = sr.ReadLine()
            sr.Close()
            fs.Close()
        End If

        ' Field widths in order are 2, 17, 8, 5, 8, 5, 8, 5, 8, 5, 4, 4, 11, 10, 6 and 6. Mid
        ' returns an empty or shorter string when the line ends early.
        speriphericalResponse(0) = Mid(mStr, 3, 2)
        speriphericalResponse(1) = Mid(mStr, 5, 17)
        speriphericalResponse(2) = Mid(mStr, 22, 8)
        speriphericalResponse(3) = Mid(mStr, 30, 5)
        speriphericalResponse(4) = Mid(mStr, 35, 8)
        speriphericalResponse(5) = Mid(mStr, 43, 5)
        speriphericalResponse(6) = Mid(mStr, 48, 8)
        speriphericalResponse(7) = Mid(mStr, 56, 5)
        speriphericalResponse(8) = Mid(mStr, 61, 8)
        speriphericalResponse(9) = Mid(mStr, 69, 5)
        speriphericalResponse(10) = Mid(mStr, 74, 4)
        speriphericalResponse(11) = Mid(mStr, 78, 4)
        speriphericalResponse(12) = Mid(mStr, 82, 11)
        speriphericalResponse(13) = Mid(mStr, 93, 10)
        speriphericalResponse(14) = Mid(mStr, 103, 6)
        speriphericalResponse(15) = Mid(mStr, 109, 6)

        Return speriphericalResponse
    End Function

    ''' <summary>
    ''' Uploads the S2 answer to HKA_Status\S2.txt and parses its first line into seven fields. The
    ''' first five are amounts divided by 100, field 5 is an integer, and field 6 is a one-character
    ''' flag that becomes "0" when blank. Any error, including a missing file or non-numeric text,
    ''' yields seven zeros.
    ''' </summary>
    Shared Function LeerEstadoDocumentoFiscalAbierto(ByRef Status As Integer, ByRef iError As Integer) As String()

        Dim res As Boolean
        Dim mStr As String = ""
        Dim EstadoDocFiscal(6) As String
        Dim sConsulta As String

        Try
            sConsulta = My.Application.Info.DirectoryPath & "\HKA_Status\S2.txt"

            res = UploadStatusCmd(Status, iError, "S2", sConsulta)

            Dim fs As System.IO.FileStream = System.IO.File.OpenRead(My.Application.Info.DirectoryPath & "\HKA_Status\S2.txt")
            Dim sr As New System.IO.StreamReader(fs, System.Text.Encoding.UTF8)

            mStr = sr.ReadLine()
            sr.Close()
            fs.Close()

            ' Example: an amount text of "12345" gives 123.45, stored as a string in the current
            ' culture's number format.
            EstadoDocFiscal(0) = CDbl(Mid(mStr, 4, 17).Trim) / 100
            EstadoDocFiscal(1) = CDbl(Mid(mStr, 22, 17).Trim) / 100
            EstadoDocFiscal(2) = CDbl(Mid(mStr, 40, 17).Trim) / 100
            EstadoDocFiscal(3) = CDbl(Mid(mStr, 57, 17).Trim) / 100
            EstadoDocFiscal(4) = CDbl(Mid(mStr, 75, 17).Trim) / 100
            EstadoDocFiscal(5) = CInt(Mid(mStr, 92, 4).Trim)
            EstadoDocFiscal(6) = Mid(mStr, 97, 1).Trim

            If EstadoDocFiscal(6).Trim = "" Then EstadoDocFiscal(6) = "0"
        Catch ex As Exception
            EstadoDocFiscal(0) = 0
            EstadoDocFiscal(1) = 0
            EstadoDocFiscal(2) = 0
            EstadoDocFiscal(3) = 0
            EstadoDocFiscal(4) = 0
            EstadoDocFiscal(5) = 0
            EstadoDocFiscal(6) = 0
        End Try

        Return EstadoDocFiscal

    End Function

    ''' <summary>
    ''' Uploads the answer to cmd into HKA_Status\S5.txt and slices the first line into six fields,
    ''' with widths 11, 10, 4, 4, 4 and 6 starting at character 3. The file is read even when the
    ''' upload reports failure, and file errors are not caught here.
    ''' </summary>
    Friend Shared Function LeerEstadoMemoriaFiscal(ByRef Status As Integer, ByRef iError As Integer, cmd As String) As String()
        Dim res As Boolean
        Dim mStr As String = ""
        Dim speriphericalResponse(5) As String
        Dim sConsulta As String

        sConsulta = My.Application.Info.DirectoryPath & "\HKA_Status\S5.txt"

        res = UploadStatusCmd(Status, iError, cmd, sConsulta)

        Dim fs As System.IO.FileStream = System.IO.File.OpenRead(My.Application.Info.DirectoryPath & "\HKA_Status\S5.txt")
        Dim sr As New System.IO.StreamReader(fs, System.Text.Encoding.UTF8)

        mStr = sr.ReadLine()
        sr.Close()
        fs.Close()

        speriphericalResponse(0) = Mid(mStr, 3, 11)
        speriphericalResponse(1) = Mid(mStr, 14, 10)
        speriphericalResponse(2) = Mid(mStr, 24, 4)
        speriphericalResponse(3) = Mid(mStr, 28, 4)
        speriphericalResponse(4) = Mid(mStr, 32, 4)
        speriphericalResponse(5) = Mid(mStr, 36, 6)

        Return speriphericalResponse
    End Function

    ''' <summary>
    ''' Downloads the fiscal memory report of one Z closing into
    ''' HKA_Status\ReportesZ\Z_&lt;NumZ&gt;.txt, after CrearDirectorio is called for the folder. The
    ''' command repeats the 7-digit number twice after "U4Z". Example: NumZ "45" sends
    ''' "U4Z00000450000045" and writes Z_45.txt. Always returns True, and exceptions are swallowed.
    ''' </summary>
    Public Shared Function ExtraerDocumentoZ(ByRef Status As Integer, ByRef iError As Integer, NumZ As String) As Boolean
        Try
            Dim mStr As String = ""
            Dim EstDocZ(6) As String

            Dim NumZF As String = DarFormatoCorrelativoFical(NumZ, 7)
            'Se agregó para copiar el archivo de reporte Z.
            Dim dirDocs As String = String.Format("{0}\HKA_Status\ReportesZ", My.Application.Info.DirectoryPath)
            Call CrearDirectorio(dirDocs)
            dirDocs = String.Format("{0}\Z_{1}.txt", dirDocs, NumZ)
            Dim bRet As Boolean = UploadReportCmd(Status, iError, String.Format("U4Z{0}{1}", NumZF, NumZF), dirDocs)

            Using fs As System.IO.FileStream = System.IO.File.OpenRead(dirDocs)
                Using sr As New System.IO.StreamReader(fs, System.Text.Encoding.UTF8)
                    mStr = sr.ReadLine()

                End Using
            End Using

            ' A first line that is empty or whitespace triggers exactly one more download into the
            ' same file, and that second result is not checked.
            If String.IsNullOrWhiteSpace(mStr) Then
                bRet = UploadReportCmd(Status, iError, String.Format("U4Z{0}{1}", NumZF, NumZF), dirDocs)
            End If

        Catch ex As Exception
        End Try

        Return True
    End Function
    ''' <summary>
    ''' Programacion Inicial de la Impresora Fiscal
    '''Estos pasos se realizan al momento de configurar la impresora Fiscal, 
    '''esto puede realizarse al momento de instalar un nuevo equipo, o cambio de 
    '''impresora fiscal.
    ''' </summary>
    Public Shared Sub ProgramacionInicialHKA()
        Try
            Try
                CerrarPuertoFHKA()
            Catch ex As Exception

            End Try
            ' The steps run in this order. The port is first closed in case it was left open, then
            ' opened, checked with ValidarStatus, given the server time and the 24 payment slots,
            ' and closed again. A non-zero printer error closes the port before any programming,
            ' and a failed open skips everything.
            If AbrirPuertoFHKA(ConfigCaja.PuertoImpresora) = True Then
                Dim mStatus, mError As Integer
                Dim ErrorImpresora As String = ""
                If ValidarStatus(mStatus, mError) = False Then
                    CerrarPuertoFHKA()
                    Exit Sub

                End If
                Dim hoy As Date = GetServerTimeOrDefault()
                ProgramarFechaHora(hoy)
                ProgramarMediosDePago()

                CerrarPuertoFHKA()
            End If
        Catch ex As Exception
            CerrarPuertoFHKA()
        End Try

    End Sub


    ''' <summary>
    ''' Se programa la fecha y hora de la Impresora Fiscal, colocamos la hora del Servidor 
    ''' </summary>    
    Private Shared Function ProgramarFechaHora(FechaHora As Date) As Boolean
        ' The date goes out as "PG" plus day, month and two-digit year. The time goes out as "PF"
        ' plus 24-hour hours, minutes and seconds. The result reflects only the time command.
        Dim cad As String
        Dim bres As Boolean

        'FECHA
        cad = String.Format("PG{0}", FechaHora.ToString("ddMMyy"))
        bres = SendCmd(iStatus, iError, cad)

        'HORA
        cad = String.Format("PF{0}", FechaHora.ToString("HHmmss"))
        bres = SendCmd(iStatus, iError, cad)

        If bres = True Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Se programan los medios de pago que se van a utilizar
    ''' </summary>   
    Private Shared Function ProgramarMediosDePago() As Boolean
        Dim cad As String
        Dim bres As Boolean
        ' Position i+1 in this list is the slot number that the payment codes in the print methods
        ' refer to: 17 and 18 are the retentions, 19 credit notes, 21 foreign currency. Slot 8 is
        ' named for advances or for credit notes depending on ManejaSaldoAfavor. The loop below
        ' expects exactly 24 entries.
        Dim FormasPago = New List(Of String) From {"Efectivo", "Transferencia", "Fact. a Crédito", "Merchant",
                                                    "Transf.Merchant", "Pago Móvil", "Cheque",
                                                    If(ConfigPOS.Modulos.ManejaSaldoAfavor, "Pago Anticipo", "Pago NC"),
                                                    "BioPago", "Gift Card", "*No Utilizado", "Wallet",
                                                    "Tarjeta Débito", "Tarjeta Crédito", "Cashea", "*No Utilizado",
                                                    "Retención Fact", "Retención NC", "Nota de Crédito", "*No Utilizado",
                                                    "Pago en Divisas", "*No Utilizado", "*No Utilizado", "*No Utilizado"}


        ' Each slot is programmed as "PE", a two-digit number and the name, for example
        ' "PE01Efectivo". Only the last command's result is returned.
        For i = 0 To 23
            cad = String.Format("PE{0}{1}", (i + 1).ToString("00"), FormasPago(i))
            bres = SendCmd(iStatus, iError, cad)

        Next

        If bres = True Then
            Return True
        Else
            Return False
        End If

    End Function


    Public Shared Function CheckPrinterConnectedHKA() As Boolean

        ' Returns CheckFprinter's result unchanged.
        Dim r As Boolean = CheckFprinter()
        If r = True Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Reads the printer status into the caller's variables and returns True when the error code is
    ''' zero. ReadFpStatus's own return value is not used.
    ''' </summary>
    Public Shared Function ValidarStatus(ByRef Status As Int32, ByRef iError As Int32) As Boolean

        Dim p = ReadFpStatus(Status, iError)
        Return (iError = 0)

    End Function

    ''' <summary>
    ''' Turns a printer error code into a message that also shows the status code. Error 0 gives an
    ''' empty string, and an unlisted non-zero error gives the generic unknown-error text.
    ''' </summary>
    Public Shared Function ErrorPrinter(miStatus As Long, miError As Long) As String
        Dim msg As String
        Select Case miError
            Case 0
                msg = ""
            Case 1
                msg = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Fin en la entrega de papel."
            Case 2
                msg = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Error de índole mecánico en la entrega de papel."
            Case 3
                msg = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Fin en la entrega de papel y error mecánico."
            Case 80
                msg = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Comando inválido / Valor inválido."
            Case 84
                msg = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Tasa inválida."
            Case 88
                msg = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "No hay asignadas directivas."
            Case 92
                msg = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Comando inválido."
            Case 96
                msg = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Error fiscal."
            Case 100
                msg = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Error de la memoria fiscal."
            Case 108
                msg = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Memoria fiscal llena."
            Case 112
                msg = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Buffer lleno."
            Case 128
                msg = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Error de comunicación."
            Case 137
                msg = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "No hay respuesta de la impresora."
            Case 144
                msg = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Error LRC."
            Case 145
                msg = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Error interno API."
            Case 153
                msg = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Error en la apertura del archivo."
            Case Else
                If miError <> 0 Then
                    msg = "Error Impresora #" & miError & " Estado Impresora #" & miStatus & vbLf & "Error desconocido."
                Else
                    Select Case miStatus
                        Case 1
                            msg = "Estado Impresora #" & miStatus & vbLf & "En modo prueba y en espera."
                        Case 2
                            msg = "Estado Impresora #" & miStatus & vbLf & "En modo prueba y emisión de documentos fiscales."
                        Case 3
                            msg = "Estado Impresora #" & miStatus & vbLf & "En modo prueba y emisión de documentos no fiscales."
                        Case 4
                            msg = "Estado Impresora #" & miStatus & vbLf & "En modo fiscal y en espera."
                        Case 5
                            msg = "Estado Impresora #" & miStatus & vbLf & "En modo fiscal y emisión de documentos fiscales."
                        Case 6
                            msg = "Estado Impresora #" & miStatus & vbLf & "En modo fiscal y emisión de documentos no fiscales."
                        Case 7
                            msg = "Estado Impresora #" & miStatus & vbLf & "En modo fiscal, cercana carga completa de la memoria fiscal y en espera."
                        Case 8
                            msg = "Estado Impresora #" & miStatus & vbLf & "En modo fiscal, cercana carga completa de la memoria fiscal y en emisión de documentos fiscales."
                        Case 9
                            msg = "Estado Impresora #" & miStatus & vbLf & "En modo fiscal, cercana carga completa de la memoria fiscal y en emisión de documentos no fiscales."
                        Case 10
                            msg = "Estado Impresora #" & miStatus & vbLf & "En modo fiscal, carga completa de la memoria fiscal y en espera."
                        Case 11
                            msg = "Estado Impresora #" & miStatus & vbLf & "En modo fiscal, carga completa de la memoria fiscal y en emisión de documentos fiscales."
                        Case 12
                            msg = "Estado Impresora #" & miStatus & vbLf & "En modo fiscal, carga completa de la memoria fiscal y en emisión de documentos no fiscales."
                        Case Else
                            msg = "Estado desconocido"
                    End Select
                End If
        End Select
        Return msg
    End Function

    ''' <summary>
    ''' Strips any leading text before the first digit or minus sign and returns the rest unchanged.
    ''' Example: "Bs. 1.234,56" returns "1.234,56". An empty input returns "0", and input with no
    ''' digit or minus returns an empty string. The counter is a Byte, so inputs are limited to 255
    ''' characters.
    ''' </summary>
    Public Shared Function RemCurSymbol(Monto As String) As String
        If Monto = "" Then Monto = 0
        Try
            Dim contador As Byte
            Dim output As String = ""

            For contador = 1 To Len(Monto) '--->Len(monto) --> colocar la longitud del monto
                '--->Mid(monto,contador,1) --> extraer la letra por caracter
                If IsNumeric(Mid(Monto, contador, 1)) Or Mid(Monto, contador, 1) = "-" Then
                    ' Once a digit or minus is found, the rest of the string is appended and the
                    ' counter is moved to the end so the loop stops.
                    output = output & Mid(Monto, contador, Len(Monto) - (contador - 1))
                    contador = Len(Monto)
                End If
            Next

            Return output
        Catch exn As NullReferenceException
            FrmMensaje_SoloAceptar.Show(exn.Message, "Informacion del Sistema")
            Return ""
        End Try


    End Function

    ''' <summary>
    ''' Formats a price as 11 digits with no separator, keeping 3 decimals. The text is zero-padded
    ''' to 12 characters before the separator is removed. Example: 12.5 gives "12.500", then
    ''' "00000012.500", then "00000012500". With a 9-digit integer part the result would be 12
    ''' characters, and its first digit is dropped.
    ''' </summary>
    Public Shared Function FormatoPrecio(monto As Decimal) As String
        Dim price As String = Format(monto, "0.000")
        Dim priceX As String = price.Trim.PadLeft(12, "0")

        '2022-04-26
        priceX = Replace(priceX, ".", "", 1, -1, CompareMethod.Text)
        priceX = Replace(priceX, ",", "", 1, -1, CompareMethod.Text)
        priceX = LTrim(priceX)
        If priceX.Length = 12 Then priceX = priceX.Remove(0, 1)
        Return priceX

    End Function

    ''' <summary>
    ''' Builds the 8-digit quantity field: 5 integer digits zero-padded on the left, then 3
    ''' decimals. It splits FormatNumber's text on a comma, so it expects a culture where the comma
    ''' is the decimal separator, and quantities below 1000, which the 999-unit chunking ensures.
    ''' Example: 2.5 gives "2,500" and then "00002500".
    ''' </summary>
    Private Shared Function FormatoCantidad(cantidad As Decimal) As String

        Dim c As String
        c = FormatNumber(cantidad, 3)

        c = RemCurSymbol(c)

        Dim r() As String = c.Split(",")

        Dim cantidadx As String, cantidady As String
        cantidadx = r(0) : cantidady = r(1)

        cantidadx = cantidadx.Trim.PadLeft(5, "0")
        cantidadx = LTrim(cantidadx)
        cantidady = cantidady.Trim.PadRight(3, "0")
        cantidady = LTrim(cantidady)

        Return cantidadx & cantidady

    End Function
    ''' <summary>
    ''' Formats a discount as 11 digits, 9 integer and 2 decimal, by zero-padding the 2-decimal text
    ''' to 12 characters and removing the separator. Example: 19.98 gives "000000019.98" and then
    ''' "00000001998". A 10-digit integer part would give 12 digits, and the first one is dropped.
    ''' </summary>
    Shared Function FormatoDescuento(cantidad As Decimal) As String
        Dim price As String = Format(cantidad, "0.00")
        Dim priceX As String = price.Trim.PadLeft(12, "0")

        '2022-04-26
        priceX = Replace(priceX, ".", "", 1, -1, CompareMethod.Text)
        priceX = Replace(priceX, ",", "", 1, -1, CompareMethod.Text)
        priceX = LTrim(priceX)
        If priceX.Length = 12 Then priceX = priceX.Remove(0, 1)

        Return priceX

    End Function
    ''' <summary>
    ''' Same steps as FormatoDescuento with a width of 9 digits (7 integer, 2 decimal). Example: 5.5
    ''' gives "0000005.50" and then "000000550".
    ''' </summary>
    Shared Function FormatoDescuentoFidelidad(cantidad As Decimal) As String
        Dim price As String = Format(cantidad, "0.00")
        Dim priceX As String = price.Trim.PadLeft(10, "0")

        '2022-04-26
        priceX = Replace(priceX, ".", "", 1, -1, CompareMethod.Text)
        priceX = Replace(priceX, ",", "", 1, -1, CompareMethod.Text)
        priceX = LTrim(priceX)
        If priceX.Length = 10 Then priceX = priceX.Remove(0, 1)

        Return priceX

    End Function

    ''' <summary>
    ''' Formats a percentage as digits with no separator, zero-padded only to 4 characters first.
    ''' Example: 12.5 gives "12.50" and then "1250"; 5.5 gives "5.50" and then "550".
    ''' </summary>
    Shared Function FormatoDescuentoFidelidadPorcentaje(cantidad As Decimal) As String
        Dim price As String = Format(cantidad, "0.00")
        Dim priceX As String = price.Trim.PadLeft(4, "0")

        '2022-04-26
        priceX = Replace(priceX, ".", "", 1, -1, CompareMethod.Text)
        priceX = Replace(priceX, ",", "", 1, -1, CompareMethod.Text)
        priceX = LTrim(priceX)
        If priceX.Length = 5 Then priceX = priceX.Remove(0, 1)

        Return priceX

    End Function

    ''' <summary>
    ''' Formats a payment amount as 12 digits, 10 integer and 2 decimal. Zero-padding the 2-decimal
    ''' text to 12 characters leaves 11 digits once the separator is removed, and a leading zero
    ''' completes the 12. Example: 150.75 gives "000000150.75", then "00000015075", then
    ''' "000000015075". A 10-digit integer part already gives 12 digits; 11 integer digits give 13,
    ''' and the first three are cut.
    ''' </summary>
    Public Shared Function FormatoPago(monto As Decimal) As String
        Dim price As String = RemCurSymbol(monto)
        price = Format(monto, "0.00")
        Dim priceX As String = price.Trim.PadLeft(12, "0")

        '2022-04-26
        priceX = Replace(priceX, ".", "", 1, -1, CompareMethod.Text)
        priceX = Replace(priceX, ",", "", 1, -1, CompareMethod.Text)
        priceX = LTrim(priceX)
        If priceX.Length = 13 Then priceX = priceX.Remove(0, 3)
        If priceX.Length = 11 Then priceX = "0" & priceX

        Return priceX

    End Function

    ''' <summary>
    ''' Left-pads a number with zeros to CantDigitos characters; longer values come back unchanged.
    ''' Example: "123" with 8 gives "00000123".
    ''' </summary>
    Private Shared Function DarFormatoCorrelativoFical(Correlativo As String, Optional CantDigitos As Integer = 8) As String
        Dim price As String = Correlativo

        price = price.PadLeft(CantDigitos, "0")

        Return price

    End Function
    ''' <summary>
    ''' Produces the same 5+3-digit quantity text as FormatoCantidad, with the same comma-separator
    ''' expectation.
    ''' </summary>
    Private Shared Function FormatoCantidadOLD(cantidad As Decimal) As String

        Dim c As String
        c = FormatNumber(cantidad, 3)

        c = RemCurSymbol(c)

        Dim r() As String = c.Split(",")

        Dim cantidadx As String, cantidady As String
        cantidadx = r(0) : cantidady = r(1)

        cantidadx = cantidadx.Trim.PadLeft(5, "0")
        cantidadx = LTrim(cantidadx)
        cantidady = cantidady.Trim.PadRight(3, "0")
        cantidady = LTrim(cantidady)

        Return cantidadx & cantidady

    End Function
    ''' <summary>
    ''' Splits FormatNumber's 2-decimal text on a comma, pads the integer part to at least 2 digits
    ''' and the decimals to 2, then joins them. Example: 5.5 in a comma-decimal culture gives "05"
    ''' and "50", so "0550".
    ''' </summary>
    Shared Function FormatoDescuentoOLD(cantidad As Decimal) As String
        Dim c As String
        c = FormatNumber(cantidad, 2)

        c = RemCurSymbol(c)

        Dim r() As String = c.Split(",")

        Dim cantidadx As String, cantidady As String
        cantidadx = r(0) : cantidady = r(1)

        cantidadx = cantidadx.Trim.PadLeft(2, "0")
        cantidadx = LTrim(cantidadx)
        cantidady = cantidady.Trim.PadRight(2, "0")
        cantidady = LTrim(cantidady)

        Return cantidadx & cantidady

    End Function

    ''' <summary>
    ''' Fills a comment template with the values in datos and sends it after the given line prefix;
    ''' the send result is not returned. Placeholders 12 and 13 are checked first. When the array
    ''' lacks that index, or its value is not a number greater than zero, the placeholder is removed
    ''' together with the text in front of it.
    ''' </summary>
    Private Shared Sub ProcesarYEnviarComandoComentario(formato As String, comando As String, datos As Object())
        Dim resultado As String = formato

        Dim indices() As Integer = {12, 13} ' Posiciones de TasaBCV y TasaP2P en el Array

        ' Recorrer los índices que queremos verificar
        For Each indice As Integer In indices
            Dim valorTasa As Decimal = 0
            Dim esValido As Boolean = False

            ' Verificar si el valor existe, es numérico y mayor que 0
            If indice < datos.Length AndAlso datos(indice) IsNot Nothing Then
                If Decimal.TryParse(datos(indice).ToString(), valorTasa) AndAlso valorTasa > 0 Then
                    esValido = True
                End If
            End If

            ' Si no es válido, elimina las secciones que contienen su placeholder
            If Not esValido Then
                ' The pattern matches a run of characters without "{", followed by a placeholder
                ' that starts with that index, including any format part. Example: with datos(12)
                ' equal to 0, "Tasa BCV: {12:N2} Gracias" becomes " Gracias".
                Dim patron As String = "[^\{]*\{" & indice & "[^\}]*\}" ' Captura el placeholder completo con el texto que lo precede
                resultado = System.Text.RegularExpressions.Regex.Replace(resultado, patron, "")
            End If
        Next

        ' String.Format throws FormatException if the template refers to an index beyond datos. In
        ' ImprimirFacturaFHKA that ends the document with False through its Catch.
        Dim stringComand = comando & String.Format(resultado, datos)

        SendCmd(iStatus, iError, stringComand)
    End Sub
End Class
