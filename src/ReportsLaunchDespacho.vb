' Loads a Crystal Reports template chosen by Globales.Reporte, binds it to the shared DataSet
' Globales.Data_Reporte, and prints it straight to the printer named in Impresora. All the work
' runs in the form's Load handler, so Impresora and both globals must be set before the form is
' shown. Each known report name loads its template, tries to set printer, half-letter paper and
' portrait, binds data, computes a page count from the second table, prints and closes the form.
' Any exception in those steps shows a message box and closes the form.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Public Class ReportsLaunchDespacho
    Public TOTALFACTURADO As Decimal
    Public TotalViaje As Decimal
    Public CodigoUnidad As String = ""
    Public PlacaUnidad As String = ""
    Public Unidad As String = ""
    Public CodigoRemolque As String = ""
    Public PlacaRemolque As String = ""
    Public Remolque As String = ""
    Public CodigoCamion As String = ""
    Public PlacaCamion As String = ""
    Public Camion As String = ""
    Public TelefonoCliente As String = ""
    Public DireccionCliente As String = ""
    Public TipoFactura As String = ""
    ''' <summary>
    ''' Printer name used both for the Crystal print options and for looking up the paper sizes that
    ''' printer offers; set it before the form loads.
    ''' </summary>
    Public Impresora As String
    ''' <summary>
    ''' Folder under the application's own directory holding the .rpt templates; the trailing
    ''' backslash lets file names be appended directly.
    ''' </summary>
    Dim rutaArchivos As String = My.Application.Info.DirectoryPath & "\Reportes\crystal\"


    Private Sub LaunchReportRates_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim Factura As New ReportDocument
        ' Only these two report names do any work; any other value falls to the empty Case Else
        ' and reaches disposal with nothing loaded.
        Select Case Globales.Reporte
            Case "Orden de Despacho"
                Try
                    ' The template is loaded first, so the options set below stay on it. Any
                    ' failure while choosing paper or orientation is swallowed: the printer name is
                    ' already set, and the report still prints on it with whatever options were set
                    ' before the failure.
                    Factura.Load(rutaArchivos & "OrdenDespacho.rpt")
                    Try
                        With Factura.PrintOptions
                            Dim newPrinter As New System.Drawing.Printing.PrinterSettings()
                            .PrinterName = Impresora
                            newPrinter.PrinterName = Impresora
                            Dim newPaperSize As New System.Drawing.Printing.PaperSize
                            Dim PagesPrinter = "MEDIA CARTA"
                            ' The paper list comes from a new PrinterSettings whose PrinterName is
                            ' the configured printer, so its sizes are that printer's. The first size
                            ' whose trimmed name equals "MEDIA CARTA" wins.
                            For i = 0 To newPrinter.PaperSizes.Count - 1
                                If newPrinter.PaperSizes.Item(i).PaperName.ToString().Trim().Equals(PagesPrinter.Trim) Then
                                    newPaperSize = newPrinter.PaperSizes.Item(i)
                                    Exit For
                                End If
                            Next
                            ' If no size matched, newPaperSize is still the default-constructed
                            ' PaperSize from above, and that object's RawKind is what gets
                            ' assigned.
                            .PaperSize = newPaperSize.RawKind
                            Factura.PrintOptions.PrinterName = Impresora
                            Factura.PrintOptions.PaperSize = newPaperSize.RawKind
                            Factura.PrintOptions.PaperOrientation = PaperOrientation.Portrait
                        End With
                    Catch

                    End Try
                    ' Data is bound after the print options, so the options apply to the
                    ' already-loaded template that this DataSet now fills.
                    Factura.SetDataSource(Globales.Data_Reporte)
                    Dim NumeroPaginas As Integer
                    ' Page count comes from the rows of the second table in the DataSet, at ten
                    ' rows per page. For example, 25 rows gives 25 \ 10 + 1 = 3, 10 rows gives 1,
                    ' and 20 rows gives 20 \ 10 + 1 = 3.
                    If Globales.Data_Reporte.Tables(1).Rows.Count > 10 Then
                        NumeroPaginas = (Globales.Data_Reporte.Tables(1).Rows.Count \ 10) + 1
                    Else
                        NumeroPaginas = 1
                    End If
                    CRTar.ReportSource = Factura
                    ' Prints one copy, uncollated, from page 1 through NumeroPaginas, without
                    ' showing a print dialog.
                    Factura.PrintToPrinter(1, False, 1, NumeroPaginas) 'Paginacion
                    Me.CRTar.Refresh()
                    Me.Close()
                Catch ex As Exception
                    MsgBox("Error Generando reporte: " & ex.Message, MsgBoxStyle.OkOnly)
                    Me.Close()
                End Try
            Case "Orden de Devolucion"
                Try
                    ' Same steps as the dispatch order, with the return-order template; the two
                    ' branches are copies, so a change to one usually needs the same change in the
                    ' other.
                    Factura.Load(rutaArchivos & "OrdenDevolucion.rpt")
                    Try
                        With Factura.PrintOptions
                            Dim newPrinter As New System.Drawing.Printing.PrinterSettings()
                            .PrinterName = Impresora
                            newPrinter.PrinterName = Impresora
                            Dim newPaperSize As New System.Drawing.Printing.PaperSize
                            Dim PagesPrinter = "MEDIA CARTA"
                            For i = 0 To newPrinter.PaperSizes.Count - 1
                                If newPrinter.PaperSizes.Item(i).PaperName.ToString().Trim().Equals(PagesPrinter.Trim) Then
                                    newPaperSize = newPrinter.PaperSizes.Item(i)
                                    Exit For
                                End If
                            Next
                            .PaperSize = newPaperSize.RawKind
                            Factura.PrintOptions.PrinterName = Impresora
                            Factura.PrintOptions.PaperSize = newPaperSize.RawKind
                            Factura.PrintOptions.PaperOrientation = PaperOrientation.Portrait
                        End With
                    Catch

                    End Try
                    Factura.SetDataSource(Globales.Data_Reporte)
                    Dim NumeroPaginas As Integer
                    If Globales.Data_Reporte.Tables(1).Rows.Count > 10 Then
                        NumeroPaginas = (Globales.Data_Reporte.Tables(1).Rows.Count \ 10) + 1
                    Else
                        NumeroPaginas = 1
                    End If
                    CRTar.ReportSource = Factura
                    Factura.PrintToPrinter(1, False, 1, NumeroPaginas) 'Paginacion
                    Me.CRTar.Refresh()
                    Me.Close()
                Catch ex As Exception
                    MsgBox("Error Generando reporte: " & ex.Message, MsgBoxStyle.OkOnly)
                    Me.Close()
                End Try
            Case Else

        End Select
        ' Runs after the Select on every path, including a failed load or an unknown report name,
        ' releasing the report document.
        Factura.Dispose()
        MyBase.Dispose()
        Me.Text = Globales.Reporte
    End Sub
End Class
