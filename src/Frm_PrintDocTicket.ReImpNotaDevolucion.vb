' Draws a "COPIA" ticket for a return note ("DEVOLUCION") when the ReImpNotaDevolucion print
' document raises PrintPage. Header values come from the first row of the HDR table in
' DatosImpresion and item rows from its LINE table. Some header values are first copied into row 0
' of DT_ComentariosImpresora so that configurable comment lines can refer to them by placeholder.
' Fonts, paper width, X positions and line spacing all come from ConfigTickera, and the page is
' drawn top to bottom with one running Y offset.
Imports System.Drawing.Printing
Imports EVSAZA.Globales
Partial Public Class Frm_PrintDocTicket
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the whole ticket in a single PrintPage call. e.HasMorePages is never set, so the
    ''' document ends after this page and every line is drawn on it. ProgressBar1 moves to 20, 80
    ''' and 90 as the header, items and footer are finished.
    ''' </summary>
    Private Sub ReImpNotaDevolucion_PrintPage(sender As Object, e As PrintPageEventArgs) Handles ReImpNotaDevolucion.PrintPage

        ' The fonts and the StringFormat are declared outside the Try as Nothing. This lets the
        ' Finally block dispose only the ones that were created before a failure.
        Dim printFont_12 As Font = Nothing
        Dim printFont_NOM_EMPRESA_COM As Font = Nothing
        Dim printFont_Resto As Font = Nothing
        Dim printFont_Italic As Font = Nothing
        Dim printFont_Bold As Font = Nothing
        Dim printFont_Media As Font = Nothing
        Dim v_alineacionDerecha_CANTIDAD As StringFormat = Nothing
        Try
            printFont_12 = New Font("Lucida Console", 10, FontStyle.Bold)

            ' Only the header font size is configured separately. The body fonts share
            ' PrinterBodySizeFont, and their SizeInPoints drives the width estimates used for
            ' centring and right-aligning below.
            printFont_NOM_EMPRESA_COM = New Font("Lucida Console", ConfigTickera.PrinterHeaderSizeFont, FontStyle.Bold)
            printFont_Resto = New Font("Lucida Console", ConfigTickera.PrinterBodySizeFont)
            printFont_Italic = New Font("Lucida Console", ConfigTickera.PrinterBodySizeFont, FontStyle.Italic)
            printFont_Bold = New Font("Lucida Console", ConfigTickera.PrinterBodySizeFont, FontStyle.Bold)
            printFont_Media = New Font("Lucida Console", ConfigTickera.PrinterBodySizeFont)
            Dim top As Double = e.MarginBounds.Top
            ' arriba is the running Y coordinate. It starts at 0 and grows by a configured
            ' interline height after each drawn line; lines that don't advance it share a row with
            ' the next text.
            Dim arriba As Integer = 0
            Dim left As Integer = 0
            Dim texto As String = ""
            Dim x As Integer = 0
            Dim strFechaDoc_S4HANA As String = ""
            Dim Totaldocp As Decimal = 0
            Dim Totaldocs As String = ""
            Dim x2 As Integer = 0
            Dim Totalcant As Decimal = 0
            Dim countart As Integer = 0

            Dim frmcli As String = ""
            Dim ln As Double = 0 'Longitud del comentario
            Dim dc As Double = 0 'Longitud del comntario multiplicado por el tamaño de la fuente

            Dim strLinea As String = ""
            ' Adds dashes until the estimated width (characters × point size) reaches the paper
            ' width plus 20. Example: width 280 and a body font of 8 pt give 38 dashes, because 37
            ' × 8 = 296 is below 300 and 38 × 8 = 304 is not.
            Do While strLinea.Length * printFont_Resto.SizeInPoints < ConfigTickera.PrinterPaperWidth + 20
                strLinea &= "-"
            Loop

            ' Row 0 of DT_ComentariosImpresora must already exist with these column names, and HDR
            ' must have at least one row. Otherwise the indexer throws and the Catch cancels the
            ' print. These assignments must run before DROW is read, so the placeholders see this
            ' document's values.
            DT_ComentariosImpresora.Rows(0)("NomCaja") = DatosImpresion.Tables("HDR").Rows(0)("NomCaja")
            DT_ComentariosImpresora.Rows(0)("TasaUSD") = DatosImpresion.Tables("HDR").Rows(0)("TasaUSD")
            DT_ComentariosImpresora.Rows(0)("TasaEUR") = DatosImpresion.Tables("HDR").Rows(0)("TasaEUR")
            DT_ComentariosImpresora.Rows(0)("TasaCOP") = DatosImpresion.Tables("HDR").Rows(0)("TasaCOP")
            DT_ComentariosImpresora.Rows(0)("Cajero") = DatosImpresion.Tables("HDR").Rows(0)("NombreVendedorPOS")
            DT_ComentariosImpresora.Rows(0)("Vendedor") = DatosImpresion.Tables("HDR").Rows(0)("NombreVendedorSAP")
            DT_ComentariosImpresora.Rows(0)("NroDoc") = DatosImpresion.Tables("HDR").Rows(0)("NumTicketFiscal")

            ' CDec makes a DBNull or non-numeric TotalUSD throw here, which ends in the Catch.
            DT_ComentariosImpresora.Rows(0)("TotalDocUSD") = CDec(DatosImpresion.Tables("HDR").Rows(0)("TotalUSD"))

            Dim TCantArt As Decimal = 0
            ' Counts articles while skipping COMBO rows. Non-measurable rows add their Cantidad,
            ' and each measurable row adds 1 whatever its quantity. Example: 2 units of a plain
            ' item, 1.5 of a measurable item and a COMBO row give 2 + 1 = 3.
            TCantArt = (From c In DatosImpresion.Tables("LINE") Where c.Field(Of Boolean)("ArtMedible") = False And c.Field(Of String)("CodCombo") <> "COMBO" Select c.Field(Of Decimal)("Cantidad")).Sum() + (From c In DatosImpresion.Tables("LINE") Where c.Field(Of Boolean)("ArtMedible") = True And c.Field(Of String)("CodCombo") <> "COMBO").Count

            DT_ComentariosImpresora.Rows(0)("TCantArtc") = TCantArt
            DT_ComentariosImpresora.Rows(0)("Comentario") = DatosImpresion.Tables("HDR").Rows(0)("Comentario")

            ' DROW is an Object array, so String.Format takes it as its whole argument list. {0},
            ' {1}, … in the comment templates therefore refer to DT_ComentariosImpresora columns
            ' by position.
            Dim DROW() = DT_ComentariosImpresora.Rows(0).ItemArray

            ' Header lines use the X positions from ConfigTickera, while client and body lines are
            ' drawn at a fixed X of 10.
            e.Graphics.DrawString(ConfigTickera.PrinterRif, printFont_NOM_EMPRESA_COM, System.Drawing.Brushes.Black, ConfigTickera.PositionX_PrinterRif, arriba)
            arriba = arriba + ConfigTickera.PrinterInterlineHeader

            e.Graphics.DrawString(ConfigTickera.Printercompany, printFont_Resto, System.Drawing.Brushes.Black, ConfigTickera.PositionX_Printercompany, arriba)
            arriba = arriba + ConfigTickera.PrinterInterlineHeader

            ' Address lines that are blank after trimming are skipped and take no vertical space.
            If Trim(ConfigTickera.PrinterAddress1) <> "" Then
                e.Graphics.DrawString(ConfigTickera.PrinterAddress1, printFont_Resto, System.Drawing.Brushes.Black, ConfigTickera.PositionX_PrinterAddress1, arriba)
                arriba = arriba + ConfigTickera.PrinterInterlineHeader
            End If

            If Trim(ConfigTickera.PrinterAddress2) <> "" Then
                e.Graphics.DrawString(ConfigTickera.PrinterAddress2, printFont_Resto, System.Drawing.Brushes.Black, ConfigTickera.PositionX_PrinterAddress2, arriba)
                arriba = arriba + ConfigTickera.PrinterInterlineHeader
            End If

            If Trim(ConfigTickera.PrinterAddress3) <> "" Then
                e.Graphics.DrawString(ConfigTickera.PrinterAddress3, printFont_Resto, System.Drawing.Brushes.Black, ConfigTickera.PositionX_PrinterAddress3, arriba)
                arriba = arriba + ConfigTickera.PrinterInterlineHeader
            End If
            If Trim(ConfigTickera.PrinterAddress4) <> "" Then
                e.Graphics.DrawString(ConfigTickera.PrinterAddress4, printFont_Resto, System.Drawing.Brushes.Black, ConfigTickera.PositionX_PrinterAddress4, arriba)
                arriba = arriba + ConfigTickera.PrinterInterlineHeader
            End If
            If Trim(ConfigTickera.PrinterAddress5) <> "" Then
                e.Graphics.DrawString(ConfigTickera.PrinterAddress5, printFont_Resto, System.Drawing.Brushes.Black, ConfigTickera.PositionX_PrinterAddress5, arriba)
                arriba = arriba + ConfigTickera.PrinterInterlineHeader
            End If

            e.Graphics.DrawString(ConfigTickera.PrinterZipCode, printFont_Resto, System.Drawing.Brushes.Black, ConfigTickera.PositionX_PrinterZipCode, arriba)
            arriba = arriba + ConfigTickera.PrinterInterlineHeader

            ' Draws only spaces, so its effect is one empty line of header spacing.
            e.Graphics.DrawString("      ", printFont_Resto, System.Drawing.Brushes.Black, 100, arriba)
            arriba = arriba + ConfigTickera.PrinterInterlineHeader

            ' A DBNull client name or code concatenates as an empty string, so only the label
            ' prints.
            e.Graphics.DrawString("Cliente: " & DatosImpresion.Tables("HDR").Rows(0)("NomCliente"), printFont_Resto, System.Drawing.Brushes.Black, 10, arriba)
            arriba = arriba + ConfigTickera.PrinterInterlineHeader
            e.Graphics.DrawString("C.I/R.I.F: " & DatosImpresion.Tables("HDR").Rows(0)("CodCliente"), printFont_Resto, System.Drawing.Brushes.Black, 10, arriba)
            arriba = arriba + ConfigTickera.PrinterInterlineHeader

            ' CType of a DBNull address throws and cancels the print through the Catch.
            Dim Direcci1 As String = CType(DatosImpresion.Tables("HDR").Rows(0).Item("Direccion"), String)
            ' The address wraps into one, two or three lines, chosen by the limits 40 (or less) and
            ' 90. The chunk sizes come from the configuration. Mid returns "" past the end of the
            ' text, and an empty address prints no line.
            Select Case Direcci1.Length
                Case Is > 0
                    ' Example with PrinterLongDirection1 = 40 and PrinterLongDirection2 = 45: a
                    ' 100-character address falls in Case Else and prints characters 1–40, 41–85
                    ' and 86–100. Characters beyond 130 would not print.
                    Select Case Direcci1.Length
                        Case Is <= Math.Min(40, ConfigTickera.PrinterLongDirection1)
                            e.Graphics.DrawString("Dir.: " & Mid(Direcci1, 1, ConfigTickera.PrinterLongDirection1).ToString(), printFont_Resto, System.Drawing.Brushes.Black, 10, arriba)
                            arriba = arriba + ConfigTickera.PrinterInterlineHeader
                        Case Is <= 90
                            e.Graphics.DrawString("Dir.: " & Mid(Direcci1, 1, ConfigTickera.PrinterLongDirection1).ToString(), printFont_Resto, System.Drawing.Brushes.Black, 10, arriba)
                            arriba = arriba + ConfigTickera.PrinterInterlineHeader
                            e.Graphics.DrawString(Mid(Direcci1, ConfigTickera.PrinterLongDirection1 + 1, ConfigTickera.PrinterLongDirection2).ToString(), printFont_Resto, System.Drawing.Brushes.Black, 10, arriba)
                            arriba = arriba + ConfigTickera.PrinterInterlineHeader
                        Case Else
                            e.Graphics.DrawString("Dir.: " & Mid(Direcci1, 1, ConfigTickera.PrinterLongDirection1).ToString(), printFont_Resto, System.Drawing.Brushes.Black, 10, arriba)
                            arriba = arriba + ConfigTickera.PrinterInterlineHeader
                            e.Graphics.DrawString(Mid(Direcci1, ConfigTickera.PrinterLongDirection1 + 1, ConfigTickera.PrinterLongDirection2).ToString(), printFont_Resto, System.Drawing.Brushes.Black, 10, arriba)
                            arriba = arriba + ConfigTickera.PrinterInterlineHeader
                            e.Graphics.DrawString(Mid(Direcci1, ConfigTickera.PrinterLongDirection1 + ConfigTickera.PrinterLongDirection2 + 1, ConfigTickera.PrinterLongDirection2).ToString(), printFont_Resto, System.Drawing.Brushes.Black, 10, arriba)
                            arriba = arriba + ConfigTickera.PrinterInterlineHeader
                    End Select
            End Select
            e.Graphics.DrawString("Telf.: " & DatosImpresion.Tables("HDR").Rows(0)("Telefono"), printFont_Resto, System.Drawing.Brushes.Black, 10, arriba)
            arriba = arriba + ConfigTickera.PrinterInterlineHeader

            ' Each non-empty template is filled from DROW and spaced with the body interline. A
            ' placeholder index beyond the column count, or an unescaped brace, raises a
            ' FormatException that cancels the print.
            If ConfigTickera.PrinterCommentLineHDR1 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLineHDR1, DROW), printFont_Resto, System.Drawing.Brushes.Black, 10, arriba)
                arriba = arriba + ConfigTickera.PrinterInterlineBody
            End If
            If ConfigTickera.PrinterCommentLineHDR2 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLineHDR2, DROW), printFont_Resto, System.Drawing.Brushes.Black, 10, arriba)
                arriba = arriba + ConfigTickera.PrinterInterlineBody
            End If
            If ConfigTickera.PrinterCommentLineHDR3 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLineHDR3, DROW), printFont_Resto, System.Drawing.Brushes.Black, 10, arriba)
                arriba = arriba + ConfigTickera.PrinterInterlineBody
            End If
            If ConfigTickera.PrinterCommentLineHDR4 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLineHDR4, DROW), printFont_Resto, System.Drawing.Brushes.Black, 10, arriba)
                arriba = arriba + ConfigTickera.PrinterInterlineBody
            End If
            If ConfigTickera.PrinterCommentLineHDR5 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLineHDR5, DROW), printFont_Resto, System.Drawing.Brushes.Black, 10, arriba)
                arriba = arriba + ConfigTickera.PrinterInterlineBody
            End If
            If ConfigTickera.PrinterCommentLineHDR6 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLineHDR6, DROW), printFont_Resto, System.Drawing.Brushes.Black, 10, arriba)
                arriba = arriba + ConfigTickera.PrinterInterlineBody
            End If
            If ConfigTickera.PrinterCommentLineHDR7 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLineHDR7, DROW), printFont_Resto, System.Drawing.Brushes.Black, 10, arriba)
                arriba = arriba + ConfigTickera.PrinterInterlineBody
            End If
            If ConfigTickera.PrinterCommentLineHDR8 <> "" Then
                e.Graphics.DrawString(String.Format(ConfigTickera.PrinterCommentLineHDR8, DROW), printFont_Resto, System.Drawing.Brushes.Black, 10, arriba)
                arriba = arriba + ConfigTickera.PrinterInterlineBody
            End If

            e.Graphics.DrawString("NOTA ENT. AFECT: " & DatosImpresion.Tables("HDR").Rows(0)("NumFactFiscalAfectada"), printFont_Resto, System.Drawing.Brushes.Black, 10, arriba)
            arriba = arriba + ConfigTickera.PrinterInterlineHeader

            ' Centring estimates the text width as characters × point size. Example: "COPIA" at 8
            ' pt on width 280 gives x = (280 − 40 + 5) / 2 = 122.5.
            frmcli = "COPIA"
            ln = frmcli.Length
            dc = ln * printFont_Resto.SizeInPoints

            e.Graphics.DrawString("COPIA", printFont_Resto, System.Drawing.Brushes.Black, (ConfigTickera.PrinterPaperWidth - dc + ln) / 2, arriba)
            arriba = arriba + ConfigTickera.PrinterInterlineHeader

            frmcli = "DEVOLUCION"
            ln = frmcli.Length
            dc = ln * printFont_Resto.SizeInPoints

            e.Graphics.DrawString("DEVOLUCION", printFont_Resto, System.Drawing.Brushes.Black, (ConfigTickera.PrinterPaperWidth - dc + ln) / 2, arriba)  'TIPO DE DOCUMENTO
            arriba = arriba + ConfigTickera.PrinterInterlineHeader

            ' arriba is not advanced here, so the ticket number below prints on the same row as
            ' this label.
            e.Graphics.DrawString("DEVOLUCION:", printFont_Resto, System.Drawing.Brushes.Black, 10, arriba)

            ' Both alignments are Near, so each string starts at the given x. Right alignment
            ' comes entirely from the computed x = width − characters × point size + characters.
            v_alineacionDerecha_CANTIDAD = New StringFormat
            v_alineacionDerecha_CANTIDAD.LineAlignment = StringAlignment.Near
            v_alineacionDerecha_CANTIDAD.Alignment = StringAlignment.Near

            ' The late-bound value is converted to String only to measure its length for the
            ' right-aligned position.
            frmcli = DatosImpresion.Tables("HDR").Rows(0)("NumTicketFiscal")
            ln = frmcli.Length
            dc = ln * printFont_Resto.SizeInPoints
            e.Graphics.DrawString(DatosImpresion.Tables("HDR").Rows(0)("NumTicketFiscal"), printFont_Resto, System.Drawing.Brushes.Black, (ConfigTickera.PrinterPaperWidth - dc + ln), arriba, v_alineacionDerecha_CANTIDAD)
            arriba = arriba + ConfigTickera.PrinterInterlineHeader

            ' FechaNota must hold a DateTime for the late-bound ToShortDateString call. The date
            ' and the time share one row.
            e.Graphics.DrawString(String.Format("FECHA: {0}", DatosImpresion.Tables("HDR").Rows(0)("FechaNota").ToShortDateString), printFont_Resto, System.Drawing.Brushes.Black, 10, arriba)

            ' The time is the clock at printing, not a time stored with the note.
            frmcli = String.Format("HORA: {0}", Now.ToString("HH:mm:ss"))
            ln = frmcli.Length
            dc = ln * printFont_Resto.SizeInPoints
            e.Graphics.DrawString(String.Format("HORA: {0}", Now.ToString("HH:mm:ss")), printFont_Resto, System.Drawing.Brushes.Black, (ConfigTickera.PrinterPaperWidth - dc + ln), arriba)
            arriba = arriba + ConfigTickera.PrinterInterlineHeader

            e.Graphics.DrawString(strLinea, printFont_Resto, System.Drawing.Brushes.Black, 10, arriba)
            arriba = arriba + ConfigTickera.PrinterInterlineHeader

            ProgressBar1.Value = 20

            ' Every LINE row prints, including COMBO and measurable rows that TCantArt treats
            ' differently. Each item takes a code row, one to three description rows, and its
            ' quantity on the last description row.
            For x = 0 To DatosImpresion.Tables("LINE").Rows.Count - 1
                e.Graphics.DrawString(DatosImpresion.Tables("LINE").Rows(x)("CodArticulo"), printFont_Media, System.Drawing.Brushes.Black, 10, arriba) 'codigo
                arriba = arriba + ConfigTickera.PrinterInterlineBody

                e.Graphics.DrawString(Mid(DatosImpresion.Tables("LINE").Rows(x)("Descripcion"), 1, ConfigTickera.PrinterLongDescription), printFont_Media, System.Drawing.Brushes.Black, 10, arriba) 'nombre articulo
                ' The overflow chunks are fixed at characters 31–60 and 61–90, whatever
                ' PrinterLongDescription is. Text past 90 characters is not printed.
                If DatosImpresion.Tables("LINE").Rows(x)("Descripcion").ToString.Length > 30 Then
                    arriba = arriba + ConfigTickera.PrinterInterlineBody
                    e.Graphics.DrawString(Mid(DatosImpresion.Tables("LINE").Rows(x)("Descripcion"), 31, 30), printFont_Media, System.Drawing.Brushes.Black, 10, arriba)
                End If
                If DatosImpresion.Tables("LINE").Rows(x)("Descripcion").ToString.Length > 60 Then
                    arriba = arriba + ConfigTickera.PrinterInterlineBody
                    e.Graphics.DrawString(Mid(DatosImpresion.Tables("LINE").Rows(x)("Descripcion"), 61, 30), printFont_Media, System.Drawing.Brushes.Black, 10, arriba)
                End If

                ' The quantity is formatted with two decimals by FormatCurrency, then passed
                ' through RemCurSymbol before its length is measured for right alignment.
                frmcli = RemCurSymbol(FormatCurrency(DatosImpresion.Tables("LINE").Rows(x)("Cantidad"), 2))
                ln = frmcli.Length
                dc = ln * printFont_Media.SizeInPoints
                e.Graphics.DrawString(RemCurSymbol(FormatCurrency(DatosImpresion.Tables("LINE").Rows(x)("Cantidad"), 2)), printFont_Media, System.Drawing.Brushes.Black, ConfigTickera.PrinterPaperWidth - dc + ln, arriba, v_alineacionDerecha_CANTIDAD)

                arriba = arriba + ConfigTickera.PrinterInterlineBody
            Next
            ProgressBar1.Value = 80

            e.Graphics.DrawString(strLinea, printFont_Resto, System.Drawing.Brushes.Black, 10, arriba)
            arriba = arriba + ConfigTickera.PrinterInterlineBody

            ' The label does not advance arriba, so the TotalUSD value prints on the same row at
            ' the right.
            e.Graphics.DrawString("PESO TOTAL  ", printFont_Bold, System.Drawing.Brushes.Black, 10, arriba)

            frmcli = RemCurSymbol(FormatCurrency(DatosImpresion.Tables("HDR").Rows(0)("TotalUSD"), 2))
            ln = frmcli.Length
            dc = ln * printFont_Bold.SizeInPoints

            e.Graphics.DrawString(RemCurSymbol(FormatCurrency(DatosImpresion.Tables("HDR").Rows(0)("TotalUSD"), 2)), printFont_Bold, System.Drawing.Brushes.Black, (ConfigTickera.PrinterPaperWidth - dc + ln), arriba)
            ' The extra 15 units leave a gap before the closing separator.
            arriba = arriba + ConfigTickera.PrinterInterlineBody + 15

            e.Graphics.DrawString(strLinea, printFont_Resto, System.Drawing.Brushes.Black, 10, arriba)
            arriba = arriba + ConfigTickera.PrinterInterlineBody

            e.Graphics.DrawString("  ", printFont_Italic, System.Drawing.Brushes.Black, 10, arriba + 10)

            ' The serial is right-aligned 10 units below the current row, and arriba is not
            ' advanced afterwards.
            frmcli = ConfigTickera.PrinterSerial
            ln = frmcli.Length
            dc = ln * printFont_Italic.SizeInPoints
            e.Graphics.DrawString(ConfigTickera.PrinterSerial, printFont_Italic, System.Drawing.Brushes.Black, ConfigTickera.PrinterPaperWidth - dc + ln, arriba + 10)
            ProgressBar1.Value = 90
        Catch ex As Exception
            ' Cancelling stops the print job, so a partially drawn page is not sent, and the
            ' message shows the exception text.
            e.Cancel = True
            System.Windows.Forms.MessageBox.Show("Error al imprimir: " & ex.Message)
        Finally
            ' Runs on both success and failure, releasing the GDI font and format handles created
            ' for this page.
            If printFont_12 IsNot Nothing Then printFont_12.Dispose()
            If printFont_NOM_EMPRESA_COM IsNot Nothing Then printFont_NOM_EMPRESA_COM.Dispose()
            If printFont_Resto IsNot Nothing Then printFont_Resto.Dispose()
            If printFont_Italic IsNot Nothing Then printFont_Italic.Dispose()
            If printFont_Bold IsNot Nothing Then printFont_Bold.Dispose()
            If printFont_Media IsNot Nothing Then printFont_Media.Dispose()
            If v_alineacionDerecha_CANTIDAD IsNot Nothing Then v_alineacionDerecha_CANTIDAD.Dispose()
        End Try
    End Sub

End Class
