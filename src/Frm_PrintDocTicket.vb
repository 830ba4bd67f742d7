' Shows a small, fixed-size, topmost "printing" window with a progress bar and holds a set of
' PrintDocument components for different receipt types. The PrintPage handler here renders a
' merchant voucher: a header built from the Globales.ConfigTickera settings, then each line of
' tempMensajeVoucher in italics. Callers must set tempMensajeVoucher before starting the print,
' because the handler reads it while drawing. The progress bar moves to 20 after the header and to
' 90 after the message. Closing the form disposes it.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_PrintDocTicket
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent creates the progress bar and every PrintDocument, so the WithEvents
    ''' fields exist before any caller starts a print.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The components container is released only during explicit disposal. The base Dispose
            ' sits in Finally, so it runs even if releasing components throws.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.PrintVoucherMerchant = New System.Drawing.Printing.PrintDocument
        Me.PrintFactura = New System.Drawing.Printing.PrintDocument
        Me.PrintNotaEntrega = New System.Drawing.Printing.PrintDocument
        Me.PrintNotaCredito = New System.Drawing.Printing.PrintDocument
        Me.PrintNotaDevolucion = New System.Drawing.Printing.PrintDocument
        Me.ReImpFacturaNF = New System.Drawing.Printing.PrintDocument
        Me.ReImpNotaEntrega = New System.Drawing.Printing.PrintDocument
        Me.ReImpNotaCreditoNF = New System.Drawing.Printing.PrintDocument
        Me.ReImpNotaDevolucion = New System.Drawing.Printing.PrintDocument
        Me.PrintTicketSorteo = New System.Drawing.Printing.PrintDocument
        Me.PrintOrdenDespacho = New System.Drawing.Printing.PrintDocument
        Me.PrintCotizacion = New System.Drawing.Printing.PrintDocument
        Me.PrintTicketGenericoTextoSaltoLinea = New System.Drawing.Printing.PrintDocument
        Me.SuspendLayout()
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(2, 2)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(225, 21)
        Me.ProgressBar1.TabIndex = 0
        '
        'Frm_PrintDocTicket
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(229, 26)
        Me.ControlBox = False
        Me.Controls.Add(Me.ProgressBar1)
        Me.MaximumSize = New System.Drawing.Size(245, 65)
        Me.MinimumSize = New System.Drawing.Size(245, 65)
        Me.Name = "Frm_PrintDocTicket"
        Me.ShowInTaskbar = False
        Me.Text = "Imprimiendo..."
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' Calling Print on this document raises its PrintPage event, which the handler below services.
    ''' WithEvents is what lets that Handles clause attach.
    ''' </summary>
    Friend WithEvents PrintVoucherMerchant As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintFactura As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintNotaEntrega As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintNotaCredito As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintNotaDevolucion As System.Drawing.Printing.PrintDocument
    Friend WithEvents ReImpFacturaNF As System.Drawing.Printing.PrintDocument
    Friend WithEvents ReImpNotaEntrega As System.Drawing.Printing.PrintDocument
    Friend WithEvents ReImpNotaCreditoNF As System.Drawing.Printing.PrintDocument
    Friend WithEvents ReImpNotaDevolucion As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintTicketSorteo As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintOrdenDespacho As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintCotizacion As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintTicketGenericoTextoSaltoLinea As System.Drawing.Printing.PrintDocument

    Public DatosImpresion As New DataSet
    Public Caso As String
    ''' <summary>
    ''' This is the voucher body, with lines separated by CR/LF. The default empty string still
    ''' produces one empty split piece, so one blank italic line is drawn.
    ''' </summary>
    Public tempMensajeVoucher As String = ""
    ''' <summary>
    ''' Closing the window disposes the form and, through Dispose, its components container.
    ''' </summary>
    Private Sub Frm_PrintDocTicket_FormClosing(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub
    Private Sub PrintVoucherMerchant_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintVoucherMerchant.PrintPage
        Try
            Dim printFont3 As New Drawing.Font("Lucida Console", 8, FontStyle.Bold)
            Dim printFont2BOLD As New Drawing.Font("Lucida Console", 7, FontStyle.Bold)
            Dim printFont2 As New Drawing.Font("Lucida Console", 6)
            Dim printFont2Italic As New Drawing.Font("Lucida Console", 6, FontStyle.Italic)
            Dim printFontSerialesBOLD As New Drawing.Font("Lucida Console", 6, FontStyle.Bold)
            Dim printFontSeriales As New Drawing.Font("Lucida Console", 6)
            Dim nform As Double = e.MarginBounds.Top

            Dim altolinea As Integer = 0
            Dim altolineas As Integer = 0
            Dim desTemp As String = ""
            Dim anchoDescripcion As Integer = 0

            Dim desTemp2 As String = ""

            Dim Precio As Decimal = 0
            Dim Descripcion As String = ""

            Dim cantidadSerial As Integer = 0
            Dim Precioserial As Decimal = 0

            Dim DescContador As Integer = 0
            Dim stringTemp As String = ""

            Dim anchoMensaje As Double = 0
            Dim longitud As Double = 0

            Dim anchoPrint As Integer = 35

            Dim line As String = ""
            While (line.Length * printFont2.SizeInPoints < (Globales.ConfigTickera.PrinterPaperWidth + 20))
                line += "-"
            End While

            ' Drawing starts at a fixed 40 units down the page, and each header line advances the
            ' position by 12. For example, with all five address lines filled, the RIF line is at
            ' 40, the company at 52, the addresses at 64 through 112, the zip code at 124 and the
            ' spacer at 136. That leaves altolinea at 148.
            altolinea = 40

            e.Graphics.DrawString(Globales.ConfigTickera.PrinterRif, printFont2BOLD, System.Drawing.Brushes.Black, Globales.ConfigTickera.PositionX_PrinterRif, altolinea)
            altolinea += 12

            e.Graphics.DrawString(Globales.ConfigTickera.Printercompany, printFont2, System.Drawing.Brushes.Black, Globales.ConfigTickera.PositionX_Printercompany, altolinea)
            altolinea += 12

            ' An address line that is blank after trimming is neither drawn nor given vertical
            ' space, so the lines below it move up by 12 each.
            If Trim(Globales.ConfigTickera.PrinterAddress1) <> "" Then
                e.Graphics.DrawString(Globales.ConfigTickera.PrinterAddress1, printFont2, System.Drawing.Brushes.Black, Globales.ConfigTickera.PositionX_PrinterAddress1, altolinea)
                altolinea += 12
            End If

            If Trim(Globales.ConfigTickera.PrinterAddress2) <> "" Then
                e.Graphics.DrawString(Globales.ConfigTickera.PrinterAddress2, printFont2, System.Drawing.Brushes.Black, Globales.ConfigTickera.PositionX_PrinterAddress2, altolinea)
                altolinea += 12
            End If

            If Trim(Globales.ConfigTickera.PrinterAddress3) <> "" Then
                e.Graphics.DrawString(Globales.ConfigTickera.PrinterAddress3, printFont2, System.Drawing.Brushes.Black, Globales.ConfigTickera.PositionX_PrinterAddress3, altolinea)
                altolinea += 12
            End If

            If Trim(Globales.ConfigTickera.PrinterAddress4) <> "" Then
                e.Graphics.DrawString(Globales.ConfigTickera.PrinterAddress4, printFont2, System.Drawing.Brushes.Black, Globales.ConfigTickera.PositionX_PrinterAddress4, altolinea)
                altolinea += 12
            End If

            If Trim(Globales.ConfigTickera.PrinterAddress5) <> "" Then
                e.Graphics.DrawString(Globales.ConfigTickera.PrinterAddress5, printFont2, System.Drawing.Brushes.Black, Globales.ConfigTickera.PositionX_PrinterAddress5, altolinea)
                altolinea += 12
            End If

            e.Graphics.DrawString(Globales.ConfigTickera.PrinterZipCode, printFont2, System.Drawing.Brushes.Black, Globales.ConfigTickera.PositionX_PrinterZipCode, altolinea)
            altolinea += 12

            e.Graphics.DrawString("      ", printFont2, System.Drawing.Brushes.Black, 100, altolinea)
            altolinea += 12
            ' The progress bar on this form is the only feedback the user gets during printing. It
            ' is set at fixed points, not in proportion to the message length.
            Me.ProgressBar1.Value = 20

            ' Splitting on the line break leaves a stray line-feed on some pieces. The Replace
            ' below strips it so that it is not drawn.
            Dim lineas = tempMensajeVoucher.Split(vbCrLf)
            For i = 0 To lineas.Count - 1
                stringTemp = lineas(i).Replace(vbLf, "")
                longitud = stringTemp.Length
                anchoMensaje = longitud * printFont2Italic.SizeInPoints

                ' Each message line is drawn 10 units below the current position before the
                ' position advances by 10. With the full header above, the first line lands at 158
                ' and the next at 168. The X offset of 20 is fixed and does not come from the
                ' configuration.
                e.Graphics.DrawString(stringTemp, printFont2Italic, System.Drawing.Brushes.Black, 20, altolinea + 10)
                altolinea += 10

            Next


            Me.ProgressBar1.Value = 90

            ' HasMorePages is never set, so the handler produces a single page. Any message lines
            ' beyond the page bottom are drawn outside the printable area.
            printFont3.Dispose()
            printFont2BOLD.Dispose()
            printFont2.Dispose()
            printFont2Italic.Dispose()
            printFontSerialesBOLD.Dispose()
            printFontSeriales.Dispose()


        Catch ex As Exception

        End Try
    End Sub

End Class
