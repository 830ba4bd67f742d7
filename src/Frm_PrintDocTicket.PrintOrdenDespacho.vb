' Draws a one-page dispatch order ticket onto the page that the PrintOrdenDespacho document hands
' to its PrintPage event. Row 0 of the HDR table in DatosImpresion supplies the header fields:
' customer, seller, address, document number and date. Each row of the LINE table supplies one
' item block with its quantity. Text sizes, x offsets, line spacing and wrap widths all come from
' Globales.ConfigTickera. A single running vertical position, Rows, advances after every drawn
' line, so the order of the draw calls is the order on paper. The piece total, fixed warranty text
' and three boxed sign-off sections follow the items.
Imports System.Drawing.Printing
Partial Public Class Frm_PrintDocTicket
    Inherits Form

#Region "PrintTickect"
    ''' <summary>
    ''' Runs once per requested page. HasMorePages is never set, so it stays false and the whole
    ''' ticket goes on one page however many LINE rows there are; anything drawn below the page edge
    ''' does not appear.
    ''' </summary>
    Private Sub PrintOrdenDespacho_PrintPage(sender As Object, e As PrintPageEventArgs) Handles PrintOrdenDespacho.PrintPage
        ' Any exception ends drawing where it occurs, cancels the page and shows the error.
        Try
            Dim PrintFont As New Font("Lucida Console", 10, FontStyle.Bold)
            ' The header font size is configurable, yet the company name uses the body font and
            ' only the RIF line uses this header font.
            Dim PrintFontTitle As New Font("Lucida Console", Globales.ConfigTickera.PrinterHeaderSizeFont, FontStyle.Bold)
            Dim PrintFontBody As New Font("Lucida Console", Globales.ConfigTickera.PrinterBodySizeFont)
            Dim PrintFontItalic As New Font("Lucida Console", Globales.ConfigTickera.PrinterBodySizeFont, FontStyle.Italic)
            Dim PrintFontBodyBold As New Font("Lucida Console", Globales.ConfigTickera.PrinterBodySizeFont, FontStyle.Bold)
            Dim PrintFontPayment As New Font("Lucida Console", Globales.ConfigTickera.PrinterBodySizeFont)
            Dim PrintFontSmaill As New Font("Lucida Console", 6)
            Dim xx As Double = e.MarginBounds.Top
            Dim Rows As Double = 0
            Dim fin As Integer = 0
            Dim sIdent As String = ""
            Dim iTipo As Byte
            Dim sCad As String = ""
            Dim lCant As Decimal = 0
            Dim sCade As String = ""
            Dim x As Integer = 0
            Dim TotalPagar As Decimal = 0
            Dim iCont As Integer = 0
            Dim cad As String = ""
            Dim lenSpace As Double = 0
            Dim lenBarr As Double = 0
            Dim Linea As Integer = 35
            ' Rows starts at a fixed 40 page units from the top rather than at the margin, and
            ' every later y coordinate is derived from it.
            Rows = 40
            e.Graphics.DrawString(Globales.ConfigTickera.Printercompany, PrintFontBody, Brushes.Black, Globales.ConfigTickera.PositionX_Printercompany, Rows)
            Rows = Rows + Globales.ConfigTickera.PrinterInterlineHeader
            e.Graphics.DrawString(Globales.ConfigTickera.PrinterRif, PrintFontTitle, Brushes.Black, Globales.ConfigTickera.PositionX_PrinterRif, Rows)
            Rows = Rows + Globales.ConfigTickera.PrinterInterlineHeader
            ' Only spaces are drawn here, so together with the next advance this produces a blank
            ' header line.
            e.Graphics.DrawString("      ", PrintFontBody, Brushes.Black, 100, Rows)

            Rows = Rows + Globales.ConfigTickera.PrinterInterlineHeader
            ' HDR must hold at least one row; an empty table makes Rows(0) throw, and the Catch
            ' then cancels the page.
            e.Graphics.DrawString("Cliente: " & DatosImpresion.Tables("HDR").Rows(0).Item("NomCliente"), PrintFontBody, Brushes.Black, 10, Rows)
            Rows = Rows + Globales.ConfigTickera.PrinterInterlineHeader
            e.Graphics.DrawString("C.I/R.I.F: " & DatosImpresion.Tables("HDR").Rows(0).Item("CodCliente"), PrintFontBody, Brushes.Black, 10, Rows)
            Rows = Rows + Globales.ConfigTickera.PrinterInterlineHeader

            ' Only the seller code is checked for DBNull, and it prints as an empty value in that
            ' case.
            e.Graphics.DrawString("Vendedor: " & If(IsDBNull(DatosImpresion.Tables("HDR").Rows(0).Item("CodigoVendedorSAP")), "", DatosImpresion.Tables("HDR").Rows(0).Item("CodigoVendedorSAP")), PrintFontBody, Brushes.Black, 10, Rows)
            Rows = Rows + Globales.ConfigTickera.PrinterInterlineHeader

            ' CStr throws on DBNull, so a null address ends drawing in the Catch, while an empty
            ' string simply skips the address block.
            Dim sDireccion As String = CStr(DatosImpresion.Tables("HDR").Rows(0).Item("Direccion"))
            Dim iLen As Integer = sDireccion.Length
            If iLen > 0 Then
                ' The 40 (or less) and 90 thresholds choose one to three address lines, but the slice
                ' widths come from PrinterLongDirection1 and PrinterLongDirection2. Keep both in
                ' step when either changes.
                If iLen <= Math.Min(40, Globales.ConfigTickera.PrinterLongDirection1) Then
                    e.Graphics.DrawString("Dir.: " & Mid(sDireccion, 1, Globales.ConfigTickera.PrinterLongDirection1).ToString, PrintFontBody, Brushes.Black, 10, Rows)
                    Rows = Rows + Globales.ConfigTickera.PrinterInterlineHeader
                ElseIf iLen <= 90 Then
                    e.Graphics.DrawString("Dir.: " & Mid(sDireccion, 1, Globales.ConfigTickera.PrinterLongDirection1).ToString, PrintFontBody, Brushes.Black, 10, Rows)
                    Rows = Rows + Globales.ConfigTickera.PrinterInterlineHeader
                    e.Graphics.DrawString(Mid(sDireccion, Globales.ConfigTickera.PrinterLongDirection1 + 1, Globales.ConfigTickera.PrinterLongDirection2).ToString, PrintFontBody, Brushes.Black, 10, Rows)
                    Rows = Rows + Globales.ConfigTickera.PrinterInterlineHeader
                Else
                    ' Mid is 1-based and returns only what remains when the string runs short.
                    ' With hypothetical widths of 40 and 45, a 100-character address prints
                    ' characters 1-40, 41-85 and 86-100.
                    e.Graphics.DrawString("Dir.: " & Mid(sDireccion, 1, Globales.ConfigTickera.PrinterLongDirection1).ToString, PrintFontBody, Brushes.Black, 10, Rows)
                    Rows = Rows + Globales.ConfigTickera.PrinterInterlineHeader
                    e.Graphics.DrawString(Mid(sDireccion, Globales.ConfigTickera.PrinterLongDirection1 + 1, Globales.ConfigTickera.PrinterLongDirection2).ToString, PrintFontBody, Brushes.Black, 10, Rows)
                    Rows = Rows + Globales.ConfigTickera.PrinterInterlineHeader
                    e.Graphics.DrawString(Mid(sDireccion, Globales.ConfigTickera.PrinterLongDirection1 + Globales.ConfigTickera.PrinterLongDirection2 + 1, Globales.ConfigTickera.PrinterLongDirection2).ToString, PrintFontBody, Brushes.Black, 10, Rows)
                    Rows = Rows + Globales.ConfigTickera.PrinterInterlineHeader
                End If
            End If
            e.Graphics.DrawString("Doc. POS: " & DatosImpresion.Tables("HDR").Rows(0).Item("NumFactura"), PrintFontBody, Brushes.Black, 10, Rows)
            Rows = Rows + Globales.ConfigTickera.PrinterInterlineHeader
            e.Graphics.DrawString("ORDEN DE DESPACHO", PrintFontBody, Brushes.Black, 100, Rows)
            Rows = Rows + Globales.ConfigTickera.PrinterInterlineHeader
            Dim stringFormat As New StringFormat()
            stringFormat.LineAlignment = StringAlignment.Near
            stringFormat.Alignment = StringAlignment.Near
            ' This second advance in a row leaves an empty line between the title and the date
            ' line.
            Rows = Rows + Globales.ConfigTickera.PrinterInterlineHeader
            ' FechaFactura is read late-bound, so it must hold a Date; it prints in the current
            ' culture's short date form.
            e.Graphics.DrawString($"FECHA: {DatosImpresion.Tables("HDR").Rows(0).Item("FechaFactura").ToShortDateString}", PrintFontBody, Brushes.Black, 10, Rows)
            ' HORA is the clock time at printing, not a document field. Its x position estimates
            ' right alignment by taking the width as the character count times the font size in
            ' points, then adding the count back. For the 14-character string and a body size of
            ' 8, lenSpace = 112, so x = PrinterPaperWidth - 112 + 14 = PrinterPaperWidth - 98.
            cad = $"HORA: {DateTime.Now.ToString("HH:mm:ss")}"
            lenBarr = cad.Length
            lenSpace = lenBarr * PrintFontBody.SizeInPoints
            e.Graphics.DrawString($"HORA: {DateTime.Now.ToString("HH:mm:ss")}", PrintFontBody, Brushes.Black, Globales.ConfigTickera.PrinterPaperWidth - lenSpace + lenBarr, Rows)
            Rows = Rows + Globales.ConfigTickera.PrinterInterlineHeader
            e.Graphics.DrawString("--------------------------------------------------", PrintFontBody, Brushes.Black, 10, Rows)
            Rows = Rows + Globales.ConfigTickera.PrinterInterlineHeader


            Dim contadores As Integer = 0
            For i As Integer = 0 To DatosImpresion.Tables("LINE").Rows.Count - 1
                ' The first item line is the warehouse code, then the first 20 characters of the
                ' article code, then the barcode, separated by slashes.
                e.Graphics.DrawString(DatosImpresion.Tables("LINE").Rows(i)("CodigoAlmacen") & "/" & Mid(CStr(DatosImpresion.Tables("LINE").Rows(i)("CodArticulo")), 1, 20) & "/" & DatosImpresion.Tables("LINE").Rows(i)("CodBarra"), PrintFontPayment, Brushes.Black, 10, Rows)
                Rows = Rows + Globales.ConfigTickera.PrinterInterlineBody
                ' The first slice width comes from PrinterLongDescription, but the continuation
                ' slices always start at characters 31 and 61. The three lines therefore join
                ' without gap or overlap only when PrinterLongDescription is 30. For a
                ' 100-character description at width 30, the lines print characters 1-30, 31-60
                ' and 61-100.
                e.Graphics.DrawString(Mid(CStr(DatosImpresion.Tables("LINE").Rows(i)("Descripcion")), 1, Globales.ConfigTickera.PrinterLongDescription), PrintFontPayment, Brushes.Black, 10, Rows)
                If DatosImpresion.Tables("LINE").Rows(i)("Descripcion").ToString.Length > 30 Then
                    Rows = Rows + Globales.ConfigTickera.PrinterInterlineBody
                    e.Graphics.DrawString(Mid(CStr(DatosImpresion.Tables("LINE").Rows(i)("Descripcion")), 31, 30), PrintFontPayment, Brushes.Black, 10, Rows)
                End If
                If DatosImpresion.Tables("LINE").Rows(i)("Descripcion").ToString.Length > 60 Then
                    Rows = Rows + Globales.ConfigTickera.PrinterInterlineBody
                    ' The third slice takes up to 90 characters, so it can run wider than the
                    ' first two lines.
                    e.Graphics.DrawString(Mid(CStr(DatosImpresion.Tables("LINE").Rows(i)("Descripcion")), 61, 90), PrintFontPayment, Brushes.Black, 10, Rows)
                End If
                ' The quantity is formatted with no decimals and passed through RemCurSymbol. It
                ' is drawn on the same row as the last description line, right-aligned by the same
                ' estimate used for HORA, and only then does Rows advance.
                cad = RemCurSymbol(FormatNumber(DatosImpresion.Tables("LINE").Rows(i).Item("Cantidad"), 0))
                lenBarr = cad.Length
                lenSpace = lenBarr * PrintFontBody.SizeInPoints

                e.Graphics.DrawString(cad, PrintFontBody, Brushes.Black, Globales.ConfigTickera.PrinterPaperWidth - lenSpace + lenBarr, Rows, stringFormat)
                Rows = Rows + Globales.ConfigTickera.PrinterInterlineBody

                ' The sum uses the raw Cantidad value rather than the formatted text. The result
                ' is held as an Integer piece count.
                contadores = contadores + DatosImpresion.Tables("LINE").Rows(i)("Cantidad")
            Next
            e.Graphics.DrawString("--------------------------------------------------", PrintFontBody, Brushes.Black, 10, Rows)
            Rows = Rows + Globales.ConfigTickera.PrinterInterlineHeader
            e.Graphics.DrawString("TOTAL CANTIDAD DE PIEZAS:", PrintFontPayment, Brushes.Black, 10, Rows)
            ' The total reuses the item quantity's right-alignment estimate, so the two columns
            ' line up when the strings have equal length.
            cad = RemCurSymbol(FormatNumber(contadores, 0))
            lenBarr = cad.Length
            lenSpace = lenBarr * PrintFontBody.SizeInPoints
            e.Graphics.DrawString(cad, PrintFontBody, Brushes.Black, Globales.ConfigTickera.PrinterPaperWidth - lenSpace + lenBarr, Rows, stringFormat)
            Rows = Rows + Globales.ConfigTickera.PrinterInterlineBody
            e.Graphics.DrawString("--------------------------------------------------", PrintFontBody, Brushes.Black, 10, Rows)
            Rows = Rows + Globales.ConfigTickera.PrinterInterlineHeader
            ' Each warranty line is a separate fixed call with no wrapping. Text wider than the
            ' paper is not folded onto the next line.
            e.Graphics.DrawString("El certificado de garantía de su producto", PrintFontBody, Brushes.Black, 10, Rows)
            Rows = Rows + Globales.ConfigTickera.PrinterInterlineHeader
            e.Graphics.DrawString("aplica siempre y cuando se sigan las", PrintFontBody, Brushes.Black, 10, Rows)
            Rows = Rows + Globales.ConfigTickera.PrinterInterlineHeader
            e.Graphics.DrawString("instrucciones del fabricante y el producto", PrintFontBody, Brushes.Black, 10, Rows)
            Rows = Rows + Globales.ConfigTickera.PrinterInterlineHeader
            e.Graphics.DrawString("no presente golpes, rayas o realizado algún", PrintFontBody, Brushes.Black, 10, Rows)
            Rows = Rows + Globales.ConfigTickera.PrinterInterlineHeader
            e.Graphics.DrawString("servicio por un centro no autorizado.", PrintFontBody, Brushes.Black, 10, Rows)
            Rows = Rows + Globales.ConfigTickera.PrinterInterlineHeader
            ' An empty string draws nothing, so this step and its advance act as a spacer line.
            e.Graphics.DrawString("", PrintFontBody, Brushes.Black, 10, Rows)
            Rows = Rows + Globales.ConfigTickera.PrinterInterlineHeader
            e.Graphics.DrawString("Declaro que el producto ha sido probado y ", PrintFontBody, Brushes.Black, 10, Rows)
            Rows = Rows + Globales.ConfigTickera.PrinterInterlineHeader
            e.Graphics.DrawString("entregado a mi satisfacción.", PrintFontBody, Brushes.Black, 10, Rows)
            Rows = Rows + Globales.ConfigTickera.PrinterInterlineHeader
            e.Graphics.DrawString("--------------------------------------------------", PrintFontBody, Brushes.Black, 10, Rows)
            Rows = Rows + Globales.ConfigTickera.PrinterInterlineHeader
            e.Graphics.DrawString("RECIBIDO POR", PrintFontPayment, Brushes.Black, 80, Rows)
            ' Section titles advance by the font size plus 4 rather than by the configured
            ' interline, keeping the boxes close under their titles.
            Rows = Rows + PrintFontPayment.SizeInPoints + 4
            ' The box spans from x 10 to PrinterPaperWidth with a fixed height of 150. With the
            ' size-6 font, each field advance is 6 × 5 = 30, and the five advances after the box
            ' top add up to exactly 150. Rows therefore reaches the box's bottom edge before the
            ' extra 24-unit gap.
            e.Graphics.DrawRectangle(Pens.Black, 10, CInt(Rows), Globales.ConfigTickera.PrinterPaperWidth - 10, 150)
            Rows = Rows + (PrintFontSmaill.SizeInPoints * 5)
            e.Graphics.DrawString("Nombre:", PrintFontSmaill, Brushes.Black, 12, Rows)
            ' Each underline runs from x 70 to 10 units short of the paper width, one font size
            ' below the label's top. Firma gets no underline, which leaves open space for a
            ' signature.
            e.Graphics.DrawLine(Pens.Black, New Point(70, CInt(Rows + PrintFontSmaill.SizeInPoints)), New Point(Globales.ConfigTickera.PrinterPaperWidth - 10, CInt(Rows + PrintFontSmaill.SizeInPoints)))
            Rows = Rows + (PrintFontSmaill.SizeInPoints * 5)
            e.Graphics.DrawString("Cedula:", PrintFontSmaill, Brushes.Black, 12, Rows)
            e.Graphics.DrawLine(Pens.Black, New Point(70, CInt(Rows + PrintFontSmaill.SizeInPoints)), New Point(Globales.ConfigTickera.PrinterPaperWidth - 10, CInt(Rows + PrintFontSmaill.SizeInPoints)))
            Rows = Rows + (PrintFontSmaill.SizeInPoints * 5)
            e.Graphics.DrawString("Telefono:", PrintFontSmaill, Brushes.Black, 12, Rows)
            e.Graphics.DrawLine(Pens.Black, New Point(70, CInt(Rows + PrintFontSmaill.SizeInPoints)), New Point(Globales.ConfigTickera.PrinterPaperWidth - 10, CInt(Rows + PrintFontSmaill.SizeInPoints)))
            Rows = Rows + (PrintFontSmaill.SizeInPoints * 5)
            e.Graphics.DrawString("Firma:", PrintFontSmaill, Brushes.Black, 12, Rows)
            Rows = Rows + (PrintFontSmaill.SizeInPoints * 5)
            Rows = Rows + 24
            e.Graphics.DrawString("ENTREGADO POR", PrintFontPayment, Brushes.Black, 75, Rows)
            Rows = Rows + PrintFontPayment.SizeInPoints + 4
            ' The height of 90 matches the three 30-unit advances taken inside this box.
            e.Graphics.DrawRectangle(Pens.Black, 10, CInt(Rows), Globales.ConfigTickera.PrinterPaperWidth - 10, 90)
            Rows = Rows + (PrintFontSmaill.SizeInPoints * 5)
            e.Graphics.DrawString("Nombre:", PrintFontSmaill, Brushes.Black, 12, Rows)
            e.Graphics.DrawLine(Pens.Black, New Point(70, CInt(Rows + PrintFontSmaill.SizeInPoints)), New Point(Globales.ConfigTickera.PrinterPaperWidth - 10, CInt(Rows + PrintFontSmaill.SizeInPoints)))
            Rows = Rows + (PrintFontSmaill.SizeInPoints * 5)
            e.Graphics.DrawString("Firma:", PrintFontSmaill, Brushes.Black, 12, Rows)
            Rows = Rows + (PrintFontSmaill.SizeInPoints * 5)
            Rows = Rows + 24
            e.Graphics.DrawString("ORDEN", PrintFontPayment, Brushes.Black, 100, Rows)
            Rows = Rows + PrintFontPayment.SizeInPoints + 4
            ' The box is 80 high, but its contents use only 12 plus three advances of 10 (6 + 4),
            ' that is 42 units, so the lower part stays empty.
            e.Graphics.DrawRectangle(Pens.Black, 10, CInt(Rows), Globales.ConfigTickera.PrinterPaperWidth - 10, 80)
            Rows = Rows + (PrintFontSmaill.SizeInPoints * 2)
            e.Graphics.DrawString(" 1-Contamos con servicio de delivery y pickup,", PrintFontSmaill, Brushes.Black, 12, Rows)
            Rows = Rows + PrintFontSmaill.SizeInPoints + 4
            e.Graphics.DrawString(" realizamos envíos a todo el territorio", PrintFontSmaill, Brushes.Black, 12, Rows)
            Rows = Rows + PrintFontSmaill.SizeInPoints + 4
            e.Graphics.DrawString(" nacional.", PrintFontSmaill, Brushes.Black, 12, Rows)
            Rows = Rows + PrintFontSmaill.SizeInPoints + 4
            ' The fonts and the format are released only after the last draw call, because every
            ' DrawString above still needs them.
            stringFormat.Dispose()
            PrintFont.Dispose()
            PrintFontTitle.Dispose()
            PrintFontBody.Dispose()
            PrintFontItalic.Dispose()
            PrintFontBodyBold.Dispose()
            PrintFontPayment.Dispose()
            PrintFontSmaill.Dispose()
        Catch ex As Exception
            e.Cancel = True
            MessageBox.Show("Error al imprimir: " & ex.Message)
        End Try
    End Sub
#End Region

End Class
