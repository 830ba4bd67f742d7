' Lays out a delivery note ticket on one page with GDI+ text calls. Header data comes from row 0
' of the HDR table and item rows from the LINE table of DatosImpresion, while layout settings come
' from ConfigTickera. Before drawing, it copies header values and a derived item count into row 0
' of DT_ComentariosImpresora, and those values then fill the configurable comment lines through
' String.Format. Drawing runs top to bottom on a single vertical cursor, Posicion_Y, which each
' block advances by the header or body interline; optional lines that are empty leave it
' unchanged. Centered and right-aligned positions come from an estimate of text width (character
' count times font size in points), not from measured strings.
Imports System.Drawing.Printing
Imports EVSAZA.Globales

Partial Public Class Frm_PrintDocTicket
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the whole copy on one page. e.HasMorePages is never set, so the job ends after this
    ''' page. PrintNotaEntrega prints the same note as the original, without the COPIA line.
    ''' </summary>
    Private Sub ReImpNotaEntrega_PrintPage(sender As Object, e As PrintPageEventArgs) Handles ReImpNotaEntrega.PrintPage, PrintNotaEntrega.PrintPage

        ' Every font and the StringFormat are created before the Try so that the Finally block can
        ' dispose them whether drawing succeeds or throws.
        Dim fuente_win As New Font("Lucida Console", 10, FontStyle.Bold)
        Dim fuente_win_C As New Font("Lucida Console", ConfigTickera.PrinterHeaderSizeFont, FontStyle.Bold)
        Dim fuente As New Font("Lucida Console", ConfigTickera.PrinterBodySizeFont)
        Dim font_itl As New Font("Lucida Console", ConfigTickera.PrinterBodySizeFont, FontStyle.Italic)
        Dim fuente_pb As New Font("Lucida Console", ConfigTickera.PrinterBodySizeFont, FontStyle.Bold)
        Dim fuente_dat As New Font("Lucida Console", ConfigTickera.PrinterBodySizeFont)
        Dim Coloca As New StringFormat()
        Try
            'Busco los datos para la impresoras

            Dim Posicion_Linea As Double = e.MarginBounds.Top
            ' The cursor starts at 0 on the page graphics, not at the margin top, so the first
            ' header row sits at the very top of the drawable area.
            Dim Posicion_Y As Integer = 0
            Dim Posicion_X As Integer = 0

            Dim Codigo_Producto As String = ""
            Dim Nro_Items As Integer = 0
            Dim Descripcion_Producto As String = ""
            Dim Total_Producto As Decimal = 0
            Dim Seriales As String = ""
            Dim Cantidad_Lineas As Integer = 0
            Dim Subtotal As Decimal = 0
            Dim Nro_Seriales As Integer = 0
            Dim myMsg As String = ""
            Dim apnt3 As Double = 0
            Dim nopc3 As Double = 0
            Dim Nro_Caracteres_Linea As Integer = 35
            ' The loop below appends dashes until count times body font size reaches the paper
            ' width plus 20. Example: size 8 and width 280 need 300, so it stops at 38 dashes (37
            ' × 8 = 296 is still short).
            Dim Linea_Div As String = ""

            'Genero una línea Separadora - Fila punteada
            Do While Linea_Div.Length * fuente.SizeInPoints < ConfigTickera.PrinterPaperWidth + 20
                Linea_Div = Linea_Div & "-"
            Loop

            '****************************************************************
            'GENERO DT DE COMENTARIOS CON DATOS OBTENIDOS PARA IMPRESION
            DT_ComentariosImpresora.Rows(0).Item("NomCaja") = DatosImpresion.Tables("HDR").Rows(0).Item("NomCaja")
            ' All of these reads assume HDR has at least one row and that DT_ComentariosImpresora
            ' already holds row 0; otherwise the indexer throws and the Catch below reports it.
            DT_ComentariosImpresora.Rows(0).Item("TasaUSD") = DatosImpresion.Tables("HDR").Rows(0).Item("TasaUSD")
            DT_ComentariosImpresora.Rows(0).Item("TasaEUR") = DatosImpresion.Tables("HDR").Rows(0).Item("TasaEUR")
            DT_ComentariosImpresora.Rows(0).Item("TasaCOP") = DatosImpresion.Tables("HDR").Rows(0).Item("TasaCOP")
            DT_ComentariosImpresora.Rows(0).Item("Cajero") = DatosImpresion.Tables("HDR").Rows(0).Item("NombreVendedorPOS")
            DT_ComentariosImpresora.Rows(0).Item("Vendedor") = DatosImpresion.Tables("HDR").Rows(0).Item("NombreVendedorSAP")
            DT_ComentariosImpresora.Rows(0).Item("NroDoc") = DatosImpresion.Tables("HDR").Rows(0).Item("NumTicketFiscal")
            ' This is the document total converted with the USD rate. For example, Total 3650 and
            ' TasaUSD 36.5 give 100.
            DT_ComentariosImpresora.Rows(0).Item("TotalDocUSD") = CDec(DatosImpresion.Tables("HDR").Rows(0).Item("Total") / DatosImpresion.Tables("HDR").Rows(0).Item("TasaUSD"))

            '**************************************** CALCULAR VALOR 
            Dim SumaProducto As Decimal = 0
            ' This counts units: plain items add their Cantidad, and lines marked COMBO are left
            ' out. Field(Of Boolean) throws on a DBNull ArtMedible, and And evaluates both sides,
            ' so every LINE row needs that column set.
            SumaProducto = (From c In DatosImpresion.Tables("LINE")
                            Where c.Field(Of Boolean)("ArtMedible") = False _
                                    And c.Field(Of String)("CodCombo") <> "COMBO"
                            Select c.Field(Of Decimal)("Cantidad")).Sum()

            ' Each measurable line counts as one article whatever its quantity. Example:
            ' quantities 3 and 2 on plain lines, one measurable line of 1.75 and one COMBO line
            ' give 3 + 2 + 1 = 6.
            SumaProducto = SumaProducto + (From c In DatosImpresion.Tables("LINE")
                                           Where c.Field(Of Boolean)("ArtMedible") = True _
                                                   And c.Field(Of String)("CodCombo") <> "COMBO").Count()
            DT_ComentariosImpresora.Rows(0).Item("TCantArtc") = SumaProducto

            DT_ComentariosImpresora.Rows(0).Item("Comentario") = DatosImpresion.Tables("HDR").Rows(0).Item("Comentario")
            ' ItemArray is taken after every assignment above, so the comment formats see the
            ' fresh values. Placeholders {0}, {1}… index the columns of DT_ComentariosImpresora in
            ' column order.
            Dim Parametros As Object() = DT_ComentariosImpresora.Rows(0).ItemArray
            '**************************************************************

            e.Graphics.DrawString(ConfigTickera.PrinterRif, fuente_win_C, Brushes.Black, ConfigTickera.PositionX_PrinterRif, Posicion_Y)

            ' The header rows step by PrinterInterlineHeader, while comment and detail rows
            ' further down use PrinterInterlineBody.
            Posicion_Y = Posicion_Y + ConfigTickera.PrinterInterlineHeader
            e.Graphics.DrawString(ConfigTickera.Printercompany, fuente, Brushes.Black, ConfigTickera.PositionX_Printercompany, Posicion_Y)

            Posicion_Y = Posicion_Y + ConfigTickera.PrinterInterlineHeader
            ' Each address row is drawn only when it is non-blank, and only then moves the cursor,
            ' so unused rows leave no gap.
            If Trim(ConfigTickera.PrinterAddress1) <> "" Then
                e.Graphics.DrawString(ConfigTickera.PrinterAddress1, fuente, Brushes.Black, ConfigTickera.PositionX_PrinterAddress1, Posicion_Y)
                Posicion_Y = Posicion_Y + ConfigTickera.PrinterInterlineHeader
            End If
            If Trim(ConfigTickera.PrinterAddress2) <> "" Then
                e.Graphics.DrawString(ConfigTickera.PrinterAddress2, fuente, Brushes.Black, ConfigTickera.PositionX_PrinterAddress2, Posicion_Y)
                Posicion_Y = Posicion_Y + ConfigTickera.PrinterInterlineHeader
            End If
            If Trim(ConfigTickera.PrinterAddress3) <> "" Then
                e.Graphics.DrawString(ConfigTickera.PrinterAddress3, fuente, Brushes.Black, ConfigTickera.PositionX_PrinterAddress3, Posicion_Y)
                Posicion_Y = Posicion_Y + ConfigTickera.PrinterInterlineHeader
            End If
            If Trim(ConfigTickera.PrinterAddress4) <> "" Then
                e.Graphics.DrawString(ConfigTickera.PrinterAddress4, fuente, Brushes.Black, ConfigTickera.PositionX_PrinterAddress4, Posicion_Y)
                Posicion_Y = Posicion_Y + ConfigTickera.PrinterInterlineHeader
            End If
            If Trim(ConfigTickera.PrinterAddress5) <> "" Then
                e.Graphics.DrawString(ConfigTickera.PrinterAddress5, fuente, Brushes.Black, ConfigTickera.PositionX_PrinterAddress5, Posicion_Y)
                Posicion_Y = Posicion_Y + ConfigTickera.PrinterInterlineHeader
            End If
            e.Graphics.DrawString(ConfigTickera.PrinterZipCode, fuente, Brushes.Black, ConfigTickera.PositionX_PrinterZipCode, Posicion_Y)

            Posicion_Y = Posicion_Y + ConfigTickera.PrinterInterlineHeader
            ' Drawing blank text leaves nothing visible; together with the advance after it, this
            ' leaves an empty row before the customer block.
            e.Graphics.DrawString("      ", fuente, Brushes.Black, 100, Posicion_Y)

            Posicion_Y = Posicion_Y + ConfigTickera.PrinterInterlineHeader
            e.Graphics.DrawString("Cliente: " & DatosImpresion.Tables("HDR").Rows(0).Item("NomCliente"), fuente, Brushes.Black, 10, Posicion_Y)

            Posicion_Y = Posicion_Y + ConfigTickera.PrinterInterlineHeader
            e.Graphics.DrawString("C.I/R.I.F: " & DatosImpresion.Tables("HDR").Rows(0).Item("CodCliente"), fuente, Brushes.Black, 10, Posicion_Y)

            Posicion_Y = Posicion_Y + ConfigTickera.PrinterInterlineHeader
            Dim MyDireccion As String = DatosImpresion.Tables("HDR").Rows(0).Item("Direccion")
            ' Address rows follow length bands (1 to 40 or less, to 90, above 90), while the
            ' chunk sizes come from PrinterLongDirection1 and 2. Example: with 40 and 50, a
            ' 120-character address prints characters 1 to 40, 41 to 90 and 91 to 120. An empty
            ' address draws nothing and does not advance Y.
            Select Case MyDireccion.Length

                ' Case clauses are tested in order, so any length inside the first band never
                ' reaches the 1 To 90 clause even though it also matches.
                Case 1 To Math.Min(40, ConfigTickera.PrinterLongDirection1)
                    e.Graphics.DrawString("Dir.: " & Mid(MyDireccion, 1, ConfigTickera.PrinterLongDirection1).ToString(), fuente, Brushes.Black, 10, Posicion_Y)
                    Posicion_Y = Posicion_Y + ConfigTickera.PrinterInterlineHeader

                Case 1 To 90
                    e.Graphics.DrawString("Dir.: " & Mid(MyDireccion, 1, ConfigTickera.PrinterLongDirection1).ToString(), fuente, Brushes.Black, 10, Posicion_Y)
                    Posicion_Y = Posicion_Y + ConfigTickera.PrinterInterlineHeader
                    e.Graphics.DrawString(Mid(MyDireccion, ConfigTickera.PrinterLongDirection1 + 1, ConfigTickera.PrinterLongDirection2).ToString(), fuente, Brushes.Black, 10, Posicion_Y)
                    Posicion_Y = Posicion_Y + ConfigTickera.PrinterInterlineHeader

                Case Is > 90
                    e.Graphics.DrawString("Dir.: " & Mid(MyDireccion, 1, ConfigTickera.PrinterLongDirection1).ToString(), fuente, Brushes.Black, 10, Posicion_Y)
                    Posicion_Y = Posicion_Y + ConfigTickera.PrinterInterlineHeader
                    e.Graphics.DrawString(Mid(MyDireccion, ConfigTickera.PrinterLongDirection1 + 1, ConfigTickera.PrinterLongDirection2).ToString(), fuente, Brushes.Black, 10, Posicion_Y)
                    Posicion_Y = Posicion_Y + ConfigTickera.PrinterInterlineHeader
                    e.Graphics.DrawString(Mid(MyDireccion, ConfigTickera.PrinterLongDirection1 + ConfigTickera.PrinterLongDirection2 + 1, ConfigTickera.PrinterLongDirection2).ToString(), fuente, Brushes.Black, 10, Posicion_Y)
                    Posicion_Y = Posicion_Y + ConfigTickera.PrinterInterlineHeader

            End Select
            e.Graphics.DrawString("Telf.: " & DatosImpresion.Tables("HDR").Rows(0).Item("Telefono"), fuente, Brushes.Black, 10, Posicion_Y)

            Posicion_Y = Posicion_Y + ConfigTickera.PrinterInterlineHeader
            ' The eight header comment lines are optional format strings. A line prints only when
            ' its setting is non-empty, and a placeholder beyond the column count of Parametros
            ' makes String.Format throw.
            If ConfigTickera.PrinterCommentLineHDR1 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLineHDR1, Parametros), fuente, Brushes.Black, 10, Posicion_Y)
                Posicion_Y = Posicion_Y + ConfigTickera.PrinterInterlineBody
            End If

            If ConfigTickera.PrinterCommentLineHDR2 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLineHDR2, Parametros), fuente, Brushes.Black, 10, Posicion_Y)
                Posicion_Y = Posicion_Y + ConfigTickera.PrinterInterlineBody
            End If

            If ConfigTickera.PrinterCommentLineHDR3 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLineHDR3, Parametros), fuente, Brushes.Black, 10, Posicion_Y)
                Posicion_Y = Posicion_Y + ConfigTickera.PrinterInterlineBody
            End If

            If ConfigTickera.PrinterCommentLineHDR4 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLineHDR4, Parametros), fuente, Brushes.Black, 10, Posicion_Y)
                Posicion_Y = Posicion_Y + ConfigTickera.PrinterInterlineBody
            End If

            If ConfigTickera.PrinterCommentLineHDR5 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLineHDR5, Parametros), fuente, Brushes.Black, 10, Posicion_Y)
                Posicion_Y = Posicion_Y + ConfigTickera.PrinterInterlineBody
            End If

            If ConfigTickera.PrinterCommentLineHDR6 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLineHDR6, Parametros), fuente, Brushes.Black, 10, Posicion_Y)
                Posicion_Y = Posicion_Y + ConfigTickera.PrinterInterlineBody
            End If

            If ConfigTickera.PrinterCommentLineHDR7 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLineHDR7, Parametros), fuente, Brushes.Black, 10, Posicion_Y)
                Posicion_Y = Posicion_Y + ConfigTickera.PrinterInterlineBody
            End If

            If ConfigTickera.PrinterCommentLineHDR8 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLineHDR8, Parametros), fuente, Brushes.Black, 10, Posicion_Y)
                Posicion_Y = Posicion_Y + ConfigTickera.PrinterInterlineBody
            End If

            e.Graphics.DrawString("Doc. POS: " & DatosImpresion.Tables("HDR").Rows(0).Item("NumFactura"), fuente, Brushes.Black, 10, Posicion_Y)

            Posicion_Y = Posicion_Y + ConfigTickera.PrinterInterlineHeader
            ' One handler serves both documents, so the sender's identity decides whether the
            ' extra COPIA row is drawn and the cursor moved for it.
            If sender Is ReImpNotaEntrega Then
            myMsg = "COPIA"
            nopc3 = myMsg.Length
            apnt3 = nopc3 * fuente.SizeInPoints
            ' The centering estimate treats each character as SizeInPoints wide, then adds the
            ' character count back. Example: "COPIA" at size 8 on width 280 gives (280 − 40 + 5) /
            ' 2 = 122.5.
            e.Graphics.DrawString("COPIA", fuente, Brushes.Black, (ConfigTickera.PrinterPaperWidth - apnt3 + nopc3) / 2, Posicion_Y)

            Posicion_Y = Posicion_Y + ConfigTickera.PrinterInterlineHeader
            End If
            myMsg = "NOTA DE ENTREGA"
            nopc3 = myMsg.Length
            apnt3 = nopc3 * fuente.SizeInPoints
            e.Graphics.DrawString("NOTA DE ENTREGA", fuente, Brushes.Black, (ConfigTickera.PrinterPaperWidth - apnt3 + nopc3) / 2, Posicion_Y)

            Posicion_Y = Posicion_Y + ConfigTickera.PrinterInterlineHeader
            e.Graphics.DrawString("NOTA DE ENTREGA:", fuente, Brushes.Black, 10, Posicion_Y)

            ' Near/Near keeps the top-left anchor at the given point, and the same StringFormat is
            ' reused for the right-aligned quantities in the detail loop.
            Coloca.LineAlignment = StringAlignment.Near
            Coloca.Alignment = StringAlignment.Near
            ' The right-alignment estimate uses width minus the estimated text width plus count.
            ' Example: an 8-character number at size 8 on width 280 starts at 280 − 64 + 8 = 224,
            ' on the same row as the label.
            myMsg = DatosImpresion.Tables("HDR").Rows(0).Item("NumTicketFiscal")
            nopc3 = myMsg.Length
            apnt3 = nopc3 * fuente.SizeInPoints
            e.Graphics.DrawString(DatosImpresion.Tables("HDR").Rows(0).Item("NumTicketFiscal"), fuente, Brushes.Black,
                                  (ConfigTickera.PrinterPaperWidth - apnt3 + nopc3), Posicion_Y, Coloca)

            Posicion_Y = Posicion_Y + ConfigTickera.PrinterInterlineHeader
            e.Graphics.DrawString(String.Format("FECHA: {0}", DatosImpresion.Tables("HDR").Rows(0).Item("FechaFactura").ToShortDateString()),
                                  fuente, Brushes.Black, 10, Posicion_Y)
            ' The time printed is the clock at the moment of printing, not a time taken from HDR.
            ' It is formatted once to measure and again to draw.
            myMsg = String.Format("HORA: {0}", DateTime.Now.ToString("HH:mm:ss"))
            nopc3 = myMsg.Length
            apnt3 = nopc3 * fuente.SizeInPoints
            e.Graphics.DrawString(String.Format("HORA: {0}", DateTime.Now.ToString("HH:mm:ss")), fuente, Brushes.Black,
                                  (ConfigTickera.PrinterPaperWidth - apnt3 + nopc3), Posicion_Y)

            Posicion_Y = Posicion_Y + ConfigTickera.PrinterInterlineHeader
            e.Graphics.DrawString(Linea_Div, fuente, Brushes.Black, 10, Posicion_Y)

            Posicion_Y = Posicion_Y + ConfigTickera.PrinterInterlineHeader
            ' The progress bar moves to 20 after the header, 80 after the detail and 90 at the
            ' end; an exception leaves it at the last value reached.
            ProgressBar1.Value = 20

            '**********************************  DETALLE  ****************************************

            For NumLinea As Integer = 0 To DatosImpresion.Tables("LINE").Rows.Count - 1
                ' Each LINE row prints its code, cut to 20 characters, a slash and the barcode,
                ' then the description. The quantity goes on the last description row.
                e.Graphics.DrawString(
                    Mid(CStr(DatosImpresion.Tables("LINE").Rows(NumLinea).Item("CodArticulo")), 1, 20) & "/" &
                    DatosImpresion.Tables("LINE").Rows(NumLinea).Item("CodBarra"), fuente_dat, Brushes.Black, 10, Posicion_Y)
                Posicion_Y = Posicion_Y + ConfigTickera.PrinterInterlineBody
                ' Only the first row's length comes from PrinterLongDescription; the continuation
                ' rows always start at characters 31 and 61 and take 30 each. So the rows join
                ' cleanly only when that setting is 30, and characters past 90 are never printed.
                e.Graphics.DrawString(Mid(CStr(DatosImpresion.Tables("LINE").Rows(NumLinea).Item("Descripcion")), 1, ConfigTickera.PrinterLongDescription), fuente_dat, Brushes.Black, 10, Posicion_Y)
                If (DatosImpresion.Tables("LINE").Rows(NumLinea).Item("Descripcion")).ToString().Length > 30 Then
                    Posicion_Y = Posicion_Y + ConfigTickera.PrinterInterlineBody
                    e.Graphics.DrawString(Mid(CStr(DatosImpresion.Tables("LINE").Rows(NumLinea).Item("Descripcion")), 31, 30), fuente_dat, Brushes.Black, 10, Posicion_Y) '\ 31 hasta 60
                End If
                If (DatosImpresion.Tables("LINE").Rows(NumLinea).Item("Descripcion")).ToString().Length > 60 Then
                    Posicion_Y = Posicion_Y + ConfigTickera.PrinterInterlineBody
                    e.Graphics.DrawString(Mid(CStr(DatosImpresion.Tables("LINE").Rows(NumLinea).Item("Descripcion")), 61, 30), fuente_dat, Brushes.Black, 10, Posicion_Y) '\ 61 hasta 90
                End If
                ' The quantity is formatted as currency with two decimals and passed through
                ' RemCurSymbol. Its length then drives the right-alignment estimate, so the value
                ' measured must be the value drawn.
                myMsg = RemCurSymbol(FormatCurrency(DatosImpresion.Tables("LINE").Rows(NumLinea).Item("Cantidad"), 2))
                nopc3 = myMsg.Length
                apnt3 = nopc3 * fuente.SizeInPoints
                e.Graphics.DrawString(RemCurSymbol(FormatCurrency(DatosImpresion.Tables("LINE").Rows(NumLinea).Item("Cantidad"), 2)), fuente, Brushes.Black,
                                      (ConfigTickera.PrinterPaperWidth - apnt3 + nopc3), Posicion_Y, Coloca)
                Posicion_Y = Posicion_Y + ConfigTickera.PrinterInterlineBody

            Next

            ' The cursor already sits one body interline below the last item, so the closing
            ' divider follows directly after the detail.
            ProgressBar1.Value = 80

            e.Graphics.DrawString(Linea_Div, fuente, Brushes.Black, 10, Posicion_Y)
            Posicion_Y = Posicion_Y + ConfigTickera.PrinterInterlineBody
            e.Graphics.DrawString("PESO TOTAL     ", fuente_pb, Brushes.Black, 10, Posicion_Y)
            ' The PESO TOTAL figure is the same Total divided by TasaUSD that fills TotalDocUSD.
            ' It is measured with the bold font's size because it is drawn in that font.
            myMsg = RemCurSymbol(FormatCurrency(DatosImpresion.Tables("HDR").Rows(0).Item("Total") / DatosImpresion.Tables("HDR").Rows(0).Item("TasaUSD"), 2))
            nopc3 = myMsg.Length
            apnt3 = nopc3 * fuente_pb.SizeInPoints
            e.Graphics.DrawString(RemCurSymbol(FormatCurrency(DatosImpresion.Tables("HDR").Rows(0).Item("Total") / DatosImpresion.Tables("HDR").Rows(0).Item("TasaUSD"), 2)), fuente_pb, Brushes.Black,
                                  (ConfigTickera.PrinterPaperWidth - apnt3 + nopc3), Posicion_Y)
            ' The extra 5 units add a small gap between the total row and the divider below it.
            Posicion_Y = Posicion_Y + ConfigTickera.PrinterInterlineBody + 5
            e.Graphics.DrawString(Linea_Div, fuente, Brushes.Black, 10, Posicion_Y)

            Posicion_Y = Posicion_Y + ConfigTickera.PrinterInterlineBody

            ' The footer comment lines follow the same rules as the header ones: they are
            ' optional, formatted with the same Parametros, and each advances by the body
            ' interline.
            If ConfigTickera.PrinterCommentLine1 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLine1, Parametros), fuente, Brushes.Black, 10, Posicion_Y)
                Posicion_Y = Posicion_Y + ConfigTickera.PrinterInterlineBody
            End If

            If ConfigTickera.PrinterCommentLine2 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLine2, Parametros), fuente, Brushes.Black, 10, Posicion_Y)
                Posicion_Y = Posicion_Y + ConfigTickera.PrinterInterlineBody
            End If

            If ConfigTickera.PrinterCommentLine3 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLine3, Parametros), fuente, Brushes.Black, 10, Posicion_Y)
                Posicion_Y = Posicion_Y + ConfigTickera.PrinterInterlineBody
            End If

            If ConfigTickera.PrinterCommentLine4 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLine4, Parametros), fuente, Brushes.Black, 10, Posicion_Y)
                Posicion_Y = Posicion_Y + ConfigTickera.PrinterInterlineBody
            End If

            If ConfigTickera.PrinterCommentLine5 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLine5, Parametros), fuente, Brushes.Black, 10, Posicion_Y)
                Posicion_Y = Posicion_Y + ConfigTickera.PrinterInterlineBody
            End If

            If ConfigTickera.PrinterCommentLine6 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLine6, Parametros), fuente, Brushes.Black, 10, Posicion_Y)
                Posicion_Y = Posicion_Y + ConfigTickera.PrinterInterlineBody
            End If

            If ConfigTickera.PrinterCommentLine7 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLine7, Parametros), fuente, Brushes.Black, 10, Posicion_Y)
                Posicion_Y = Posicion_Y + ConfigTickera.PrinterInterlineBody
            End If

            If ConfigTickera.PrinterCommentLine8 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLine8, Parametros), fuente, Brushes.Black, 10, Posicion_Y)
                Posicion_Y = Posicion_Y + ConfigTickera.PrinterInterlineBody
            End If

            ' The serial row is drawn 10 units below the cursor without advancing it, since
            ' nothing is drawn after it. The blank italic string at that row leaves nothing
            ' visible.
            e.Graphics.DrawString("  ", font_itl, Brushes.Black, 10, Posicion_Y + 10)
            myMsg = ConfigTickera.PrinterSerial
            nopc3 = myMsg.Length
            apnt3 = nopc3 * font_itl.SizeInPoints
            ' The serial is right-aligned with the italic font's size, using the same estimate as
            ' the other right-aligned values.
            e.Graphics.DrawString(ConfigTickera.PrinterSerial, font_itl, Brushes.Black,
                                  (ConfigTickera.PrinterPaperWidth - apnt3 + nopc3), Posicion_Y + 10)
            ProgressBar1.Value = 90
        Catch ex As Exception
            ' Any failure during layout ends the page with whatever was already drawn and shows
            ' the message; the exception does not reach the print job's caller.
            System.Windows.Forms.MessageBox.Show("Error al imprimir: " & ex.Message)
        Finally
            ' Brushes.Black is a shared system brush and is not disposed here; only the objects
            ' this handler created are released.
            fuente_win.Dispose()
            fuente_win_C.Dispose()
            fuente.Dispose()
            font_itl.Dispose()
            fuente_pb.Dispose()
            fuente_dat.Dispose()
            Coloca.Dispose()
        End Try

    End Sub

End Class
