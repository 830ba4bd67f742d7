' Draws a copy of a credit note onto a receipt printer page. With the fiscal format off, the same
' layout is labelled as a return instead. Header data comes from the single row of the "HDR" table
' in DatosImpresion, and items come from the "LINE" table. Before drawing, the handler copies
' header values into row 0 of Globales.DT_ComentariosImpresora. That row's ItemArray then feeds
' String.Format for the configurable comment lines and the barcode text, so those templates
' address the row's columns by position. Globales.ConfigTickera sets the paper width, line
' spacing, labels and optional sections, while ProgressBar1 is moved forward at fixed points
' during drawing.
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.IO
Imports Newtonsoft.Json
Partial Public Class Frm_PrintDocTicket
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the whole copy on one page. nEnc is the running y position. e.HasMorePages is never
    ''' set, so a long note runs off the paper instead of continuing on a new page. Any exception
    ''' that reaches the outer Catch stops drawing, is shown to the user and leaves whatever was already drawn.
    ''' </summary>
    Private Sub ReImpNotaCreditoNF_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles ReImpNotaCreditoNF.PrintPage
        Try
            ' All six fonts belong to this Using block and are disposed when drawing ends, even if
            ' an exception escapes to the outer Catch. Only the bold header font takes its size
            ' from configuration.
            Using Font As New Font("Arial Narrow", 9, FontStyle.Regular),
                FontFooter As New Font("Arial Narrow", Globales.ConfigTickera.PrinterHeaderSizeFont, FontStyle.Bold),
                FontEnc As New Font("Arial Narrow", 8, FontStyle.Regular),
                FontTotal As New Font("Arial Narrow", 8, FontStyle.Regular),
                FontFooter2 As New Font("Arial Narrow", 8, FontStyle.Regular),
                FontFooter3 As New Font("Arial Narrow", 10.5, FontStyle.Regular)
            Dim nLines As Double = e.MarginBounds.Top
            Dim nEnc As Integer = 0
            Dim col As Integer = 0
            Dim TextoCorto As String = ""
            Dim rm As Integer = 0
            Dim CodArt As String = ""
            Dim Cant As Decimal = 0
            Dim cTempLine As String = ""
            Dim cm As Integer = 0
            Dim Precio As Decimal = 0
            Dim nCols As Integer = 0
            Dim DescCorto As String = ""
            Dim nlinXart As Double = 0.0
            Dim nlinXart2 As Double = 0.0
            Dim Res As Integer = 35
            Dim posInicio As Integer = 4
            ' The right edge is the configured paper width, but never less than 280, minus 2. For
            ' example, a width of 200 gives posFin 278 and AnchoDisponible 274, while a width of
            ' 300 gives 298 and 294.
            Dim posFin As Integer = Math.Max(Globales.ConfigTickera.PrinterPaperWidth, 280) - 2
            Dim AnchoDisponible As Single = posFin - posInicio
            ' Text drawn with this format ends at the x coordinate passed in. Amounts drawn at
            ' posFin therefore line up flush against the right edge.
            Dim FormatoDerecha As New StringFormat() With {.Alignment = StringAlignment.Far}

            ' Guion util para separar secciones
            Dim guion As String = "-"
            ' The rule grows one dash at a time while the string with one more dash still measures
            ' within the available width plus 9. The loop stops just before the next dash would
            ' exceed that limit, so the rule's length follows the paper width and font.
            Dim medidor As Single = e.Graphics.MeasureString(guion & "-", FontFooter2).Width
            While medidor <= (AnchoDisponible + 9)
                guion &= "-"
                medidor = e.Graphics.MeasureString(guion & "-", FontFooter2).Width
            End While

            ' Row 0 of the global table must already exist, because these assignments overwrite
            ' its columns on every print instead of adding a row.
            Globales.DT_ComentariosImpresora.Rows(0)("NomCaja") = DatosImpresion.Tables("HDR").Rows(0)("NomCaja")
            Globales.DT_ComentariosImpresora.Rows(0)("TasaUSD") = DatosImpresion.Tables("HDR").Rows(0)("TasaUSDFact") 'TasaUSD
            Globales.DT_ComentariosImpresora.Rows(0)("TasaEUR") = DatosImpresion.Tables("HDR").Rows(0)("TasaEURFact") 'TasaEUR
            Globales.DT_ComentariosImpresora.Rows(0)("TasaCOP") = DatosImpresion.Tables("HDR").Rows(0)("TasaCOPFact") 'TasaCOP
            Globales.DT_ComentariosImpresora.Rows(0)("Cajero") = DatosImpresion.Tables("HDR").Rows(0)("NombreVendedorPOS") 'NombreCajero
            Globales.DT_ComentariosImpresora.Rows(0)("Vendedor") = DatosImpresion.Tables("HDR").Rows(0)("NombreVendedorSAP") 'Vendedor
            Globales.DT_ComentariosImpresora.Rows(0)("NroDoc") = DatosImpresion.Tables("HDR").Rows(0)("NumTicketFiscal") 'NroDoc

            ' Retentions are converted to dollars with the invoice rate and added to the dollar
            ' total. For example, TotalUsd 10 plus TotalRetenciones 36 at a rate of 36 gives 11. A
            ' zero rate fails either in the division or in CDec, and the outer Catch ends the
            ' page.
            Globales.DT_ComentariosImpresora.Rows(0)("TotalDocUSD") = CDec(DatosImpresion.Tables("HDR").Rows(0)("TotalUsd") + (DatosImpresion.Tables("HDR").Rows(0)("TotalRetenciones") / DatosImpresion.Tables("HDR").Rows(0)("TasaUSDFact")))

            ' Obtengo la cantidad de art de la N/C que están no medibles mas los medibles - combos principales (sub_art liquidados NO)
            Dim CantArtNM As Decimal = 0
            ' Non-measurable lines add their quantity, measurable lines add 1 each, and lines
            ' whose CodCombo is "COMBO" add nothing. For example, quantities 3 and 2 on
            ' non-measurable lines plus one measurable line of 1.75 give 6.
            CantArtNM = CDec((From c In DatosImpresion.Tables("LINE") Where c.Field(Of Boolean)("ArtMedible") = False And c.Field(Of String)("CodCombo") <> "COMBO" Select c.Field(Of Decimal)("Cantidad")).Sum + (From c In DatosImpresion.Tables("LINE") Where c.Field(Of Boolean)("ArtMedible") = True And c.Field(Of String)("CodCombo") <> "COMBO").Count)

            Globales.DT_ComentariosImpresora.Rows(0)("TCantArtc") = CantArtNM
            Globales.DT_ComentariosImpresora.Rows(0)("Comentario") = DatosImpresion.Tables("HDR").Rows(0)("Comentario")
            ' The snapshot is taken after every column above is filled, so the {0}, {1}, …
            ' placeholders in the header templates and in the barcode template resolve to the
            ' values just stored.
            Dim comentario = Globales.DT_ComentariosImpresora.Rows(0).ItemArray

            ' The header starts at a fixed y of 15 instead of the page margin. From here on, every
            ' section below moves nEnc down by the height it used.
            nEnc = 15

            ' Crea un objeto RectangleF
            Dim rectLayoutArea As RectangleF

            ' Crea un objeto SizeF
            Dim sizeF As SizeF
            ' Crea un objeto StringFormat
            Dim stringFormat As New StringFormat()

            ' Set StringFormat properties
            stringFormat.Alignment = StringAlignment.Center ' Alinear el texto al centro
            stringFormat.Trimming = StringTrimming.Word ' El texto se recorta por palabras
            ' Centred blocks below are drawn into a rectangle as wide as the available width with
            ' unbounded height. Long text therefore wraps onto more lines instead of being cut
            ' off.
            stringFormat.FormatFlags = StringFormatFlags.NoClip ' No se recorta lo que se dibuja por fuera del area

            ' The literal "SENIAT" heading appears only when the fiscal format is on.
            If Globales.ConfigTickera.FormatoFiscal = True Then

                rectLayoutArea = New RectangleF(posInicio, nEnc, AnchoDisponible, Single.MaxValue)

                e.Graphics.DrawString("SENIAT", FontFooter, Brushes.Black, rectLayoutArea, stringFormat)
                ' Measure the size required for the text
                sizeF = e.Graphics.MeasureString("SENIAT", FontFooter, AnchoDisponible, stringFormat)
                ' MeasureString uses the same width and format as the draw call, so a block that
                ' wraps onto two lines moves nEnc down by two line heights.
                nEnc += CInt(sizeF.Height)
            End If

            If Globales.ConfigTickera.ImprimirLogo Then
                Try
                    ' The logo is read from the application folder and squeezed into a fixed
                    ' 162×98 box. If loading or drawing fails, the empty Catch skips the logo and
                    ' reserves no space, because nEnc only advances after a successful draw.
                    Dim newImage As Image = Image.FromFile(My.Application.Info.DirectoryPath & "\" & Globales.ConfigTickera.LogoTicket) ' Imagen que sera impresa
                    Const ImgWidth As Integer = 162
                    Const ImgHeight As Integer = 98
                    ' This centres the box within the available width. For example, with
                    ' AnchoDisponible 274, PosX = (274 − 162) / 2 + 4 = 60.
                    Dim PosX As Integer = CInt((AnchoDisponible - ImgWidth) / 2) + posInicio
                    e.Graphics.DrawImage(newImage, PosX, nEnc, ImgWidth, ImgHeight)
                    ' Image.FromFile keeps the file open until the image is disposed, so it is
                    ' released straight after drawing.
                    newImage.Dispose()
                    nEnc += ImgHeight
                Catch ex As Exception
                End Try
            End If
            ' The tax ID uses the bold header font and the company name uses the smaller font.
            ' Trim turns Nothing into an empty string, so blank or unset values skip the line and
            ' its spacing.
            If Trim(Globales.ConfigTickera.PrinterRif) <> "" Then
                rectLayoutArea = New RectangleF(posInicio, nEnc, AnchoDisponible, Single.MaxValue)
                e.Graphics.DrawString(Globales.ConfigTickera.PrinterRif, FontFooter, Brushes.Black, rectLayoutArea, stringFormat)
                ' Measure the size required for the text
                sizeF = e.Graphics.MeasureString(Globales.ConfigTickera.PrinterRif, FontFooter, AnchoDisponible, stringFormat)
                nEnc += CInt(sizeF.Height)
            End If

            If Trim(Globales.ConfigTickera.Printercompany) <> "" Then
                rectLayoutArea = New RectangleF(posInicio, nEnc, AnchoDisponible, Single.MaxValue)
                e.Graphics.DrawString(Globales.ConfigTickera.Printercompany, FontEnc, Brushes.Black, rectLayoutArea, stringFormat)
                ' Measure the size required for the text
                sizeF = e.Graphics.MeasureString(Globales.ConfigTickera.Printercompany, FontEnc, AnchoDisponible, stringFormat)
                nEnc += CInt(sizeF.Height)

            End If
            ' Each address field that is not blank adds its own line. The Trim after the last
            ' field removes the final newline, so the centred block ends without an empty line.
            Dim Direccion As String = ""

            If Trim(Globales.ConfigTickera.PrinterAddress1) <> "" Then
                Direccion = Direccion & Globales.ConfigTickera.PrinterAddress1 & Environment.NewLine
            End If
            If Trim(Globales.ConfigTickera.PrinterAddress2) <> "" Then
                Direccion = Direccion & Globales.ConfigTickera.PrinterAddress2 & Environment.NewLine
            End If
            If Trim(Globales.ConfigTickera.PrinterAddress3) <> "" Then
                Direccion = Direccion & Globales.ConfigTickera.PrinterAddress3 & Environment.NewLine
            End If
            If Trim(Globales.ConfigTickera.PrinterAddress4) <> "" Then
                Direccion = Direccion & Globales.ConfigTickera.PrinterAddress4 & Environment.NewLine
            End If
            If Trim(Globales.ConfigTickera.PrinterAddress5) <> "" Then
                Direccion = Direccion & Globales.ConfigTickera.PrinterAddress5 & Environment.NewLine
            End If
            If Trim(Globales.ConfigTickera.PrinterZipCode) <> "" Then
                Direccion = Direccion & Globales.ConfigTickera.PrinterZipCode & Environment.NewLine
            End If
            Direccion = Direccion.Trim()
            If Direccion <> "" Then
                rectLayoutArea = New RectangleF(posInicio, nEnc, AnchoDisponible, Single.MaxValue)
                e.Graphics.DrawString(Direccion, FontEnc, Brushes.Black, rectLayoutArea, stringFormat)
                ' Measure the size required for the text
                sizeF = e.Graphics.MeasureString(Direccion, FontEnc, AnchoDisponible, stringFormat)
                nEnc += CInt(sizeF.Height)
            End If

            ' An extra blank line of header spacing separates the company block from the document
            ' details.
            nEnc = nEnc + Globales.ConfigTickera.PrinterInterlineHeader

            Dim LCopia As String
            If Globales.ConfigTickera.FormatoFiscal = True Then
                ' LCopia first holds the label for the affected invoice number. It is reused below
                ' for the document-type title.
                LCopia = "#FAC"
            Else
                LCopia = "NOTA ENT. AFECT:"
            End If

            ' Imprime los datos del encabezado
            Dim NumDocAfectado As String = DatosImpresion.Tables("HDR").Rows(0)("NumFactFiscalAfectada").ToString()
            e.Graphics.DrawString($"{LCopia} {NumDocAfectado}", FontEnc, Brushes.Black, posInicio, (nEnc))
            nEnc = nEnc + Globales.ConfigTickera.PrinterInterlineHeader

            ' If the invoice date cannot be converted, for example because it is DBNull, the empty
            ' Catch drops only this line and its spacing. The rest of the header still prints.
            Try
                Dim FechaFactura As String = Convert.ToDateTime(DatosImpresion.Tables("HDR").Rows(0)("FechaFactura")).ToString("dd/MM/yyyy")
                e.Graphics.DrawString($"FECHA FAC: {FechaFactura}", FontEnc, Brushes.Black, posInicio, (nEnc))
                nEnc = nEnc + Globales.ConfigTickera.PrinterInterlineHeader
            Catch ex As Exception

            End Try

            Try
                e.Graphics.DrawString($"#CONTROL/SERIAL IF: {Globales.ConfigTickera.PrinterSerial}", FontEnc, Brushes.Black, posInicio, (nEnc))
                nEnc = nEnc + Globales.ConfigTickera.PrinterInterlineHeader
            Catch ex As Exception

            End Try
            e.Graphics.DrawString("RIF/C.I.: " & DatosImpresion.Tables("HDR").Rows(0)("CodCliente"), FontEnc, Brushes.Black, posInicio, (nEnc))
            nEnc = nEnc + Globales.ConfigTickera.PrinterInterlineHeader
            e.Graphics.DrawString("RAZON SOCIAL: " & DatosImpresion.Tables("HDR").Rows(0)("NomCliente"), FontEnc, Brushes.Black, posInicio, (nEnc))
            nEnc = nEnc + Globales.ConfigTickera.PrinterInterlineHeader
            Dim Direccion2 As String = DatosImpresion.Tables("HDR").Rows(0)("Direccion")
            ' An empty address prints nothing. Up to 40 characters (or less) prints one line cut at
            ' PrinterLongDirection1. Longer addresses get a second line of at most
            ' PrinterLongDirection2 characters, and anything past both is dropped. A DBNull
            ' address cannot convert to String and ends the page.
            Select Case Direccion2.Length
                ' As an example with PrinterLongDirection1 = 30, a 25-character address takes this
                ' branch. A 35-character address falls to the next branch and prints characters
                ' 1–30, then 31–35.
                Case 1 To Math.Min(40, Globales.ConfigTickera.PrinterLongDirection1)
                    e.Graphics.DrawString("Direccion: " & Mid(Direccion2, 1, Globales.ConfigTickera.PrinterLongDirection1).ToString(), FontEnc, Brushes.Black, posInicio, (nEnc))
                    nEnc = nEnc + Globales.ConfigTickera.PrinterInterlineHeader
                Case Is > 0
                    e.Graphics.DrawString("Direccion: " & Mid(Direccion2, 1, Globales.ConfigTickera.PrinterLongDirection1).ToString(), FontEnc, Brushes.Black, posInicio, (nEnc))
                    nEnc = nEnc + Globales.ConfigTickera.PrinterInterlineHeader
                    ' Mid returns an empty string when the start is past the end. If
                    ' PrinterLongDirection1 is above 40, a 45-character address reaches this
                    ' branch with nothing left over, and an empty second line is still spaced.
                    e.Graphics.DrawString(Mid(Direccion2, Globales.ConfigTickera.PrinterLongDirection1 + 1, Globales.ConfigTickera.PrinterLongDirection2).ToString(), FontEnc, Brushes.Black, posInicio, (nEnc))
                    nEnc = nEnc + Globales.ConfigTickera.PrinterInterlineHeader
            End Select
            e.Graphics.DrawString("Telf.: " & DatosImpresion.Tables("HDR").Rows(0)("Telefono"), FontEnc, Brushes.Black, posInicio, (nEnc))
            nEnc = nEnc + Globales.ConfigTickera.PrinterInterlineHeader

            ' A second spacing step leaves a blank line between the customer block and the comment
            ' lines.
            nEnc = nEnc + Globales.ConfigTickera.PrinterInterlineHeader

            ' Imprime las lineas de comentarios del encabezado
            If Globales.ConfigTickera.PrinterCommentLineHDR1 <> "" Then
                ' Each template is formatted with the snapshot row. An empty or unset template is
                ' skipped, because Nothing compares equal to "". A placeholder index beyond the
                ' row's column count throws FormatException, and the outer Catch ends the page.
                e.Graphics.DrawString(String.Format(Globales.ConfigTickera.PrinterCommentLineHDR1, comentario), FontEnc, Brushes.Black, posInicio, (nEnc))
                nEnc = nEnc + Globales.ConfigTickera.PrinterInterlineBody
            End If
            If Globales.ConfigTickera.PrinterCommentLineHDR2 <> "" Then
                e.Graphics.DrawString(String.Format(Globales.ConfigTickera.PrinterCommentLineHDR2, comentario), FontEnc, Brushes.Black, posInicio, (nEnc))
                nEnc = nEnc + Globales.ConfigTickera.PrinterInterlineBody
            End If
            If Globales.ConfigTickera.PrinterCommentLineHDR3 <> "" Then
                e.Graphics.DrawString(String.Format(Globales.ConfigTickera.PrinterCommentLineHDR3, comentario), FontEnc, Brushes.Black, posInicio, (nEnc))
                nEnc = nEnc + Globales.ConfigTickera.PrinterInterlineBody
            End If
            If Globales.ConfigTickera.PrinterCommentLineHDR4 <> "" Then
                e.Graphics.DrawString(String.Format(Globales.ConfigTickera.PrinterCommentLineHDR4, comentario), FontEnc, Brushes.Black, posInicio, (nEnc))
                nEnc = nEnc + Globales.ConfigTickera.PrinterInterlineBody
            End If
            If Globales.ConfigTickera.PrinterCommentLineHDR5 <> "" Then
                e.Graphics.DrawString(String.Format(Globales.ConfigTickera.PrinterCommentLineHDR5, comentario), FontEnc, Brushes.Black, posInicio, (nEnc))
                nEnc = nEnc + Globales.ConfigTickera.PrinterInterlineBody
            End If
            If Globales.ConfigTickera.PrinterCommentLineHDR6 <> "" Then
                e.Graphics.DrawString(String.Format(Globales.ConfigTickera.PrinterCommentLineHDR6, comentario), FontEnc, Brushes.Black, posInicio, (nEnc))
                nEnc = nEnc + Globales.ConfigTickera.PrinterInterlineBody
            End If
            If Globales.ConfigTickera.PrinterCommentLineHDR7 <> "" Then
                e.Graphics.DrawString(String.Format(Globales.ConfigTickera.PrinterCommentLineHDR7, comentario), FontEnc, Brushes.Black, posInicio, (nEnc))
                nEnc = nEnc + Globales.ConfigTickera.PrinterInterlineBody
            End If
            If Globales.ConfigTickera.PrinterCommentLineHDR8 <> "" Then
                e.Graphics.DrawString(String.Format(Globales.ConfigTickera.PrinterCommentLineHDR8, comentario), FontEnc, Brushes.Black, posInicio, (nEnc))
                nEnc = nEnc + Globales.ConfigTickera.PrinterInterlineBody
            End If

            nEnc = nEnc + Globales.ConfigTickera.PrinterInterlineHeader

            ' Imprime la palabra "COPIA"
            rectLayoutArea = New RectangleF(posInicio, nEnc, AnchoDisponible, Single.MaxValue)
            e.Graphics.DrawString("COPIA", FontFooter, Brushes.Black, rectLayoutArea, stringFormat)
            ' Measure the size required for the text
            sizeF = e.Graphics.MeasureString("COPIA", FontFooter, AnchoDisponible, stringFormat)
            ' The 2 extra pixels keep the bold "COPIA" title from touching the title below it.
            nEnc += CInt(sizeF.Height) + 2

            ' Imprime el tipo de documento
            If Globales.ConfigTickera.FormatoFiscal = True Then
                ' The same variable now names the document type. It is used both as the centred
                ' title and as the label in front of the fiscal ticket number.
                LCopia = "NOTA DE CREDITO"
            Else
                LCopia = "DEVOLUCION"
            End If

            rectLayoutArea = New RectangleF(posInicio, nEnc, AnchoDisponible, Single.MaxValue)
            e.Graphics.DrawString(LCopia, FontFooter, Brushes.Black, rectLayoutArea, stringFormat)
            ' Measure the size required for the text
            sizeF = e.Graphics.MeasureString(LCopia, FontFooter, AnchoDisponible, stringFormat)
            nEnc += CInt(sizeF.Height) + 2

            ' Imprime el tipo de documento con su numero
            e.Graphics.DrawString($"{LCopia}:", FontEnc, Brushes.Black, posInicio, (nEnc))

            ' The fiscal ticket number is drawn on the same y as its label, right-aligned, so both
            ' share one row.
            e.Graphics.DrawString(DatosImpresion.Tables("HDR").Rows(0)("NumTicketFiscal").ToString(), FontEnc, Brushes.Black, posFin, nEnc, FormatoDerecha)

            nEnc = nEnc + Globales.ConfigTickera.PrinterInterlineHeader
            ' The date comes from the stored note, but the time is taken from the clock when this
            ' copy is printed.
            Dim cDia As String = Convert.ToDateTime(DatosImpresion.Tables("HDR").Rows(0)("FechaNota")).ToString("dd-MM-yyyy")
            e.Graphics.DrawString($"FECHA: {cDia}", FontEnc, Brushes.Black, posInicio, (nEnc))
            e.Graphics.DrawString($"HORA: {DateTime.Now.ToString("HH:mm")}", FontEnc, Brushes.Black, posFin, nEnc, FormatoDerecha)
            nEnc = nEnc + Globales.ConfigTickera.PrinterInterlineHeader

            ProgressBar1.Value = 20

            e.Graphics.DrawString(guion, FontEnc, Brushes.Black, posInicio, (nEnc))
            nEnc = nEnc + Globales.ConfigTickera.PrinterInterlineHeader

            ' Each item prints a quantity-and-price line, an optional code line, and a description
            ' whose first line carries the amount, followed by a gap before the next item.
            For m As Integer = 0 To DatosImpresion.Tables("LINE").Rows.Count - 1
                If DatosImpresion.Tables("LINE").Rows(m)("PorcDescuento") > 0 Then
                    ' The discount percentage is appended only when it is above zero, and the text
                    ' passes through Globales.RemCurSymbol. Item rows start at x = 10 instead of
                    ' posInicio.
                    e.Graphics.DrawString($"{FormatNumber(DatosImpresion.Tables("LINE").Rows(m)("Cantidad"), 2)} X {Globales.RemCurSymbol($"{FormatCurrency(DatosImpresion.Tables("LINE").Rows(m)("Precio"), 2)}DCTO:{FormatNumber(DatosImpresion.Tables("LINE").Rows(m)("PorcDescuento"), 2)}%")}", FontFooter2, Brushes.Black, 10, (nEnc))
                    nEnc = nEnc + Globales.ConfigTickera.PrinterInterlineBody
                Else
                    e.Graphics.DrawString($"{FormatNumber(DatosImpresion.Tables("LINE").Rows(m)("Cantidad"), 2)} X {Globales.RemCurSymbol($"{FormatCurrency(DatosImpresion.Tables("LINE").Rows(m)("Precio"), 2)}")}", FontFooter2, Brushes.Black, 10, (nEnc))
                    nEnc = nEnc + Globales.ConfigTickera.PrinterInterlineBody
                End If

                Dim DescItem As String = ""
                Dim CodArtBarr As String = ""
                If Globales.ConfigPOS.ImpresoraFiscal.ImpCodArt Then
                    ' Only the first 20 characters of the article code are printed.
                    CodArtBarr &= Mid(DatosImpresion.Tables("LINE").Rows(m)("CodArticulo"), 1, 20)

                End If
                If Globales.ConfigPOS.ImpresoraFiscal.ImpCodBarArt Then
                    ' The barcode is added only when it differs from the article code after
                    ' trimming and ignoring case. A "/" separates it from a code already present.
                    ' For example, "A100" and "7591234" print "A100/7591234", while "A100" and
                    ' "a100 " print only "A100".
                    If UCase(Trim(DatosImpresion.Tables("LINE").Rows(m)("CodArticulo"))) <> UCase(Trim(DatosImpresion.Tables("LINE").Rows(m)("CodBarra"))) Then
                        CodArtBarr &= If(Len(CodArtBarr) > 0, "/", "") & DatosImpresion.Tables("LINE").Rows(m)("CodBarra")
                    End If
                End If
                If Len(CodArtBarr) > 0 Then
                    e.Graphics.DrawString(CodArtBarr, FontFooter2, Brushes.Black, posInicio, (nEnc))
                    nEnc = nEnc + Globales.ConfigTickera.PrinterInterlineBody
                End If

                Dim CodigoImpuesto As String = DatosImpresion.Tables("LINE").Rows(m)("CodImpuesto").ToString()
                ' Any tax code other than CodImp_E is marked "(G)", including empty codes.
                Dim TextoImpuesto As String = If(CodigoImpuesto = Globales.ConfigPOS.ImpresoraFiscal.CodImp_E, "(E)", "(G)")

                DescItem &= DatosImpresion.Tables("LINE").Rows(m)("Descripcion").ToString()
                ' The unit of measure is appended only when unit-based sales are on and the line
                ' is not a service.
                If Globales.ConfigPOS.VentaPorUndMed AndAlso
                    Not CBool(DatosImpresion.Tables("LINE").Rows(m)("ArtServicio")) Then
                    DescItem &= " UM: " & DatosImpresion.Tables("LINE").Rows(m)("ArtUMVenta").ToString()
                End If

                DescItem &= " " & TextoImpuesto

                ' Wrapping counts characters rather than measured width, so words can be split.
                ' For example, with a limit of 20, a 45-character description prints in pieces of
                ' 20, 20 and 5.
                Dim MaxCaracteresLinea As Integer = Globales.ConfigTickera.PrinterLongDescription
                Dim esPrimeraLinea As Boolean = True

                While DescItem.Length > 0
                    Dim Linea As String

                    If DescItem.Length > MaxCaracteresLinea Then
                        Linea = DescItem.Substring(0, MaxCaracteresLinea)
                        DescItem = DescItem.Substring(MaxCaracteresLinea)
                    Else
                        Linea = DescItem
                        DescItem = ""
                    End If

                    e.Graphics.DrawString(Linea, FontFooter2, Brushes.Black, posInicio, (nEnc))

                    If esPrimeraLinea Then
                        Dim valorTotal As Decimal = 0
                        ' With VAT shown separately, the line amount excludes tax. Otherwise tax
                        ' is folded in, so a TotalLinea of 100 with MontoImpuesto 16 prints 116.
                        If Globales.ConfigTickera.PrinterIvaVisible Then
                            valorTotal = DatosImpresion.Tables("LINE").Rows(m)("TotalLinea")
                        Else
                            valorTotal = DatosImpresion.Tables("LINE").Rows(m)("TotalLinea") + DatosImpresion.Tables("LINE").Rows(m)("MontoImpuesto")
                        End If

                        Dim valorTexto As String = $"Bs {Globales.RemCurSymbol(FormatCurrency(valorTotal, 2))}"
                        ' The amount goes only on the first description line, right-aligned at the
                        ' same y, so any continuation lines carry text alone.
                        e.Graphics.DrawString(valorTexto, FontEnc, Brushes.Black, posFin, (nEnc), FormatoDerecha)
                        esPrimeraLinea = False
                    End If

                    ' Solo incrementar nEnc si hay más texto
                    If DescItem.Length > 0 Then
                        nEnc += Globales.ConfigTickera.PrinterInterlineBody
                    End If
                End While

                ' The last description piece did not advance nEnc inside the loop. This step moves
                ' past it and adds 5 pixels to separate items.
                nEnc = nEnc + Globales.ConfigTickera.PrinterInterlineBody + 5
            Next

            ' The progress bar jumps from 20 to 80 once all item lines are drawn, regardless of
            ' how many there were.
            ProgressBar1.Value = 80

            ' Linea punteada antes de los totales
            e.Graphics.DrawString(guion, FontEnc, Brushes.Black, posInicio, (nEnc))
            nEnc = nEnc + Globales.ConfigTickera.PrinterInterlineBody

            ' The tax breakdown and its closing rule print only when VAT is shown separately.
            ' Otherwise the totals follow the first rule directly.
            If Globales.ConfigTickera.PrinterIvaVisible Then
                ' Exento
                Dim TotalExcento = (From c In DatosImpresion.Tables("LINE")
                                    Where c.Field(Of String)("CodImpuesto") = Globales.ConfigPOS.ImpresoraFiscal.CodImp_E
                                    Select c.Field(Of Decimal)("TotalLinea") - c.Field(Of Decimal)("MontoDescuento")).Sum()

                ' The exempt amount sums TotalLinea minus MontoDescuento over CodImp_E lines and
                ' prints only when positive. With no exempt lines, the row and its spacing are
                ' left out.
                If TotalExcento > 0 Then
                    ' Mostrar: texto fijo "EXENTO" y monto
                    e.Graphics.DrawString($"EXENTO", FontFooter2, Brushes.Black, posInicio, nEnc)
                    e.Graphics.DrawString($"Bs {Globales.RemCurSymbol(FormatCurrency(TotalExcento, 2))}", FontFooter2, Brushes.Black, posInicio + 60, nEnc)
                    ' Incrementar posicion vertical para siguiente linea de impuesto
                    nEnc += Globales.ConfigTickera.PrinterInterlineBody
                End If

                ' Base imponible del impuesto General
                Dim TotalBaseG = (From c In DatosImpresion.Tables("LINE")
                                  Where c.Field(Of String)("CodImpuesto") = Globales.ConfigPOS.ImpresoraFiscal.CodImp_G
                                  Select c.Field(Of Decimal)("TotalLinea") - c.Field(Of Decimal)("MontoDescuento")).Sum()

                ' Impuesto General
                Dim MontoIVAG = (From c In DatosImpresion.Tables("LINE")
                                 Where c.Field(Of String)("CodImpuesto") = Globales.ConfigPOS.ImpresoraFiscal.CodImp_G
                                 Select c.Field(Of Decimal)("MontoImpuesto")).Sum()

                ' The base and tax share one row: label at posInicio, base at +60, tax label at
                ' +135, tax amount right-aligned at posFin. The row prints only when the
                ' general-rate base is positive.
                If TotalBaseG > 0 Then
                    ' The rate is shown with two decimals in the current culture. A PorcImp_G of
                    ' 16 would print as "BI G16.00%" in a culture using a point separator.
                    Dim TasaIVAG As String = FormatNumber(Globales.ConfigPOS.ImpresoraFiscal.PorcImp_G, 2)

                    ' Mostrar: texto fijo "BI G{alicuota}" y monto
                    e.Graphics.DrawString($"BI G{TasaIVAG}%", FontFooter2, Brushes.Black, posInicio, nEnc)
                    e.Graphics.DrawString($"Bs {Globales.RemCurSymbol(FormatCurrency(TotalBaseG, 2))}", FontFooter2, Brushes.Black, posInicio + 60, nEnc)

                    ' Mostrar: texto fijo "IVA G{alicuota}" y monto
                    e.Graphics.DrawString($"IVA G{TasaIVAG}%", FontFooter2, Brushes.Black, posInicio + 135, nEnc)
                    e.Graphics.DrawString($"Bs {Globales.RemCurSymbol(FormatCurrency(MontoIVAG, 2))}", FontFooter2, Brushes.Black, posFin, nEnc, FormatoDerecha)

                    ' Incrementar posicion vertical para siguiente linea de impuesto
                    nEnc += Globales.ConfigTickera.PrinterInterlineBody
                End If

                ' Linea punteada despues de totales de impuestos
                e.Graphics.DrawString(guion, FontEnc, Brushes.Black, posInicio, (nEnc))
                nEnc = nEnc + Globales.ConfigTickera.PrinterInterlineBody
            End If

            Dim LMontoPagoStr As String = "Nota de Crédito"
            e.Graphics.DrawString($"{LMontoPagoStr}", FontEnc, Brushes.Black, posInicio, (nEnc))

            ' The credit-note amount is Total plus TotalRetenciones, the same sum used for TOTAL
            ' below. A total of 100 with retentions of 5 prints 105 on both rows.
            e.Graphics.DrawString($"Bs {Globales.RemCurSymbol(FormatCurrency(DatosImpresion.Tables("HDR").Rows(0)("Total") + DatosImpresion.Tables("HDR").Rows(0)("TotalRetenciones"), 2))}", FontEnc, Brushes.Black, posFin, nEnc, FormatoDerecha)
            nEnc = nEnc + Globales.ConfigTickera.PrinterInterlineBody

            e.Graphics.DrawString($"{guion}", FontEnc, Brushes.Black, posInicio, (nEnc))
            nEnc = nEnc + Globales.ConfigTickera.PrinterInterlineBody

            e.Graphics.DrawString("TOTAL", FontFooter3, Brushes.Black, posInicio, (nEnc))
            ' TOTAL repeats the same amount in the larger 10.5 pt font. The extra 5 pixels of
            ' spacing keep it apart from what follows.
            e.Graphics.DrawString($"Bs {Globales.RemCurSymbol(FormatCurrency(DatosImpresion.Tables("HDR").Rows(0)("Total") + DatosImpresion.Tables("HDR").Rows(0)("TotalRetenciones"), 2))}", FontFooter3, Brushes.Black, posFin, nEnc, FormatoDerecha)
            nEnc = nEnc + Globales.ConfigTickera.PrinterInterlineBody + 5

            If Globales.ConfigTickera.ImprimirCodigoBarra = True Then
                ' Codigo de barra para impresoras
                Try
                    ' 1. Obtener y validar contenido de codigo de barra
                    Dim contenidoCodigoBarra = String.Format(Globales.ConfigTickera.ContenidoCodigoBarra, comentario).Trim()
                    ' The barcode text comes from the configured template formatted with the
                    ' snapshot row, then trimmed. If the result is empty, no barcode is drawn and
                    ' no space is used.
                    If Not String.IsNullOrEmpty(contenidoCodigoBarra) Then

                        ' 2. Configuracion del codigo de barra
                        Dim barcodeTicket As New BarcodeStandard.Barcode()
                        barcodeTicket.IncludeLabel = True

                        ' 3. Configurar fuentes para codigo de barra
                        Dim fontCodigoBarra = SkiaSharp.SKTypeface.FromFamilyName("Arial Narrow",
                                                                                SkiaSharp.SKFontStyleWeight.Normal,
                                                                                SkiaSharp.SKFontStyleWidth.Normal,
                                                                                SkiaSharp.SKFontStyleSlant.Upright)
                        ' The label font size of 8 applies to the caption that SkiaSharp renders
                        ' inside the barcode bitmap, not to any GDI+ text.
                        barcodeTicket.LabelFont = New SkiaSharp.SKFont(fontCodigoBarra, 8, 1.0F, 0.0F)
                        barcodeTicket.Alignment = BarcodeStandard.AlignmentPositions.Center

                        ' 4. Dimensiones del codigo de barra
                        Dim winWBp As Integer = Math.Max(400, contenidoCodigoBarra.Length * 20)
                        ' The bitmap is encoded at least 400 pixels wide, plus 20 pixels per
                        ' character beyond that, so 25 characters give 500. It is 80 pixels tall
                        ' and gets scaled down when drawn on the ticket.
                        Dim winHBp As Integer = 80

                        ' 5. Generar codigo de barra en SkiaSharp y conversión a System.Drawing.Image
                        Dim skImageCodigoBarra = barcodeTicket.Encode(BarcodeStandard.Type.Code128, contenidoCodigoBarra,
                                                                        SkiaSharp.SKColors.Black,
                                                                        SkiaSharp.SKColors.White,
                                                                        winWBp, winHBp)
                        ' Convertir SKImage a System.Drawing.Image a través de un stream
                        Dim imgCodigoBarra As Image
                        ' The Skia image is passed to GDI+ as PNG data. It is copied into a new
                        ' Bitmap because an image created with Image.FromStream needs its stream
                        ' for its whole lifetime, and these streams close at End Using.
                        Using skData = skImageCodigoBarra.Encode(SkiaSharp.SKEncodedImageFormat.Png, 100)
                            Using skStream = skData.AsStream()
                                Using imgTemp = Image.FromStream(skStream)
                                    imgCodigoBarra = New Bitmap(imgTemp)
                                End Using
                            End Using
                        End Using

                        ' 6. Dimensiones y posicion de la imagen en el ticket
                        Dim printWbImg As Integer = Math.Max(220, Globales.ConfigTickera.PrinterPaperWidth - (posInicio * 2))
                        ' The barcode is drawn 50 pixels tall and at least 220 wide. With a paper
                        ' width of 280 it is 272 wide at x = (280 − 272) \ 2 = 4. With a width of
                        ' 200 it is 220 wide, and x = −10 is raised to posInicio.
                        Dim printHbImg As Integer = 50
                        Dim posXcentro As Integer = (Globales.ConfigTickera.PrinterPaperWidth - printWbImg) \ 2
                        If posXcentro < posInicio Then posXcentro = posInicio

                        ' 7. Imprimir imagen y liberar recursos
                        e.Graphics.DrawImage(imgCodigoBarra, posXcentro, nEnc, printWbImg, printHbImg)
                        ' Space is reserved for the drawn height plus a 10-pixel gap, not for the
                        ' 80-pixel encoded height.
                        nEnc += printHbImg + 10

                        imgCodigoBarra.Dispose()
                        skImageCodigoBarra.Dispose()
                    End If

                Catch ex As Exception
                    ' Barcode failures only go to debug output. Nothing is reserved for the
                    ' barcode, and the footer still prints after the last total.
                    Debug.WriteLine($"Error BarcodeLib: {ex.Message}")
                End Try
            End If

            ' The footer is drawn only when a serial is configured. The italic "MH" is added on
            ' the left only in fiscal format, and the serial is always right-aligned.
            If Trim(Globales.ConfigTickera.PrinterSerial) <> "" Then

                If Globales.ConfigTickera.FormatoFiscal = True Then
                    Using FontSerial As New Font("Arial Narrow", 12, FontStyle.Italic)
                        e.Graphics.DrawString("MH", FontSerial, Brushes.Black, posInicio, (nEnc))
                    End Using
                End If

                e.Graphics.DrawString(Globales.ConfigTickera.PrinterSerial, FontTotal, Brushes.Black, posFin, nEnc, FormatoDerecha)
                nEnc = nEnc + Globales.ConfigTickera.PrinterInterlineBody

            End If

            ' The progress bar stops at 90 here. Drawing for the page ends when the fonts are
            ' disposed at End Using.
            ProgressBar1.Value = 90
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error de impresion", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
