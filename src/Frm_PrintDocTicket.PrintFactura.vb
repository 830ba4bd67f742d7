' Draws a sale receipt, either an invoice or a delivery note, on one print page for a narrow
' ticket printer. The PrintPage handler reads the first row of the HDR table, the LINE item rows
' and the optional LINE_CBR payment rows from DatosImpresion, and takes layout and tax settings
' from ConfigTickera and ConfigPOS. Before drawing, it copies header values into row 0 of
' DT_ComentariosImpresora, and that row's item array then fills the {n} placeholders of every
' configurable comment line and of the barcode content. One vertical cursor, li_y, moves down
' through header, items, tax summary, payments, total, footer, barcode and serial, while
' ProgressBar1 is set at fixed stages. HasMorePages is never set, so everything is drawn on this
' single page however long the sale is.
Imports System.Drawing.Printing
Imports System.IO
Imports BarcodeStandard
Imports SkiaSharp


Partial Public Class Frm_PrintDocTicket
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Imprimir Factura
    ''' </summary>
    Private Sub PrintFactura_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintFactura.PrintPage
        ' Any exception ends drawing at that point, cancels the page and shows the error.
        Try

            ' These fonts are disposed when the page ends. Only the title font takes its size from
            ' configuration; the others are fixed point sizes.
            Using c_Font_Arial_Narrow As New Font("Arial Narrow", 9, FontStyle.Regular),
                c_Font_titulo As New Font("Arial Narrow", ConfigTickera.PrinterHeaderSizeFont, FontStyle.Bold),
                c_font_COM As New Font("Arial Narrow", 8, FontStyle.Regular),
                c_font_NDCF As New Font("Arial Narrow", 8, FontStyle.Regular),
                c_font_REF As New Font("Arial Narrow", 8, FontStyle.Regular),
                c_font_TOTAL As New Font("Arial Narrow", 10.5, FontStyle.Regular)

            Dim Yt As Double = e.MarginBounds.Top
            Dim li_y As Integer = 0
            Dim li_Item As Integer = 0
            Dim tipctepos As String = ""
            Dim CantDec As Integer = 0
            Dim Archivo As String = ""
            Dim lineacbr As Decimal = 0
            Dim CodEstacion As String = ""
            Dim cantLineas As Integer = 0
            Dim tCantArtc As Decimal = 0
            Dim TipoUnid As String = ""
            Dim CanCom As Double = 0
            Dim CanItem As Double = 0

            Dim startMargin As Integer = 35
            Dim Margen As Integer = 4
            ' The usable width never drops below 278. Example: a paper width of 260 gives 280 - 2
            ' = 278, and 300 gives 298. Text drawn with sfRight at x = PrinterWidth ends its right
            ' edge there.
            Dim PrinterWidth As Integer = Math.Max(ConfigTickera.PrinterPaperWidth, 280) - 2
            ' The 4-unit left margin is taken off to get the width used for wrapping centered
            ' blocks and for the dash rule.
            Dim lineWidth As Single = PrinterWidth - Margen
            Dim sfRight As New StringFormat With {.Alignment = StringAlignment.Far}

            Dim gf_TextOla As String = "-"
            ' Adds dashes one at a time while one more dash would still measure within lineWidth +
            ' 9. The separator is therefore about the printable width and is measured once per
            ' page with the body font.
            While e.Graphics.MeasureString(gf_TextOla & "-", c_font_NDCF).Width <= lineWidth + 9
                gf_TextOla += "-"
            End While

            ' Row 0 of DT_ComentariosImpresora must already exist. Its columns are overwritten
            ' with this sale's header values so the comment templates can reference them by column
            ' position.
            DT_ComentariosImpresora.Rows(0)("NomCaja") = DatosImpresion.Tables("HDR").Rows(0)("NomCaja")
            DT_ComentariosImpresora.Rows(0)("TasaUSD") = DatosImpresion.Tables("HDR").Rows(0)("TasaUSD")
            DT_ComentariosImpresora.Rows(0)("TasaEUR") = DatosImpresion.Tables("HDR").Rows(0)("TasaEUR")
            DT_ComentariosImpresora.Rows(0)("TasaCOP") = DatosImpresion.Tables("HDR").Rows(0)("TasaCOP")
            DT_ComentariosImpresora.Rows(0)("Cajero") = DatosImpresion.Tables("HDR").Rows(0)("NombreVendedorPOS")
            DT_ComentariosImpresora.Rows(0)("Vendedor") = DatosImpresion.Tables("HDR").Rows(0)("NombreVendedorSAP")
            DT_ComentariosImpresora.Rows(0)("NroDoc") = DatosImpresion.Tables("HDR").Rows(0)("NumTicketFiscal")
            ' The USD total uses the same base as the printed TOTAL, Total plus TotalRetenciones.
            ' Example: (1000 + 50) / 35 = 30. A rate of zero raises an exception, which the outer
            ' handler turns into a cancelled page.
            DT_ComentariosImpresora.Rows(0)("TotalDocUSD") = CDec((DatosImpresion.Tables("HDR").Rows(0)("Total") + DatosImpresion.Tables("HDR").Rows(0)("TotalRetenciones")) / DatosImpresion.Tables("HDR").Rows(0)("TasaUSD"))

            ' Combo rows are left out. Countable items add their quantities, while each measured
            ' item counts as one unit however much was weighed. Example: quantities 2 and 3 plus
            ' one measured line of 1.75 give 5 + 1 = 6.
            tCantArtc = (DatosImpresion.Tables("LINE").AsEnumerable.Where(Function(c) c.Field(Of Boolean)("ArtMedible") = False And c.Field(Of String)("CodCombo") <> "COMBO").Sum(Function(c) c.Field(Of Decimal)("Cantidad"))) + (DatosImpresion.Tables("LINE").AsEnumerable.Where(Function(c) c.Field(Of Boolean)("ArtMedible") And c.Field(Of String)("CodCombo") <> "COMBO").Count)
            DT_ComentariosImpresora.Rows(0)("TCantArtc") = tCantArtc
            DT_ComentariosImpresora.Rows(0)("Comentario") = DatosImpresion.Tables("HDR").Rows(0)("Comentario")
            ' The column order of DT_ComentariosImpresora decides which value each {0}, {1}, ...
            ' placeholder receives in the comment lines and the barcode template.
            Dim obj As Object() = DT_ComentariosImpresora.Rows(0).ItemArray


            'CREACION DE TICKET EN PRINTER 


            li_y = 15

            'Logo de la Empresa
            Dim sf As New StringFormat
            ' This format is shared by every centered block. It is paired with a rectangle of
            ' unlimited height so text wraps at lineWidth and is never clipped vertically.
            sf.Alignment = StringAlignment.Center
            sf.Trimming = StringTrimming.Word
            sf.FormatFlags = StringFormatFlags.NoClip
            ' The fiscal flag controls three parts of the ticket: this title, the document-type
            ' wording and the mark printed beside the serial.
            If ConfigTickera.FormatoFiscal Then

                Dim titleRect As New RectangleF(Margen, li_y, lineWidth, Single.MaxValue)
                e.Graphics.DrawString("SENIAT", c_Font_titulo, Brushes.Black, titleRect, sf)

                ' The block is measured with the same width and format it was drawn with, so li_y
                ' moves by the real wrapped height. Assigning the Single height to the Integer
                ' cursor rounds it.
                Dim titleSize = e.Graphics.MeasureString("SENIAT", c_Font_titulo, CInt(lineWidth), sf)
                li_y += titleSize.Height
            End If
            If ConfigTickera.ImprimirLogo Then
                Try
                    ' The logo file name from configuration is resolved against the application
                    ' directory.
                    Dim CompanyLogo As Drawing.Image = Drawing.Image.FromFile(My.Application.Info.DirectoryPath & "\" & ConfigTickera.LogoTicket)
                    ' Centers the fixed 162-wide logo. Example: with lineWidth 274, (274 - 162) /
                    ' 2 + 4 = 60. The image is always stretched to 162 by 98, whatever its own
                    ' size.
                    Dim LogoWidth As Integer = ((lineWidth - 162) / 2) + Margen
                    e.Graphics.DrawImage(CompanyLogo, LogoWidth, li_y, 162, 98)
                    CompanyLogo.Dispose()
                    ' The cursor moves only after a successful draw. If loading or drawing fails,
                    ' the error is swallowed and the header continues with no gap.
                    li_y += 98
                Catch ex As Exception
                End Try
            End If

            'Titulo

            If Trim(ConfigTickera.PrinterRif) <> "" Then
                Dim titleRect As New RectangleF(Margen, li_y, lineWidth, Single.MaxValue)
                e.Graphics.DrawString(ConfigTickera.PrinterRif, c_Font_titulo, Brushes.Black, titleRect, sf)

                Dim titleSize = e.Graphics.MeasureString(ConfigTickera.PrinterRif, c_Font_titulo, CInt(lineWidth), sf)
                li_y += titleSize.Height
            End If

            If Trim(ConfigTickera.Printercompany) <> "" Then
                Dim titleRect As New RectangleF(Margen, li_y, lineWidth, Single.MaxValue)
                e.Graphics.DrawString(ConfigTickera.Printercompany, c_font_COM, Brushes.Black, titleRect, sf)

                Dim titleSize = e.Graphics.MeasureString(ConfigTickera.Printercompany, c_font_COM, CInt(lineWidth), sf)
                li_y += titleSize.Height
            End If

            Dim completeAddress As String = ""
            ' Empty address parts are skipped, and each kept part ends with a newline so the parts
            ' stack as separate centered lines.
            If Trim(ConfigTickera.PrinterAddress1) <> "" Then completeAddress &= ConfigTickera.PrinterAddress1 & Environment.NewLine
            If Trim(ConfigTickera.PrinterAddress2) <> "" Then completeAddress &= ConfigTickera.PrinterAddress2 & Environment.NewLine
            If Trim(ConfigTickera.PrinterAddress3) <> "" Then completeAddress &= ConfigTickera.PrinterAddress3 & Environment.NewLine
            If Trim(ConfigTickera.PrinterAddress4) <> "" Then completeAddress &= ConfigTickera.PrinterAddress4 & Environment.NewLine
            If Trim(ConfigTickera.PrinterAddress5) <> "" Then completeAddress &= ConfigTickera.PrinterAddress5 & Environment.NewLine
            If Trim(ConfigTickera.PrinterZipCode) <> "" Then completeAddress &= ConfigTickera.PrinterZipCode & Environment.NewLine

            ' Trim removes the trailing newline after the last part, so no blank line is added
            ' under the address.
            completeAddress = completeAddress.Trim()
            If completeAddress <> "" Then
                Dim addressRect As New RectangleF(Margen, li_y, lineWidth, Single.MaxValue)
                e.Graphics.DrawString(completeAddress, c_font_COM, Brushes.Black, addressRect, sf)

                Dim addressSize = e.Graphics.MeasureString(completeAddress, c_font_COM, CInt(lineWidth), sf)
                li_y += addressSize.Height
            End If

            ' Header rows step by PrinterInterlineHeader, while body and comment rows step by
            ' PrinterInterlineBody.
            li_y += ConfigTickera.PrinterInterlineHeader

            ' Customer fields are drawn at a fixed position with no wrapping, so long values can
            ' run past the paper edge.
            e.Graphics.DrawString("RIF/C.I.: " & DatosImpresion.Tables("HDR").Rows(0).Item("CodCliente"), c_font_COM, Brushes.Black, Margen, li_y)
            li_y += ConfigTickera.PrinterInterlineHeader

            e.Graphics.DrawString("RAZON SOCIAL: " & DatosImpresion.Tables("HDR").Rows(0).Item("NomCliente"), c_font_COM, Brushes.Black, Margen, li_y)
            li_y += ConfigTickera.PrinterInterlineHeader

            e.Graphics.DrawString("Nro Doc POS: " & DatosImpresion.Tables("HDR").Rows(0).Item("NumFactura"), c_font_COM, Brushes.Black, Margen, li_y)
            li_y += ConfigTickera.PrinterInterlineHeader

            Dim dir1 As String = DatosImpresion.Tables("HDR").Rows(0).Item("Direccion")
            ' The 40-character threshold drops to PrinterLongDirection1 when that is less. Mid
            ' is 1-based. Example: with both lengths at 40, characters 1-40 go on the first line
            ' and 41-80 on the second. Anything beyond that is not printed.
            Select Case dir1.Length
                ' An empty address prints nothing and leaves the cursor in place. The extra header
                ' gap after the Select is still added.
                Case 0

                Case Is <= Math.Min(40, ConfigTickera.PrinterLongDirection1)

                    e.Graphics.DrawString("Direccion: " & Mid(dir1, 1, ConfigTickera.PrinterLongDirection1).ToString, c_font_COM, Brushes.Black, Margen, li_y)
                    li_y += ConfigTickera.PrinterInterlineHeader

                Case Else

                    e.Graphics.DrawString("Direccion: " & Mid(dir1, 1, ConfigTickera.PrinterLongDirection1).ToString, c_font_COM, Brushes.Black, Margen, li_y)
                    li_y += ConfigTickera.PrinterInterlineHeader
                    e.Graphics.DrawString(Mid(dir1, ConfigTickera.PrinterLongDirection1 + 1, ConfigTickera.PrinterLongDirection2).ToString, c_font_COM, Brushes.Black, Margen, li_y)
                    li_y += ConfigTickera.PrinterInterlineHeader

            End Select
            ' Adds one more header step as a blank separator before the header comment lines.
            li_y += ConfigTickera.PrinterInterlineHeader

            ' Each nonblank header template is a composite format filled from obj. A placeholder
            ' index beyond the column count throws a FormatException, and the page is cancelled.
            If ConfigTickera.PrinterCommentLineHDR1 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLineHDR1, obj), c_font_COM, Brushes.Black, Margen, li_y)
                li_y += ConfigTickera.PrinterInterlineBody
            End If

            If ConfigTickera.PrinterCommentLineHDR2 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLineHDR2, obj), c_font_COM, Brushes.Black, Margen, li_y)
                li_y += ConfigTickera.PrinterInterlineBody
            End If

            If ConfigTickera.PrinterCommentLineHDR3 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLineHDR3, obj), c_font_COM, Brushes.Black, Margen, li_y)
                li_y += ConfigTickera.PrinterInterlineBody
            End If

            If ConfigTickera.PrinterCommentLineHDR4 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLineHDR4, obj), c_font_COM, Brushes.Black, Margen, li_y)
                li_y += ConfigTickera.PrinterInterlineBody
            End If

            If ConfigTickera.PrinterCommentLineHDR5 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLineHDR5, obj), c_font_COM, Brushes.Black, Margen, li_y)
                li_y += ConfigTickera.PrinterInterlineBody
            End If

            If ConfigTickera.PrinterCommentLineHDR6 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLineHDR6, obj), c_font_COM, Brushes.Black, Margen, li_y)
                li_y += ConfigTickera.PrinterInterlineBody
            End If

            If ConfigTickera.PrinterCommentLineHDR7 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLineHDR7, obj), c_font_COM, Brushes.Black, Margen, li_y)
                li_y += ConfigTickera.PrinterInterlineBody
            End If

            If ConfigTickera.PrinterCommentLineHDR8 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLineHDR8, obj), c_font_COM, Brushes.Black, Margen, li_y)
                li_y += ConfigTickera.PrinterInterlineBody
            End If

            Dim txtfac As String
            ' The same wording is used for the centered title and for the label before the
            ' document number.
            If ConfigTickera.FormatoFiscal Then
                txtfac = "FACTURA"
            Else
                txtfac = "NOTA DE ENTREGA"
            End If
            Dim typeDocRect As New RectangleF(Margen, li_y, lineWidth, Single.MaxValue)
            e.Graphics.DrawString(txtfac, c_Font_titulo, Brushes.Black, typeDocRect, sf)

            Dim typeDocSize = e.Graphics.MeasureString(txtfac, c_Font_titulo, CInt(lineWidth), sf)
            ' Two extra units are added under the title on top of its measured height.
            li_y += typeDocSize.Height + 2

            e.Graphics.DrawString($"{txtfac}:", c_font_COM, Brushes.Black, Margen, li_y)
            ' The fiscal ticket number is right-aligned against PrinterWidth on the same row as
            ' its label.
            e.Graphics.DrawString(DatosImpresion.Tables("HDR").Rows(0).Item("NumTicketFiscal").ToString, c_font_COM, Brushes.Black, PrinterWidth, li_y, sfRight)
            li_y += ConfigTickera.PrinterInterlineHeader

            ' The date comes from the document's FechaFactura, but the time on the right is the
            ' clock at printing, so a reprint shows the reprint time.
            Dim formattedDate As String = Convert.ToDateTime(DatosImpresion.Tables("HDR").Rows(0).Item("FechaFactura")).ToString("dd-MM-yyyy")
            e.Graphics.DrawString($"FECHA: {formattedDate}", c_font_COM, Brushes.Black, Margen, li_y)
            e.Graphics.DrawString($"HORA: {DateTime.Now.ToString("HH:mm")}", c_font_COM, Brushes.Black, PrinterWidth, li_y, sfRight)
            li_y += ConfigTickera.PrinterInterlineHeader

            ' The progress bar is set to fixed milestones: 20 after the header, 80 after the items
            ' and 90 at the end.
            ProgressBar1.Value = 20

            e.Graphics.DrawString(gf_TextOla, c_font_COM, Brushes.Black, Margen, li_y)
            li_y += ConfigTickera.PrinterInterlineHeader

            ' Each item prints a quantity-times-price row, an optional code row, then its
            ' description wrapped into chunks. The line total sits on the first chunk only.
            For i As Integer = 0 To DatosImpresion.Tables("LINE").Rows.Count - 1
                If DatosImpresion.Tables("LINE").Rows(i).Item("PorcDescuento") > 0 Then
                    ' When a discount percentage is set, it is appended to the price text with two
                    ' decimals, and the whole string passes through RemCurSymbol. Item rows start
                    ' at x = 10 instead of at Margen.
                    e.Graphics.DrawString(FormatNumber(DatosImpresion.Tables("LINE").Rows(i).Item("Cantidad"), 2) & " X " & RemCurSymbol(FormatCurrency(DatosImpresion.Tables("LINE").Rows(i).Item("Precio"), 2) & "DCTO:" & FormatNumber(DatosImpresion.Tables("LINE").Rows(i).Item("PorcDescuento"), 2) & "%"), c_font_NDCF, Brushes.Black, 10, li_y)
                    li_y += ConfigTickera.PrinterInterlineBody
                Else
                    e.Graphics.DrawString(FormatNumber(DatosImpresion.Tables("LINE").Rows(i).Item("Cantidad"), 2) & " X " & RemCurSymbol(FormatCurrency(DatosImpresion.Tables("LINE").Rows(i).Item("Precio"), 2)), c_font_NDCF, Brushes.Black, 10, li_y)
                    li_y += ConfigTickera.PrinterInterlineBody
                End If

                Dim line1, line2 As String
                line1 = ""
                line2 = ""

                ' The code row holds up to the first 20 characters of the article code. The
                ' barcode is appended after a slash only when it differs from the article code.
                If ConfigPOS.ImpresoraFiscal.ImpCodArt = True Then
                    line1 += Mid$(DatosImpresion.Tables("LINE").Rows(i).Item("CodArticulo"), 1, 20)
                End If
                If ConfigPOS.ImpresoraFiscal.ImpCodBarArt = True Then
                    ' The comparison ignores case and surrounding spaces. Example: article code
                    ' "abc " and barcode "ABC" count as equal, so the barcode is left out.
                    If UCase(Trim(DatosImpresion.Tables("LINE").Rows(i).Item("CodArticulo"))) <> UCase(Trim(DatosImpresion.Tables("LINE").Rows(i).Item("CodBarra"))) Then
                        line1 &= (If(Len(line1) > 0, "/", "")) & DatosImpresion.Tables("LINE").Rows(i).Item("CodBarra")
                    End If
                End If
                ' When both flags are off, or the barcode matches a code that is not shown, no
                ' code row is printed and the cursor does not move.
                If Len(line1) > 0 Then
                    e.Graphics.DrawString(line1, c_font_COM, Brushes.Black, Margen, li_y)
                    li_y += ConfigTickera.PrinterInterlineBody

                End If

                'Descripcion del Articulo
                Dim codigoImp1 As String = DatosImpresion.Tables("LINE").Rows(i).Item("CodImpuesto").ToString
                Dim letraImp As String
                ' Only the configured exempt code gets "(E)". Every other tax code, including one
                ' that is empty, is labeled "(G)".
                letraImp = If(codigoImp1 = ConfigPOS.ImpresoraFiscal.CodImp_E, "(E)", "(G)")
                line2 &= DatosImpresion.Tables("LINE").Rows(i).Item("Descripcion").ToString
                ' The sales unit is appended only when the POS sells by unit of measure and the
                ' item is not a service.
                If ConfigPOS.VentaPorUndMed = True AndAlso Not CBool(DatosImpresion.Tables("LINE").Rows(i).Item("ArtServicio")) Then
                    line2 &= " UM: " & DatosImpresion.Tables("LINE").Rows(i).Item("ArtUMVenta").ToString
                End If
                line2 &= " " & letraImp

                ' Chunks are hard cuts of PrinterLongDescription characters and can split words.
                ' Each pass takes off LineLength characters, so this value must be positive for
                ' the loop to end.
                Dim LineLength As Integer = ConfigTickera.PrinterLongDescription
                Dim firstLine As Boolean = True
                While line2.Length > 0
                    Dim textSegment As String
                    If line2.Length > LineLength Then
                        textSegment = line2.Substring(0, LineLength)
                        line2 = line2.Substring(LineLength)
                    Else
                        textSegment = line2
                        line2 = ""
                    End If
                    e.Graphics.DrawString(textSegment, c_font_COM, Brushes.Black, Margen, li_y)
                    If firstLine Then
                        Dim SubTotalLinea As Decimal = 0
                        ' With tax shown, the line total is printed before tax and the tax appears
                        ' in the summary. Otherwise tax is folded in. Example: TotalLinea 100 and
                        ' MontoImpuesto 16 print 100 or 116.
                        If ConfigTickera.PrinterIvaVisible Then
                            SubTotalLinea = DatosImpresion.Tables("LINE").Rows(i).Item("TotalLinea")
                        Else
                            SubTotalLinea = DatosImpresion.Tables("LINE").Rows(i).Item("TotalLinea") + DatosImpresion.Tables("LINE").Rows(i).Item("MontoImpuesto")
                        End If
                        Dim formattedTotal As String = "Bs " & RemCurSymbol(FormatCurrency(SubTotalLinea, 2))
                        e.Graphics.DrawString(formattedTotal, c_font_NDCF, Brushes.Black, PrinterWidth, li_y, sfRight)
                        firstLine = False
                    End If
                    ' The cursor moves between chunks but not after the last one. Example: a
                    ' 70-character description with length 30 prints chunks of 30, 30 and 10 on
                    ' three rows.
                    If line2.Length > 0 Then

                        li_y += ConfigTickera.PrinterInterlineBody

                    End If
                End While

                ' Five extra units separate one item from the next.
                li_y += (ConfigTickera.PrinterInterlineBody + 5)
            Next

            ProgressBar1.Value = 80

            'Resumen


            e.Graphics.DrawString(gf_TextOla, c_font_NDCF, Brushes.Black, Margen, li_y)
            li_y += ConfigTickera.PrinterInterlineBody
            ' The tax summary appears only when line totals are printed before tax. Field(Of
            ' Decimal) needs Decimal-typed columns, or an InvalidCastException cancels the page.
            If ConfigTickera.PrinterIvaVisible Then

                Dim exento As Decimal
                ' The exempt base is the sum of TotalLinea minus MontoDescuento over lines with
                ' the exempt code. Lines whose code matches neither configured code count in no
                ' summary figure.
                exento = DatosImpresion.Tables("LINE").AsEnumerable.Where(Function(c) c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_E).Sum(Function(c) c.Field(Of Decimal)("TotalLinea") - c.Field(Of Decimal)("MontoDescuento"))

                If exento > 0 Then
                    e.Graphics.DrawString("EXENTO", c_font_NDCF, Brushes.Black, Margen, li_y)
                    ' Summary amounts use fixed x offsets of Margen + 60 for the base and Margen +
                    ' 135 for the IVA label, so they do not scale with paper width.
                    e.Graphics.DrawString($"Bs {RemCurSymbol(FormatCurrency(exento, 2))}", c_font_NDCF, Brushes.Black, Margen + 60, li_y)
                    li_y += ConfigTickera.PrinterInterlineBody
                End If


                Dim GBI As Decimal
                ' The general-rate base is computed with the same formula as the exempt base. The
                ' tax sum GIVA adds up the MontoImpuesto values that are already stored on those
                ' lines.
                GBI = DatosImpresion.Tables("LINE").AsEnumerable.Where(Function(c) c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_G).Sum(Function(c) c.Field(Of Decimal)("TotalLinea") - c.Field(Of Decimal)("MontoDescuento"))
                Dim GIVA As Decimal

                GIVA = DatosImpresion.Tables("LINE").AsEnumerable.Where(Function(c) c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_G).Sum(Function(c) c.Field(Of Decimal)("MontoImpuesto"))

                If GBI > 0 Then
                    Dim PorcUtil As String
                    Dim MontoTotText As String
                    ' The printed percentage comes from configuration, not from the lines, so it
                    ' is only a label and is not recomputed from GIVA.
                    PorcUtil = FormatNumber(ConfigPOS.ImpresoraFiscal.PorcImp_G, 2)

                    e.Graphics.DrawString($"BI G{PorcUtil}%", c_font_NDCF, Brushes.Black, Margen, li_y)
                    e.Graphics.DrawString($"Bs {RemCurSymbol(FormatCurrency(GBI, 2))}", c_font_NDCF, Brushes.Black, Margen + 60, li_y)

                    e.Graphics.DrawString($"IVA G{PorcUtil}%", c_font_NDCF, Brushes.Black, Margen + 135, li_y)
                    MontoTotText = $"Bs {RemCurSymbol(FormatCurrency(GIVA, 2))}"
                    e.Graphics.DrawString($"{MontoTotText}", c_font_NDCF, Brushes.Black, PrinterWidth, li_y, sfRight)
                    li_y += ConfigTickera.PrinterInterlineBody
                End If
                e.Graphics.DrawString(gf_TextOla, c_font_NDCF, Brushes.Black, Margen, li_y)
                li_y += ConfigTickera.PrinterInterlineBody
            End If


            'Imprimir las Formas de Pago
            If DatosImpresion.Tables.Contains("LINE_CBR") Then
                For Each LineaTDC As DataRow In DatosImpresion.Tables("LINE_CBR").Rows()
                    Dim tdcmetodo As String = LineaTDC("TipoCobro").ToString
                    ' Each payment row prints its method name on the left and its amount,
                    ' converted to Decimal, on the right.
                    Dim tdcmonto As Decimal = Convert.ToDecimal(LineaTDC("Monto"))
                    e.Graphics.DrawString(tdcmetodo, c_font_NDCF, Brushes.Black, Margen, li_y)
                    Dim MontoTotText As String = $"Bs {RemCurSymbol(FormatCurrency(tdcmonto, 2))}"
                    e.Graphics.DrawString($"{MontoTotText}", c_font_NDCF, Brushes.Black, PrinterWidth, li_y, sfRight)
                    li_y += ConfigTickera.PrinterInterlineBody
                Next
            End If

            e.Graphics.DrawString(gf_TextOla, c_font_NDCF, Brushes.Black, Margen, li_y)
            li_y += ConfigTickera.PrinterInterlineBody

            e.Graphics.DrawString("TOTAL", c_font_TOTAL, Brushes.Black, Margen, li_y)
            ' The printed total is Total plus TotalRetenciones, the same sum used for TotalDocUSD.
            Dim MontoTotText1 As String = "Bs " & RemCurSymbol(FormatCurrency(DatosImpresion.Tables("HDR").Rows(0).Item("Total") + DatosImpresion.Tables("HDR").Rows(0).Item("TotalRetenciones"), 2))
            e.Graphics.DrawString($"{MontoTotText1}", c_font_TOTAL, Brushes.Black, PrinterWidth, li_y, sfRight)
            li_y += (ConfigTickera.PrinterInterlineBody + 5)

            ' Footer templates follow the same placeholder rules as the header comment lines and
            ' are skipped when empty.
            If Not ConfigTickera.PrinterCommentLine1 = "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLine1, obj), c_font_COM, Brushes.Black, Margen, li_y)
                li_y += ConfigTickera.PrinterInterlineBody
            End If

            If Not ConfigTickera.PrinterCommentLine2 = "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLine2, obj), c_font_COM, Brushes.Black, Margen, li_y)
                li_y += ConfigTickera.PrinterInterlineBody
            End If

            If Not ConfigTickera.PrinterCommentLine3 = "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLine3, obj), c_font_COM, Brushes.Black, Margen, li_y)
                li_y += ConfigTickera.PrinterInterlineBody
            End If

            If Not ConfigTickera.PrinterCommentLine4 = "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLine4, obj), c_font_COM, Brushes.Black, Margen, li_y)
                li_y += ConfigTickera.PrinterInterlineBody
            End If

            If Not ConfigTickera.PrinterCommentLine5 = "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLine5, obj), c_font_COM, Brushes.Black, Margen, li_y)
                li_y += ConfigTickera.PrinterInterlineBody
            End If

            If ConfigTickera.ImprimirCodigoBarra Then
                Try
                    ' The barcode text is a composite format filled from obj and then trimmed.
                    ' Blank content skips the barcode with no gap.
                    Dim contenidoCodigo As String = String.Format(ConfigTickera.ContenidoCodigoBarra, obj).Trim()
                    If Not String.IsNullOrEmpty(contenidoCodigo) Then

                        Dim barcode = New Barcode() With {
                            .IncludeLabel = True
                        }


                        ' The barcode library draws its label with SkiaSharp, so the typeface is
                        ' built through SkiaSharp and not from a GDI Font.
                        Dim fontTypeface As SKTypeface = SKTypeface.FromFamilyName(
                            "Arial Narrow",
                            SKFontStyleWeight.Normal,
                            SKFontStyleWidth.Normal,
                            SKFontStyleSlant.Upright
                        )
                        barcode.LabelFont = New SKFont(fontTypeface, 8)
                        barcode.Alignment = AlignmentPositions.Center

                        ' Generar código con altura estándar moderada
                        Dim anchoInterno As Integer = Math.Max(400, contenidoCodigo.Length * 20)
                        Dim altoEstandar As Integer = 80 ' Altura estándar y moderada

                        Dim skiaImage As SKImage = barcode.Encode(BarcodeStandard.Type.Code128, contenidoCodigo,
                            SKColors.Black, SKColors.White, anchoInterno, altoEstandar)

                        ' Convertir a Image de .NET
                        Using data As SKData = skiaImage.Encode(SKEncodedImageFormat.Png, 100)
                            Using stream As Stream = data.AsStream()
                                Dim barcodeImage = Drawing.Image.FromStream(stream)

                                ' Mejor proporción que mantiene máximo 4cm y legibilidad
                                Dim anchoImpresion As Integer = Math.Max(220, ConfigTickera.PrinterPaperWidth - Margen * 2)
                                ' The bars are squeezed from the generated height of 80 down to 50
                                ' units. The label baked into the image scales with them.
                                Dim altoImpresion As Integer = 50 ' Altura mínima para 4cm
                                Dim xCentrado As Integer = (ConfigTickera.PrinterPaperWidth - anchoImpresion) \ 2
                                If xCentrado < Margen Then xCentrado = Margen

                                e.Graphics.DrawImage(barcodeImage, xCentrado, li_y, anchoImpresion, altoImpresion)
                                li_y += altoImpresion + 10

                                barcodeImage.Dispose()
                            End Using
                        End Using
                        skiaImage.Dispose()
                    End If
                Catch ex As Exception
                    ' A barcode error is only written to the debug output. The ticket continues
                    ' without the barcode and the page is not cancelled.
                    Debug.WriteLine($"Error BarcodeLib: {ex.Message}")
                End Try
            End If

            ' The serial row is printed only when a serial is configured. In fiscal format the
            ' mark on the left shares that row, with the serial right-aligned.
            If Trim(ConfigTickera.PrinterSerial) <> "" Then
                If ConfigTickera.FormatoFiscal Then
                    ' The larger italic font exists only for this one draw and is disposed right
                    ' after it.
                    Using cFont As New Font("Arial Narrow", 12, FontStyle.Italic)
                        e.Graphics.DrawString("MH", cFont, Brushes.Black, Margen, li_y)
                    End Using
                End If
                e.Graphics.DrawString(ConfigTickera.PrinterSerial, c_font_REF, Brushes.Black, PrinterWidth, li_y, sfRight)
                li_y += ConfigTickera.PrinterInterlineBody
            End If

            ProgressBar1.Value = 90

            End Using
        Catch ex As Exception
            ' Cancelling stops this print job after the failure, and the message gives the
            ' exception text.
            e.Cancel = True
            MessageBox.Show("Error al imprimir: " & ex.Message)
        End Try

    End Sub
End Class
