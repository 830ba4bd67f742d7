' Draws a quotation on a single printed page in response to PrintCotizacion's PrintPage event.
' Header values come from row 0 of the HDR table in DatosImpresion, and item values from every row
' of its LINE table. Some of these values are first copied into row 0 of DT_ComentariosImpresora.
' The page is then drawn top to bottom: logo, company block, customer data, one block per item,
' totals, the comment and an optional QR code, with topofpage as the running vertical cursor.
' Fonts, paper width, x positions and line spacing all come from ConfigTickera, and ProgressBar1
' is moved to 20, 80 and 90 as sections finish.
Imports System.Drawing.Printing

Partial Public Class Frm_PrintDocTicket
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the whole quotation onto one page. HasMorePages is never set, so anything below the
    ''' page bottom is cut off. Any exception ends the drawing, cancels the page and shows the
    ''' error.
    ''' </summary>
    Private Sub PrintCotizacion_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintCotizacion.PrintPage
        ' The fonts are declared outside the Try and start as Nothing, so the Finally block can
        ' dispose exactly those that were created before any failure.
        Dim LetraBold10 As Font = Nothing
        Dim LetraHeader As Font = Nothing
        Dim LetraBody As Font = Nothing
        Dim LetraBodyItalic As Font = Nothing
        Dim LetraBodyBold As Font = Nothing
        Dim LetraFooter As Font = Nothing
        Try
            LetraBold10 = New Font("Lucida Console", 10, FontStyle.Bold)
            LetraHeader = New Font("Lucida Console", ConfigTickera.PrinterHeaderSizeFont, FontStyle.Bold)
            LetraBody = New Font("Lucida Console", ConfigTickera.PrinterBodySizeFont)
            LetraBodyItalic = New Font("Lucida Console", ConfigTickera.PrinterBodySizeFont, FontStyle.Italic)
            LetraBodyBold = New Font("Lucida Console", ConfigTickera.PrinterBodySizeFont, FontStyle.Bold)
            LetraFooter = New Font("Lucida Console", ConfigTickera.PrinterBodySizeFont)

            Dim margenSuperior As Double = e.MarginBounds.Top
            Dim topofpage As Integer = 0
            Dim i As Integer = 0
            Dim cadena As String = ""
            Dim posicion As Integer = 0
            Dim cadenaprueba As String = ""
            Dim total As Decimal = 0D
            Dim cadena_cliente As String = ""
            Dim contador_restante_cliente As Integer = 0
            Dim contador As Integer = 0
            Dim cadenadoc As String = ""
            Dim cal As Double = 0.0
            Dim largo As Double = 0.0
            Dim TamañoLinea As Integer = 35

            ' Builds the separator by adding dashes until their count times the body font size in
            ' points reaches the paper width plus 20. For example, with an 8-point font and a
            ' width of 280, 37 dashes give 296, which is below 300, so the loop stops at 38 dashes
            ' (304).
            Dim Linea As String = ""
            While Linea.Length * LetraBody.SizeInPoints < ConfigTickera.PrinterPaperWidth + 20
                Linea = Linea & "-"
            End While

            'Datos Ticket
            DT_ComentariosImpresora.Rows(0).Item("NomCaja") = DatosImpresion.Tables("HDR").Rows(0).Item("NomCaja")
            ' Every assignment in this block reads row 0 of HDR and writes row 0 of
            ' DT_ComentariosImpresora. Both tables must already hold a row, or the resulting
            ' exception cancels the page.
            DT_ComentariosImpresora.Rows(0).Item("TasaUSD") = DatosImpresion.Tables("HDR").Rows(0).Item("TasaUSD")
            DT_ComentariosImpresora.Rows(0).Item("TasaEUR") = DatosImpresion.Tables("HDR").Rows(0).Item("TasaEUR")
            DT_ComentariosImpresora.Rows(0).Item("TasaCOP") = DatosImpresion.Tables("HDR").Rows(0).Item("TasaCOP")
            DT_ComentariosImpresora.Rows(0).Item("Cajero") = DatosImpresion.Tables("HDR").Rows(0).Item("NombreVendedorPOS")
            DT_ComentariosImpresora.Rows(0).Item("Vendedor") = DatosImpresion.Tables("HDR").Rows(0).Item("NombreVendedorSAP")
            DT_ComentariosImpresora.Rows(0).Item("NroDoc") = DatosImpresion.Tables("HDR").Rows(0).Item("NumTicketFiscal")
            ' Total and TotalRetenciones are in local currency; their sum is divided by TasaUSD.
            ' A zero TasaUSD throws here and ends the page before anything is drawn.
            DT_ComentariosImpresora.Rows(0).Item("TotalDocUSD") = CDec((DatosImpresion.Tables("HDR").Rows(0).Item("Total") + DatosImpresion.Tables("HDR").Rows(0).Item("TotalRetenciones")) / DatosImpresion.Tables("HDR").Rows(0).Item("TasaUSD"))

            Dim Cantidad As Decimal = 0D
            ' The article count adds Cantidad for non-measurable lines and adds one per measurable
            ' line, and lines whose CodCombo is "COMBO" are left out of both. For example, 2 units
            ' of one item plus 1.75 of a measurable item give TCantArtc = 3. A DBNull in
            ' ArtMedible or Cantidad makes Field throw.
            Cantidad = DatosImpresion.Tables("LINE").AsEnumerable().Where(Function(c) c.Field(Of Boolean)("ArtMedible") = False And c.Field(Of String)("CodCombo") <> "COMBO").Sum(Function(c) c.Field(Of Decimal)("Cantidad"))

            Cantidad = Cantidad + DatosImpresion.Tables("LINE").AsEnumerable().Where(Function(c) c.Field(Of Boolean)("ArtMedible") = True And c.Field(Of String)("CodCombo") <> "COMBO").Count

            DT_ComentariosImpresora.Rows(0).Item("TCantArtc") = Cantidad

            DT_ComentariosImpresora.Rows(0).Item("Comentario") = DatosImpresion.Tables("HDR").Rows(0).Item("Comentario")

            'Proceso Actualizacion Info Cabecera Factura
            Dim arr As Object()
            arr = DT_ComentariosImpresora.Rows(0).ItemArray

            ' Drawing starts 20 units below the top edge of the page Graphics. The logo, when
            ' printed, occupies the next 98 units.
            topofpage = 20
            If ConfigTickera.ImprimirLogo Then
                ' Any failure while loading or drawing the logo, such as a missing file in the
                ' application directory, is swallowed. In that case topofpage is not advanced, so
                ' the header text moves up into the logo's space.
                Try
                    Dim printImage As System.Drawing.Image
                    printImage = System.Drawing.Image.FromFile(My.Application.Info.DirectoryPath & "\" & ConfigTickera.LogoTicket)
                    e.Graphics.DrawImage(printImage, 46, topofpage, 162, 98)
                    printImage.Dispose()
                    topofpage += 98
                Catch ex As Exception

                End Try

            End If

            ' The RIF, company name and zip code lines are always drawn. Each of the five address
            ' lines is drawn only when it is non-blank after Trim, and each drawn line adds
            ' PrinterInterlineHeader.
            e.Graphics.DrawString(ConfigTickera.PrinterRif, LetraHeader, Brushes.Black, ConfigTickera.PositionX_PrinterRif, topofpage)
            topofpage += ConfigTickera.PrinterInterlineHeader

            e.Graphics.DrawString(ConfigTickera.Printercompany, LetraBody, Brushes.Black, ConfigTickera.PositionX_Printercompany, topofpage)
            topofpage += ConfigTickera.PrinterInterlineHeader

            If Trim(ConfigTickera.PrinterAddress1) <> "" Then
                e.Graphics.DrawString(ConfigTickera.PrinterAddress1, LetraBody, Brushes.Black, ConfigTickera.PositionX_PrinterAddress1, topofpage)
                topofpage += ConfigTickera.PrinterInterlineHeader
            End If

            If Trim(ConfigTickera.PrinterAddress2) <> "" Then
                e.Graphics.DrawString(ConfigTickera.PrinterAddress2, LetraBody, Brushes.Black, ConfigTickera.PositionX_PrinterAddress2, topofpage)
                topofpage += ConfigTickera.PrinterInterlineHeader
            End If

            If Trim(ConfigTickera.PrinterAddress3) <> "" Then
                e.Graphics.DrawString(ConfigTickera.PrinterAddress3, LetraBody, Brushes.Black, ConfigTickera.PositionX_PrinterAddress3, topofpage)
                topofpage += ConfigTickera.PrinterInterlineHeader
            End If

            If Trim(ConfigTickera.PrinterAddress4) <> "" Then
                e.Graphics.DrawString(ConfigTickera.PrinterAddress4, LetraBody, Brushes.Black, ConfigTickera.PositionX_PrinterAddress4, topofpage)
                topofpage += ConfigTickera.PrinterInterlineHeader
            End If

            If Trim(ConfigTickera.PrinterAddress5) <> "" Then
                e.Graphics.DrawString(ConfigTickera.PrinterAddress5, LetraBody, Brushes.Black, ConfigTickera.PositionX_PrinterAddress5, topofpage)
                topofpage += ConfigTickera.PrinterInterlineHeader
            End If

            e.Graphics.DrawString(ConfigTickera.PrinterZipCode, LetraBody, Brushes.Black, ConfigTickera.PositionX_PrinterZipCode, topofpage)
            topofpage += ConfigTickera.PrinterInterlineHeader

            ' The blank string leaves nothing visible; its only effect is the extra line of
            ' spacing added next.
            e.Graphics.DrawString("      ", LetraBody, Brushes.Black, 100, topofpage)
            topofpage += ConfigTickera.PrinterInterlineHeader


            e.Graphics.DrawString(String.Format("Telefono: {0}", ConfigEmpresa.Telefono1), LetraBody, Brushes.Black, 10, topofpage)
            topofpage += ConfigTickera.PrinterInterlineHeader

            e.Graphics.DrawString(String.Format("Correo: {0}", ConfigEmpresa.Correo), LetraBody, Brushes.Black, 10, topofpage)
            topofpage += ConfigTickera.PrinterInterlineHeader

            ' Centering estimates text width as character count times point size, then uses x =
            ' (width - cal + largo) / 2. "COTIZACIÓN" has 10 characters, so with an 8-point font
            ' and a width of 280 this gives cal = 80 and x = (280 - 80 + 10) / 2 = 105.
            cadenadoc = "COTIZACIÓN"
            largo = cadenadoc.Length
            cal = largo * LetraBody.SizeInPoints
            e.Graphics.DrawString(cadenadoc, LetraBody, Brushes.Black, (ConfigTickera.PrinterPaperWidth - cal + largo) / 2, topofpage)
            topofpage += ConfigTickera.PrinterInterlineHeader

            ' A second advance leaves an empty line between the title and the quotation data.
            topofpage += ConfigTickera.PrinterInterlineHeader

            e.Graphics.DrawString("Nro. Cotización: " & DatosImpresion.Tables("HDR").Rows(0).Item("NumTicketFiscal"), LetraBody, Brushes.Black, 10, topofpage)
            topofpage += ConfigTickera.PrinterInterlineHeader

            e.Graphics.DrawString("Rif: " & DatosImpresion.Tables("HDR").Rows(0).Item("CodCliente"), LetraBody, Brushes.Black, 10, topofpage)
            topofpage += ConfigTickera.PrinterInterlineHeader

            e.Graphics.DrawString("Razon Social: " & DatosImpresion.Tables("HDR").Rows(0).Item("NomCliente"), LetraBody, Brushes.Black, 10, topofpage)
            topofpage += ConfigTickera.PrinterInterlineHeader


            ' A DBNull Direccion is read as an empty string, so no address line is drawn.
            Dim DireccionCliente As String = DatosImpresion.Tables("HDR").Rows(0).Item("Direccion").ToString()
            Dim Largo_Dir As Integer = DireccionCliente.Length

            ' The limits of 40 (or less) and 90 choose one, two or three lines, but each slice length
            ' comes from config. Characters past PrinterLongDirection1 + 2*PrinterLongDirection2
            ' are never printed. Mid returns an empty string when the start is past the end.
            If Largo_Dir > 0 Then
                If Largo_Dir <= Math.Min(40, ConfigTickera.PrinterLongDirection1) Then
                    e.Graphics.DrawString("Dir.: " & Mid(DireccionCliente, 1, ConfigTickera.PrinterLongDirection1).ToString, LetraBody, Brushes.Black, 10, topofpage)
                    topofpage += ConfigTickera.PrinterInterlineHeader
                Else
                    If Largo_Dir <= 90 Then
                        e.Graphics.DrawString("Dir.: " & Mid(DireccionCliente, 1, ConfigTickera.PrinterLongDirection1).ToString, LetraBody, Brushes.Black, 10, topofpage)
                        topofpage += ConfigTickera.PrinterInterlineHeader

                        e.Graphics.DrawString(Mid(DireccionCliente, ConfigTickera.PrinterLongDirection1 + 1, ConfigTickera.PrinterLongDirection2).ToString, LetraBody, Brushes.Black, 10, topofpage)
                        topofpage += ConfigTickera.PrinterInterlineHeader
                    Else
                        e.Graphics.DrawString("Dir.: " & Mid(DireccionCliente, 1, ConfigTickera.PrinterLongDirection1).ToString, LetraBody, Brushes.Black, 10, topofpage)
                        topofpage += ConfigTickera.PrinterInterlineHeader

                        e.Graphics.DrawString(Mid(DireccionCliente, ConfigTickera.PrinterLongDirection1 + 1, ConfigTickera.PrinterLongDirection2).ToString, LetraBody, Brushes.Black, 10, topofpage)
                        topofpage += ConfigTickera.PrinterInterlineHeader

                        e.Graphics.DrawString(Mid(DireccionCliente, ConfigTickera.PrinterLongDirection1 + ConfigTickera.PrinterLongDirection2 + 1, ConfigTickera.PrinterLongDirection2).ToString, LetraBody, Brushes.Black, 10, topofpage)
                        topofpage += ConfigTickera.PrinterInterlineHeader
                    End If
                End If


            End If


            Dim drawFormat As New StringFormat
            drawFormat.LineAlignment = StringAlignment.Near
            drawFormat.Alignment = StringAlignment.Near

            ' FechaFactura is called late-bound, so it must hold a Date. topofpage is not advanced
            ' after it, so the date and the time share one line.
            e.Graphics.DrawString(String.Format("FECHA: {0}", DatosImpresion.Tables("HDR").Rows(0).Item("FechaFactura").ToShortDateString), LetraBody, Brushes.Black, 10, topofpage)

            ' The time is the clock time at printing, not a value from the data. It is
            ' right-aligned with the same width estimate: "HORA: hh:mm:ss" is always 14
            ' characters, so at 8 points x = 280 - 112 + 14 = 182. Formatting it a second time for
            ' drawing keeps the same length.
            cadenadoc = String.Format("HORA: {0}", DateTime.Now.ToString("HH:mm:ss"))
            largo = cadenadoc.Length
            cal = largo * LetraBody.SizeInPoints
            e.Graphics.DrawString(String.Format("HORA: {0}", DateTime.Now.ToString("HH:mm:ss")), LetraBody, Brushes.Black, ConfigTickera.PrinterPaperWidth - cal + largo, topofpage)

            topofpage += ConfigTickera.PrinterInterlineHeader
            ProgressBar1.Value = 20

            e.Graphics.DrawString(Linea, LetraBody, Brushes.Black, 10, topofpage)
            topofpage += ConfigTickera.PrinterInterlineHeader

            ' Each LINE row prints as one block: the code, the description in slices, quantity,
            ' price, discount and line total. Every drawn line adds PrinterInterlineBody, so the
            ' page grows with the number of items.
            For Each drLinea As DataRow In DatosImpresion.Tables("LINE").Rows
                Dim lineaproducto As String = ""
                Dim lineadescripcion As String = ""

                lineaproducto &= String.Format("Producto: {0}", drLinea("CodArticulo"))

                If Len(lineaproducto) > 0 Then
                    e.Graphics.DrawString(lineaproducto, LetraFooter, Brushes.Black, 10, topofpage)
                    topofpage += ConfigTickera.PrinterInterlineBody
                End If

                lineadescripcion &= drLinea("Descripcion")

                If lineadescripcion.Length > 0 Then

                    ' Each piece returned by DividirCadena for the configured description length
                    ' is drawn on its own line.
                    Dim partesCadena() As String = DividirCadena(lineadescripcion, ConfigTickera.PrinterLongDescription)
                    For Each parte In partesCadena
                        e.Graphics.DrawString(parte, LetraFooter, Brushes.Black, 10, topofpage)
                        topofpage += ConfigTickera.PrinterInterlineBody
                    Next
                End If


                ' Quantity uses the decimal count from ConfigPOS.Interfaces. All monetary values
                ' in this block are shown with two decimals and a $ prefix.
                e.Graphics.DrawString(String.Format("Cantidad: {0}", FormatNumber(drLinea("Cantidad"), ConfigPOS.Interfaces.NumDecimalesCantidad)), LetraFooter, Brushes.Black, 10, topofpage)
                topofpage += ConfigTickera.PrinterInterlineBody

                e.Graphics.DrawString(String.Format("Precio: ${0}", FormatNumber(drLinea("PrecioUsd"), 2)), LetraFooter, Brushes.Black, 10, topofpage)
                topofpage += ConfigTickera.PrinterInterlineBody


                e.Graphics.DrawString(String.Format("Descuento: {0}%  ${1}", FormatNumber(drLinea("PorcDescuento"), 2), FormatNumber(drLinea("DescuentoUSD"), 2)), LetraFooter, Brushes.Black, 10, topofpage)
                topofpage += ConfigTickera.PrinterInterlineBody

                e.Graphics.DrawString(String.Format("Total: ${0}", FormatNumber(drLinea("TotalLineaDespDescUsd"), 2)), LetraFooter, Brushes.Black, 10, topofpage)
                topofpage += ConfigTickera.PrinterInterlineBody
            Next
            ProgressBar1.Value = 80

            e.Graphics.DrawString(Linea, LetraBody, Brushes.Black, 10, topofpage)

            ' Totales is a deferred query, so each Sum below enumerates LINE again. Unlike the
            ' article count, it includes every row, COMBO rows included. A DBNull in either field
            ' throws.
            Dim Totales = DatosImpresion.Tables("LINE").AsEnumerable().Select(Function(fila) New With {
                .SubTotal = fila.Field(Of Decimal)("TotalLineaDespDescUsd"),
                .Impuesto = fila.Field(Of Decimal)("IvaUSD")})

            Dim SubTotal = Totales.Sum(Function(s) s.SubTotal)

            Dim Impuesto = Totales.Sum(Function(s) s.Impuesto)

            ' The loyalty discount and the payment-method discount are header amounts in local
            ' currency, converted by dividing by TasaUSD in the same way as TotalDocUSD.
            Dim TotalDescUsd As Decimal = (DatosImpresion.Tables("HDR").Rows(0).Item("MontoDescuentoFidel") + DatosImpresion.Tables("HDR").Rows(0).Item("MontoDescuentoFormPago")) / DatosImpresion.Tables("HDR").Rows(0).Item("TasaUSD")

            ' For example, a subtotal of 100, IVA of 16 and 400 in header discounts at TasaUSD 40
            ' give TotalDescUsd = 10 and TotalFinal = 100 + 16 - 10 = 106.
            Dim TotalFinal As Decimal = SubTotal + Impuesto - TotalDescUsd

            'Campos del Pie
            topofpage += ConfigTickera.PrinterInterlineBody
            ' The footer amounts are drawn in the order subtotal, discount, IVA, total. The
            ' discount is subtracted only in TotalFinal, not in the SUBTOTAL line.
            e.Graphics.DrawString(String.Format("SUBTOTAL: ${0}", FormatNumber(SubTotal, 2)), LetraBody, Brushes.Black, 10, topofpage)
            topofpage += ConfigTickera.PrinterInterlineBody

            e.Graphics.DrawString(String.Format("DESCUENTO: ${0}", FormatNumber(TotalDescUsd, 2)), LetraBody, Brushes.Black, 10, topofpage)
            topofpage += ConfigTickera.PrinterInterlineBody

            e.Graphics.DrawString(String.Format("IVA: ${0}", FormatNumber(Impuesto, 2)), LetraBody, Brushes.Black, 10, topofpage)
            topofpage += ConfigTickera.PrinterInterlineBody

            e.Graphics.DrawString(String.Format("TOTAL: ${0}", FormatNumber(TotalFinal, 2)), LetraBody, Brushes.Black, 10, topofpage)
            ' The extra 5 units separate the TOTAL line from the separator below it.
            topofpage += ConfigTickera.PrinterInterlineBody + 5


            e.Graphics.DrawString(Linea, LetraBody, Brushes.Black, 10, topofpage)

            topofpage += ConfigTickera.PrinterInterlineBody
            e.Graphics.DrawString("Comentario:", LetraBody, Brushes.Black, 10, topofpage)
            topofpage += ConfigTickera.PrinterInterlineBody

            ' The header comment is split with the same width as item descriptions, and each piece
            ' takes one body line.
            Dim partes() As String = DividirCadena(DatosImpresion.Tables("HDR").Rows(0).Item("Comentario"), ConfigTickera.PrinterLongDescription)
            For Each item In partes
                e.Graphics.DrawString(item, LetraFooter, Brushes.Black, 10, topofpage)
                topofpage += ConfigTickera.PrinterInterlineBody
            Next

            e.Graphics.DrawString("Sin Derecho a Crédito Fiscal", LetraBody, Brushes.Black, 10, topofpage)
            topofpage += ConfigTickera.PrinterInterlineBody
            ' The QR content comes from configuration and is encoded at error-correction level M
            ' with 6 pixels per module, then scaled into a 150 by 150 box at x = 45. The cursor
            ' then advances by a header line plus 180, which clears the image. Any failure here is
            ' ignored and leaves the cursor unchanged.
            If ConfigTickera.ImprimirCodigoBarra Then
                Try
                    Using qrGenerator As New QRCoder.QRCodeGenerator()
                        Using qrCodeData As QRCoder.QRCodeData = qrGenerator.CreateQrCode(ConfigTickera.ContenidoCodigoBarra, QRCoder.QRCodeGenerator.ECCLevel.M)
                            Using qrCode As New QRCoder.QRCode(qrCodeData)
                                Using qrCodeImage As Image = qrCode.GetGraphic(6)
                                    e.Graphics.DrawImage(qrCodeImage, 45, topofpage, 150, 150)
                                    topofpage += ConfigTickera.PrinterInterlineHeader
                                    topofpage += 180
                                End Using
                            End Using
                        End Using
                    End Using
                Catch ex As Exception

                End Try


            End If



            ' The blank italic string is drawn 10 units below the cursor and leaves nothing
            ' visible on the page.
            e.Graphics.DrawString("  ", LetraBodyItalic, Brushes.Black, 10, topofpage + 10)

            ProgressBar1.Value = 90

        Catch ex As Exception
            ' Setting Cancel stops the print job. The message box is shown from within the
            ' PrintPage handler, so printing waits until it is closed.
            e.Cancel = True
            MessageBox.Show("Error al imprimir: " & ex.Message)
        Finally
            ' The null checks skip fonts that were never created because an earlier constructor
            ' threw.
            If LetraBold10 IsNot Nothing Then LetraBold10.Dispose()
            If LetraHeader IsNot Nothing Then LetraHeader.Dispose()
            If LetraBody IsNot Nothing Then LetraBody.Dispose()
            If LetraBodyItalic IsNot Nothing Then LetraBodyItalic.Dispose()
            If LetraBodyBold IsNot Nothing Then LetraBodyBold.Dispose()
            If LetraFooter IsNot Nothing Then LetraFooter.Dispose()
        End Try
    End Sub

End Class
