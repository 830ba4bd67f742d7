' Draws a single raffle ticket page when the PrintTicketSorteo document raises PrintPage. The page
' holds a company header from Globales.ConfigTickera, then the date and time, a "SORTEO" banner,
' the ticket and raffle fields and the customer's data. Ticket and customer values come from the
' first row of the "DatosSorteo" table in DatosImpresion, so that table must hold at least one row
' before printing starts. Each row's vertical position comes from a running Line counter, which
' grows by the configured interline heights. Any error is shown in a message box, and every font
' that was created is disposed at the end.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json
Imports QRCoder

Partial Public Class Frm_PrintDocTicket
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The fonts are declared as Nothing outside the Try block so the Finally block can tell which
    ''' ones were actually built before any exception.
    ''' </summary>
    Private Sub PrintTicketSorteo_PrintPage(sender As Object, e As PrintPageEventArgs) Handles PrintTicketSorteo.PrintPage
        Dim cdswLetraFormato3 As Font = Nothing
        Dim cdswLetraFormato2L As Font = Nothing
        Dim cdswLetraFormato2 As Font = Nothing
        Dim cdswLetraFormato2Italic As Font = Nothing
        Dim cdswLetraFormatoTitulo As Font = Nothing
        Dim cdswLetraFotColum As Font = Nothing
        Try
            cdswLetraFormato3 = New Font("Lucida Console", 10, FontStyle.Bold)
            ' The header font uses PrinterHeaderSizeFont and the body fonts use
            ' PrinterBodySizeFont; a configured size of zero or less makes the Font constructor
            ' throw ArgumentException, which the Catch below reports.
            cdswLetraFormato2L = New Font("Lucida Console", Globales.ConfigTickera.PrinterHeaderSizeFont, FontStyle.Bold)
            cdswLetraFormato2 = New Font("Lucida Console", Globales.ConfigTickera.PrinterBodySizeFont)
            cdswLetraFormato2Italic = New Font("Lucida Console", Globales.ConfigTickera.PrinterBodySizeFont, FontStyle.Italic)
            cdswLetraFormatoTitulo = New Font("Lucida Console", Globales.ConfigTickera.PrinterBodySizeFont, FontStyle.Bold)
            cdswLetraFotColum = New Font("Lucida Console", Globales.ConfigTickera.PrinterBodySizeFont)

            Dim count As Double = e.MarginBounds.Top
            ' Line starts at 0, the top of the page graphics rather than the margin, and is the y
            ' coordinate for every DrawString that follows.
            Dim Line As Integer = 0
            Dim ConsecutivoFact As Integer = 0
            Dim CodTipoPago As String = ""
            Dim IdItemaPagar As Integer = 0
            Dim NombreProducto As String = ""

            Dim ValorRetorno As Decimal
            ValorRetorno = 0
            Dim MensajeRetorno As String = ""
            Dim CodCliente As Integer = 0
            Dim NroDoc As Decimal
            NroDoc = 0

            Dim PuntosVouchersIn As Integer = 0

            Dim CadenaTexto As String = ""
            Dim AnchoTexto As Double = 0
            Dim LargoTexto As Double = 0
            Dim StTotal As String = ""

            ' Builds the dash rule by treating each character as one font-size unit wide. For
            ' example, with body size 8 and paper width 280, the loop stops at 38 dashes, because
            ' 37*8=296 is below 300 and 38*8=304 is not.
            While StTotal.Length * cdswLetraFormato2.SizeInPoints < Globales.ConfigTickera.PrinterPaperWidth + 20
                StTotal = StTotal + "-"
            End While

            'CABECERA
            e.Graphics.DrawString(Globales.ConfigTickera.PrinterRif, cdswLetraFormato2L, Brushes.Black, Globales.ConfigTickera.PositionX_PrinterRif, Line)
            ' Each header row advances Line by PrinterInterlineHeader, so the row spacing depends
            ' entirely on the configuration.
            Line = Line + Globales.ConfigTickera.PrinterInterlineHeader
            e.Graphics.DrawString(Globales.ConfigTickera.Printercompany, cdswLetraFormato2, Brushes.Black, Globales.ConfigTickera.PositionX_Printercompany, Line)
            Line = Line + Globales.ConfigTickera.PrinterInterlineHeader
            ' Address rows that are blank after trimming are skipped and do not advance Line, so
            ' the rows below them move up; VB Trim returns an empty string for Nothing, so a
            ' missing value is skipped too.
            If Trim(Globales.ConfigTickera.PrinterAddress1) <> "" Then
                e.Graphics.DrawString(Globales.ConfigTickera.PrinterAddress1, cdswLetraFormato2, Brushes.Black, Globales.ConfigTickera.PositionX_PrinterAddress1, Line)
                Line = Line + Globales.ConfigTickera.PrinterInterlineHeader
            End If
            If Trim(Globales.ConfigTickera.PrinterAddress2) <> "" Then
                e.Graphics.DrawString(Globales.ConfigTickera.PrinterAddress2, cdswLetraFormato2, Brushes.Black, Globales.ConfigTickera.PositionX_PrinterAddress2, Line)
                Line = Line + Globales.ConfigTickera.PrinterInterlineHeader
            End If
            If Trim(Globales.ConfigTickera.PrinterAddress3) <> "" Then
                e.Graphics.DrawString(Globales.ConfigTickera.PrinterAddress3, cdswLetraFormato2, Brushes.Black, Globales.ConfigTickera.PositionX_PrinterAddress3, Line)
                Line = Line + Globales.ConfigTickera.PrinterInterlineHeader
            End If
            If Trim(Globales.ConfigTickera.PrinterAddress4) <> "" Then
                e.Graphics.DrawString(Globales.ConfigTickera.PrinterAddress4, cdswLetraFormato2, Brushes.Black, Globales.ConfigTickera.PositionX_PrinterAddress4, Line)
                Line = Line + Globales.ConfigTickera.PrinterInterlineHeader
            End If
            If Trim(Globales.ConfigTickera.PrinterAddress5) <> "" Then
                e.Graphics.DrawString(Globales.ConfigTickera.PrinterAddress5, cdswLetraFormato2, Brushes.Black, Globales.ConfigTickera.PositionX_PrinterAddress5, Line)
                Line = Line + Globales.ConfigTickera.PrinterInterlineHeader
            End If
            ' The zip code row is always printed, even when it is empty.
            e.Graphics.DrawString(Globales.ConfigTickera.PrinterZipCode, cdswLetraFormato2, Brushes.Black, Globales.ConfigTickera.PositionX_PrinterZipCode, Line)
            Line = Line + Globales.ConfigTickera.PrinterInterlineHeader


            ' The blank string leaves no visible mark; together with the advance below it, it
            ' works as a spacer row.
            e.Graphics.DrawString("      ", cdswLetraFormato2, Brushes.Black, 100, Line)
            Line = Line + Globales.ConfigTickera.PrinterInterlineHeader

            ' The date sits at x=10 and the time goes on the same row, because Line is not
            ' advanced between the two calls.
            e.Graphics.DrawString(String.Format("FECHA: {0}", DateTime.Today.ToShortDateString), cdswLetraFormato2, Brushes.Black, 10, Line)

            CadenaTexto = String.Format("HORA: {0}", DateTime.Now.ToString("HH:mm:ss"))

            LargoTexto = CadenaTexto.Length
            AnchoTexto = LargoTexto * cdswLetraFormato2.SizeInPoints

            ' Right-aligns the time by estimating its width as characters times font size. For
            ' example, "HORA: 14:05:09" has 14 characters, and with size 8 and width 280 it gives
            ' x = 280 - 112 + 14 = 182.
            e.Graphics.DrawString(String.Format("HORA: {0}", DateTime.Now.ToString("HH:mm:ss")), cdswLetraFormato2, Brushes.Black, Globales.ConfigTickera.PrinterPaperWidth - AnchoTexto + LargoTexto, Line)
            Line = Line + Globales.ConfigTickera.PrinterInterlineHeader
            ' The second advance leaves an empty gap before the first dash rule.
            Line = Line + Globales.ConfigTickera.PrinterInterlineHeader

            e.Graphics.DrawString(StTotal, cdswLetraFormato2, Brushes.Black, 10, Line)
            Line = Line + Globales.ConfigTickera.PrinterInterlineBody
            CadenaTexto = "SORTEO"

            LargoTexto = CadenaTexto.Length
            AnchoTexto = LargoTexto * cdswLetraFormato2.SizeInPoints

            ' Centers the text using half of the right-aligned x. For example, "SORTEO" has 6
            ' characters, and with size 8 and width 280 it gives x = (280 - 48 + 6) / 2 = 119.
            e.Graphics.DrawString("SORTEO", cdswLetraFormato2, Brushes.Black, (Globales.ConfigTickera.PrinterPaperWidth - AnchoTexto + LargoTexto) / 2, Line)

            Line = Line + Globales.ConfigTickera.PrinterInterlineHeader

            e.Graphics.DrawString(StTotal, cdswLetraFormato2, Brushes.Black, 10, Line)
            Line = Line + Globales.ConfigTickera.PrinterInterlineBody

            ' Rows(0) on an empty table throws IndexOutOfRangeException, and a missing table makes
            ' Tables return Nothing; either way the Catch ends the page with only the rows drawn
            ' so far.
            e.Graphics.DrawString(String.Format("NroTicket: {0}", DatosImpresion.Tables("DatosSorteo").Rows(0).Item("NroTicket")), cdswLetraFormato2, Brushes.Black, 10, Line)
            Line = Line + Globales.ConfigTickera.PrinterInterlineHeader

            e.Graphics.DrawString(String.Format("Cod. Sorteo: {0}", DatosImpresion.Tables("DatosSorteo").Rows(0).Item("CodSorteo")), cdswLetraFormato2, Brushes.Black, 10, Line)
            Line = Line + Globales.ConfigTickera.PrinterInterlineHeader

            e.Graphics.DrawString(String.Format("Nom. Sorteo:: {0}", DatosImpresion.Tables("DatosSorteo").Rows(0).Item("NomSorteo")), cdswLetraFormato2, Brushes.Black, 10, Line)
            Line = Line + Globales.ConfigTickera.PrinterInterlineHeader
            e.Graphics.DrawString(StTotal, cdswLetraFormato2, Brushes.Black, 10, Line)
            Line = Line + Globales.ConfigTickera.PrinterInterlineBody

            CadenaTexto = "DATOS DEL CLIENTE"

            LargoTexto = CadenaTexto.Length
            AnchoTexto = LargoTexto * cdswLetraFormato2.SizeInPoints

            ' The same centering estimate applies: 17 characters at size 8 on width 280 gives x =
            ' (280 - 136 + 17) / 2 = 80.5.
            e.Graphics.DrawString("DATOS DEL CLIENTE", cdswLetraFormato2, Brushes.Black, (Globales.ConfigTickera.PrinterPaperWidth - AnchoTexto + LargoTexto) / 2, Line)

            Line = Line + Globales.ConfigTickera.PrinterInterlineHeader

            e.Graphics.DrawString(StTotal, cdswLetraFormato2, Brushes.Black, 10, Line)
            Line = Line + Globales.ConfigTickera.PrinterInterlineBody

            e.Graphics.DrawString("Rif: " & DatosImpresion.Tables("DatosSorteo").Rows(0).Item("CodCliente"), cdswLetraFormato2, Brushes.Black, 10, Line)
            Line = Line + Globales.ConfigTickera.PrinterInterlineHeader

            e.Graphics.DrawString("Razon Social: " & DatosImpresion.Tables("DatosSorteo").Rows(0).Item("NomCliente"), cdswLetraFormato2, Brushes.Black, 10, Line)
            Line = Line + Globales.ConfigTickera.PrinterInterlineHeader

            ' The Object-to-String assignment throws InvalidCastException when Direccion is
            ' DBNull, so a null address stops the page here.
            Dim cadena As String = DatosImpresion.Tables("DatosSorteo").Rows(0).Item("Direccion")
            Dim longitud As Integer = cadena.Length

            ' An empty address prints no "Dir." row. The 40 (or less) and 90 thresholds pick the rows;
            ' each piece's length comes from PrinterLongDirection1 and PrinterLongDirection2.
            If longitud > 0 Then
                ' One row is used only when the length is at most both 40 and
                ' PrinterLongDirection1. If PrinterLongDirection1 is below 40, a 35-character
                ' address falls to the next branch and is split into two rows.
                If longitud <= 40 AndAlso longitud <= Globales.ConfigTickera.PrinterLongDirection1 Then
                    e.Graphics.DrawString("Dir.: " & Mid(cadena, 1, Globales.ConfigTickera.PrinterLongDirection1).ToString(), cdswLetraFormato2, Brushes.Black, 10, Line)
                    Line = Line + Globales.ConfigTickera.PrinterInterlineHeader
                ElseIf longitud <= 90 Then
                    e.Graphics.DrawString("Dir.: " & Mid(cadena, 1, Globales.ConfigTickera.PrinterLongDirection1).ToString(), cdswLetraFormato2, Brushes.Black, 10, Line)
                    Line = Line + Globales.ConfigTickera.PrinterInterlineHeader
                    ' Mid clamps at the end of the string. For example, with
                    ' PrinterLongDirection1=40 and PrinterLongDirection2=50, a 70-character
                    ' address prints characters 1-40 and then 41-70.
                    e.Graphics.DrawString(Mid(cadena, Globales.ConfigTickera.PrinterLongDirection1 + 1, Globales.ConfigTickera.PrinterLongDirection2).ToString(), cdswLetraFormato2, Brushes.Black, 10, Line)
                    Line = Line + Globales.ConfigTickera.PrinterInterlineHeader
                Else
                    e.Graphics.DrawString("Dir.: " & Mid(cadena, 1, Globales.ConfigTickera.PrinterLongDirection1).ToString(), cdswLetraFormato2, Brushes.Black, 10, Line)
                    Line = Line + Globales.ConfigTickera.PrinterInterlineHeader
                    e.Graphics.DrawString(Mid(cadena, Globales.ConfigTickera.PrinterLongDirection1 + 1, Globales.ConfigTickera.PrinterLongDirection2).ToString(), cdswLetraFormato2, Brushes.Black, 10, Line)
                    Line = Line + Globales.ConfigTickera.PrinterInterlineHeader
                    ' The third piece starts after the first two. With lengths 40 and 50, a
                    ' 120-character address prints characters 91-120 here, and anything past
                    ' character 140 is never printed.
                    e.Graphics.DrawString(Mid(cadena, Globales.ConfigTickera.PrinterLongDirection1 + Globales.ConfigTickera.PrinterLongDirection2 + 1, Globales.ConfigTickera.PrinterLongDirection2).ToString(), cdswLetraFormato2, Brushes.Black, 10, Line)
                    Line = Line + Globales.ConfigTickera.PrinterInterlineHeader
                End If

            End If

            ' The phone and email rows are always printed, whatever their values.
            e.Graphics.DrawString("Telefono: " & DatosImpresion.Tables("DatosSorteo").Rows(0).Item("Telefono"), cdswLetraFormato2, Brushes.Black, 10, Line)
            Line = Line + Globales.ConfigTickera.PrinterInterlineHeader

            e.Graphics.DrawString("Correo: " & DatosImpresion.Tables("DatosSorteo").Rows(0).Item("Correo"), cdswLetraFormato2, Brushes.Black, 10, Line)
            Line = Line + Globales.ConfigTickera.PrinterInterlineHeader
            e.Graphics.DrawString(StTotal, cdswLetraFormato2, Brushes.Black, 10, Line)
            Line = Line + Globales.ConfigTickera.PrinterInterlineHeader

            ' The progress values are reached only when every row was drawn, because any exception
            ' above jumps straight to the Catch.
            ProgressBar1.Value = 80

            ProgressBar1.Value = 90
        Catch ex As Exception
            ' e.HasMorePages is never set, so the print job ends after this one page, keeping
            ' whatever was drawn before the error.
            MessageBox.Show(ex.Message)
        Finally
            ' The null checks cover an exception thrown partway through font creation, when only
            ' the earlier fonts exist.
            If cdswLetraFormato3 IsNot Nothing Then cdswLetraFormato3.Dispose()
            If cdswLetraFormato2L IsNot Nothing Then cdswLetraFormato2L.Dispose()
            If cdswLetraFormato2 IsNot Nothing Then cdswLetraFormato2.Dispose()
            If cdswLetraFormato2Italic IsNot Nothing Then cdswLetraFormato2Italic.Dispose()
            If cdswLetraFormatoTitulo IsNot Nothing Then cdswLetraFormatoTitulo.Dispose()
            If cdswLetraFotColum IsNot Nothing Then cdswLetraFotColum.Dispose()
        End Try

    End Sub

End Class
