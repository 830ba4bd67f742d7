' Prints point-of-sale documents on the configured invoice printer, choosing one PrintDocument
' component by the value of Caso and then closing the form. The Load handler waits three seconds
' and calls EjecutarImpresion, whose Print call raises the chosen document's PrintPage event. For
' Donacion and CashBack, that event is handled here: it draws a header from Globales.ConfigTickera
' and then the lines of the form-level field tempMensajeVoucher. That field must be filled before
' printing, and several branches clear it afterwards.
Imports System.Drawing.Printing

Partial Public Class Frm_PrintDocTicket
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws one page of the generic ticket: the configured company header, a spacer, then each
    ''' message line in italic. e.HasMorePages is never set, so printing ends after this page, and
    ''' text below the paper's bottom is not carried to a second page.
    ''' </summary>
    Private Sub PrintTicketGenericoTextoSaltoLinea_PrintPage(sender As Object, e As PrintPageEventArgs) Handles PrintTicketGenericoTextoSaltoLinea.PrintPage
        Dim fntContenidoReportNegrita = New System.Drawing.Font("Lucida Console", 8, FontStyle.Bold)
        Dim fntContenidoReportNegritaMini = New System.Drawing.Font("Lucida Console", 7, FontStyle.Bold)
        Dim fntContenidoReportNormal = New System.Drawing.Font("Lucida Console", 6)
        Dim fntContenidoReportCursiva = New System.Drawing.Font("Lucida Console", 6, FontStyle.Italic)
        Dim fntContenidoReportNegritaMiniCursiva = New System.Drawing.Font("Lucida Console", 6, FontStyle.Bold)
        Dim fntContenidoReportNormalCursiva = New System.Drawing.Font("Lucida Console", 6)
        Try
            Dim yPos As Double = e.MarginBounds.Top
            Dim Contador As Integer = 0
            Dim n As Integer = 0
            Dim n_temp As String = ""
            Dim i As Integer = 0
            Dim qty As String = ""
            Dim j As Decimal
            Dim Lista_de_Pagos As String = ""
            Dim i_lista As Integer = 0
            Dim monto_pagos As Decimal = 0D
            Dim posX As Integer = 0
            Dim text_temp As String = ""
            Dim tempX As Double = 0
            Dim largo_txt As Double = 0
            Dim posicion As Integer = 35
            Dim espacio As String = ""
            While (espacio.Length * fntContenidoReportNormal.SizeInPoints < Globales.ConfigTickera.PrinterPaperWidth + 20)
                espacio = espacio & "-"
            End While
            Contador = 40

            ' Each header line takes its X offset from the configuration, so horizontal alignment
            ' is set there and not computed from the text width.
            e.Graphics.DrawString(Globales.ConfigTickera.PrinterRif, fntContenidoReportNegritaMini, Brushes.Black, Globales.ConfigTickera.PositionX_PrinterRif, Contador)
            Contador = Contador + 12

            e.Graphics.DrawString(Globales.ConfigTickera.Printercompany, fntContenidoReportNormal, Brushes.Black, Globales.ConfigTickera.PositionX_Printercompany, Contador)
            Contador = Contador + 12

            ' Address lines that are empty or only spaces are skipped without advancing Contador,
            ' so later lines close up instead of leaving gaps. Visual Basic's Trim turns Nothing
            ' into an empty string, so an unset address is skipped too.
            If Trim(Globales.ConfigTickera.PrinterAddress1) <> "" Then
                e.Graphics.DrawString(Globales.ConfigTickera.PrinterAddress1, fntContenidoReportNormal, Brushes.Black, Globales.ConfigTickera.PositionX_PrinterAddress1, Contador)
                Contador = Contador + 12
            End If
            If Trim(Globales.ConfigTickera.PrinterAddress2) <> "" Then
                e.Graphics.DrawString(Globales.ConfigTickera.PrinterAddress2, fntContenidoReportNormal, Brushes.Black, Globales.ConfigTickera.PositionX_PrinterAddress2, Contador)
                Contador = Contador + 12
            End If
            If Trim(Globales.ConfigTickera.PrinterAddress3) <> "" Then
                e.Graphics.DrawString(Globales.ConfigTickera.PrinterAddress3, fntContenidoReportNormal, Brushes.Black, Globales.ConfigTickera.PositionX_PrinterAddress3, Contador)
                Contador = Contador + 12
            End If
            If Trim(Globales.ConfigTickera.PrinterAddress4) <> "" Then
                e.Graphics.DrawString(Globales.ConfigTickera.PrinterAddress4, fntContenidoReportNormal, Brushes.Black, Globales.ConfigTickera.PositionX_PrinterAddress4, Contador)
                Contador = Contador + 12
            End If
            If Trim(Globales.ConfigTickera.PrinterAddress5) <> "" Then
                e.Graphics.DrawString(Globales.ConfigTickera.PrinterAddress5, fntContenidoReportNormal, Brushes.Black, Globales.ConfigTickera.PositionX_PrinterAddress5, Contador)
                Contador = Contador + 12
            End If
            e.Graphics.DrawString(Globales.ConfigTickera.PrinterZipCode, fntContenidoReportNormal, Brushes.Black, Globales.ConfigTickera.PositionX_PrinterZipCode, Contador)
            Contador = Contador + 12
            ' A line of spaces draws nothing visible; it only adds 12 units of space between the
            ' header and the message.
            e.Graphics.DrawString("      ", fntContenidoReportNormal, Brushes.Black, 100, Contador)
            Contador = Contador + 12


            ProgressBar1.Value = 20
            ' The message is split on carriage returns and each line has its line feeds stripped,
            ' so it can use either CR or CRLF line endings. A trailing CR yields a final empty
            ' element, which prints as a blank line. An empty message still runs the loop once.
            Dim tempMensaje As String() = tempMensajeVoucher.Split(vbCr)
            Dim temp_len_Mensaje As Integer = tempMensaje.Count() - 1
            Dim tempcontador As Integer

            For tempcontador = 0 To temp_len_Mensaje
                text_temp = tempMensaje(tempcontador).Replace(ControlChars.Lf, "")
                largo_txt = text_temp.Length
                tempX = largo_txt * fntContenidoReportCursiva.SizeInPoints
                ' Each line is drawn 10 below Contador, and then Contador catches up. With
                ' Contador at 88, the first line lands at 98 and the second at 108. X is fixed at
                ' 20.
                e.Graphics.DrawString(text_temp, fntContenidoReportCursiva, Brushes.Black, 20, Contador + 10)
                Contador = Contador + 10
            Next

            ProgressBar1.Value = 90
        Catch ex As Exception
            ' Drawing errors are reported here and not rethrown, so Print returns normally and
            ' EjecutarImpresion still clears the message and closes the form.
            MessageBox.Show("Error: " & ex.Message)
        Finally
            ' The fonts are created for each page and released in Finally, so they are freed
            ' whether drawing succeeds or fails.
            fntContenidoReportNegrita.Dispose()
            fntContenidoReportNegritaMini.Dispose()
            fntContenidoReportNormal.Dispose()
            fntContenidoReportCursiva.Dispose()
            fntContenidoReportNegritaMiniCursiva.Dispose()
            fntContenidoReportNormalCursiva.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Routes Caso to one PrintDocument, points it at the configured invoice printer with zero
    ''' margins, and prints synchronously: Print returns once the PrintPage handlers finish. A Caso
    ''' that matches no case prints nothing, but the method still sets the bar to 100 and closes the
    ''' form.
    ''' </summary>
    Private Sub EjecutarImpresion()
        ' Both sides are upper-cased, so matching ignores case: "factura" and "FACTURA" select the
        ' same branch. Apart from case, callers must supply the labels exactly as they stand,
        ' including VoucherMercahnt.
        Select Case UCase(Caso)
            Case UCase("VoucherMercahnt")
                ProgressBar1.Value = 5
                PrintVoucherMerchant.PrinterSettings.PrinterName = Globales.ConfigTickera.ImpresoraFactura

                ' Zero margins, together with OriginAtMargins set to False, put the Graphics
                ' origin at the corner of the printable area. The fixed coordinates in the
                ' PrintPage handlers are measured from there, not from a margin offset.
                PrintVoucherMerchant.DefaultPageSettings.Margins = New Margins(0, 0, 0, 0)
                PrintVoucherMerchant.OriginAtMargins = False
                PrintVoucherMerchant.Print()
                ' Clearing the message after printing keeps the next voucher or generic ticket
                ' from reprinting old text. The Sorteo and document branches leave it unchanged.
                tempMensajeVoucher = ""

            Case UCase("VoucherSitef")
                ProgressBar1.Value = 5
                PrintVoucherMerchant.PrinterSettings.PrinterName = Globales.ConfigTickera.ImpresoraFactura
                PrintVoucherMerchant.DefaultPageSettings.Margins = New Margins(0, 0, 0, 0)
                PrintVoucherMerchant.OriginAtMargins = False
                PrintVoucherMerchant.Print()
                tempMensajeVoucher = ""

            Case UCase("VoucherInstaPago")
                ProgressBar1.Value = 5
                PrintVoucherMerchant.PrinterSettings.PrinterName = Globales.ConfigTickera.ImpresoraFactura
                PrintVoucherMerchant.DefaultPageSettings.Margins = New Margins(0, 0, 0, 0)
                PrintVoucherMerchant.OriginAtMargins = False
                PrintVoucherMerchant.Print()
                tempMensajeVoucher = ""

            Case UCase("Sorteo")

                ProgressBar1.Value = 5
                PrintTicketSorteo.PrinterSettings.PrinterName = Globales.ConfigTickera.ImpresoraFactura
                PrintTicketSorteo.DefaultPageSettings.Margins = New Margins(0, 0, 0, 0)
                PrintTicketSorteo.OriginAtMargins = False
                PrintTicketSorteo.Print()

            ' Donacion and CashBack both use the handler in this file, so their output differs
            ' only by what tempMensajeVoucher holds.
            Case UCase("Donacion")
                ProgressBar1.Value = 5
                PrintTicketGenericoTextoSaltoLinea.PrinterSettings.PrinterName = Globales.ConfigTickera.ImpresoraFactura
                PrintTicketGenericoTextoSaltoLinea.DefaultPageSettings.Margins = New Margins(0, 0, 0, 0)
                PrintTicketGenericoTextoSaltoLinea.OriginAtMargins = False
                PrintTicketGenericoTextoSaltoLinea.Print()
                tempMensajeVoucher = ""

            Case UCase("CashBack")
                ProgressBar1.Value = 5
                PrintTicketGenericoTextoSaltoLinea.PrinterSettings.PrinterName = Globales.ConfigTickera.ImpresoraFactura
                PrintTicketGenericoTextoSaltoLinea.DefaultPageSettings.Margins = New Margins(0, 0, 0, 0)
                PrintTicketGenericoTextoSaltoLinea.OriginAtMargins = False
                PrintTicketGenericoTextoSaltoLinea.Print()
                tempMensajeVoucher = ""


            Case UCase("Factura") '  Factura
                ProgressBar1.Value = 5
                PrintFactura.PrinterSettings.PrinterName = Globales.ConfigTickera.ImpresoraFactura
                PrintFactura.DefaultPageSettings.Margins = New Margins(0, 0, 0, 0)
                PrintFactura.OriginAtMargins = False
                PrintFactura.Print()
            Case UCase("NotaEntrega") ' Notas de Entregas
                ProgressBar1.Value = 5
                PrintNotaEntrega.PrinterSettings.PrinterName = Globales.ConfigTickera.ImpresoraFactura
                PrintNotaEntrega.DefaultPageSettings.Margins = New Margins(0, 0, 0, 0)
                PrintNotaEntrega.OriginAtMargins = False
                PrintNotaEntrega.Print()
            Case UCase("NotaCredito") ' Nota de Credito
                ProgressBar1.Value = 5
                PrintNotaCredito.PrinterSettings.PrinterName = Globales.ConfigTickera.ImpresoraFactura
                PrintNotaCredito.DefaultPageSettings.Margins = New Margins(0, 0, 0, 0)
                PrintNotaCredito.OriginAtMargins = False
                PrintNotaCredito.Print()
            Case UCase("NotaDevolucion") ' Nota Devolucion
                ProgressBar1.Value = 5
                PrintNotaDevolucion.PrinterSettings.PrinterName = Globales.ConfigTickera.ImpresoraFactura
                PrintNotaDevolucion.DefaultPageSettings.Margins = New Margins(0, 0, 0, 0)
                PrintNotaDevolucion.OriginAtMargins = False
                PrintNotaDevolucion.Print()




            Case UCase("ReImp_Factura") ' Factura
                ProgressBar1.Value = 5
                ReImpFacturaNF.PrinterSettings.PrinterName = Globales.ConfigTickera.ImpresoraFactura
                ReImpFacturaNF.DefaultPageSettings.Margins = New Margins(0, 0, 0, 0)
                ReImpFacturaNF.OriginAtMargins = False
                ReImpFacturaNF.Print()
            Case UCase("ReImp_NotaEntrega") ' Notas de Entregas
                ProgressBar1.Value = 5
                ReImpNotaEntrega.PrinterSettings.PrinterName = Globales.ConfigTickera.ImpresoraFactura
                ReImpNotaEntrega.DefaultPageSettings.Margins = New Margins(0, 0, 0, 0)
                ReImpNotaEntrega.OriginAtMargins = False
                ReImpNotaEntrega.Print()
            Case UCase("ReImp_NotaCredito") ' Nota de Credito
                ProgressBar1.Value = 5
                ReImpNotaCreditoNF.PrinterSettings.PrinterName = Globales.ConfigTickera.ImpresoraFactura
                ReImpNotaCreditoNF.DefaultPageSettings.Margins = New Margins(0, 0, 0, 0)
                ReImpNotaCreditoNF.OriginAtMargins = False
                ReImpNotaCreditoNF.Print()
            Case UCase("ReImp_NotaDevolucion") ' Nota Devolucion
                ProgressBar1.Value = 5
                ReImpNotaDevolucion.PrinterSettings.PrinterName = Globales.ConfigTickera.ImpresoraFactura
                ReImpNotaDevolucion.DefaultPageSettings.Margins = New Margins(0, 0, 0, 0)
                ReImpNotaDevolucion.OriginAtMargins = False
                ReImpNotaDevolucion.Print()

            Case UCase("Orden_De_Despacho") ' Orden de Despacho
                ProgressBar1.Value = 5
                PrintOrdenDespacho.PrinterSettings.PrinterName = Globales.ConfigTickera.ImpresoraFactura
                PrintOrdenDespacho.DefaultPageSettings.Margins = New Margins(0, 0, 0, 0)
                PrintOrdenDespacho.OriginAtMargins = False
                PrintOrdenDespacho.Print()

            Case UCase("Cotizacion") ' Cotizacion
                ProgressBar1.Value = 5
                PrintCotizacion.PrinterSettings.PrinterName = Globales.ConfigTickera.ImpresoraFactura
                PrintCotizacion.DefaultPageSettings.Margins = New Margins(0, 0, 0, 0)
                PrintCotizacion.OriginAtMargins = False
                PrintCotizacion.Print()

        End Select
        ProgressBar1.Value = 100
        ' The form lives for one print run. An exception thrown by Print skips this line and is
        ' caught by the Load handler instead.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Starts the print job automatically when the form loads, so Caso and the message must already
    ''' be set by then.
    ''' </summary>
    Private Async Sub Frm_PrintDocTicket_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Try
            ' Configurar barra de progreso
            ProgressBar1.Minimum = 0
            ProgressBar1.Maximum = 100
            ProgressBar1.Value = 0
            ' Awaiting the delay yields to the message loop, so the form can paint and stay
            ' responsive for three seconds before printing runs on the UI thread.
            Await Task.Delay(3000)
            EjecutarImpresion()
        Catch ex As Exception
            ' When an exception reaches here, such as a printer name that does not exist, the
            ' message is shown and the form closes, as it does after printing.
            MessageBox.Show("Error: " & ex.Message)
            Me.Close()
        End Try
    End Sub

End Class
