' Renders a return slip onto one printed page from the HDR and LINE tables of DatosImpresion,
' using layout values from ConfigTickera. Before drawing, it copies header fields and a computed
' article count into the first row of DT_ComentariosImpresora, whose item array then supplies the
' format arguments for up to eight configurable comment lines. The vertical position
' IAlturaCabecera starts at zero and grows by the header or body interline after each line, so
' every element's Y depends on what was drawn above it. Right-aligned and centred text is placed
' by estimating width from character count and font size, not by measuring.
Imports System.Drawing.Printing
Partial Public Class Frm_PrintDocTicket
    Inherits System.Windows.Forms.Form

#Region "Generar Nota de Devolucion"

    ''' <summary>
    ''' Draws the whole return slip on a single page, since HasMorePages is never set. Any
    ''' exception, such as a missing column, a DBNull address or a bad placeholder in a comment
    ''' line, ends drawing, cancels the page and shows the error.
    ''' </summary>
    Private Sub PrintNotaDevolucion_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintNotaDevolucion.PrintPage

        Try

            ' These fonts and the StringFormat below are disposed at the end of the Try block,
            ' once drawing completes.
            Dim fuente = New Font("Lucida Console", 10, FontStyle.Bold)
            Dim FuenteEncabezado = New Font("Lucida Console", ConfigTickera.PrinterHeaderSizeFont, FontStyle.Bold)
            Dim FuenteTexto = New Font("Lucida Console", ConfigTickera.PrinterBodySizeFont)
            Dim FuenteTextoIt = New Font("Lucida Console", ConfigTickera.PrinterBodySizeFont, FontStyle.Italic)
            Dim FuenteTextoBol = New Font("Lucida Console", ConfigTickera.PrinterBodySizeFont, FontStyle.Bold)
            Dim FuenteTextoFooter = New Font("Lucida Console", ConfigTickera.PrinterBodySizeFont)

            Dim dblMargenSuperior As Double = e.MarginBounds.Top
            Dim IAlturaCabecera As Integer = 0
            Dim IPosicionDescArticulo As Integer = 0
            Dim Renglon As String = ""
            Dim IPosicionCantidad As Integer = 0
            Dim strDescuento As String = ""
            Dim decAcumTasaComercial As Decimal = 0
            Dim codPromocion As String = ""
            Dim intPosDescuento As Integer = 0
            Dim decPrecioReferencia As Decimal = 0
            Dim i As Integer = 0
            Dim strTexto As String = ""
            Dim lens As Double = 0.0
            Dim len As Double = 0.0
            Dim StrLine As String = ""

            ' Builds the dash rule by appending one dash at a time until character count times
            ' point size reaches PrinterPaperWidth + 20. With an 8 pt body font and width 280, it
            ' stops at 38 dashes, because 37 × 8 = 296 is below 300 and 38 × 8 = 304 is not.
            While StrLine.Length * FuenteTexto.SizeInPoints < ConfigTickera.PrinterPaperWidth + 20
                StrLine = StrLine + "-"
            End While

            ' DT_ComentariosImpresora must already hold a row with these columns. These
            ' assignments must come before args is taken below, or the comment lines would format
            ' stale values.
            DT_ComentariosImpresora.Rows(0)("NomCaja") = DatosImpresion.Tables("HDR").Rows(0)("NomCaja")
            DT_ComentariosImpresora.Rows(0)("TasaUSD") = DatosImpresion.Tables("HDR").Rows(0)("TasaUSD")
            DT_ComentariosImpresora.Rows(0)("TasaEUR") = DatosImpresion.Tables("HDR").Rows(0)("TasaEUR")
            DT_ComentariosImpresora.Rows(0)("TasaCOP") = DatosImpresion.Tables("HDR").Rows(0)("TasaCOP")
            DT_ComentariosImpresora.Rows(0)("Cajero") = DatosImpresion.Tables("HDR").Rows(0)("NombreVendedorPOS")
            DT_ComentariosImpresora.Rows(0)("Vendedor") = DatosImpresion.Tables("HDR").Rows(0)("NombreVendedorSAP")
            DT_ComentariosImpresora.Rows(0)("NroDoc") = DatosImpresion.Tables("HDR").Rows(0)("NumTicketFiscal")
            ' CDec throws on a DBNull total, which sends control to the Catch block and cancels
            ' the page.
            DT_ComentariosImpresora.Rows(0)("TotalDocUSD") = CDec(DatosImpresion.Tables("HDR").Rows(0)("TotalUsd"))
            Dim TotalCant As Decimal = 0
            ' Non-measurable lines add their Cantidad, while each measurable line counts as one
            ' article, and combo lines are skipped in both queries. For example, non-measurable
            ' quantities 3 and 2 plus one measurable line of 1.75 give 5 + 1 = 6. A null CodCombo
            ' compares as an empty string in VB, so it counts as not a combo.
            TotalCant = (From c As DataRow In DatosImpresion.Tables("LINE")
                         Where c.Field(Of Boolean)("ArtMedible") = False And
                    c.Field(Of String)("CodCombo") <> "COMBO"
                         Select c.Field(Of Decimal)("Cantidad")).Sum
            Dim TotalADD = TotalCant

            TotalCant = TotalADD + (From c As DataRow In DatosImpresion.Tables("LINE")
                                    Where c.Field(Of Boolean)("ArtMedible") And
                    c.Field(Of String)("CodCombo") <> "COMBO"
                                    Select c).Count
            DT_ComentariosImpresora.Rows(0)("TCantArtc") = TotalCant
            DT_ComentariosImpresora.Rows(0)("Comentario") = DatosImpresion.Tables("HDR").Rows(0)("Comentario")

            ' ItemArray returns a new array, so the {n} placeholders in the comment lines index
            ' these values by column position in DT_ComentariosImpresora. Changes made to the row
            ' after this line do not reach the printed comments.
            Dim args() As Object = DT_ComentariosImpresora.Rows(0).ItemArray()

            ' Header lines sit at per-item X positions from configuration. RIF, company and zip
            ' code are always drawn, even when empty, while each address line is drawn only if it
            ' is non-blank after trimming.
            e.Graphics.DrawString(ConfigTickera.PrinterRif, FuenteEncabezado, Brushes.Black, ConfigTickera.PositionX_PrinterRif, IAlturaCabecera)
            IAlturaCabecera = IAlturaCabecera + ConfigTickera.PrinterInterlineHeader

            e.Graphics.DrawString(ConfigTickera.Printercompany, FuenteTexto, Brushes.Black, ConfigTickera.PositionX_Printercompany, IAlturaCabecera)
            IAlturaCabecera = IAlturaCabecera + ConfigTickera.PrinterInterlineHeader

            If Trim(ConfigTickera.PrinterAddress1) <> "" Then
                e.Graphics.DrawString(ConfigTickera.PrinterAddress1, FuenteTexto, Brushes.Black, ConfigTickera.PositionX_PrinterAddress1, IAlturaCabecera)
                IAlturaCabecera = IAlturaCabecera + ConfigTickera.PrinterInterlineHeader
            End If
            If Trim(ConfigTickera.PrinterAddress2) <> "" Then
                e.Graphics.DrawString(ConfigTickera.PrinterAddress2, FuenteTexto, Brushes.Black, ConfigTickera.PositionX_PrinterAddress2, IAlturaCabecera)
                IAlturaCabecera = IAlturaCabecera + ConfigTickera.PrinterInterlineHeader
            End If
            If Trim(ConfigTickera.PrinterAddress3) <> "" Then
                e.Graphics.DrawString(ConfigTickera.PrinterAddress3, FuenteTexto, Brushes.Black, ConfigTickera.PositionX_PrinterAddress3, IAlturaCabecera)
                IAlturaCabecera = IAlturaCabecera + ConfigTickera.PrinterInterlineHeader
            End If
            If Trim(ConfigTickera.PrinterAddress4) <> "" Then
                e.Graphics.DrawString(ConfigTickera.PrinterAddress4, FuenteTexto, Brushes.Black, ConfigTickera.PositionX_PrinterAddress4, IAlturaCabecera)
                IAlturaCabecera = IAlturaCabecera + ConfigTickera.PrinterInterlineHeader
            End If
            If Trim(ConfigTickera.PrinterAddress5) <> "" Then
                e.Graphics.DrawString(ConfigTickera.PrinterAddress5, FuenteTexto, Brushes.Black, ConfigTickera.PositionX_PrinterAddress5, IAlturaCabecera)
                IAlturaCabecera = IAlturaCabecera + ConfigTickera.PrinterInterlineHeader
            End If
            e.Graphics.DrawString(ConfigTickera.PrinterZipCode, FuenteTexto, Brushes.Black, ConfigTickera.PositionX_PrinterZipCode, IAlturaCabecera)
            IAlturaCabecera = IAlturaCabecera + ConfigTickera.PrinterInterlineHeader

            ' Drawing a blank string only serves to advance one header line, leaving a gap before
            ' the customer data.
            e.Graphics.DrawString("      ", FuenteTexto, Brushes.Black, 100, IAlturaCabecera)
            IAlturaCabecera = IAlturaCabecera + ConfigTickera.PrinterInterlineHeader

            e.Graphics.DrawString("Cliente: " & DatosImpresion.Tables("HDR").Rows(0)("NomCliente"), FuenteTexto, Brushes.Black, 10, IAlturaCabecera)
            IAlturaCabecera = IAlturaCabecera + ConfigTickera.PrinterInterlineHeader

            e.Graphics.DrawString("C.I/R.I.F: " & DatosImpresion.Tables("HDR").Rows(0)("CodCliente"), FuenteTexto, Brushes.Black, 10, IAlturaCabecera)
            IAlturaCabecera = IAlturaCabecera + ConfigTickera.PrinterInterlineHeader

            ' Wrap thresholds are 40 (or less) and 90 characters, while the slice widths come from
            ' PrinterLongDirection1 and PrinterLongDirection2. Mid returns only the characters
            ' that exist, so a short tail prints short. An empty address prints no line.
            Dim strDireccion As String = DatosImpresion.Tables("HDR").Rows(0)("Direccion")
            Dim j As Integer = strDireccion.Length
            If j > 0 Then
                ' With PrinterLongDirection1 = 35 and PrinterLongDirection2 = 40, a 70-character
                ' address exceeds Min(40, 35) = 35, so it prints characters 1–35 and then 36–70. A
                ' 100-character address takes the third branch and prints 1–35, 36–75 and 76–100.
                If j <= Math.Min(40, ConfigTickera.PrinterLongDirection1) Then
                    e.Graphics.DrawString("Dir.: " + Mid(strDireccion, 1, ConfigTickera.PrinterLongDirection1).ToString, FuenteTexto, Brushes.Black, 10, IAlturaCabecera)
                    IAlturaCabecera = IAlturaCabecera + ConfigTickera.PrinterInterlineHeader
                ElseIf j <= 90 Then
                    e.Graphics.DrawString("Dir.: " + Mid(strDireccion, 1, ConfigTickera.PrinterLongDirection1).ToString, FuenteTexto, Brushes.Black, 10, IAlturaCabecera)
                    IAlturaCabecera = IAlturaCabecera + ConfigTickera.PrinterInterlineHeader
                    e.Graphics.DrawString(Mid(strDireccion, ConfigTickera.PrinterLongDirection1 + 1, ConfigTickera.PrinterLongDirection2).ToString, FuenteTexto, Brushes.Black, 10, IAlturaCabecera)
                    IAlturaCabecera = IAlturaCabecera + ConfigTickera.PrinterInterlineHeader
                Else
                    e.Graphics.DrawString("Dir.: " + Mid(strDireccion, 1, ConfigTickera.PrinterLongDirection1).ToString, FuenteTexto, Brushes.Black, 10, IAlturaCabecera)
                    IAlturaCabecera = IAlturaCabecera + ConfigTickera.PrinterInterlineHeader
                    e.Graphics.DrawString(Mid(strDireccion, ConfigTickera.PrinterLongDirection1 + 1, ConfigTickera.PrinterLongDirection2).ToString, FuenteTexto, Brushes.Black, 10, IAlturaCabecera)
                    IAlturaCabecera = IAlturaCabecera + ConfigTickera.PrinterInterlineHeader
                    e.Graphics.DrawString(Mid(strDireccion, ConfigTickera.PrinterLongDirection1 + ConfigTickera.PrinterLongDirection2 + 1, ConfigTickera.PrinterLongDirection2).ToString, FuenteTexto, Brushes.Black, 10, IAlturaCabecera)
                    IAlturaCabecera = IAlturaCabecera + ConfigTickera.PrinterInterlineHeader
                End If
            End If

            e.Graphics.DrawString("Telf.: " & DatosImpresion.Tables("HDR").Rows(0)("Telefono"), FuenteTexto, Brushes.Black, 10, IAlturaCabecera)
            IAlturaCabecera = IAlturaCabecera + ConfigTickera.PrinterInterlineHeader

            'Imprime Comentarios linea 1 al 8
            If ConfigTickera.PrinterCommentLineHDR1 <> "" Then
                ' An index in the template beyond the item array's length makes String.Format
                ' throw a FormatException, which aborts the page through the Catch block. Comment
                ' lines advance by the body interline, unlike the header lines around them.
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLineHDR1, args), FuenteTexto, Brushes.Black, 10, IAlturaCabecera)
                IAlturaCabecera = IAlturaCabecera + ConfigTickera.PrinterInterlineBody
            End If
            If ConfigTickera.PrinterCommentLineHDR2 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLineHDR2, args), FuenteTexto, Brushes.Black, 10, IAlturaCabecera)
                IAlturaCabecera = IAlturaCabecera + ConfigTickera.PrinterInterlineBody
            End If
            If ConfigTickera.PrinterCommentLineHDR3 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLineHDR3, args), FuenteTexto, Brushes.Black, 10, IAlturaCabecera)
                IAlturaCabecera = IAlturaCabecera + ConfigTickera.PrinterInterlineBody
            End If
            If ConfigTickera.PrinterCommentLineHDR4 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLineHDR4, args), FuenteTexto, Brushes.Black, 10, IAlturaCabecera)
                IAlturaCabecera = IAlturaCabecera + ConfigTickera.PrinterInterlineBody
            End If
            If ConfigTickera.PrinterCommentLineHDR5 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLineHDR5, args), FuenteTexto, Brushes.Black, 10, IAlturaCabecera)
                IAlturaCabecera = IAlturaCabecera + ConfigTickera.PrinterInterlineBody
            End If
            If ConfigTickera.PrinterCommentLineHDR6 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLineHDR6, args), FuenteTexto, Brushes.Black, 10, IAlturaCabecera)
                IAlturaCabecera = IAlturaCabecera + ConfigTickera.PrinterInterlineBody
            End If
            If ConfigTickera.PrinterCommentLineHDR7 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLineHDR7, args), FuenteTexto, Brushes.Black, 10, IAlturaCabecera)
                IAlturaCabecera = IAlturaCabecera + ConfigTickera.PrinterInterlineBody
            End If
            If ConfigTickera.PrinterCommentLineHDR8 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLineHDR8, args), FuenteTexto, Brushes.Black, 10, IAlturaCabecera)
                IAlturaCabecera = IAlturaCabecera + ConfigTickera.PrinterInterlineBody
            End If

            'imprime el DOC ORIGEN 
            e.Graphics.DrawString("NOTA ENT. AFECT: " & DatosImpresion.Tables("HDR").Rows(0)("NumFactFiscalAfectada"), FuenteTexto, Brushes.Black, 10, IAlturaCabecera)
            ' Each comment line is tested separately, so an empty template only drops its own line
            ' and the lines below still move up.
            IAlturaCabecera = IAlturaCabecera + ConfigTickera.PrinterInterlineHeader

            'imprimo DEVOLUCION
            strTexto = "DEVOLUCION"
            len = strTexto.Length
            lens = len * FuenteTexto.SizeInPoints
            ' The title is centred at X = (width − len × size + len) / 2. For "DEVOLUCION" (10
            ' characters) at 8 pt on width 280, that is (280 − 80 + 10) / 2 = 105.
            e.Graphics.DrawString("DEVOLUCION", FuenteTexto, Brushes.Black, (CDbl(ConfigTickera.PrinterPaperWidth) - lens + len) / 2, IAlturaCabecera)
            IAlturaCabecera = IAlturaCabecera + ConfigTickera.PrinterInterlineHeader

            'Imprime NUMTK - FECHA - HORA
            e.Graphics.DrawString("DEVOLUCION:", FuenteTexto, Brushes.Black, 10, IAlturaCabecera)
            Dim myformat As StringFormat = New StringFormat()
            myformat.LineAlignment = StringAlignment.Near
            myformat.Alignment = StringAlignment.Near

            strTexto = DatosImpresion.Tables("HDR").Rows(0)("NumTicketFiscal")
            len = strTexto.Length
            lens = len * FuenteTexto.SizeInPoints
            ' Right alignment uses X = width − len × size + len, with the Near format keeping X as
            ' the left edge. For an 8-character ticket number at 8 pt on width 280, X = 280 − 64 +
            ' 8 = 224. It shares the Y of the "DEVOLUCION:" label, which keeps them on one line.
            e.Graphics.DrawString(DatosImpresion.Tables("HDR").Rows(0)("NumTicketFiscal"), FuenteTexto, Brushes.Black, CDbl(ConfigTickera.PrinterPaperWidth) - lens + len, IAlturaCabecera, myformat)
            IAlturaCabecera = IAlturaCabecera + ConfigTickera.PrinterInterlineHeader

            ' ToShortDateString is resolved late-bound on the field value and follows the current
            ' culture's short date format. The date comes from the header, but the time on the
            ' right side is the current clock time when the page is rendered.
            e.Graphics.DrawString(String.Format("FECHA: {0}", DatosImpresion.Tables("HDR").Rows(0)("FechaNota").ToShortDateString()), FuenteTexto, Brushes.Black, 10, IAlturaCabecera)
            strTexto = String.Format("HORA: {0}", System.DateTime.Now.ToString("HH:mm:ss"))
            len = strTexto.Length
            lens = len * FuenteTexto.SizeInPoints
            e.Graphics.DrawString(String.Format("HORA: {0}", System.DateTime.Now.ToString("HH:mm:ss")), FuenteTexto, Brushes.Black, CDbl(ConfigTickera.PrinterPaperWidth) - lens + len, IAlturaCabecera)
            IAlturaCabecera = IAlturaCabecera + ConfigTickera.PrinterInterlineHeader

            e.Graphics.DrawString(StrLine, FuenteTexto, Brushes.Black, 10, IAlturaCabecera)
            IAlturaCabecera = IAlturaCabecera + ConfigTickera.PrinterInterlineHeader

            ' The progress bar is updated from inside the print handler at 20, 80 and 90, marking
            ' the start of the item list, its end and the end of drawing.
            ProgressBar1.Value = 20
            ' Each LINE row prints its code, one to three description lines, and then its quantity
            ' right-aligned on the Y of the last description line, before moving down.
            For iLinea As Integer = 0 To DatosImpresion.Tables("LINE").Rows.Count - 1
                ' CodArticulo
                e.Graphics.DrawString(DatosImpresion.Tables("LINE").Rows(iLinea)("CodArticulo"), FuenteTextoFooter, Brushes.Black, 10, IAlturaCabecera)
                IAlturaCabecera = IAlturaCabecera + ConfigTickera.PrinterInterlineBody

                ' The first slice is PrinterLongDescription characters wide, while continuation
                ' slices start at fixed positions 31 and 61. With a width of 30, a 75-character
                ' description prints characters 1–30, 31–60 and 61–75.
                e.Graphics.DrawString(Mid(DatosImpresion.Tables("LINE").Rows(iLinea)("Descripcion"), 1, ConfigTickera.PrinterLongDescription), FuenteTextoFooter, Brushes.Black, 10, IAlturaCabecera)

                If DatosImpresion.Tables("LINE").Rows(iLinea)("Descripcion").ToString().Length > 30 Then
                    IAlturaCabecera = IAlturaCabecera + ConfigTickera.PrinterInterlineBody
                    e.Graphics.DrawString(Mid(DatosImpresion.Tables("LINE").Rows(iLinea)("Descripcion"), 31, 30), FuenteTextoFooter, Brushes.Black, 10, IAlturaCabecera)
                End If
                If DatosImpresion.Tables("LINE").Rows(iLinea)("Descripcion").ToString().Length > 60 Then
                    IAlturaCabecera = IAlturaCabecera + ConfigTickera.PrinterInterlineBody
                    e.Graphics.DrawString(Mid(DatosImpresion.Tables("LINE").Rows(iLinea)("Descripcion"), 61, 90), FuenteTextoFooter, Brushes.Black, 10, IAlturaCabecera)
                End If

                ' Cantidad
                strTexto = RemCurSymbol(FormatCurrency(DatosImpresion.Tables("LINE").Rows(iLinea)("Cantidad"), 2))
                ' The width estimate uses the footer font here, because the quantity is drawn in
                ' that font.
                len = strTexto.Length
                lens = len * FuenteTextoFooter.SizeInPoints
                ' The quantity is formatted by FormatCurrency to two decimals under the current
                ' culture and passed through RemCurSymbol before drawing. The same string is built
                ' twice, once to measure and once to draw.
                e.Graphics.DrawString(RemCurSymbol(FormatCurrency(DatosImpresion.Tables("LINE").Rows(iLinea)("Cantidad"), 2)), FuenteTextoFooter, Brushes.Black, CDbl(ConfigTickera.PrinterPaperWidth) - lens + len, IAlturaCabecera, myformat)

                IAlturaCabecera = IAlturaCabecera + ConfigTickera.PrinterInterlineBody
            Next
            ProgressBar1.Value = 80

            e.Graphics.DrawString(StrLine, FuenteTexto, Brushes.Black, 10, IAlturaCabecera)
            IAlturaCabecera = IAlturaCabecera + ConfigTickera.PrinterInterlineBody

            ' The label and the header TotalUSD value share one line, with the value right-aligned
            ' by the same character-count estimate.
            e.Graphics.DrawString("PESO TOTAL  ", FuenteTextoBol, Brushes.Black, 10, IAlturaCabecera)
            strTexto = RemCurSymbol(FormatCurrency(DatosImpresion.Tables("HDR").Rows(0)("TotalUSD"), 2))
            len = strTexto.Length
            lens = len * FuenteTexto.SizeInPoints
            e.Graphics.DrawString(RemCurSymbol(FormatCurrency(DatosImpresion.Tables("HDR").Rows(0)("TotalUSD"), 2)), FuenteTexto, Brushes.Black, CDbl(ConfigTickera.PrinterPaperWidth) - lens + len, IAlturaCabecera)
            ' The extra 15 units leave a visible gap before the closing rule.
            IAlturaCabecera = IAlturaCabecera + (ConfigTickera.PrinterInterlineBody + 15)

            e.Graphics.DrawString(StrLine, FuenteTexto, Brushes.Black, 10, IAlturaCabecera)
            IAlturaCabecera = IAlturaCabecera + ConfigTickera.PrinterInterlineBody

            ' This blank italic string draws nothing visible, and IAlturaCabecera is not advanced
            ' here, so the serial below uses the same +10 offset.
            e.Graphics.DrawString("  ", FuenteTextoIt, Brushes.Black, 10, IAlturaCabecera + 10)

            'Imprime seria fiscal de la impresora fiscal-----------------------------------------
            strTexto = ConfigTickera.PrinterSerial
            len = strTexto.Length
            lens = len * FuenteTextoIt.SizeInPoints
            ' The printer serial is right-aligned 10 units below the current position. Since it is
            ' the last element, IAlturaCabecera is not advanced afterwards.
            e.Graphics.DrawString(ConfigTickera.PrinterSerial, FuenteTextoIt, Brushes.Black, CDbl(ConfigTickera.PrinterPaperWidth) - lens + len, IAlturaCabecera + 10)
            ProgressBar1.Value = 90

            ' These calls are skipped when an exception jumps to the Catch block.
            fuente.Dispose()
            FuenteEncabezado.Dispose()
            FuenteTexto.Dispose()
            FuenteTextoIt.Dispose()
            FuenteTextoBol.Dispose()
            FuenteTextoFooter.Dispose()
            myformat.Dispose()

        Catch ex As Exception
            ' The progress bar keeps whatever value it reached before the failure.
            e.Cancel = True
            MessageBox.Show("Error al imprimir: " & ex.Message)
        End Try

    End Sub

#End Region ' Nota de Devolucion

End Class
