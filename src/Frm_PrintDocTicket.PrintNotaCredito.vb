' Draws a credit note (fiscal format) or a return ticket onto one thermal-ticket page with GDI+,
' reading the header row and item lines from the HDR and LINE tables of DatosImpresion and the
' layout settings from Globales.ConfigTickera. Before drawing, several header fields are copied
' into row 0 of Globales.DT_ComentariosImpresora. That row's ItemArray then serves as the argument
' list for the configurable header comment lines and the barcode content, so their placeholders
' refer to that table's columns by position. All drawing shares one running Y coordinate that each
' element advances by its own height or by a configured interline gap. ProgressBar1 is stepped to
' 20, 80 and 90 as the header, the lines and the footer finish.
Partial Public Class Frm_PrintDocTicket
    Inherits Form


    ''' <summary>
    ''' Draws the whole credit note or return ticket in one pass. HasMorePages is never set, so
    ''' everything lands on a single page. Any exception jumps to the outer Catch, which cancels
    ''' the page and shows the error.
    ''' </summary>
    Private Sub PrintNotaCredito_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintNotaCredito.PrintPage

        Try
            ' The Using block disposes every font when drawing ends, including when an exception
            ' escapes to the outer Catch. Only the header font size comes from configuration; the
            ' other sizes are fixed.
            Using _FontTitle As New Font("Arial Narrow", 9, FontStyle.Regular),
                FontHeader As New Font("Arial Narrow", Globales.ConfigTickera.PrinterHeaderSizeFont(), FontStyle.Bold),
                fontbody As New Font("Arial Narrow", 8, FontStyle.Regular),
                _Fontseria As New Font("Arial Narrow", 8, FontStyle.Regular),
                _FontLote As New Font("Arial Narrow", 8, FontStyle.Italic),
                _FontLOTELINE As New Font("Arial Narrow", 8, FontStyle.Bold),
                FontFactForma As New Font("Arial Narrow", 10.5!, FontStyle.Regular),
                FontBold As New Font("Arial Narrow", 10.5!, FontStyle.Regular)

            ' pageHeight first holds the top margin for the lines-per-page figure. It is then
            ' reset to 15 and from there on is the running Y position in page units.
            Dim pageHeight As Double = e.MarginBounds.Top               'Altura
            Dim linesPerPage As Integer = 0
            Dim linesPrinted As Integer = 0
            Dim line As String = ""

            Dim NumRecibo As Integer = 0
            Dim NumRec As String = ""
            Dim AbonoFactCred As Decimal = 0.0
            Dim fechavenc As String = ""
            Dim DiasRest As Integer = 0
            Dim TotalCostoCompras As Decimal = 0.0
            Dim VueltoNumerico As Integer = 0
            Dim CadenaOld As String = ""
            Dim Factprop As String = ""
            Dim SubtotalDCTO As Double = 0.00
            Dim TotalIva As Double = 0.00

            '' INICIO MEDIDAS DE PREESTABLECIDAS

            Dim sizeHeader = 35
            Dim leftMargin As Integer = 4
            ' The configured paper width is raised to at least 280 before 2 is taken off. Example:
            ' a width of 200 gives rightMargin 278 and maxwidth 274, and a width of 300 gives 298
            ' and 294.
            Dim rightMargin As Integer = Math.Max(Globales.ConfigTickera.PrinterPaperWidth, 280) - 2
            Dim maxwidth As Single = rightMargin - leftMargin ' Anchura máxima de impresión.
            Dim format_line_end As New StringFormat
            ' With Far alignment and a point origin, the text's right edge sits at X. This is how
            ' amounts end flush at rightMargin.
            format_line_end.Alignment = StringAlignment.Far

            Dim separador As String = "-"
            ' The separator grows one dash at a time while the next longer string still measures
            ' within maxwidth + 9, so it may run slightly past maxwidth. It is measured in
            ' fontbody because that is the font it is drawn with.
            While (e.Graphics.MeasureString(separador & "-", (fontbody)).Width <= maxwidth + 9)
                separador = separador & "-"
            End While

            ' These assignments need row 0 and the named columns to exist in both tables;
            ' otherwise the exception reaches the outer Catch and the page is cancelled.
            Globales.DT_ComentariosImpresora.Rows(0)("NomCaja") = DatosImpresion.Tables("HDR").Rows(0)("NomCaja")


            Globales.DT_ComentariosImpresora.Rows(0)("TasaUSD") = DatosImpresion.Tables("HDR").Rows(0)("TasaUSDFact")
            Globales.DT_ComentariosImpresora.Rows(0)("TasaEUR") = DatosImpresion.Tables("HDR").Rows(0)("TasaEURFact")
            Globales.DT_ComentariosImpresora.Rows(0)("TasaCOP") = DatosImpresion.Tables("HDR").Rows(0)("TasaCOPFact")
            Globales.DT_ComentariosImpresora.Rows(0)("Cajero") = DatosImpresion.Tables("HDR").Rows(0)("NombreVendedorPOS")
            Globales.DT_ComentariosImpresora.Rows(0)("Vendedor") = DatosImpresion.Tables("HDR").Rows(0)("NombreVendedorSAP")
            Globales.DT_ComentariosImpresora.Rows(0)("NroDoc") = DatosImpresion.Tables("HDR").Rows(0)("NumTicketFiscal")

            ' The USD total adds the retentions converted at the invoice USD rate. Example:
            ' TotalUsd 10, TotalRetenciones 36 and TasaUSDFact 36 give 11.
            Globales.DT_ComentariosImpresora.Rows(0)("TotalDocUSD") = DatosImpresion.Tables("HDR").Rows(0)("TotalUsd") + (DatosImpresion.Tables("HDR").Rows(0)("TotalRetenciones") / DatosImpresion.Tables("HDR").Rows(0)("TasaUSDFact"))

            'AQUI PODEMOS CALCULAR LA TOTAL DE CANTARTICULOS
            Dim TotalCantArtc As Decimal = 0
            ' Item count: non-measurable lines add their Cantidad, each measurable line counts as
            ' 1, and COMBO lines are excluded. Example: 3 units, a 2.5 kg measurable line and a
            ' combo line give 4. Field(Of Boolean) on a null ArtMedible throws.
            TotalCantArtc = DatosImpresion.Tables("LINE").AsEnumerable().Where(Function(c) c.Field(Of Boolean)("ArtMedible") = False And c.Field(Of String)("CodCombo") <> "COMBO").Sum(Function(c) c.Field(Of Decimal)("Cantidad")) + DatosImpresion.Tables("LINE").AsEnumerable().Where(Function(c) c.Field(Of Boolean)("ArtMedible") = True And c.Field(Of String)("CodCombo") <> "COMBO").Count()
            Globales.DT_ComentariosImpresora.Rows(0)("TCantArtc") = TotalCantArtc

            Globales.DT_ComentariosImpresora.Rows(0)("Comentario") = DatosImpresion.Tables("HDR").Rows(0)("Comentario")

            ' The ItemArray snapshot must be taken after all the assignments above, or the
            ' templates would format stale values. Placeholder {n} takes column n of that row.
            Dim DataRow = Globales.DT_ComentariosImpresora.Rows(0).ItemArray

            linesPerPage = (pageHeight / _FontTitle.GetHeight(e.Graphics))

            ' From here the layout starts 15 units from the page top and ignores the printer
            ' margins.
            pageHeight = 15

            Dim Tamanotexto As SizeF

            ' Centered text is drawn into a rectangle maxwidth wide with unbounded height, so long
            ' text wraps. Measuring with the same width and format gives the height of the wrapped
            ' block, which is then added to pageHeight.
            Dim stFmt As New System.Drawing.StringFormat
            stFmt.Alignment = StringAlignment.Center
            stFmt.Trimming = System.Drawing.StringTrimming.Word
            stFmt.FormatFlags = System.Drawing.StringFormatFlags.NoClip
            Dim rectFact As RectangleF
            Dim sizeFact As SizeF
            ' The SENIAT heading is printed only in fiscal format.
            If Globales.ConfigTickera.FormatoFiscal = True Then
                rectFact = New RectangleF(leftMargin, pageHeight, maxwidth, Single.MaxValue)
                e.Graphics.DrawString("SENIAT", FontHeader, Brushes.Black, rectFact, stFmt)
                sizeFact = e.Graphics.MeasureString("SENIAT", FontHeader, CInt(maxwidth), stFmt)
                pageHeight = pageHeight + sizeFact.Height
            End If


            'logo
            If Globales.ConfigTickera.ImprimirLogo = True Then
                Try
                    ' The logo file is looked up in the application folder and drawn at a fixed
                    ' 162×98 size, centered. Example: maxwidth 274 gives X = (274 − 162) / 2 + 4 =
                    ' 60. Any load or draw error is swallowed, and pageHeight advances only after
                    ' a successful draw.
                    Dim logo As Image = Image.FromFile(My.Application.Info.DirectoryPath & "\" & Globales.ConfigTickera.LogoTicket)
                    Dim logoX As Integer = CInt((maxwidth - 162.0F) / 2) + leftMargin
                    e.Graphics.DrawImage(logo, logoX, CSng(pageHeight), 162, 98)
                    logo.Dispose()
                    pageHeight = pageHeight + 98
                Catch ex As Exception
                End Try
            End If
            'logo

            'RIF
            If Trim(Globales.ConfigTickera.PrinterRif()) <> "" Then
                ' The RIF uses the header font; the company name below uses the body font.
                rectFact = New RectangleF(leftMargin, pageHeight, maxwidth, Single.MaxValue)
                e.Graphics.DrawString(Globales.ConfigTickera.PrinterRif, FontHeader, Brushes.Black, rectFact, stFmt)
                sizeFact = e.Graphics.MeasureString(Globales.ConfigTickera.PrinterRif, FontHeader, CInt(maxwidth), stFmt)
                pageHeight = pageHeight + sizeFact.Height

            End If
            'RIF

            'NOMBRE DE LA EMPRESA
            If Trim(Globales.ConfigTickera.Printercompany()) <> "" Then
                rectFact = New RectangleF(leftMargin, pageHeight, maxwidth, Single.MaxValue)
                e.Graphics.DrawString(Globales.ConfigTickera.Printercompany, fontbody, Brushes.Black, rectFact, stFmt)
                sizeFact = e.Graphics.MeasureString(Globales.ConfigTickera.Printercompany, fontbody, CInt(maxwidth), stFmt)
                pageHeight = pageHeight + sizeFact.Height

            End If
            'NOMBRE DE LA EMPRESA


            'direccion del local
            Dim addressText As String = ""
            ' Each non-empty address line and the zip code are joined with line breaks into one
            ' block, so a single centered DrawString prints them all.
            If Trim(Globales.ConfigTickera.PrinterAddress1()) <> "" Then
                addressText = addressText & (Globales.ConfigTickera.PrinterAddress1()) & Environment.NewLine
            End If

            If Trim(Globales.ConfigTickera.PrinterAddress2()) <> "" Then
                addressText = addressText & (Globales.ConfigTickera.PrinterAddress2()) & Environment.NewLine
            End If

            If Trim(Globales.ConfigTickera.PrinterAddress3()) <> "" Then
                addressText = addressText & (Globales.ConfigTickera.PrinterAddress3()) & Environment.NewLine
            End If

            If Trim(Globales.ConfigTickera.PrinterAddress4()) <> "" Then
                addressText = addressText & (Globales.ConfigTickera.PrinterAddress4()) & Environment.NewLine
            End If

            If Trim(Globales.ConfigTickera.PrinterAddress5()) <> "" Then
                addressText = addressText & (Globales.ConfigTickera.PrinterAddress5()) & Environment.NewLine
            End If

            'zipcode
            If Trim(Globales.ConfigTickera.PrinterZipCode()) <> "" Then
                addressText = addressText & (Globales.ConfigTickera.PrinterZipCode()) & Environment.NewLine
            End If

            ' Trim removes the trailing line break, so the block does not add an empty line to the
            ' measured height.
            addressText = addressText.Trim()

            If addressText <> "" Then
                rectFact = New RectangleF(leftMargin, pageHeight, maxwidth, Single.MaxValue)
                e.Graphics.DrawString(addressText, fontbody, Brushes.Black, rectFact, stFmt)
                sizeFact = e.Graphics.MeasureString(addressText, fontbody, CInt(maxwidth), stFmt)
                pageHeight = pageHeight + sizeFact.Height
            End If

            ' Adds an extra header gap before the document data.
            pageHeight = pageHeight + Globales.ConfigTickera.PrinterInterlineHeader()


            ' Factprop is reused as a scratch string for several labels and amounts further down.
            If Globales.ConfigTickera.FormatoFiscal = True Then
                Factprop = "#FAC"
            Else
                Factprop = "NOTA ENT. AFECT:"
            End If
            Dim NumFactFiscal As String = DatosImpresion.Tables("HDR").Rows(0)("NumFactFiscalAfectada").ToString()
            e.Graphics.DrawString($"{Factprop} {NumFactFiscal}", fontbody, Brushes.Black, leftMargin, pageHeight)
            pageHeight = pageHeight + Globales.ConfigTickera.PrinterInterlineHeader()

            Dim FechaDoc As String

            ' If FechaFactura is null or not a date, the date line is skipped and no space is
            ' added for it.
            Try
                FechaDoc = Convert.ToDateTime(DatosImpresion.Tables("HDR").Rows(0)("FechaFactura")).ToString("dd/MM/yyyy")
                e.Graphics.DrawString($"FECHA FAC: {FechaDoc}", fontbody, Brushes.Black, leftMargin, pageHeight)
                pageHeight = pageHeight + Globales.ConfigTickera.PrinterInterlineHeader()
            Catch ex As Exception

            End Try

            Try
                ' The serial line is drawn even when the configured serial is blank.
                e.Graphics.DrawString($"#CONTROL/SERIAL IF: {Globales.ConfigTickera.PrinterSerial}", fontbody, Brushes.Black, leftMargin, pageHeight)
                pageHeight = pageHeight + Globales.ConfigTickera.PrinterInterlineHeader()
            Catch ex As Exception

            End Try

            e.Graphics.DrawString("RIF/C.I.: " & DatosImpresion.Tables("HDR").Rows(0)("CodCliente"), fontbody, Brushes.Black, leftMargin, pageHeight)
            pageHeight = pageHeight + Globales.ConfigTickera.PrinterInterlineHeader()
            e.Graphics.DrawString("RAZON SOCIAL: " & DatosImpresion.Tables("HDR").Rows(0)("NomCliente"), fontbody, Brushes.Black, leftMargin, pageHeight)
            pageHeight = pageHeight + Globales.ConfigTickera.PrinterInterlineHeader()

            Dim Direccion As String = DatosImpresion.Tables("HDR").Rows(0)("Direccion")


            ' Only a non-empty address prints. The second line starts past the first cut length,
            ' and the cut lengths come from configuration. Example: with both lengths 35, an 80-character
            ' address prints characters 1–35 and 36–70, and 71–80 are dropped.
            Select Case Direccion.Length
                Case Is > 0
                    ' When the address fits in the first cut length, Mid returns the whole string
                    ' and a single line prints.
                    If Direccion.Length <= Globales.ConfigTickera.PrinterLongDirection1 Then
                        e.Graphics.DrawString("Direccion: " & Mid(Direccion, 1, (Globales.ConfigTickera.PrinterLongDirection1)).ToString, fontbody, Brushes.Black, leftMargin, pageHeight)
                        pageHeight = pageHeight + Globales.ConfigTickera.PrinterInterlineHeader()
                    Else
                        e.Graphics.DrawString("Direccion: " & Mid(Direccion, 1, (Globales.ConfigTickera.PrinterLongDirection1)).ToString, fontbody, Brushes.Black, leftMargin, pageHeight)
                        pageHeight = pageHeight + Globales.ConfigTickera.PrinterInterlineHeader()
                        e.Graphics.DrawString(Mid(Direccion, (Globales.ConfigTickera.PrinterLongDirection1 + 1), (Globales.ConfigTickera.PrinterLongDirection2)).ToString, fontbody, Brushes.Black, leftMargin, pageHeight)
                        pageHeight = pageHeight + Globales.ConfigTickera.PrinterInterlineHeader()
                    End If
            End Select

            e.Graphics.DrawString("Telf.: " & DatosImpresion.Tables("HDR").Rows(0)("Telefono"), fontbody, Brushes.Black, leftMargin, pageHeight)
            pageHeight = pageHeight + Globales.ConfigTickera.PrinterInterlineHeader()

            ' A second header gap leaves a blank line before the comment lines.
            pageHeight = pageHeight + Globales.ConfigTickera.PrinterInterlineHeader()

            If Globales.ConfigTickera.PrinterCommentLineHDR1() <> "" Then
                ' Each configured template is filled with String.Format using the row snapshot. A
                ' placeholder index past the number of columns throws a FormatException, which
                ' cancels the page. Empty templates are skipped, and spacing here uses the body
                ' interline.
                e.Graphics.DrawString(String.Format(Globales.ConfigTickera.PrinterCommentLineHDR1, DataRow), fontbody, Brushes.Black, leftMargin, pageHeight)
                pageHeight = pageHeight + Globales.ConfigTickera.PrinterInterlineBody()
            End If



            If Globales.ConfigTickera.PrinterCommentLineHDR2() <> "" Then
                e.Graphics.DrawString(String.Format(Globales.ConfigTickera.PrinterCommentLineHDR2, DataRow), fontbody, Brushes.Black, leftMargin, pageHeight)
                pageHeight = pageHeight + Globales.ConfigTickera.PrinterInterlineBody()
            End If

            If Globales.ConfigTickera.PrinterCommentLineHDR3() <> "" Then
                e.Graphics.DrawString(String.Format(Globales.ConfigTickera.PrinterCommentLineHDR3, DataRow), fontbody, Brushes.Black, leftMargin, pageHeight)
                pageHeight = pageHeight + Globales.ConfigTickera.PrinterInterlineBody()
            End If

            If Globales.ConfigTickera.PrinterCommentLineHDR4() <> "" Then
                e.Graphics.DrawString(String.Format(Globales.ConfigTickera.PrinterCommentLineHDR4, DataRow), fontbody, Brushes.Black, leftMargin, pageHeight)
                pageHeight = pageHeight + Globales.ConfigTickera.PrinterInterlineBody()
            End If

            If Globales.ConfigTickera.PrinterCommentLineHDR5() <> "" Then
                e.Graphics.DrawString(String.Format(Globales.ConfigTickera.PrinterCommentLineHDR5, DataRow), fontbody, Brushes.Black, leftMargin, pageHeight)
                pageHeight = pageHeight + Globales.ConfigTickera.PrinterInterlineBody()
            End If

            If Globales.ConfigTickera.PrinterCommentLineHDR6() <> "" Then
                e.Graphics.DrawString(String.Format(Globales.ConfigTickera.PrinterCommentLineHDR6, DataRow), fontbody, Brushes.Black, leftMargin, pageHeight)
                pageHeight = pageHeight + Globales.ConfigTickera.PrinterInterlineBody()
            End If

            If Globales.ConfigTickera.PrinterCommentLineHDR7() <> "" Then
                e.Graphics.DrawString(String.Format(Globales.ConfigTickera.PrinterCommentLineHDR7, DataRow), fontbody, Brushes.Black, leftMargin, pageHeight)
                pageHeight = pageHeight + Globales.ConfigTickera.PrinterInterlineBody()
            End If

            If Globales.ConfigTickera.PrinterCommentLineHDR8() <> "" Then
                e.Graphics.DrawString(String.Format(Globales.ConfigTickera.PrinterCommentLineHDR8, DataRow), fontbody, Brushes.Black, leftMargin, pageHeight)
                pageHeight = pageHeight + Globales.ConfigTickera.PrinterInterlineBody()
            End If


            pageHeight = pageHeight + Globales.ConfigTickera.PrinterInterlineHeader()


            ' The same title is drawn twice: centered in the header font, then as a left label
            ' with NumTicketFiscal right-aligned on the same line.
            If Globales.ConfigTickera.FormatoFiscal = True Then
                Factprop = "NOTA DE CREDITO"
            Else
                Factprop = "DEVOLUCION"
            End If

            rectFact = New RectangleF(leftMargin, pageHeight, maxwidth, Single.MaxValue)
            e.Graphics.DrawString(Factprop, FontHeader, Brushes.Black, rectFact, stFmt)
            sizeFact = e.Graphics.MeasureString(Factprop, FontHeader, CInt(maxwidth), stFmt)
            ' The extra 2 units keep the label line below from touching the heading.
            pageHeight = pageHeight + (sizeFact.Height + 2)

            e.Graphics.DrawString($"{Factprop}:", fontbody, Brushes.Black, leftMargin, pageHeight)
            e.Graphics.DrawString(DatosImpresion.Tables("HDR").Rows(0)("NumTicketFiscal").ToString(), fontbody, Brushes.Black, rightMargin, pageHeight, format_line_end)
            pageHeight = pageHeight + Globales.ConfigTickera.PrinterInterlineHeader()

            'fecha
            Dim Fecha_CanCredito = Convert.ToDateTime(DatosImpresion.Tables("HDR").Rows(0)("FechaNota")).ToString("dd-MM-yyyy")
            ' The date comes from FechaNota, but HORA is the clock time at printing. This date
            ' conversion is not guarded, so a bad FechaNota cancels the whole page.
            e.Graphics.DrawString($"FECHA: {Fecha_CanCredito}", fontbody, Brushes.Black, leftMargin, pageHeight)
            e.Graphics.DrawString($"HORA: {DateTime.Now.ToString("HH:mm")}", fontbody, Brushes.Black, rightMargin, pageHeight, format_line_end)

            pageHeight = pageHeight + Globales.ConfigTickera.PrinterInterlineHeader()


            ' Progress steps: 20 after the header, 80 after the lines, 90 at the end.
            ProgressBar1.Value = 20

            e.Graphics.DrawString(separador, fontbody, Brushes.Black, leftMargin, pageHeight)
            pageHeight = pageHeight + Globales.ConfigTickera.PrinterInterlineHeader()

            For i As Integer = 0 To (DatosImpresion.Tables("LINE").Rows.Count - 1)
                ' Discounted lines add the DCTO percentage. In that branch the whole
                ' price-and-discount string goes through Globales.RemCurSymbol, not just the
                ' price. Quantity lines are indented to X = 10.
                If DatosImpresion.Tables("LINE").Rows(i).Item("PorcDescuento") > 0 Then
                    e.Graphics.DrawString(FormatNumber(DatosImpresion.Tables("LINE").Rows(i)("Cantidad"), 2) & " X " & Globales.RemCurSymbol(FormatCurrency(DatosImpresion.Tables("LINE").Rows(i)("Precio"), 2) & "DCTO:" & FormatNumber(DatosImpresion.Tables("LINE").Rows(i).Item("PorcDescuento"), 2) & "%"), fontbody, Brushes.Black, 10, pageHeight)
                    pageHeight = pageHeight + Globales.ConfigTickera.PrinterInterlineBody()
                Else
                    e.Graphics.DrawString(FormatNumber(DatosImpresion.Tables("LINE").Rows(i)("Cantidad"), 2) & " X " & Globales.RemCurSymbol(FormatCurrency(DatosImpresion.Tables("LINE").Rows(i)("Precio"), 2)), fontbody, Brushes.Black, 10, pageHeight)
                    pageHeight = pageHeight + Globales.ConfigTickera.PrinterInterlineBody()
                End If

                Dim CadenaTemp As String = ""
                Dim codartbarr As String = ""

                ' The article code is cut to 20 characters. The barcode is added only when it
                ' differs from the full code, ignoring case and spaces, and is joined with "/"
                ' when a code is present. Example: code A1 and barcode 123 print "A1/123"; equal
                ' values print only "A1".
                If Globales.ConfigPOS.ImpresoraFiscal.ImpCodArt = True Then codartbarr = codartbarr & Mid(DatosImpresion.Tables("LINE").Rows(i).Item("CodArticulo"), 1, 20)
                If Globales.ConfigPOS.ImpresoraFiscal.ImpCodBarArt = True Then
                    If UCase(Trim(DatosImpresion.Tables("LINE").Rows(i).Item("CodArticulo"))) <> UCase(Trim(DatosImpresion.Tables("LINE").Rows(i).Item("CodBarra"))) Then
                        codartbarr = codartbarr & (If(Len(codartbarr) > 0, "/", "")) & DatosImpresion.Tables("LINE").Rows(i).Item("CodBarra")
                    End If
                End If

                If Len(codartbarr) > 0 Then
                    e.Graphics.DrawString(codartbarr, _FontLOTELINE, Brushes.Black, leftMargin, pageHeight)
                    pageHeight = pageHeight + Globales.ConfigTickera.PrinterInterlineBody()
                End If

                Dim PorImp As String = DatosImpresion.Tables("LINE").Rows(i).Item("CodImpuesto").ToString()

                Dim TipoImpIVA As String
                ' Only the exempt tax code gets (E); any other code, including an empty one, shows
                ' (G).
                TipoImpIVA = If(PorImp = Globales.ConfigPOS.ImpresoraFiscal.CodImp_E, "(E)", "(G)")

                CadenaTemp = CadenaTemp & DatosImpresion.Tables("LINE").Rows(i).Item("Descripcion").ToString()
                ' The sale unit is appended only when selling by unit of measure and the article
                ' is not a service.
                If Globales.ConfigPOS.VentaPorUndMed = True Then
                    If DatosImpresion.Tables("LINE").Rows(i).Item("ArtServicio") = True Then
                    Else
                        CadenaTemp = CadenaTemp & " UM: " & DatosImpresion.Tables("LINE").Rows(i).Item("ArtUMVenta").ToString()
                    End If
                End If

                CadenaTemp = CadenaTemp & " " & TipoImpIVA

                ' The description is split by character count, not by measured width or word
                ' boundaries. Example: maxLen 30 and 70 characters give lines of 30, 30 and 10.
                ' The loop relies on maxLen being at least 1 so each pass removes characters.
                Dim maxLen As Integer = Globales.ConfigTickera.PrinterLongDescription()
                Dim first As Boolean = True
                While CadenaTemp.Length > 0
                    ' Fragmentar la cadena.
                    Dim clipped As String
                    If CadenaTemp.Length > maxLen Then
                        ' Extraer los caracteres que caben en una línea.
                        clipped = CadenaTemp.Substring(0, maxLen)
                        ' Eliminar del texto completo los caracteres que se van a escribir.
                        CadenaTemp = CadenaTemp.Substring(maxLen)
                    Else
                        clipped = CadenaTemp
                        CadenaTemp = ""
                    End If
                    ' Escribe en el gráfico.
                    e.Graphics.DrawString(clipped, fontbody, Brushes.Black, leftMargin, pageHeight)

                    ' The amount is printed right-aligned only beside the first fragment.
                    If first Then
                        ' En la primera línea, incluir el precio en la última coordenada.
                        Dim ivaprecio As Decimal = 0
                        ' When tax is shown separately, the line shows its net TotalLinea;
                        ' otherwise the tax is folded in. Example: TotalLinea 100 and
                        ' MontoImpuesto 16 print 100 or 116.
                        If Globales.ConfigTickera.PrinterIvaVisible = True Then
                            ivaprecio = DatosImpresion.Tables("LINE").Rows(i).Item("TotalLinea")
                        Else
                            ivaprecio = DatosImpresion.Tables("LINE").Rows(i).Item("TotalLinea") + DatosImpresion.Tables("LINE").Rows(i).Item("MontoImpuesto")
                        End If

                        Factprop = "Bs " & Globales.RemCurSymbol((FormatCurrency(ivaprecio, 2)))
                        e.Graphics.DrawString(Factprop, fontbody, Brushes.Black, rightMargin, pageHeight, format_line_end)
                        first = False
                    End If
                    ' The Y position advances only between fragments; after the last fragment, the
                    ' step below moves on to the next item.
                    If CadenaTemp.Length > 0 Then
                        pageHeight = pageHeight + Globales.ConfigTickera.PrinterInterlineBody()
                    End If
                End While
                ' Each item block ends with one body gap plus 5 units.
                pageHeight = pageHeight + Globales.ConfigTickera.PrinterInterlineBody() + 5

            Next

            ProgressBar1.Value = 80
            e.Graphics.DrawString(separador, fontbody, Brushes.Black, leftMargin, pageHeight)
            pageHeight = pageHeight + Globales.ConfigTickera.PrinterInterlineBody()

            ' The tax summary appears only when tax is shown separately. Bases are TotalLinea
            ' minus MontoDescuento per tax code. Example: G lines of 100−10 and 50−0 give a G base
            ' of 140. Codes other than the exempt and G codes are not summarized.
            If Globales.ConfigTickera.PrinterIvaVisible = True Then
                Dim MontoIvaExento As Decimal = DatosImpresion.Tables("LINE").AsEnumerable().Where(Function(c) c.Field(Of String)("CodImpuesto") = Globales.ConfigPOS.ImpresoraFiscal.CodImp_E).Sum(Function(c) c.Field(Of Decimal)("TotalLinea") - c.Field(Of Decimal)("MontoDescuento"))
                Dim MontoIvabi8 As Decimal = DatosImpresion.Tables("LINE").AsEnumerable().Where(Function(c) c.Field(Of String)("CodImpuesto") = Globales.ConfigPOS.ImpresoraFiscal.CodImp_G).Sum(Function(c) c.Field(Of Decimal)("TotalLinea") - c.Field(Of Decimal)("MontoDescuento"))
                Dim MontoIva8 As Decimal = DatosImpresion.Tables("LINE").AsEnumerable().Where(Function(c) c.Field(Of String)("CodImpuesto") = Globales.ConfigPOS.ImpresoraFiscal.CodImp_G).Sum(Function(c) c.Field(Of Decimal)("MontoImpuesto"))

                ' A base prints only when it is positive. Labels and amounts sit at fixed offsets
                ' of 60 and 135 from the left margin.
                If MontoIvaExento > 0 Then
                    e.Graphics.DrawString("EXENTO", fontbody, Brushes.Black, leftMargin, pageHeight)

                    Dim ivaExe As String = $"Bs {Globales.RemCurSymbol((FormatCurrency(MontoIvaExento, 2)))}"
                    e.Graphics.DrawString(ivaExe, fontbody, Brushes.Black, leftMargin + 60, pageHeight)

                    pageHeight = pageHeight + Globales.ConfigTickera.PrinterInterlineBody()
                End If

                If MontoIvabi8 > 0 Then
                    ' The G rate is formatted with two decimals, so 16 prints as "BI G16.00%"
                    ' using the current culture's separator.
                    Dim porIva8 As String = FormatNumber(Globales.ConfigPOS.ImpresoraFiscal.PorcImp_G, 2)

                    e.Graphics.DrawString($"BI G{porIva8}%", fontbody, Brushes.Black, leftMargin, pageHeight)

                    Dim biva8 As String = $"Bs {Globales.RemCurSymbol((FormatCurrency(MontoIvabi8, 2)))}"
                    e.Graphics.DrawString(biva8, fontbody, Brushes.Black, leftMargin + 60, pageHeight)

                    e.Graphics.DrawString($"IVA G{porIva8}%", fontbody, Brushes.Black, leftMargin + 135, pageHeight)

                    Dim iva8 As String = $"Bs {Globales.RemCurSymbol((FormatCurrency(MontoIva8, 2)))}"
                    e.Graphics.DrawString(iva8, fontbody, Brushes.Black, rightMargin, pageHeight, format_line_end)

                    pageHeight = pageHeight + Globales.ConfigTickera.PrinterInterlineBody()
                End If

                e.Graphics.DrawString(separador, fontbody, Brushes.Black, leftMargin, pageHeight)
                pageHeight = pageHeight + Globales.ConfigTickera.PrinterInterlineBody()
            End If


            Dim TextoTotal As String = "Nota de Crédito"

            e.Graphics.DrawString(TextoTotal, fontbody, Brushes.Black, leftMargin, pageHeight)
            ' The credit note amount is Total plus TotalRetenciones. Example: 116 and 4 print 120.
            ' The same sum is printed again below as TOTAL in the larger font.
            Factprop = "Bs " & Globales.RemCurSymbol(FormatCurrency((DatosImpresion.Tables("HDR").Rows(0)("Total") + DatosImpresion.Tables("HDR").Rows(0)("TotalRetenciones")), 2))
            e.Graphics.DrawString(Factprop, fontbody, Brushes.Black, rightMargin, pageHeight, format_line_end)
            pageHeight = pageHeight + Globales.ConfigTickera.PrinterInterlineBody()

            e.Graphics.DrawString(separador, fontbody, Brushes.Black, leftMargin, pageHeight)
            pageHeight = pageHeight + Globales.ConfigTickera.PrinterInterlineBody()

            'total 
            e.Graphics.DrawString("TOTAL", FontFactForma, Brushes.Black, leftMargin, pageHeight)
            Factprop = "Bs " & Globales.RemCurSymbol(FormatCurrency((DatosImpresion.Tables("HDR").Rows(0)("Total") + DatosImpresion.Tables("HDR").Rows(0)("TotalRetenciones")), 2))
            e.Graphics.DrawString(Factprop, FontFactForma, Brushes.Black, rightMargin, pageHeight, format_line_end)
            pageHeight = pageHeight + Globales.ConfigTickera.PrinterInterlineBody() + 5

            ' Codigo de Barra
            If Globales.ConfigTickera.ImprimirCodigoBarra = True Then
                Try
                    ' The barcode content is built from the configured template and the row
                    ' snapshot. A blank result skips the barcode. Any failure is only written to
                    ' the debug output, and no space is added.
                    Dim CadenaBarraProducido As String = String.Format(Globales.ConfigTickera.ContenidoCodigoBarra, DataRow).Trim()
                    If Not String.IsNullOrEmpty(CadenaBarraProducido) Then

                        Dim barcode As New BarcodeStandard.Barcode()
                        barcode.IncludeLabel = True

                        Dim labelTypeface = SkiaSharp.SKTypeface.FromFamilyName("Arial Narrow",
                            SkiaSharp.SKFontStyleWeight.Normal, SkiaSharp.SKFontStyleWidth.Normal,
                            SkiaSharp.SKFontStyleSlant.Upright)
                        barcode.LabelFont = New SkiaSharp.SKFont(labelTypeface, 8, 1.0F, 0.0F)
                        barcode.Alignment = BarcodeStandard.AlignmentPositions.Center

                        ' The encode width is at least 400 pixels or 20 per character, so 25
                        ' characters give 500. The image is later scaled down to the drawing size.
                        Dim anchoBarra As Integer = Math.Max(400, CadenaBarraProducido.Length * 20)
                        Dim altoBarra As Integer = 80

                        ' BarcodeStandard: Code128, bitmap directo, sin SVG
                        Dim skImg As SkiaSharp.SKImage = barcode.Encode(BarcodeStandard.Type.Code128, CadenaBarraProducido,
                            SkiaSharp.SKColors.Black, SkiaSharp.SKColors.White, anchoBarra, altoBarra)

                        Dim barraImg As System.Drawing.Image
                        ' Converting through PNG turns the SkiaSharp image into a System.Drawing
                        ' image. Copying it into a new Bitmap frees it from the stream, which
                        ' Image.FromStream otherwise needs to stay open.
                        Using skPng As SkiaSharp.SKData = skImg.Encode(SkiaSharp.SKEncodedImageFormat.Png, 100)
                            Using ms As IO.Stream = skPng.AsStream()
                                Using tmpImg As System.Drawing.Image = System.Drawing.Image.FromStream(ms)
                                    barraImg = New System.Drawing.Bitmap(tmpImg)
                                End Using
                            End Using
                        End Using

                        ' The barcode is drawn at least 220 wide and otherwise spans the raw paper
                        ' width minus both margins, centered and kept no further left than
                        ' leftMargin. Example: paper 200 gives width 220 and X = (200 − 220) \ 2 =
                        ' −10, which is clamped to 4.
                        Dim barraAncho As Integer = Math.Max(220, Globales.ConfigTickera.PrinterPaperWidth - (leftMargin * 2))
                        Dim barraAlto As Integer = 50
                        Dim barraX As Integer = (Globales.ConfigTickera.PrinterPaperWidth - barraAncho) \ 2
                        If barraX < leftMargin Then barraX = leftMargin

                        e.Graphics.DrawImage(barraImg, barraX, CSng(pageHeight), barraAncho, barraAlto)
                        pageHeight += barraAlto + 10

                        barraImg.Dispose()
                        skImg.Dispose()
                    End If
                Catch ex As Exception
                    System.Diagnostics.Debug.WriteLine("Error BarcodeLib: " & ex.Message)
                End Try
            End If

            ' The footer prints only when a serial is configured. In fiscal format, "MH" goes on
            ' the left of the same line as the right-aligned serial.
            If Trim(Globales.ConfigTickera.PrinterSerial) <> "" Then

                If Globales.ConfigTickera.FormatoFiscal = True Then
                    Using fecha As New Font("Arial Narrow", 12, FontStyle.Italic)
                        e.Graphics.DrawString("MH", fecha, Brushes.Black, leftMargin, pageHeight)
                    End Using
                End If

                e.Graphics.DrawString(Globales.ConfigTickera.PrinterSerial(), _Fontseria, Brushes.Black, rightMargin, pageHeight, format_line_end)
                pageHeight = pageHeight + Globales.ConfigTickera.PrinterInterlineBody()
            End If


            ProgressBar1.Value = 90
            End Using



        Catch ex As Exception
            ' Setting Cancel stops the print job instead of sending a partly drawn page.
            e.Cancel = True
            MessageBox.Show("Error al imprimir: " & ex.Message)
        End Try

    End Sub


End Class
