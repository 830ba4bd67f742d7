' Draws a single page that reprints a sale document from the form's DatosImpresion data set as a
' thermal ticket marked "COPIA". The page holds a centered header built from ConfigTickera
' settings, then customer data from the first HDR row, a block for each LINE row, an optional tax
' summary, payment rows from LINE_CBR, the total, configurable footer lines, an optional Code128
' barcode and a serial line. One running vertical position, i, grows after each drawn element, so
' every block sits below all earlier ones and the drawing order cannot be changed freely. Before
' anything is drawn, the first row of DT_ComentariosImpresora is refreshed from HDR and LINE, and
' its ItemArray becomes the argument list for every comment template and for the barcode text.
' HasMorePages is never set, so all content lands on one page.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports BarcodeStandard
Imports EVSAZA.ClaseDatos
Imports SkiaSharp

Partial Public Class Frm_PrintDocTicket
    Inherits Form

#Region "  Impresora POS THERMAL"

    ''' <summary>
    ''' Requires at least one row in HDR and in DT_ComentariosImpresora. LINE columns read through
    ''' Field(Of Decimal) or Field(Of Boolean) must hold non-null values of that type. Any failure
    ''' ends in the outer Catch. Drawing starts at y = 15 in page units.
    ''' </summary>
    Private Sub ReImpFacturaNF_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles ReImpFacturaNF.PrintPage

        ' Any exception stops drawing where it occurs, cancels the page and shows the error.
        Dim F113 As Font = Nothing, F116 As Font = Nothing, F96 As Font = Nothing
        Dim F9 As Font = Nothing, F71 As Font = Nothing, F46 As Font = Nothing
        ' These are declared outside the Try and start as Nothing so the Finally block can dispose
        ' only the objects that were actually created before a failure.
        Dim FormatoParaPalabrasEnter As StringFormat = Nothing
        Dim ObjForma As StringFormat = Nothing
        Try


            F113 = New Font("Arial Narrow", 00009, FontStyle.Regular)
            ' This bold header font, sized from configuration, is used for the centered header
            ' blocks, the COPIA mark and the document title.
            F116 = New Font("Arial Narrow", ConfigTickera.PrinterHeaderSizeFont, FontStyle.Bold)

            F96 = New Font("Arial Narrow", 8, FontStyle.Regular)
            F9 = New Font("Arial Narrow", 8, FontStyle.Regular)
            F71 = New Font("Arial Narrow", 8, FontStyle.Regular)
            ' The larger 10.5 font is used only for the TOTAL row.
            F46 = New Font("Arial Narrow", 10.5, FontStyle.Regular)

            'Defino las margenes y valores por defecto
            Dim topMargin As Double
            topMargin = e.MarginBounds.Top

            Dim i As Integer = 0
            Dim j As Integer = 0
            Dim CajaActual As String = ""
            Dim Cantidad As Integer = 0
            Dim Producto As String = ""
            Dim PrecioNeto As Decimal = 0
            Dim PrecioUnidad As Decimal = 0
            Dim NombreDepos As String = ""
            Dim Cantidad2 As Integer = 0
            Dim CostoNeto As Decimal = 0
            Dim CostoUnidad As Decimal = 0
            Dim CostoNeto2 As Decimal = 0
            Dim CostoUnidad2 As Decimal = 0
            Dim cont As Integer = 0
            Dim cont2 As Integer = 0
            Dim numregistros As Integer = 0
            Dim notaventa As String = ""
            Dim Tcoma As Integer = 0
            Dim costoAcum As Double = 0
            Dim MontoAcum As Double = 0

            'variables sobre el rectangulo de impresión térmica
            Dim margen As Integer = 35 'ubicación de las linea separadores en EAN13

            ' Izq1 is the x where left-aligned text starts.
            Dim Izq1 As Integer = 4 ' Margen izquierdo para la impresión de productos
            ' Der1 is the x where right-aligned amounts end, and it is never below 278. For
            ' example, a PrinterPaperWidth of 200 gives 278 and a width of 300 gives 298.
            Dim Der1 As Integer = Math.Max(ConfigTickera.PrinterPaperWidth, 280) - 2 ' Margen derecho para la impresión de productos
            ' This is the usable width between the two edges. With Der1 = 278 it is 274.
            Dim EspacioParaPalabraEnter As Single = Der1 - Izq1
            ' Far alignment makes DrawString at the point (Der1, i) put the right end of the text
            ' at Der1, so amounts line up on the right edge.
            FormatoParaPalabrasEnter = New StringFormat With {.Alignment = StringAlignment.Far}
            Dim linea1 As String = "-"
            ' Adds dashes until one more would be wider than the usable width plus 9. It measures
            ' with F96 and the rule is drawn with F9, and both are the same 8-point regular face,
            ' so the measured width matches the printed one.
            While (e.Graphics.MeasureString(linea1 & "-", F96).Width <= EspacioParaPalabraEnter + 9)
                linea1 &= "-"
            End While
            ''llenado de la data de comentario final

            DT_ComentariosImpresora.Rows(0)("NomCaja") = DatosImpresion.Tables("HDR").Rows(0)("NomCaja")
            ' The template index a later line sees as {0}, {1} and so on follows the column order
            ' of DT_ComentariosImpresora, not the order of these assignments.
            DT_ComentariosImpresora.Rows(0)("TasaUSD") = DatosImpresion.Tables("HDR").Rows(0)("TasaUSD")
            DT_ComentariosImpresora.Rows(0)("TasaEUR") = DatosImpresion.Tables("HDR").Rows(0)("TasaEUR")
            DT_ComentariosImpresora.Rows(0)("TasaCOP") = DatosImpresion.Tables("HDR").Rows(0)("TasaCOP")
            DT_ComentariosImpresora.Rows(0)("Cajero") = DatosImpresion.Tables("HDR").Rows(0)("NombreVendedorPOS")
            DT_ComentariosImpresora.Rows(0)("Vendedor") = DatosImpresion.Tables("HDR").Rows(0)("NombreVendedorSAP")
            DT_ComentariosImpresora.Rows(0)("NroDoc") = DatosImpresion.Tables("HDR").Rows(0)("NumTicketFiscal")
            ' Total plus TotalRetenciones is divided by TasaUSD. For example, Total 100,
            ' TotalRetenciones 44 and TasaUSD 36 give 4.
            DT_ComentariosImpresora.Rows(0)("TotalDocUSD") = CDec((DatosImpresion.Tables("HDR").Rows(0)("Total") + DatosImpresion.Tables("HDR").Rows(0)("TotalRetenciones")) / DatosImpresion.Tables("HDR").Rows(0)("TasaUSD"))

            Dim TCantArt As Decimal = 0

            ' Non-measurable rows add their Cantidad, each measurable row adds 1, and COMBO rows
            ' are left out. For example, Cantidad 3 and 2 on normal rows plus one measurable row
            ' of 1.75 give 3 + 2 + 1 = 6. A null CodCombo compares as not equal to "COMBO", so
            ' such a row is counted.
            TCantArt = DatosImpresion.Tables("LINE").AsEnumerable.Where(Function(c) Not c.Field(Of Boolean)("ArtMedible") And c.Field(Of String)("CodCombo") <> "COMBO").Sum(Function(c) c.Field(Of Decimal)("Cantidad")) + CDec(DatosImpresion.Tables("LINE").AsEnumerable.Where(Function(c) c.Field(Of Boolean)("ArtMedible") And c.Field(Of String)("CodCombo") <> "COMBO").Count())

            DT_ComentariosImpresora.Rows(0)("TCantArtc") = TCantArt
            DT_ComentariosImpresora.Rows(0)("Comentario") = DatosImpresion.Tables("HDR").Rows(0)("Comentario")

            ' The array is taken after every column above is set, so all templates and the barcode
            ' text see the same completed values.
            Dim data As Object() = DT_ComentariosImpresora.Rows(0).ItemArray

            'inicio del pie del renglón
            i = 15

            ' ObjForma centers each line and wraps at word boundaries. It is paired with
            ' rectangles of unbounded height, so text wraps only across the width.
            ObjForma = New StringFormat
            ObjForma.Alignment = StringAlignment.Center
            ObjForma.Trimming = StringTrimming.Word
            ObjForma.FormatFlags = StringFormatFlags.NoClip

            Dim ForSize As SizeF

            ' FormatoFiscal controls three things here: the extra "SENIAT" header, the FACTURA
            ' versus NOTA DE ENTREGA title and the "MH" mark beside the serial.
            If ConfigTickera.FormatoFiscal Then

                Dim Ajustes As New RectangleF(Izq1, i, EspacioParaPalabraEnter, Single.MaxValue)

                e.Graphics.DrawString("SENIAT", F116, Brushes.Black, Ajustes, ObjForma)

                ' Measuring with the same font, width and format returns the wrapped height, so i
                ' moves down by as many lines as the text actually took.
                ForSize = e.Graphics.MeasureString("SENIAT", F116, EspacioParaPalabraEnter, ObjForma)

                ' i is an Integer, so the Single height is rounded on assignment. For example,
                ' 14.6 becomes 15.
                i = i + ForSize.Height

            End If

            ''''''' Imprimiendo Logo
            If ConfigTickera.ImprimirLogo Then
                ' A missing or unreadable logo file is swallowed here. i is then not advanced, so
                ' the next block moves up into the logo's place.
                Try
                    ' The file name from configuration is resolved against the application's own
                    ' directory.
                    Dim img As Image =
Image.FromFile(My.Application.Info.DirectoryPath & "\" & ConfigTickera.LogoTicket)
                    ' The logo is always scaled to 162 x 98 and centered in the usable width. With
                    ' a width of 274, x = (274 - 162) / 2 + 4 = 60.
                    Dim x As Integer = ((EspacioParaPalabraEnter - 162) / 2) + Izq1

                    e.Graphics.DrawImage(img, x, i, 162, 98)

                    img.Dispose()

                    i = i + 98

                Catch ex As Exception
                End Try
            End If

            'impimiendo el rif 
            If Trim(ConfigTickera.PrinterRif) <> "" Then


                ' The RIF block is drawn only when the configured value is not blank after
                ' trimming.
                Dim Ajustes As New RectangleF(Izq1, i, EspacioParaPalabraEnter, Single.MaxValue)

                e.Graphics.DrawString(ConfigTickera.PrinterRif, F116, Brushes.Black, Ajustes, ObjForma)

                ForSize = e.Graphics.MeasureString(ConfigTickera.PrinterRif, F116, EspacioParaPalabraEnter, ObjForma)

                i = i + ForSize.Height


            End If

            'Impimiendo empresa 
            If Trim(ConfigTickera.Printercompany) <> "" Then

                ' The company name uses the same centered-rectangle pattern in the smaller F9
                ' font.
                Dim Ajustes As New RectangleF(Izq1, i, EspacioParaPalabraEnter, Single.MaxValue)
                e.Graphics.DrawString(ConfigTickera.Printercompany, F9, Brushes.Black, Ajustes, ObjForma)

                ForSize = e.Graphics.MeasureString(ConfigTickera.Printercompany, F9, EspacioParaPalabraEnter, ObjForma)

                i = i + ForSize.Height

            End If

            'imprimiendo dirección 

            Dim Dire As String = ""

            ' Each non-blank address part gets its own line, so blank parts leave no empty lines
            ' in the block.
            If Trim(ConfigTickera.PrinterAddress1) <> "" Then
                Dire = Dire & ConfigTickera.PrinterAddress1 & Environment.NewLine
            End If

            If Trim(ConfigTickera.PrinterAddress2) <> "" Then
                Dire = Dire & ConfigTickera.PrinterAddress2 & Environment.NewLine
            End If

            If Trim(ConfigTickera.PrinterAddress3) <> "" Then
                Dire = Dire & ConfigTickera.PrinterAddress3 & Environment.NewLine
            End If

            If Trim(ConfigTickera.PrinterAddress4) <> "" Then
                Dire = Dire & ConfigTickera.PrinterAddress4 & Environment.NewLine
            End If

            If Trim(ConfigTickera.PrinterAddress5) <> "" Then
                Dire = Dire & ConfigTickera.PrinterAddress5 & Environment.NewLine
            End If

            If Trim(ConfigTickera.PrinterZipCode) <> "" Then
                Dire = Dire & ConfigTickera.PrinterZipCode() & Environment.NewLine
            End If

            ' Trimming removes the newline added after the last part, so the measured height has
            ' no trailing empty line.
            Dire = Dire.Trim

            If Dire <> "" Then


                ' Each line of the joined address is centered on its own within the usable width.
                Dim Ajustes As New RectangleF(Izq1, i, EspacioParaPalabraEnter, Single.MaxValue)

                e.Graphics.DrawString(Dire, F9, Brushes.Black, Ajustes, ObjForma)

                ForSize = e.Graphics.MeasureString(Dire, F9, EspacioParaPalabraEnter, ObjForma)
                i = i + ForSize.Height

            End If

            ' From here on, rows are drawn at a point rather than in a rectangle, so long values
            ' do not wrap. Each row advances i by the fixed header spacing.
            i = i + ConfigTickera.PrinterInterlineHeader
            e.Graphics.DrawString("RIF/C.I.: " & DatosImpresion.Tables("HDR").Rows(0)("CodCliente"), F9, Brushes.Black, Izq1, i)
            i = i + ConfigTickera.PrinterInterlineHeader
            e.Graphics.DrawString("RAZON SOCIAL: " & DatosImpresion.Tables("HDR").Rows(0)("NomCliente"), F9, Brushes.Black, Izq1, i)
            i = i + ConfigTickera.PrinterInterlineHeader
            e.Graphics.DrawString("Nro Doc POS: " & DatosImpresion.Tables("HDR").Rows(0)("NumFactura"), F9, Brushes.Black, Izq1, i)
            i = i + ConfigTickera.PrinterInterlineHeader


            'direccion
            Dim direccion As String = DatosImpresion.Tables("HDR").Rows(0)("Direccion")

            ' A DBNull Direccion fails the String conversion above, and that ends the page through
            ' the outer Catch.
            Dim longitud As Integer = direccion.Length

            ' An empty address prints nothing, not even the "Direccion:" label.
            If longitud > 0 Then
                ' Up to 40 (or less) is one line; the cut points come from PrinterLongDirection1 and
                ' PrinterLongDirection2. With both set to 40, characters 1 to 40 and 41 to 80
                ' print and the rest is dropped. A short address prints only its first
                ' PrinterLongDirection1 characters.
                If longitud <= Math.Min(40, ConfigTickera.PrinterLongDirection1) Then
                    e.Graphics.DrawString("Direccion: " & Microsoft.VisualBasic.Mid(direccion, 1, ConfigTickera.PrinterLongDirection1).ToString, F9, Brushes.Black, Izq1, i)
                    i = i + ConfigTickera.PrinterInterlineHeader
                Else
                    e.Graphics.DrawString("Direccion: " & Microsoft.VisualBasic.Mid(direccion, 1, ConfigTickera.PrinterLongDirection1).ToString, F9, Brushes.Black, Izq1, i)
                    i = i + ConfigTickera.PrinterInterlineHeader
                    ' Mid returns an empty string when the start is past the end. For example,
                    ' with both limits set to 30, a 35-character address prints characters 1 to
                    ' 30, then characters 31 to 35.
                    e.Graphics.DrawString(Microsoft.VisualBasic.Mid(direccion, ConfigTickera.PrinterLongDirection1 + 1, ConfigTickera.PrinterLongDirection2).ToString, F9, Brushes.Black, Izq1, i)
                    i = i + ConfigTickera.PrinterInterlineHeader
                End If
            End If

            'Telefono
            e.Graphics.DrawString("Telf.: " & DatosImpresion.Tables("HDR").Rows(0)("Telefono"), F9, Brushes.Black, Izq1, i)

            i = i + ConfigTickera.PrinterInterlineHeader

            '*****************************impresion de comentarios en facturas

            'desde aqui se imprimen las lineas de comentario
            i = i + ConfigTickera.PrinterInterlineHeader


            ' The two advances just before this leave one empty header row above the templates. An
            ' empty template is skipped without moving i. A placeholder index beyond the length of
            ' data raises a FormatException, which cancels the page.
            If ConfigTickera.PrinterCommentLineHDR1 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLineHDR1, data), F9, Brushes.Black, Izq1, i)
                i = i + ConfigTickera.PrinterInterlineBody
            End If
            If ConfigTickera.PrinterCommentLineHDR2 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLineHDR2, data), F9, Brushes.Black, Izq1, i)
                i = i + ConfigTickera.PrinterInterlineBody
            End If
            If ConfigTickera.PrinterCommentLineHDR3 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLineHDR3, data), F9, Brushes.Black, Izq1, i)
                i = i + ConfigTickera.PrinterInterlineBody
            End If

            If ConfigTickera.PrinterCommentLineHDR4 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLineHDR4, data), F9, Brushes.Black, Izq1, i)
                i = i + ConfigTickera.PrinterInterlineBody
            End If
            If ConfigTickera.PrinterCommentLineHDR5 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLineHDR5, data), F9, Brushes.Black, Izq1, i)
                i = i + ConfigTickera.PrinterInterlineBody
            End If
            If ConfigTickera.PrinterCommentLineHDR6 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLineHDR6, data), F9, Brushes.Black, Izq1, i)
                i = i + ConfigTickera.PrinterInterlineBody
            End If
            If ConfigTickera.PrinterCommentLineHDR7 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLineHDR7, data), F9, Brushes.Black, Izq1, i)
                i = i + ConfigTickera.PrinterInterlineBody
            End If
            If ConfigTickera.PrinterCommentLineHDR8 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLineHDR8, data), F9, Brushes.Black, Izq1, i)
                i = i + ConfigTickera.PrinterInterlineBody
            End If

            ' The COPIA mark is drawn whatever the FormatoFiscal setting is.
            Dim Ajustes2 As New RectangleF(Izq1, i, EspacioParaPalabraEnter, Single.MaxValue)

            e.Graphics.DrawString("COPIA", F116, Brushes.Black, Ajustes2, ObjForma)
            ForSize = e.Graphics.MeasureString("COPIA", F116, EspacioParaPalabraEnter, ObjForma)

            ' The extra 2 units keep the next bold line from touching this one.
            i = i + ForSize.Height + 2
            Dim Titulo As String = ""

            If ConfigTickera.FormatoFiscal Then
                Titulo = "FACTURA"
            Else
                Titulo = "NOTA DE ENTREGA"
            End If

            Dim Ajustes23 As New RectangleF(Izq1, i, EspacioParaPalabraEnter, Single.MaxValue)
            e.Graphics.DrawString(Titulo, F116, Brushes.Black, Ajustes23, ObjForma)
            ForSize = e.Graphics.MeasureString(Titulo, F116, EspacioParaPalabraEnter, ObjForma)

            i = i + ForSize.Height + 2

            ' The label and NumTicketFiscal share one row because both are drawn at the same i
            ' before it advances. The number is right-aligned at Der1.
            e.Graphics.DrawString(String.Format("{0}:", Titulo), F9, Brushes.Black, Izq1, i)

            e.Graphics.DrawString(DatosImpresion.Tables("HDR").Rows(0)("NumTicketFiscal").ToString, F9, Brushes.Black, Der1, i, FormatoParaPalabrasEnter)
            i = i + ConfigTickera.PrinterInterlineHeader

            'imprimiendo fecha
            Dim FechaFactura As String
            ' The date comes from the document, but the HORA shown next is the current clock time
            ' when the page is drawn.
            FechaFactura = Convert.ToDateTime(DatosImpresion.Tables("HDR").Rows(0)("FechaFactura")).ToString("dd-MM-yyyy")
            e.Graphics.DrawString(String.Format("FECHA: {0}", FechaFactura), F9, Brushes.Black, Izq1, i)
            e.Graphics.DrawString(String.Format("HORA: {0}", Now.ToString("HH:mm")), F9, Brushes.Black, Der1, i, FormatoParaPalabrasEnter)

            i = i + ConfigTickera.PrinterInterlineHeader

            ' The progress bar is set to 20 once the header is finished.
            ProgressBar1.Value = 20

            '''''''''''''' Imprimiendo Líneas ''''''''''''''''''''''''''''''''''''

            '*************************************************
            '' iniciando el ciclo for para recorrer las líneas del documento

            ' *************************************************
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            e.Graphics.DrawString(linea1, F9, Brushes.Black, Izq1, i)
            i = i + ConfigTickera.PrinterInterlineHeader

            ' Each LINE row produces a quantity × price line, an optional code line, and a
            ' description wrapped into chunks with the line amount beside the first chunk. An
            ' extra 5 units of spacing follows each row.
            For K = 0 To DatosImpresion.Tables("LINE").Rows.Count - 1

                'Linea de Descuento
                If DatosImpresion.Tables("LINE").Rows(K)("PorcDescuento") > 0 Then
                    ' This row is drawn at x = 10 rather than Izq1. RemCurSymbol receives the
                    ' formatted price together with the discount text.
                    e.Graphics.DrawString(FormatNumber(DatosImpresion.Tables("LINE").Rows(K)("Cantidad"), 2) & " X " & RemCurSymbol(FormatCurrency(DatosImpresion.Tables("LINE").Rows(K)("Precio"), 2 _
                      ) & "DCTO:" & FormatNumber(DatosImpresion.Tables("LINE").Rows(K)("PorcDescuento"), 2) & "%"),
                      F71, Brushes.Black, 10, i)
                    i = i + ConfigTickera.PrinterInterlineBody
                Else
                    'SIN DESCUENTO
                    e.Graphics.DrawString(FormatNumber(DatosImpresion.Tables("LINE").Rows(K)("Cantidad"), 2) & " X " & RemCurSymbol(FormatCurrency(DatosImpresion.Tables("LINE").Rows(K)("Precio"), 2 _
                     )), F71, Brushes.Black, 10, i)
                    i = i + ConfigTickera.PrinterInterlineBody
                End If

                Dim Codigo As String
                Dim texto As String

                texto = ""


                Codigo = ""

                ' Only the first 20 characters of the article code are kept.
                If ConfigPOS.ImpresoraFiscal.ImpCodArt Then Codigo = Codigo & Microsoft.VisualBasic.Mid(DatosImpresion.Tables("LINE").Rows(K)("CodArticulo"), 1, 20)

                If ConfigPOS.ImpresoraFiscal.ImpCodBarArt Then
                    ' The barcode is added only when it differs from the article code, ignoring
                    ' case and surrounding spaces. It is joined with "/" when a code is already
                    ' present. For example, codes "A1" and "B2" give "A1/B2", and with only the
                    ' barcode enabled the result is "B2".
                    If UCase(Trim(DatosImpresion.Tables("LINE").Rows(K)("CodArticulo"))) <> UCase(Trim(DatosImpresion.Tables("LINE").Rows(K)("CodBarra"))) Then
                        Codigo = Codigo & If(Len(Codigo) > 0, "/", "") & DatosImpresion.Tables("LINE").Rows(K)("CodBarra")
                    End If
                End If

                If Len(Codigo) > 0 Then
                    e.Graphics.DrawString(Codigo, F71, Brushes.Black, Izq1, i)
                    i = i + ConfigTickera.PrinterInterlineBody
                End If

                Dim CodImpuesto As String = DatosImpresion.Tables("LINE").Rows(K)("CodImpuesto").ToString
                ' Any tax code other than CodImp_E, including an empty one, is marked "(G)".
                Dim sTipImp As String = If(CodImpuesto = ConfigPOS.ImpresoraFiscal.CodImp_E, "(E)", "(G)")

                Dim Articulo As String

                Articulo = DatosImpresion.Tables("LINE").Rows(K)("Descripcion").ToString

                ' The sales unit is added only when unit-of-measure selling is on and the item is
                ' not a service.
                If ConfigPOS.VentaPorUndMed = True Then
                    If CBool(DatosImpresion.Tables("LINE").Rows(K)("ArtServicio")) = False Then
                        Articulo = Articulo & " UM: " & DatosImpresion.Tables("LINE").Rows(K)("ArtUMVenta").ToString
                    End If
                End If

                Articulo = String.Concat(Articulo, " ", sTipImp)

                ' Descriptions are cut by character count, not by measured width. A limit of 20
                ' and a 45-character text give chunks of 20, 20 and 5.
                Dim longitud2 As Integer = ConfigTickera.PrinterLongDescription
                Dim longitud3 As Integer


                Dim pasolinea As Boolean = True

                While Articulo.Length > 0

                    longitud2 = ConfigTickera.PrinterLongDescription
                    longitud3 = Articulo.Length
                    If longitud3 > longitud2 Then
                        texto = Articulo.Substring(0, longitud2)
                        Articulo = Articulo.Substring(longitud2)
                    Else
                        texto = Articulo
                        Articulo = ""
                    End If

                    e.Graphics.DrawString(texto, F9, Brushes.Black, Izq1, i)

                    ' The amount is drawn only beside the first chunk, right-aligned on the same
                    ' row.
                    If pasolinea = True Then
                        Dim PrecioLinea As Decimal = 0
                        ' With the tax summary visible, the line shows TotalLinea alone. Otherwise
                        ' it shows TotalLinea plus MontoImpuesto. For example, 100 and 16 print as
                        ' 100 in the first case and 116 in the second.
                        If ConfigTickera.PrinterIvaVisible Then
                            PrecioLinea = CDec(DatosImpresion.Tables("LINE").Rows(K)("TotalLinea"))
                        Else
                            PrecioLinea = CDec(DatosImpresion.Tables("LINE").Rows(K)("TotalLinea") + DatosImpresion.Tables("LINE").Rows(K)("MontoImpuesto"))

                        End If
                        Dim Monto As String = "Bs " & RemCurSymbol(FormatCurrency(PrecioLinea, 2))

                        e.Graphics.DrawString(Monto, F9, Brushes.Black, Der1, i, FormatoParaPalabrasEnter)
                        pasolinea = False

                    End If


                    ' i advances only between chunks. The last chunk's advance comes from the
                    ' spacing after the loop, which adds 5 extra units.
                    If Articulo.Length > 0 Then i = i + ConfigTickera.PrinterInterlineBody

                End While

                i = i + ConfigTickera.PrinterInterlineBody + 5

            Next

            'fin del ciclo for que imprime las líneas
            ProgressBar1.Value = 80

            'Impresora fiscal: imprimiendo los totales
            e.Graphics.DrawString(linea1, F9, Brushes.Black, Izq1, i)
            ' The per-line amounts end here, and the summary, payments and total follow below this
            ' rule.
            i = i + ConfigTickera.PrinterInterlineBody

            ' The tax summary appears only when PrinterIvaVisible is set. When it is off, the
            ' per-line amounts already include tax.
            If ConfigTickera.PrinterIvaVisible Then
                Dim MontoEx As Decimal = 0
                Dim MontoG As Decimal = 0
                Dim IvaG As Decimal = 0
                Dim PorcG As String
                Dim Monto As String

                ' The exempt base sums TotalLinea minus MontoDescuento over rows with CodImp_E.
                ' For example, rows of 50 with a discount of 5 and 30 with no discount give 75.
                MontoEx = DatosImpresion.Tables("LINE").AsEnumerable.Where(Function(c) c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_E).Sum(Function(c) c.Field(Of Decimal)("TotalLinea") - c.Field(Of Decimal)("MontoDescuento"))

                ' A zero exempt base prints no row. The amount sits at a fixed offset of 60 from
                ' the left edge.
                If MontoEx > 0 Then

                    e.Graphics.DrawString("EXENTO", F9, Brushes.Black, Izq1, i)

                    Monto = "Bs " & RemCurSymbol(FormatCurrency(MontoEx, 2))

                    e.Graphics.DrawString(Monto, F9, Brushes.Black, Izq1 + 60, i)

                    i = i + ConfigTickera.PrinterInterlineBody
                End If

                ' The G base uses the same TotalLinea minus MontoDescuento rule. Rows whose code
                ' is neither CodImp_E nor CodImp_G fall into neither sum.
                MontoG = DatosImpresion.Tables("LINE").AsEnumerable.Where(Function(c) c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_G).Sum(Function(c) c.Field(Of Decimal)("TotalLinea") - c.Field(Of Decimal)("MontoDescuento"))

                IvaG = DatosImpresion.Tables("LINE").AsEnumerable.Where(Function(c) c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_G).Sum(Function(c) c.Field(Of Decimal)("MontoImpuesto"))

                ' The percentage is formatted with two decimals in the current culture, so 12
                ' prints as "12.00" or "12,00".
                If MontoG > 0 Then

                    PorcG = FormatNumber(ConfigPOS.ImpresoraFiscal.PorcImp_G, 2)

                    e.Graphics.DrawString("BI G" & PorcG & "%", F9, Brushes.Black, Izq1, i)

                    Monto = "Bs " & RemCurSymbol(FormatCurrency(MontoG, 2))

                    e.Graphics.DrawString(Monto, F9, Brushes.Black, Izq1 + 60, i)

                    ' The base label, base amount, tax label and tax amount share one row at x =
                    ' Izq1, Izq1 + 60, Izq1 + 135 and right-aligned at Der1.
                    e.Graphics.DrawString("IVA G" & PorcG & "%", F9, Brushes.Black, Izq1 + 135, i)

                    Monto = "Bs " & RemCurSymbol(FormatCurrency(IvaG, 2))

                    e.Graphics.DrawString(Monto, F9, Brushes.Black, Der1, i, FormatoParaPalabrasEnter)

                    i = i + ConfigTickera.PrinterInterlineBody
                End If

                'Linea de separación total de items vs formas de pago
                e.Graphics.DrawString(linea1, F9, Brushes.Black, Izq1, i)
                i = i + ConfigTickera.PrinterInterlineBody
            End If

            ' Payment rows print only if the data set contains a LINE_CBR table. A DBNull Monto
            ' fails Convert.ToDecimal, and that ends the page through the outer Catch.
            If DatosImpresion.Tables.Contains("LINE_CBR") Then
                For Each LineasCobros As DataRow In DatosImpresion.Tables("LINE_CBR").Rows
                    Dim tipoCobro As String = LineasCobros("TipoCobro").ToString
                    Dim montoCobro As Decimal = Convert.ToDecimal(LineasCobros("Monto"))

                    e.Graphics.DrawString(tipoCobro, F9, Brushes.Black, Izq1, i)

                    Dim montoFormateado As String = "Bs " & RemCurSymbol(FormatCurrency(montoCobro, 2))
                    e.Graphics.DrawString(montoFormateado, F9, Brushes.Black, Der1, i, FormatoParaPalabrasEnter)

                    i += ConfigTickera.PrinterInterlineBody
                Next

            End If


            ''linea de separacion
            e.Graphics.DrawString(linea1, F9, Brushes.Black, Izq1, i)
            i = i + ConfigTickera.PrinterInterlineBody

            Dim Total As String

            e.Graphics.DrawString("TOTAL", F46, Brushes.Black, Izq1, i)

            ' The printed total is HDR Total plus TotalRetenciones. This is the same sum used for
            ' TotalDocUSD, and it is not recomputed from the lines.
            Total = "Bs " & RemCurSymbol(FormatCurrency(DatosImpresion.Tables("HDR").Rows(0)("Total") + DatosImpresion.Tables("HDR").Rows(0)("TotalRetenciones"), 2))

            e.Graphics.DrawString(Total, F46, Brushes.Black, Der1, i, FormatoParaPalabrasEnter)

            ''saltos de lineas para imprimir la firma 
            i = i + ConfigTickera.PrinterInterlineBody + 5

            ' ******************************************************
            '*******CINCO LINEAS NUEVAS EN EL BODY PARA MENSAJE******

            If ConfigTickera.PrinterCommentLine1 <> "" Then
                ' The footer templates use the same data array as the header templates, with the
                ' same skipping and FormatException behavior.
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLine1, data), F9, Brushes.Black, Izq1, i)
                i = i + ConfigTickera.PrinterInterlineBody
            End If
            If ConfigTickera.PrinterCommentLine2 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLine2, data), F9, Brushes.Black, Izq1, i)
                i = i + ConfigTickera.PrinterInterlineBody
            End If
            If ConfigTickera.PrinterCommentLine3 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLine3, data), F9, Brushes.Black, Izq1, i)
                i = i + ConfigTickera.PrinterInterlineBody
            End If

            If ConfigTickera.PrinterCommentLine4 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLine4, data), F9, Brushes.Black, Izq1, i)
                i = i + ConfigTickera.PrinterInterlineBody
            End If

            If ConfigTickera.PrinterCommentLine5 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLine5, data), F9, Brushes.Black, Izq1, i)
                i = i + ConfigTickera.PrinterInterlineBody
            End If

            'imprimiendo codigo de barra
            If ConfigTickera.ImprimirCodigoBarra Then
                ' These are declared before the inner Try so its Finally can dispose them. A
                ' barcode failure is only written to debug output, i is not advanced, and the rest
                ' of the page still prints.
                Dim labelFont As SkiaSharp.SKFont = Nothing
                Dim skImage As SkiaSharp.SKImage = Nothing
                Dim bitmap As Image = Nothing
                Try
                    ' Formatear el texto para el código de barra
                    Dim textoBarcode As String = String.Format(ConfigTickera.ContenidoCodigoBarra, data).Trim

                    ' Verificar que el texto no esté vacío
                    If Not String.IsNullOrEmpty(textoBarcode) Then
                        ' Generar el código de barra usando BarcodeStandard
                        Dim barcode As New BarcodeStandard.Barcode()

                        ' Configurar propiedades del código de barra
                        barcode.IncludeLabel = True

                        ' Configurar la fuente del texto
                        Dim labelTypeface = SKTypeface.FromFamilyName("Arial Narrow", SKFontStyleWeight.Normal, SKFontStyleWidth.Normal, SKFontStyleSlant.Upright)
                        ' The label font is size 8, with horizontal scale 1 and no skew.
                        labelFont = New SkiaSharp.SKFont(labelTypeface, 8, 1, 0)
                        barcode.LabelFont = labelFont ' Establecer la fuente

                        ' Alineación del texto
                        barcode.Alignment = AlignmentPositions.Center

                        ' Calcular el ancho basado en la longitud del código y la resolución de la impresora
                        Dim barcodeWidth As Integer = Math.Max(400, textoBarcode.Length * 20) ' Aumentado para alta resolución
                        ' The encode width grows with the text length. For example, 12 characters
                        ' give max(400, 240) = 400 and 30 characters give 600. The height is fixed
                        ' at 80.
                        Dim barcodeHeight As Integer = 80 ' Altura mayor para mejor calidad en 203+ DPI

                        ' Generar un SKImage del código de barra
                        skImage = barcode.Encode(BarcodeStandard.Type.Code128, textoBarcode, SKColors.Black, SKColors.White, barcodeWidth, barcodeHeight)

                        ' Convertir SKImage a Bitmap para imprimir
                        Using imgData As SKData = skImage.Encode(SKEncodedImageFormat.Png, 100) ' Mayor calidad
                            Using stream = imgData.AsStream()
                                Using imgStream As Image = Image.FromStream(stream)
                                    ' The image is copied into a new Bitmap because an image
                                    ' loaded with Image.FromStream needs its stream kept open. The
                                    ' copy does not depend on the stream that the Using blocks
                                    ' close.
                                    bitmap = New System.Drawing.Bitmap(imgStream)
                                End Using
                            End Using
                        End Using

                        ' Ajustar el código de barra al tamaño del papel disponible
                        Dim anchoBarcode As Integer = Math.Max(220, ConfigTickera.PrinterPaperWidth - (Izq1 * 2))
                        ' The 80-high encoded image is stretched or squeezed to this 50-high box.
                        ' Its width is max(220, PrinterPaperWidth - 8), so a paper width of 280
                        ' gives 272.
                        Dim altoBarcode As Integer = 50

                        ' Calcular la posición para centrar el código de barra
                        Dim posX As Integer = (ConfigTickera.PrinterPaperWidth - anchoBarcode) \ 2
                        ' Centering uses integer division. A width of 280 gives (280 - 272) \ 2 =
                        ' 4. A width of 200 gives (200 - 220) \ 2 = -10, which is clamped to 4.
                        If posX < Izq1 Then posX = Izq1 ' Asegurar que no se salga por la izquierda

                        ' Imprimir el código de barra centrado
                        e.Graphics.DrawImage(bitmap, posX, i, anchoBarcode, altoBarcode)
                        ' After the barcode, i moves down by 60.
                        i = i + altoBarcode + 10 ' Aumentar margen después del código de barra

                        ' Liberar el recurso
                        bitmap.Dispose()
                        skImage.Dispose()
                    End If

                Catch ex As Exception
                    System.Diagnostics.Debug.WriteLine("Error BarcodeLib: " & ex.Message)
                Finally
                    ' Disposes whichever of the three objects were created. This covers the path
                    ' where Encode or the image conversion throws before the disposes in the Try.
                    If bitmap IsNot Nothing Then bitmap.Dispose()
                    If skImage IsNot Nothing Then skImage.Dispose()
                    If labelFont IsNot Nothing Then labelFont.Dispose()
                End Try
            End If
            'Imprimiendo el numero de serie #.
            If Trim(ConfigTickera.PrinterSerial) <> "" Then

                If ConfigTickera.FormatoFiscal Then
                    ' "MH" is drawn on the left of the same row as the serial, which is
                    ' right-aligned. The italic font is disposed right after use.
                    Using F125 As New Font("Arial Narrow", 12, FontStyle.Italic)
                        e.Graphics.DrawString("MH", F125, Brushes.Black, Izq1, i)
                    End Using
                End If

                e.Graphics.DrawString(ConfigTickera.PrinterSerial, F71, Brushes.Black, Der1, i, FormatoParaPalabrasEnter)
                i = i + ConfigTickera.PrinterInterlineBody

            End If
            ' The progress bar reaches 90 when the page has been drawn with no error.
            ProgressBar1.Value = 90

        Catch ex As Exception
            ' Setting Cancel cancels the whole print job, not just this page, and then the error
            ' message is shown.
            e.Cancel = True
            MessageBox.Show("Error al imprimir: " & ex.Message)
        Finally
            ' This runs on both success and failure. Entries still Nothing because creation never
            ' reached them are skipped.
            For Each d As IDisposable In New IDisposable() {F113, F116, F96, F9, F71, F46, FormatoParaPalabrasEnter, ObjForma}
                If d IsNot Nothing Then d.Dispose()
            Next
        End Try

    End Sub
#End Region


End Class
