' Stand-in for the TfhkaNet fiscal printer driver (TfhkaNet.IF.TfhkaCommon, TfhkaNet.IF.VE.Tfhka,
' PrinterStatus and the S1..S8P printer data). No printer is driven: OpenFpCtrl opens the device
' file of the port named (and fails when it can't, e.g. COM1 on Linux), every command sent is
' appended to the printer log, and the status and printer data answer from the state those
' commands built. On open, the log's earlier Tfhka lines are replayed, so counters survive a
' restart the way a printer keeps them.
' Commands followed, as the program sends them: items "GF+t" / '"' / "#" (invoice), "GC+t" / "dt"
' (credit note) open a document; "GM-*" and "q-" discount the last item, or the subtotal after "3";
' "1nn" pays the rest and closes the document, "2nn"+amount pays part (closing once paid), a
' payment with no document open is ignored; "7" cancels; "800" text / "810" a non-fiscal
' document; "I0X" X report; "I0Z" Z report (resets the day); "i..", "y..", "0", "9..", "t" print
' only.
' Settings: EVSAZA_PRINTER_LOG = log file (default <temp>/evsaza_printer.log);
'           EVSAZA_PRINTER_TASAS = tax rates of codes 0..3 (default "0,16,9,7").
Imports System.IO
Imports System.Globalization

Namespace Global.TfhkaNet.[IF]
    Public Class PrinterStatus
        Public Property PrinterStatusCode As Integer
        Public Property PrinterStatusDescription As String = ""
        Public Property PrinterErrorCode As Integer
        Public Property PrinterErrorDescription As String = ""
        Public Property ErrorValidity As Boolean
    End Class

    Public Class TfhkaCommon
        Protected Class Estado
            Public Documento As Integer ' 0 none, 1 invoice, 2 credit note, 9 non-fiscal
            Public Bases(3) As Decimal, Pagado As Decimal, Articulos, Pagos As Integer, TasaUltima As Integer = -1
            Public Facturas, NotasCredito, NoFiscales, CierresZ, ReportesX As Integer
            Public FacturasHoy, NotasCreditoHoy, NoFiscalesHoy As Integer, VentasHoy As Decimal
        End Class
        Protected E As New Estado
        Private Puerto As Stream
        Private UltimoError As Integer
        Protected Shared ReadOnly Log As String = If(Environment.GetEnvironmentVariable("EVSAZA_PRINTER_LOG"), Path.Combine(Path.GetTempPath(), "evsaza_printer.log"))
        Protected Shared ReadOnly Tasas As Decimal() = If(Environment.GetEnvironmentVariable("EVSAZA_PRINTER_TASAS"), "0,16,9,7").Split(","c).Select(Function(t) Decimal.Parse(t, CultureInfo.InvariantCulture)).ToArray()

        Public Function OpenFpCtrl(ByVal lpPortName As String) As Boolean
            CloseFpCtrl()
            Try
                Puerto = File.Open(lpPortName, FileMode.Open, FileAccess.ReadWrite)
            Catch
                Puerto = Nothing : Return False
            End Try
            E = New Estado
            If File.Exists(Log) Then
                For Each l In File.ReadAllLines(Log)
                    Dim c = l.Split({vbTab(0)}, 3)
                    If c.Length = 3 AndAlso c(1) = "Tfhka" Then Ejecutar(c(2))
                Next
            End If
            Return True
        End Function

        Public Function CloseFpCtrl() As Boolean
            If Puerto IsNot Nothing Then Puerto.Close()
            Puerto = Nothing
            Return True
        End Function

        ''' <summary>
        ''' True as soon as the device file has opened, with nothing sent or read. TfhkaNet's
        ''' CheckFPrinter asks the printer on the port and returns False when it gives no answer.
        ''' </summary>
        Public Function CheckFPrinter() As Boolean
            Return Puerto IsNot Nothing
        End Function

        Public Function SendCmd(ByVal cmd As String) As Boolean
            If Not CheckFPrinter() Then UltimoError = 137 : Return False
            File.AppendAllText(Log, Now.ToString("yyyy-MM-dd HH:mm:ss") & vbTab & "Tfhka" & vbTab & cmd & vbLf)
            UltimoError = Ejecutar(cmd)
            Return UltimoError = 0
        End Function

        Public Function GetPrinterStatus() As PrinterStatus
            Dim s As New PrinterStatus With {.ErrorValidity = CheckFPrinter(), .PrinterErrorCode = If(CheckFPrinter(), UltimoError, 137)}
            If s.ErrorValidity Then s.PrinterStatusCode = If(E.Documento = 0, 4, If(E.Documento = 9, 6, 5))
            s.PrinterStatusDescription = If(s.PrinterStatusCode = 4, "En espera", If(s.PrinterStatusCode = 5, "Documento fiscal abierto", If(s.PrinterStatusCode = 6, "Documento no fiscal abierto", "")))
            Select Case s.PrinterErrorCode
                Case 0 : s.PrinterErrorDescription = "Sin error"
                Case 84 : s.PrinterErrorDescription = "Tasa invalida"
                Case 92 : s.PrinterErrorDescription = "Comando desconocido"
                Case 137 : s.PrinterErrorDescription = "Sin respuesta de la impresora"
                Case Else : s.PrinterErrorDescription = "Comando o valor invalido"
            End Select
            Return s
        End Function

        Protected Sub Conectada()
            If Not CheckFPrinter() Then Throw New IOException("El puerto de la impresora fiscal no esta abierto.")
        End Sub

        Protected Function Total() As Decimal
            Return Math.Round(Enumerable.Range(0, 4).Sum(Function(i) E.Bases(i) * (1 + Tasas(i) / 100)), 2)
        End Function

        ''' <summary>Applies one command to the state; returns the error code (0 = done).</summary>
        Private Function Ejecutar(ByVal c As String) As Integer
            Try
                If c.StartsWith("GF+") OrElse c.StartsWith("GC+") Then
                    Dim p = c.Substring(4).Split("|"c)
                    Return Item(If(c(1) = "F"c, 1, 2), AscW(c(3)) - 48, Num(p(0)), Num(p(2)))
                ElseIf c.Length > 1 AndAlso " !""#".Contains(c(0)) Then
                    Return ItemFijo(1, AscW(c(0)) - 32, c.Substring(1))
                ElseIf c.Length > 2 AndAlso c(0) = "d"c AndAlso Char.IsDigit(c(1)) Then
                    Return ItemFijo(2, AscW(c(1)) - 48, c.Substring(2))
                ElseIf c.StartsWith("GM-*") Then
                    Return Descuento(Num(c.Substring(4)))
                ElseIf c.StartsWith("q-") Then
                    Return Descuento(Num(c.Substring(2)) / 100)
                ElseIf c Like "1##" Then
                    Return Pagar(Total() - E.Pagado)
                ElseIf c Like "2##*#" Then
                    Return Pagar(Num(c.Substring(3)) / 100)
                End If
                Select Case c
                    Case "3"
                        If E.Documento <> 1 AndAlso E.Documento <> 2 Then Return 80
                        E.TasaUltima = -1
                    Case "7"
                        If E.Documento <> 9 Then Limpiar()
                    Case "810"
                        If E.Documento <> 9 Then Return 80
                        Cerrar()
                    Case "I0X"
                        If E.Documento <> 0 Then Return 80
                        E.ReportesX += 1
                    Case "I0Z"
                        If E.Documento <> 0 Then Return 80
                        E.CierresZ += 1 : E.FacturasHoy = 0 : E.NotasCreditoHoy = 0 : E.NoFiscalesHoy = 0 : E.VentasHoy = 0
                    Case Else
                        If c.StartsWith("800") Then
                            If E.Documento = 0 Then E.Documento = 9
                            If E.Documento <> 9 Then Return 80
                        ElseIf Not (c = "0" OrElse c = "t" OrElse c.StartsWith("i") OrElse c.StartsWith("y") OrElse c.StartsWith("9")) Then
                            Return 92
                        End If
                End Select
                Return 0
            Catch
                Return 80
            End Try
        End Function

        Private Shared Function Num(ByVal s As String) As Decimal
            Return Decimal.Parse(s.Replace(","c, "."c), CultureInfo.InvariantCulture)
        End Function

        ''' <summary>Price of 9 integer digits, an optional comma and 2 decimals, then quantity of 9 + 3, then text.</summary>
        Private Function ItemFijo(ByVal Doc As Integer, ByVal Tasa As Integer, ByVal s As String) As Integer
            Dim LP = If(s(9) = ","c, 12, 11)
            Dim Precio = Num(s.Substring(0, LP)) / If(LP = 11, 100, 1)
            s = s.Substring(LP)
            Dim LC = If(s(9) = ","c, 13, 12)
            Return Item(Doc, Tasa, Precio, Num(s.Substring(0, LC)) / If(LC = 12, 1000, 1))
        End Function

        Private Function Item(ByVal Doc As Integer, ByVal Tasa As Integer, ByVal Precio As Decimal, ByVal Cantidad As Decimal) As Integer
            If E.Documento <> 0 AndAlso E.Documento <> Doc Then Return 80
            If Tasa < 0 OrElse Tasa > 3 Then Return 84
            E.Documento = Doc : E.Bases(Tasa) += Precio * Cantidad : E.Articulos += 1 : E.TasaUltima = Tasa
            Return 0
        End Function

        Private Function Descuento(ByVal Monto As Decimal) As Integer
            If E.Articulos = 0 OrElse E.Documento = 9 Then Return 80
            If E.TasaUltima >= 0 Then
                E.Bases(E.TasaUltima) -= Monto
            Else
                Dim Suma = E.Bases.Sum()
                If Suma <= 0 Then Return 80
                For i = 0 To 3 : E.Bases(i) -= Monto * E.Bases(i) / Suma : Next
            End If
            Return 0
        End Function

        Private Function Pagar(ByVal Monto As Decimal) As Integer
            If E.Documento <> 1 AndAlso E.Documento <> 2 Then Return 0
            E.Pagado += Monto : E.Pagos += 1
            If E.Pagado >= Total() Then Cerrar()
            Return 0
        End Function

        Private Sub Cerrar()
            Select Case E.Documento
                Case 1 : E.Facturas += 1 : E.FacturasHoy += 1 : E.VentasHoy += Total()
                Case 2 : E.NotasCredito += 1 : E.NotasCreditoHoy += 1
                Case 9 : E.NoFiscales += 1 : E.NoFiscalesHoy += 1
            End Select
            Limpiar()
        End Sub

        Private Sub Limpiar()
            E.Documento = 0 : E.Bases = New Decimal(3) {} : E.Pagado = 0 : E.Articulos = 0 : E.Pagos = 0 : E.TasaUltima = -1
        End Sub
    End Class
End Namespace

Namespace Global.TfhkaNet.[IF].VE
    Public Class Tfhka
        Inherits TfhkaCommon

        Public Function GetS1PrinterData() As S1PrinterData
            Conectada()
            ' CurrentPrinterDateTime is this computer's clock here, where the driver reports the
            ' printer's own clock. CashierNumber, LastDebitNoteNumber and
            ' QuantityOfDebitNotesToday are never set, so they read 0.
            Return New S1PrinterData With {.AuditReportsCounter = E.ReportesX, .CurrentPrinterDateTime = Now, .DailyClosureCounter = E.CierresZ,
                .LastInvoiceNumber = E.Facturas, .LastCreditNoteNumber = E.NotasCredito, .LastNonFiscalDocNumber = E.NoFiscales,
                .QuantityOfInvoicesToday = E.FacturasHoy, .QuantityOfCreditNotesToday = E.NotasCreditoHoy,
                .QuantityNonFiscalDocuments = E.NoFiscalesHoy, .TotalDailySales = E.VentasHoy}
        End Function

        ''' <summary>State of the open fiscal document; all zero when none is open.</summary>
        Public Function GetS2PrinterData() As S2PrinterData
            Conectada()
            If E.Documento <> 1 AndAlso E.Documento <> 2 Then Return New S2PrinterData
            Dim Bases = E.Bases.Sum()
            Return New S2PrinterData With {.Condition = 1, .TypeDocument = E.Documento, .QuantityArticles = E.Articulos, .NumberPaymentsMade = E.Pagos,
                .SubTotalBases = Bases, .SubTotalTax = Total() - Math.Round(Bases, 2), .AmountPayable = Total() - E.Pagado}
        End Function

        Public Function GetS5PrinterData() As S5PrinterData
            Conectada()
            ' AuditMemoryFreeCapacity and AuditMemoryTotalCapacity are never set and read 0,
            ' whereas the driver reports the audit memory of the printer.
            Return New S5PrinterData With {.AuditMemoryNumber = E.CierresZ, .NumberRegisteredDocuments = E.Facturas + E.NotasCredito}
        End Function
    End Class

    ''' <summary>Printer counters; the machine number and RIF are not programmed in the stand-in.</summary>
    Public Class S1PrinterData
        Public AuditReportsCounter, CashierNumber, DailyClosureCounter, LastCreditNoteNumber, LastDebitNoteNumber, LastInvoiceNumber As Integer
        Public LastNonFiscalDocNumber, QuantityNonFiscalDocuments, QuantityOfCreditNotesToday, QuantityOfDebitNotesToday, QuantityOfInvoicesToday As Integer
        Public CurrentPrinterDateTime As Date
        Public RegisteredMachineNumber As String = ""
        Public RIF As String = ""
        Public TotalDailySales As Decimal
    End Class

    Public Class S2PrinterData
        Public AmountPayable, SubTotalBases, SubTotalTax As Decimal
        Public Condition, DataDummy, NumberPaymentsMade, QuantityArticles, TypeDocument As Integer
    End Class

    Public Class S5PrinterData
        Public AuditMemoryFreeCapacity, AuditMemoryNumber, AuditMemoryTotalCapacity, NumberRegisteredDocuments As Integer
        Public RegisteredMachineNumber As String = ""
        Public RIF As String = ""
    End Class

    ''' <summary>
    ''' S3, S4, S8E and S8P have no members in this stub, unlike the driver's classes of the same
    ''' names, which carry data read from the printer.
    ''' </summary>
    Public Class S3PrinterData
    End Class

    Public Class S4PrinterData
    End Class

    Public Class S8EPrinterData
    End Class

    Public Class S8PPrinterData
    End Class
End Namespace
