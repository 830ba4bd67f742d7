' Builds one Crystal Reports document for the key held in Reporte, then shows it in the CRTar
' viewer, sends it to the printer, or writes it as a PDF or Excel file to the voucher folder. The
' Load handler works in two passes. First it collapses the LOTES rows of the free-form documents
' to one row per line. Then a large Select loads the matching template, blanks its parameters,
' binds Data_Reporte and fills company, user, currency and document values. Several cases read
' live values from the payment, credit note, debit note and expense screens, or from counters in
' stf, so those must hold the current document when this form loads. ImprimirSinMostrar repeats
' the card-terminal exports on a local document, and FormClosing releases the form's own document.
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing

''' <summary>
''' This form shows one report, chosen by Reporte, in the Crystal viewer. It loads the template from
''' rutaArchivos, binds it to Data_Reporte, fills company parameters from ConfigEmpresa, and then
''' either previews it, prints it when ConfigPOS.ImprimirDocAuto is set, or exports it to disk.
''' </summary>
Public Class ReportsLaunch

    ''' <summary>
    ''' The customer phone and address are set by the caller before showing the form. Only the
    ''' collection receipt prints them. The phone also names the exported batch file in
    ''' ImprimirSinMostrar.
    ''' </summary>
    Public TelefonoCliente As String = ""
    Public DireccionCliente As String = ""
    ''' <summary>
    ''' This is filled only by the invoice reprint, from the stored credit flag, and passed as
    ''' TipoDocumento.
    ''' </summary>
    Public TipoFactura As String = ""
    Public Impresora As String
    ''' <summary>
    ''' This currency goes to the quotation, delivery and free-form templates that do not read
    ''' MonedaFE from the header. Callers override the "USD" default before showing the form.
    ''' </summary>
    Public MonedaReporte As String = "USD"
    ''' <summary>
    ''' Templates and the logo file are looked up in the Reportes\crystal folder under the
    ''' application directory. ConfigPOS.LogoReportes is a file name relative to this folder.
    ''' </summary>
    Dim rutaArchivos As String = My.Application.Info.DirectoryPath & "\Reportes\crystal\"
    ''' <summary>
    ''' A single document per form instance is used. Each case loads its own template into it before
    ''' binding.
    ''' </summary>
    Private CRDocument As New CrystalDecisions.CrystalReports.Engine.ReportDocument

    ''' <summary>
    ''' InitializeComponent builds the designer controls, CRTar among them. Every case in the Load
    ''' handler and in ImprimirSinMostrar assigns CRTar.ReportSource, so this call must finish
    ''' before either runs, or each case fails on a missing viewer.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' This handler runs the whole report build when the form loads. It first reshapes the lot
    ''' table for the free-form documents, then loads and fills the template for Reporte, and
    ''' finally disposes the form after an automatic print.
    ''' </summary>
    Private Sub LaunchReportRates_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' The voucher folder step comes before the Select, so it runs for every report key,
        ' including the sales documents and closings that never export anything to that folder.
        Try
            ' The voucher folder is created here for the card-terminal exports. A failure is
            ' ignored, and a later export to that folder then fails with its own message.
            Call CrearDirectorio(stf.RutaVoucher)
        Catch ex As Exception

        End Try

        ' This pass changes the LOTES table inside Data_Reporte itself rather than a copy. Once
        ' the form has loaded, the dataset the caller filled therefore holds the regrouped rows,
        ' not the original one-row-per-lot table.
        Try

            ' This first pass only rewrites the lot table for the free-form documents. It is
            ' skipped when ConfigPOS.ReporteSerialLoteFactura is True, and then each lot keeps its
            ' own row. Any failure in this block is ignored, and the report is built from LOTES as
            ' it stood.
            Select Case Reporte

                Case "FormaLibre_Factura", "FormaLibre_NotaEntrega", "OrdenDeEntrega", "ReImpresion_FormaLibre_Factura",
                    "ReImpresion_FormaLibre_NotaDeEntrega", "ReImpresion_OrdenDeEntrega"

                    ' Invoices, delivery notes and delivery orders group by NroLineaFactura and
                    ' write NumFactura. Credit notes and debit notes use their own line and number
                    ' columns in the cases below. LOTES must carry the column names that match the
                    ' document type, or the Field calls throw.
                    If ConfigPOS.ReporteSerialLoteFactura = False Then

                        ' tb_Lotes is the LOTES table object, not a copy. The query below is only
                        ' evaluated when the For Each enumerates it, so the LOTES rows must still
                        ' be present at that point. That is why LOTES is cleared only after the
                        ' loop has read every group.
                        Dim tb_Lotes As DataTable = Data_Reporte.Tables("LOTES")

                        Dim datos = From fila In tb_Lotes _
                            Group By nroLineaFactura = fila.Field(Of Integer)("NroLineaFactura"), codArticulo = fila.Field(Of String)("CodArticulo") _
                            Into lotes = Group _
                            Select New With {.NroLineaFactura = nroLineaFactura, .CodArticulo = codArticulo, .LotesConcatenados = String.Join(", ", lotes.Select(Function(l) l.Field(Of String)("Lote") + " Cant:" + FormatNumber(l.Field(Of Decimal)("Cantidad"), ConfigPOS.Interfaces.NumDecimalesCantidad)))}


                        ' The target table has the same columns as LOTES, but each new row only
                        ' sets the document number, line number, article and joined lot text.
                        ' Every other LOTES column keeps its default in the merged rows. After the
                        ' loop, LOTES is emptied and refilled from this table, so the template
                        ' sees one row per line instead of one per lot.
                        Dim CamposCopiados As DataTable = New DataTable

                        'Copiamos la estructura de la consulta origen
                        CamposCopiados = tb_Lotes.Clone

                        ' One variable holds each new row in turn. NewRow creates a fresh row on
                        ' every pass, so rows already added to CamposCopiados are never
                        ' overwritten by the next group.
                        Dim nuevaFila As DataRow

                        'Agregamos los registros a nuestra tabla destino
                        For Each lote In datos

                            ' NewRow gives a row shaped like the clone, with its column defaults.
                            ' Rows.Add below is where the clone's constraints, such as a required
                            ' column left unset, would throw. That throw comes before LOTES is
                            ' cleared, so LOTES keeps its original rows in that case.
                            nuevaFila = CamposCopiados.NewRow
                            ' The document number is taken from the first row of HDR for every
                            ' grouped row. If HDR has no rows, this throws and the whole
                            ' regrouping is dropped by the outer empty Catch.
                            nuevaFila.Item("NumFactura") = Data_Reporte.Tables("HDR").Rows(0)("NumFactura")
                            nuevaFila.Item("NroLineaFactura") = lote.NroLineaFactura
                            nuevaFila.Item("CodArticulo") = lote.CodArticulo
                            ' The Lote column now holds the joined text for the whole group
                            ' instead of a single lot code, so the template prints every lot of an
                            ' invoice line in one field.
                            nuevaFila.Item("Lote") = lote.LotesConcatenados
                            ' Groups come out in the order in which their first row appears in
                            ' LOTES, so the rebuilt table keeps the line order the rows had before
                            ' the regrouping.
                            CamposCopiados.Rows.Add(nuevaFila)

                        Next

                        'Limpiamos a la tabla LOTES para posteriormente agregar los datos de la copiada

                        Data_Reporte.Tables("LOTES").Clear()

                        'Merge nos devuelve los valores de la tabla origen a nuestra 
                        'tabla destino
                        Data_Reporte.Tables("LOTES").Merge(CamposCopiados)

                    End If

                Case "FormaLibre_NotaCredito", "ReImpresion_FormaLibre_NotaCredito"

                    If ConfigPOS.ReporteSerialLoteFactura = False Then

                        ' This is the same regrouping as for invoices, keyed on NroLineaNotaCred
                        ' and writing NumNota from HDR.
                        Dim tb_Lotes As DataTable = Data_Reporte.Tables("LOTES")

                        ' With no LOTES rows, the query yields no groups, so the loop adds nothing
                        ' and HDR is never read. LOTES is then cleared and merged with an empty
                        ' table, which leaves it empty as before. The same holds in the invoice
                        ' and debit note blocks.
                        Dim datos = From fila In tb_Lotes _
                            Group By NroLineaNotaCred = fila.Field(Of Integer)("NroLineaNotaCred"), codArticulo = fila.Field(Of String)("CodArticulo") _
                            Into lotes = Group _
                            Select New With {.NroLineaNotaCred = NroLineaNotaCred, .CodArticulo = codArticulo, .LotesConcatenados = String.Join(", ", lotes.Select(Function(l) l.Field(Of String)("Lote") + " Cant:" + FormatNumber(l.Field(Of Decimal)("Cantidad"), ConfigPOS.Interfaces.NumDecimalesCantidad)))}


                        ' The table built by New is replaced at once by the schema clone of LOTES,
                        ' so the merge further down adds rows whose columns match LOTES in name
                        ' and type.
                        Dim CamposCopiados As DataTable = New DataTable

                        'Copiamos la estructura de la consulta origen
                        CamposCopiados = tb_Lotes.Clone

                        Dim nuevaFila As DataRow

                        'Agregamos los registros a nuestra tabla destino
                        For Each lote In datos

                            ' Because the grouping key includes CodArticulo, two different
                            ' articles on the same credit note line stay in two separate rows,
                            ' each with its own joined lot text.
                            nuevaFila = CamposCopiados.NewRow
                            ' Credit note rows take NumNota from the first HDR row. HDR must carry
                            ' that column for credit notes.
                            nuevaFila.Item("NumNota") = Data_Reporte.Tables("HDR").Rows(0)("NumNota")
                            nuevaFila.Item("NroLineaNotaCred") = lote.NroLineaNotaCred
                            nuevaFila.Item("CodArticulo") = lote.CodArticulo
                            nuevaFila.Item("Lote") = lote.LotesConcatenados
                            CamposCopiados.Rows.Add(nuevaFila)

                        Next

                        'Limpiamos a la tabla LOTES para posteriormente agregar los datos de la copiada

                        Data_Reporte.Tables("LOTES").Clear()

                        'Merge nos devuelve los valores de la tabla origen a nuestra 
                        'tabla destino
                        Data_Reporte.Tables("LOTES").Merge(CamposCopiados)

                    End If


                ' Debit notes repeat the credit note steps but read their line number from
                ' NroLineaNotaDebito. A LOTES table built with credit note columns makes Field
                ' throw here, before the Clear, so the debit note keeps one LOTES row per lot.
                Case "FormaLibre_NotaDebito", "ReImpresion_FormaLibre_NotaDebito"

                    If ConfigPOS.ReporteSerialLoteFactura = False Then

                        ' This is the same regrouping again, keyed on NroLineaNotaDebito and
                        ' writing NumNota from HDR.
                        Dim tb_Lotes As DataTable = Data_Reporte.Tables("LOTES")

                        ' Cantidad is read as Decimal here too, so a quantity column of another
                        ' type throws InvalidCastException and this block stops before LOTES is
                        ' touched.
                        Dim datos = From fila In tb_Lotes _
                            Group By NroLineaNotaDebito = fila.Field(Of Integer)("NroLineaNotaDebito"), codArticulo = fila.Field(Of String)("CodArticulo") _
                            Into lotes = Group _
                            Select New With {.NroLineaNotaDebito = NroLineaNotaDebito, .CodArticulo = codArticulo, .LotesConcatenados = String.Join(", ", lotes.Select(Function(l) l.Field(Of String)("Lote") + " Cant:" + FormatNumber(l.Field(Of Decimal)("Cantidad"), ConfigPOS.Interfaces.NumDecimalesCantidad)))}


                        Dim CamposCopiados As DataTable = New DataTable

                        'Copiamos la estructura de la consulta origen
                        CamposCopiados = tb_Lotes.Clone

                        Dim nuevaFila As DataRow

                        'Agregamos los registros a nuestra tabla destino
                        For Each lote In datos

                            nuevaFila = CamposCopiados.NewRow
                            ' Debit note rows also take NumNota from the first HDR row. HDR must
                            ' carry that column for debit notes, and an HDR without rows ends the
                            ' regrouping before LOTES is cleared.
                            nuevaFila.Item("NumNota") = Data_Reporte.Tables("HDR").Rows(0)("NumNota")
                            nuevaFila.Item("NroLineaNotaDebito") = lote.NroLineaNotaDebito
                            nuevaFila.Item("CodArticulo") = lote.CodArticulo
                            nuevaFila.Item("Lote") = lote.LotesConcatenados
                            CamposCopiados.Rows.Add(nuevaFila)

                        Next

                        'Limpiamos a la tabla LOTES para posteriormente agregar los datos de la copiada

                        Data_Reporte.Tables("LOTES").Clear()

                        'Merge nos devuelve los valores de la tabla origen a nuestra 
                        'tabla destino
                        Data_Reporte.Tables("LOTES").Merge(CamposCopiados)

                    End If

            End Select

        Catch ex As Exception

        End Try

        ' Reporte is tested again here, so the free-form keys pass through both Select blocks:
        ' first the regrouping, then the template build. A key that matches no case leaves the
        ' viewer empty, but it still reaches the auto-print disposal and the window title below.
        Select Case Reporte

            ''VENTAS
            ' FACTURA
            Case "Factura"

                ' Each case has its own Try. After a caught failure, execution still continues to
                ' the disposal check and the window title after this Select, even when the case
                ' has already called Me.Close.
                Try

                    Dim Opciones2 As PrintOptions = CRDocument.PrintOptions
                    Dim Pr2 As New PrinterSettings

                    Try
                        ' A bad or missing printer name is ignored, so the report can still be
                        ' previewed. The printer only matters when ConfigPOS.ImprimirDocAuto sends
                        ' the document to it.
                        Opciones2.PrinterName = ConfigCaja.ImpresoraReportesCRT
                        CRDocument.PrintOptions.PrinterName = ConfigCaja.ImpresoraReportesCRT
                        ' Only the Factura and NotaCredito cases and their two reprints set
                        ' portrait orientation. The free-form, receipt and listing cases leave the
                        ' orientation to whatever the template holds.
                        CRDocument.PrintOptions.PaperOrientation = PaperOrientation.Portrait

                    Catch ex As Exception

                    End Try

                    ' rutaArchivos already ends in a backslash, so the path is the template folder
                    ' plus the file name. A missing or unreadable file makes Load throw, and this
                    ' case then shows the error and closes the form.
                    CRDocument.Load(rutaArchivos & "Factura.rpt")

                    ' Every parameter the template declares is given a blank value before binding
                    ' and its real value after SetDataSource. A parameter added to the template
                    ' needs an entry in both lists here, or the report asks for it or fails to
                    ' show.
                    CRDocument.SetParameterValue("Compañia", "")
                    CRDocument.SetParameterValue("Rif", "")
                    CRDocument.SetParameterValue("Direccion", "")
                    CRDocument.SetParameterValue("Telefono", "")
                    CRDocument.SetParameterValue("Web", "")
                    CRDocument.SetParameterValue("Correo", "")
                    CRDocument.SetParameterValue("TipoDocumento", "")
                    CRDocument.SetParameterValue("Documento", "")
                    CRDocument.SetParameterValue("RutaLogo", "")
                    ' MonedaReporte is blanked like the company fields, although this case takes
                    ' its final value from MonedaFE in HDR and not from the form field of the same
                    ' name.
                    CRDocument.SetParameterValue("MonedaReporte", "")
                    ' Binding comes after Load and before the real parameter values. Load replaces
                    ' the whole report definition, so calling SetDataSource earlier would only
                    ' bind the template that Load then discards.
                    CRDocument.SetDataSource(Data_Reporte)

                    ' The company block is the same in most cases: name, tax id, address, web,
                    ' mail and ConfigEmpresa.Telefono1 as the phone. No other company phone number
                    ' reaches any template in this form.
                    CRDocument.SetParameterValue("Compañia", ConfigEmpresa.Compañia)
                    CRDocument.SetParameterValue("Rif", ConfigEmpresa.Rif)
                    CRDocument.SetParameterValue("Direccion", ConfigEmpresa.Direccion)
                    CRDocument.SetParameterValue("Telefono", ConfigEmpresa.Telefono1)
                    CRDocument.SetParameterValue("Web", ConfigEmpresa.Web)
                    CRDocument.SetParameterValue("Correo", ConfigEmpresa.Correo)
                    ' For a new invoice, the cash or credit label is read from the payment form's
                    ' state. Frm_Pago must still hold this sale's choice when the report opens.
                    ' Reprints read the stored flag instead.
                    CRDocument.SetParameterValue("TipoDocumento", If(Frm_Pago.Btn_Contado.Checked = True, "CONTADO", "CREDITO"))
                    ' ORIGINAL marks a first printing. The reprint cases pass COPIA to the same
                    ' templates, so this parameter is the only thing that tells the two printings
                    ' apart on paper.
                    CRDocument.SetParameterValue("Documento", "ORIGINAL")
                    ' RutaLogo is a full file path built from the template folder and
                    ' ConfigPOS.LogoReportes. When that setting is empty, the parameter is just
                    ' the folder path ending in a backslash.
                    CRDocument.SetParameterValue("RutaLogo", rutaArchivos & ConfigPOS.LogoReportes)
                    ' MonedaFE is read from the first HDR row as an Object and passed on
                    ' unchanged. An HDR table with no rows throws here, and this case closes the
                    ' form with the error.
                    CRDocument.SetParameterValue("MonedaReporte", Data_Reporte.Tables("HDR").Rows(0)("MonedaFE"))

                    ' The viewer is given the document before printing, so the same filled
                    ' document serves both the on-screen preview and the automatic print.
                    CRTar.ReportSource = CRDocument
                    If ConfigPOS.ImprimirDocAuto = True Then
                        ' With the first and last page both 1, automatic printing of this invoice
                        ' stops after page one, whatever the length of the rendered document.
                        CRDocument.PrintToPrinter(1, False, 1, 1)
                    End If
                    ' Refresh redraws the viewer from the filled document. It runs whether or not
                    ' the automatic print above took place.
                    CRTar.Refresh()

                Catch ex As Exception
                    ' In this case, any error after loading shows its text and closes the form.
                    ' Cases that end in an empty Catch leave the form open instead.
                    MsgBox("Error Generando reporte: " & ex.Message)
                    ' Closing from inside the Load handler ends this form. The code after this
                    ' Select still runs before the handler returns.
                    Me.Close()
                End Try


        ' NOTA DE CREDITO
            Case "NotaCredito"


                ' This case follows the invoice case but adds TotalFacturaOriginal and sets no
                ' TipoDocumento parameter. The credit note template therefore gets no cash or
                ' credit label from this form.
                Try

                    Dim Opciones2 As PrintOptions = CRDocument.PrintOptions
                    Dim Pr2 As New PrinterSettings

                    Try
                        Opciones2.PrinterName = ConfigCaja.ImpresoraReportesCRT
                        CRDocument.PrintOptions.PrinterName = ConfigCaja.ImpresoraReportesCRT
                        CRDocument.PrintOptions.PaperOrientation = PaperOrientation.Portrait

                    Catch ex As Exception

                    End Try

                    ' New credit notes and their reprints load the same NotaCredito.rpt. Only the
                    ' Documento mark and the source of TotalFacturaOriginal differ between the two
                    ' cases.
                    CRDocument.Load(rutaArchivos & "NotaCredito.rpt")

                    CRDocument.SetParameterValue("Compañia", "")
                    CRDocument.SetParameterValue("Rif", "")
                    CRDocument.SetParameterValue("Direccion", "")
                    CRDocument.SetParameterValue("Telefono", "")
                    CRDocument.SetParameterValue("Web", "")
                    CRDocument.SetParameterValue("Correo", "")
                    CRDocument.SetParameterValue("Documento", "")
                    CRDocument.SetParameterValue("RutaLogo", "")
                    CRDocument.SetParameterValue("MonedaReporte", "")
                    ' TotalFacturaOriginal gets a numeric 0 as its placeholder rather than empty
                    ' text, matching the numeric sum that replaces it after binding.
                    CRDocument.SetParameterValue("TotalFacturaOriginal", 0)
                    CRDocument.SetDataSource(Data_Reporte)

                    CRDocument.SetParameterValue("Compañia", ConfigEmpresa.Compañia)
                    CRDocument.SetParameterValue("Rif", ConfigEmpresa.Rif)
                    CRDocument.SetParameterValue("Direccion", ConfigEmpresa.Direccion)
                    CRDocument.SetParameterValue("Telefono", ConfigEmpresa.Telefono1)
                    CRDocument.SetParameterValue("Web", ConfigEmpresa.Web)
                    CRDocument.SetParameterValue("Correo", ConfigEmpresa.Correo)
                    CRDocument.SetParameterValue("Documento", "ORIGINAL")
                    CRDocument.SetParameterValue("RutaLogo", rutaArchivos & ConfigPOS.LogoReportes)
                    CRDocument.SetParameterValue("MonedaReporte", Data_Reporte.Tables("HDR").Rows(0)("MonedaFE"))
                    ' The original invoice total is taken from the invoice loaded in the credit
                    ' note screen: Total plus TotalRetenciones. For example, 100 + 12 gives 112.
                    ' Both values are added as Objects, so a null in either one throws and the
                    ' form closes with the error.
                    CRDocument.SetParameterValue("TotalFacturaOriginal", Frm_NotaCredito.DatosFactura.Tables(0).Rows(0)("Total") + Frm_NotaCredito.DatosFactura.Tables(0).Rows(0)("TotalRetenciones"))

                    CRTar.ReportSource = CRDocument
                    If ConfigPOS.ImprimirDocAuto = True Then
                        CRDocument.PrintToPrinter(1, False, 1, 1)
                    End If
                    CRTar.Refresh()

                Catch ex As Exception
                    MsgBox("Error Generando reporte: " & ex.Message)
                    Me.Close()
                End Try

            ' FACTURA SIN FACTURAR
            Case "FormaLibre_FacturaNF"

                ' Failures in this case show their text, and the form stays open with whatever
                ' the viewer already holds.
                Try

                    Dim Opciones3 As PrintOptions = CRDocument.PrintOptions
                    Dim Pr3 As New PrinterSettings

                    Try
                        Opciones3.PrinterName = ConfigCaja.ImpresoraReportesCRT
                        CRDocument.PrintOptions.PrinterName = ConfigCaja.ImpresoraReportesCRT
                    Catch ex As Exception

                    End Try

                    ' The non-fiscal invoice loads a single template, with no FISCAL or Terceros
                    ' choice, unlike the free-form invoice further down.
                    CRDocument.Load(rutaArchivos & "FormaLibre_FacturaNF.rpt")

                    CRDocument.SetParameterValue("Compañia", "")
                    CRDocument.SetParameterValue("Rif", "")
                    CRDocument.SetParameterValue("Direccion", "")
                    CRDocument.SetParameterValue("Telefono", "")
                    CRDocument.SetParameterValue("Web", "")
                    CRDocument.SetParameterValue("Correo", "")
                    CRDocument.SetParameterValue("TipoDocumento", "")
                    CRDocument.SetParameterValue("Documento", "")
                    ' This case sets no MonedaReporte parameter at all. The nine parameters
                    ' blanked here are the only ones it fills after binding.
                    CRDocument.SetParameterValue("RutaLogo", "")

                    CRDocument.SetDataSource(Data_Reporte)

                    CRDocument.SetParameterValue("Compañia", ConfigEmpresa.Compañia)
                    CRDocument.SetParameterValue("Rif", ConfigEmpresa.Rif)
                    CRDocument.SetParameterValue("Direccion", ConfigEmpresa.Direccion)
                    CRDocument.SetParameterValue("Telefono", ConfigEmpresa.Telefono1)
                    CRDocument.SetParameterValue("Web", ConfigEmpresa.Web)
                    CRDocument.SetParameterValue("Correo", ConfigEmpresa.Correo)
                    CRDocument.SetParameterValue("TipoDocumento", If(Frm_Pago.Btn_Contado.Checked = True, "CONTADO", "CREDITO"))
                    CRDocument.SetParameterValue("Documento", "ORIGINAL")
                    CRDocument.SetParameterValue("RutaLogo", rutaArchivos & ConfigPOS.LogoReportes)

                    Dim Copias As Integer
                    ' The page limit comes from the row count of the second table in Data_Reporte
                    ' and the lines per form in ConfigPOS.CantidadArticulosFormaLibre, using
                    ' integer division plus one. With 10 lines per form, 25 rows gives 25 \ 10 + 1
                    ' = 3 and 8 rows gives 1. If the setting is zero and the table has rows, the
                    ' division throws. The Catch of this case then shows the error, and nothing is
                    ' printed.
                    If Data_Reporte.Tables(1).Rows.Count > ConfigPOS.CantidadArticulosFormaLibre Then
                        ' Another trace, with 10 lines per form: exactly 20 rows passes the test
                        ' 20 > 10 and gives 20 \ 10 + 1 = 3. Exactly 10 rows fails the test and
                        ' keeps Copias at 1.
                        Copias = Data_Reporte.Tables(1).Rows.Count \ ConfigPOS.CantidadArticulosFormaLibre + 1
                    Else
                        Copias = 1
                    End If

                    CRTar.ReportSource = CRDocument
                    If ConfigPOS.ImprimirDocAuto = True Then
                        ' PrintToPrinter takes (copies, collated, first page, last page), so the
                        ' value called Copias is the last page to print, not a copy count. One
                        ' copy of pages 1 through Copias is sent to the printer set above. The
                        ' same holds for every PrintToPrinter call below that passes Copias.
                        CRDocument.PrintToPrinter(1, False, 1, Copias)
                    End If
                    CRTar.Refresh()

                Catch ex As Exception
                    MsgBox("Error Generando reporte: " & ex.Message)
                End Try

            ' The non-fiscal credit note repeats the non-fiscal invoice flow and adds
            ' TotalFacturaOriginal, read from the credit note screen.
            Case "FormaLibre_NotaCreditoNF"

                ' This case ends in an empty Catch. A failure such as a missing template or an
                ' empty DatosFactura passes without any message, and the viewer keeps whatever it
                ' already held.
                Try

                    Dim Opciones3 As PrintOptions = CRDocument.PrintOptions
                    Dim Pr3 As New PrinterSettings

                    Try
                        Opciones3.PrinterName = ConfigCaja.ImpresoraReportesCRT
                        CRDocument.PrintOptions.PrinterName = ConfigCaja.ImpresoraReportesCRT
                    Catch ex As Exception

                    End Try

                    CRDocument.Load(rutaArchivos & "FormaLibre_NotaCreditoNF.rpt")

                    CRDocument.SetParameterValue("Compañia", "")
                    CRDocument.SetParameterValue("Rif", "")
                    CRDocument.SetParameterValue("Direccion", "")
                    CRDocument.SetParameterValue("Telefono", "")
                    CRDocument.SetParameterValue("Web", "")
                    CRDocument.SetParameterValue("Correo", "")
                    CRDocument.SetParameterValue("TipoDocumento", "")
                    CRDocument.SetParameterValue("Documento", "")
                    CRDocument.SetParameterValue("RutaLogo", "")
                    CRDocument.SetParameterValue("TotalFacturaOriginal", 0)
                    CRDocument.SetDataSource(Data_Reporte)

                    CRDocument.SetParameterValue("Compañia", ConfigEmpresa.Compañia)
                    CRDocument.SetParameterValue("Rif", ConfigEmpresa.Rif)
                    CRDocument.SetParameterValue("Direccion", ConfigEmpresa.Direccion)
                    CRDocument.SetParameterValue("Telefono", ConfigEmpresa.Telefono1)
                    CRDocument.SetParameterValue("Web", ConfigEmpresa.Web)
                    CRDocument.SetParameterValue("Correo", ConfigEmpresa.Correo)
                    ' The note type shown on the form is whatever text the credit note screen's
                    ' type combo holds when the report opens.
                    CRDocument.SetParameterValue("TipoDocumento", Frm_NotaCredito.Cbo_TipoNotaCredito.Text)
                    CRDocument.SetParameterValue("Documento", "ORIGINAL")
                    CRDocument.SetParameterValue("RutaLogo", rutaArchivos & ConfigPOS.LogoReportes)

                    ' The sum is taken when this line runs, from the first row of the first table
                    ' in DatosFactura. If that table has no rows, the case ends silently in its
                    ' empty Catch.
                    CRDocument.SetParameterValue("TotalFacturaOriginal", Frm_NotaCredito.DatosFactura.Tables(0).Rows(0)("Total") + Frm_NotaCredito.DatosFactura.Tables(0).Rows(0)("TotalRetenciones"))

                    Dim Copias As Integer
                    If Data_Reporte.Tables(1).Rows.Count > ConfigPOS.CantidadArticulosFormaLibre Then
                        ' With CantidadArticulosFormaLibre at 12, 30 rows give 30 \ 12 + 1 = 3,
                        ' because integer division drops the remainder of 6.
                        Copias = Data_Reporte.Tables(1).Rows.Count \ ConfigPOS.CantidadArticulosFormaLibre + 1
                    Else
                        Copias = 1
                    End If

                    CRTar.ReportSource = CRDocument
                    If ConfigPOS.ImprimirDocAuto = True Then
                        CRDocument.PrintToPrinter(1, False, 1, Copias)
                    End If
                    CRTar.Refresh()

                Catch ex As Exception

                End Try

            ' FACTURA PROFORMA/COTIZACION
            Case "Cotizacion"

                ' The quotation closes the form on error, like the fiscal invoice. It passes
                ' Usuario and sets neither TipoDocumento nor Documento, so it carries no cash or
                ' credit label and no ORIGINAL mark.
                Try

                    Dim Opciones3 As PrintOptions = CRDocument.PrintOptions
                    Dim Pr3 As New PrinterSettings

                    Try
                        Opciones3.PrinterName = ConfigCaja.ImpresoraReportesCRT
                        CRDocument.PrintOptions.PrinterName = ConfigCaja.ImpresoraReportesCRT
                    Catch ex As Exception

                    End Try

                    ' The quotation takes its currency from the MonedaReporte field and the user
                    ' name from Usuario. It prints at most one page automatically.
                    CRDocument.Load(rutaArchivos & "Cotizacion.rpt")

                    CRDocument.SetParameterValue("Compañia", "")
                    CRDocument.SetParameterValue("Rif", "")
                    CRDocument.SetParameterValue("Direccion", "")
                    CRDocument.SetParameterValue("Telefono", "")
                    CRDocument.SetParameterValue("Web", "")
                    CRDocument.SetParameterValue("Correo", "")
                    CRDocument.SetParameterValue("Usuario", "")
                    CRDocument.SetParameterValue("RutaLogo", "")
                    CRDocument.SetParameterValue("MonedaReporte", "")
                    CRDocument.SetDataSource(Data_Reporte)

                    CRDocument.SetParameterValue("Compañia", ConfigEmpresa.Compañia)
                    CRDocument.SetParameterValue("Rif", ConfigEmpresa.Rif)
                    CRDocument.SetParameterValue("Direccion", ConfigEmpresa.Direccion)
                    CRDocument.SetParameterValue("Telefono", ConfigEmpresa.Telefono1)
                    CRDocument.SetParameterValue("Web", ConfigEmpresa.Web)
                    CRDocument.SetParameterValue("Correo", ConfigEmpresa.Correo)
                    CRDocument.SetParameterValue("Usuario", Usuario)
                    CRDocument.SetParameterValue("RutaLogo", rutaArchivos & ConfigPOS.LogoReportes)
                    CRDocument.SetParameterValue("MonedaReporte", MonedaReporte)

                    CRTar.ReportSource = CRDocument
                    If ConfigPOS.ImprimirDocAuto = True Then
                        CRDocument.PrintToPrinter(1, False, 1, 1)
                    End If
                    CRTar.Refresh()

                Catch ex As Exception
                    MsgBox("Error Generando reporte: " & ex.Message)
                    Me.Close()
                End Try

            ' SERIALES
            Case "Seriales_Factura"

                ' The serial listing prints with blank TipoDocumento and Documento labels, takes
                ' its currency from the first table and pages by the free-form line count. Errors
                ' in it are swallowed by an empty Catch.
                Try

                    Dim Opciones4 As PrintOptions = CRDocument.PrintOptions
                    Dim Pr4 As New PrinterSettings

                    Try
                        Opciones4.PrinterName = ConfigCaja.ImpresoraReportesCRT
                        CRDocument.PrintOptions.PrinterName = ConfigCaja.ImpresoraReportesCRT
                    Catch ex As Exception

                    End Try


                    CRDocument.Load(rutaArchivos & "Seriales_Factura.rpt")

                    CRDocument.SetParameterValue("Compañia", "")
                    CRDocument.SetParameterValue("Rif", "")
                    CRDocument.SetParameterValue("Direccion", "")
                    CRDocument.SetParameterValue("Telefono", "")
                    CRDocument.SetParameterValue("Web", "")
                    CRDocument.SetParameterValue("Correo", "")
                    CRDocument.SetParameterValue("TipoDocumento", "")
                    CRDocument.SetParameterValue("Documento", "")
                    CRDocument.SetParameterValue("RutaLogo", "")
                    CRDocument.SetParameterValue("MonedaReporte", "")
                    CRDocument.SetDataSource(Data_Reporte)

                    CRDocument.SetParameterValue("Compañia", ConfigEmpresa.Compañia)
                    CRDocument.SetParameterValue("Rif", ConfigEmpresa.Rif)
                    CRDocument.SetParameterValue("Direccion", ConfigEmpresa.Direccion)
                    CRDocument.SetParameterValue("Telefono", ConfigEmpresa.Telefono1)
                    CRDocument.SetParameterValue("Web", ConfigEmpresa.Web)
                    CRDocument.SetParameterValue("Correo", ConfigEmpresa.Correo)
                    ' TipoDocumento and Documento are set to empty text again after binding, so
                    ' the serial listing never shows a cash or credit label or an ORIGINAL mark.
                    CRDocument.SetParameterValue("TipoDocumento", "")
                    CRDocument.SetParameterValue("Documento", "")
                    CRDocument.SetParameterValue("RutaLogo", rutaArchivos & ConfigPOS.LogoReportes)
                    ' The currency comes from MonedaFE in the first row of the first table. A
                    ' dataset without rows throws into the empty Catch.
                    CRDocument.SetParameterValue("MonedaReporte", Data_Reporte.Tables(0).Rows(0)("MonedaFE"))

                    'DETERMINAR CANTIDAD DE COPIAS

                    Dim Copias As Integer
                    ' Tables(1) is the second table of the dataset by position. The page limit
                    ' therefore depends on the order in which tables were added to Data_Reporte,
                    ' not on a table name.
                    If Data_Reporte.Tables(1).Rows.Count > ConfigPOS.CantidadArticulosFormaLibre Then
                        ' Integer division truncates. With 10 per form, 19 rows give 19 \ 10 = 1,
                        ' plus one, so Copias is 2.
                        Copias = Data_Reporte.Tables(1).Rows.Count \ ConfigPOS.CantidadArticulosFormaLibre + 1
                    Else
                        Copias = 1
                    End If

                    CRTar.ReportSource = CRDocument
                    If ConfigPOS.ImprimirDocAuto = True Then
                        CRDocument.PrintToPrinter(1, False, 1, Copias)
                    End If
                    CRTar.Refresh()

                Catch ex As Exception

                End Try

            ' LOTES
            Case "Lotes_Factura"

                ' The lot listing repeats the serial listing step for step with its own template,
                ' and its errors are also swallowed without a message.
                Try

                    Dim Opciones4 As PrintOptions = CRDocument.PrintOptions
                    Dim Pr4 As New PrinterSettings

                    Try
                        Opciones4.PrinterName = ConfigCaja.ImpresoraReportesCRT
                        CRDocument.PrintOptions.PrinterName = ConfigCaja.ImpresoraReportesCRT
                    Catch ex As Exception

                    End Try


                    CRDocument.Load(rutaArchivos & "Lotes_Factura.rpt")

                    CRDocument.SetParameterValue("Compañia", "")
                    CRDocument.SetParameterValue("Rif", "")
                    CRDocument.SetParameterValue("Direccion", "")
                    CRDocument.SetParameterValue("Telefono", "")
                    CRDocument.SetParameterValue("Web", "")
                    CRDocument.SetParameterValue("Correo", "")
                    CRDocument.SetParameterValue("TipoDocumento", "")
                    CRDocument.SetParameterValue("Documento", "")
                    CRDocument.SetParameterValue("RutaLogo", "")
                    CRDocument.SetParameterValue("MonedaReporte", "")
                    CRDocument.SetDataSource(Data_Reporte)

                    CRDocument.SetParameterValue("Compañia", ConfigEmpresa.Compañia)
                    CRDocument.SetParameterValue("Rif", ConfigEmpresa.Rif)
                    CRDocument.SetParameterValue("Direccion", ConfigEmpresa.Direccion)
                    CRDocument.SetParameterValue("Telefono", ConfigEmpresa.Telefono1)
                    CRDocument.SetParameterValue("Web", ConfigEmpresa.Web)
                    CRDocument.SetParameterValue("Correo", ConfigEmpresa.Correo)
                    CRDocument.SetParameterValue("TipoDocumento", "")
                    CRDocument.SetParameterValue("Documento", "")
                    CRDocument.SetParameterValue("RutaLogo", rutaArchivos & ConfigPOS.LogoReportes)
                    ' The currency is read from Tables(0) by position, while other cases name HDR.
                    ' The two give the same value only when HDR is the first table in
                    ' Data_Reporte.
                    CRDocument.SetParameterValue("MonedaReporte", Data_Reporte.Tables(0).Rows(0)("MonedaFE"))


                    'DETERMINAR CANTIDAD DE COPIAS

                    Dim Copias As Integer
                    If Data_Reporte.Tables(1).Rows.Count > ConfigPOS.CantidadArticulosFormaLibre Then
                        ' With an empty second table, the test 0 > limit fails for any positive
                        ' limit, so Copias stays 1 and at most page one prints automatically.
                        Copias = Data_Reporte.Tables(1).Rows.Count \ ConfigPOS.CantidadArticulosFormaLibre + 1
                    Else
                        Copias = 1
                    End If

                    CRTar.ReportSource = CRDocument
                    If ConfigPOS.ImprimirDocAuto = True Then
                        CRDocument.PrintToPrinter(1, False, 1, Copias)
                    End If
                    CRTar.Refresh()

                Catch ex As Exception

                End Try

        ''REIMPRESIONES
            ' REIMPRIMIR FACTURA
            Case "ReimprimirFacturas"

                ' The invoice reprint works from the stored invoice in Data_Reporte. It derives
                ' the payment label, drops Table4, and then fills Factura.rpt the same way as a
                ' new invoice.
                Try

                    Dim Opciones2 As PrintOptions = CRDocument.PrintOptions
                    Dim Pr2 As New PrinterSettings

                    Try
                        Opciones2.PrinterName = ConfigCaja.ImpresoraReportesCRT
                        CRDocument.PrintOptions.PrinterName = ConfigCaja.ImpresoraReportesCRT
                        CRDocument.PrintOptions.PaperOrientation = PaperOrientation.Portrait
                    Catch ex As Exception

                    End Try

                    ' On reprint, the cash or credit label comes from the stored FacturaACredito
                    ' flag, not from the payment screen. A null flag makes the comparison throw,
                    ' and the form closes with the error. Table4 is then removed from the shared
                    ' Data_Reporte before binding, so it is gone for any later use of that
                    ' dataset. If the dataset has no Table4, Remove throws and the form closes.
                    If Data_Reporte.Tables(0).Rows(0)("FacturaACredito") = True Then
                        TipoFactura = "CREDITO"
                    Else
                        TipoFactura = "CONTADO"
                    End If

                    'Remove the tables from the dataset
                    Data_Reporte.Tables.Remove("Table4")

                    ' The invoice reprint uses the same template as a new invoice and is marked
                    ' COPIA.
                    CRDocument.Load(rutaArchivos & "Factura.rpt")

                    CRDocument.SetParameterValue("Compañia", "")
                    CRDocument.SetParameterValue("Rif", "")
                    CRDocument.SetParameterValue("Direccion", "")
                    CRDocument.SetParameterValue("Telefono", "")
                    CRDocument.SetParameterValue("Web", "")
                    CRDocument.SetParameterValue("Correo", "")
                    CRDocument.SetParameterValue("TipoDocumento", "")
                    CRDocument.SetParameterValue("Documento", "")
                    CRDocument.SetParameterValue("RutaLogo", "")
                    CRDocument.SetParameterValue("MonedaReporte", "")
                    ' Binding happens after Table4 has been removed, so the template sees the
                    ' dataset without that table.
                    CRDocument.SetDataSource(Data_Reporte)

                    CRDocument.SetParameterValue("Compañia", ConfigEmpresa.Compañia)
                    CRDocument.SetParameterValue("Rif", ConfigEmpresa.Rif)
                    CRDocument.SetParameterValue("Direccion", ConfigEmpresa.Direccion)
                    CRDocument.SetParameterValue("Telefono", ConfigEmpresa.Telefono1)
                    CRDocument.SetParameterValue("Web", ConfigEmpresa.Web)
                    CRDocument.SetParameterValue("Correo", ConfigEmpresa.Correo)
                    ' TipoFactura, set just above from the stored flag, carries the label into the
                    ' template. It keeps that value on this form instance after the report is
                    ' shown.
                    CRDocument.SetParameterValue("TipoDocumento", TipoFactura)
                    CRDocument.SetParameterValue("Documento", "COPIA")
                    CRDocument.SetParameterValue("RutaLogo", rutaArchivos & ConfigPOS.LogoReportes)
                    CRDocument.SetParameterValue("MonedaReporte", Data_Reporte.Tables("HDR").Rows(0)("MonedaFE"))

                    CRTar.ReportSource = CRDocument
                    If ConfigPOS.ImprimirDocAuto = True Then
                        CRDocument.PrintToPrinter(1, False, 1, 1)
                    End If
                    CRTar.Refresh()

                Catch ex As Exception
                    MsgBox("Error Generando reporte: " & ex.Message)
                    Me.Close()
                End Try

            ' REIMPRESION NOTA CREDITO
            Case "ReimprimirNotaCredito"

                ' The credit note reprint fills the same NotaCredito.rpt. It blanks a
                ' TipoDocumento parameter that it never sets afterwards, so that label stays empty
                ' on the copy.
                Try

                    Dim Opciones2 As PrintOptions = CRDocument.PrintOptions
                    Dim Pr2 As New PrinterSettings

                    Try
                        Opciones2.PrinterName = ConfigCaja.ImpresoraReportesCRT
                        CRDocument.PrintOptions.PrinterName = ConfigCaja.ImpresoraReportesCRT
                        CRDocument.PrintOptions.PaperOrientation = PaperOrientation.Portrait
                    Catch ex As Exception

                    End Try

                    CRDocument.Load(rutaArchivos & "NotaCredito.rpt")

                    CRDocument.SetParameterValue("Compañia", "")
                    CRDocument.SetParameterValue("Rif", "")
                    CRDocument.SetParameterValue("Direccion", "")
                    CRDocument.SetParameterValue("Telefono", "")
                    CRDocument.SetParameterValue("Web", "")
                    CRDocument.SetParameterValue("Correo", "")
                    CRDocument.SetParameterValue("TipoDocumento", "")
                    CRDocument.SetParameterValue("Documento", "")
                    CRDocument.SetParameterValue("RutaLogo", "")
                    CRDocument.SetParameterValue("MonedaReporte", "")
                    CRDocument.SetParameterValue("TotalFacturaOriginal", 0)
                    CRDocument.SetDataSource(Data_Reporte)

                    CRDocument.SetParameterValue("Compañia", ConfigEmpresa.Compañia)
                    CRDocument.SetParameterValue("Rif", ConfigEmpresa.Rif)
                    CRDocument.SetParameterValue("Direccion", ConfigEmpresa.Direccion)
                    CRDocument.SetParameterValue("Telefono", ConfigEmpresa.Telefono1)
                    CRDocument.SetParameterValue("Web", ConfigEmpresa.Web)
                    CRDocument.SetParameterValue("Correo", ConfigEmpresa.Correo)
                    CRDocument.SetParameterValue("Documento", "COPIA")
                    CRDocument.SetParameterValue("RutaLogo", rutaArchivos & ConfigPOS.LogoReportes)
                    CRDocument.SetParameterValue("MonedaReporte", Data_Reporte.Tables("HDR").Rows(0)("MonedaFE"))
                    ' A reprinted credit note takes the original invoice total already stored with
                    ' the note, so the credit note screen is not needed here.
                    CRDocument.SetParameterValue("TotalFacturaOriginal", Data_Reporte.Tables(0).Rows(0)("TotalFacturaOriginal"))

                    CRTar.ReportSource = CRDocument
                    If ConfigPOS.ImprimirDocAuto = True Then
                        CRDocument.PrintToPrinter(1, False, 1, 1)
                    End If
                    CRTar.Refresh()

                Catch ex As Exception
                    MsgBox("Error Generando reporte: " & ex.Message)
                    Me.Close()
                End Try

            ' REIMPRESION FACTURA SIN FACTURAR
            Case "ReImpresion_FormaLibre_FacturaNF"

                ' The non-fiscal invoice reprint fills the original non-fiscal invoice template
                ' and marks it COPIA. Its error message leaves the form open, like the original
                ' case.
                Try

                    Dim Opciones3 As PrintOptions = CRDocument.PrintOptions
                    Dim Pr3 As New PrinterSettings

                    Try
                        Opciones3.PrinterName = ConfigCaja.ImpresoraReportesCRT
                        CRDocument.PrintOptions.PrinterName = ConfigCaja.ImpresoraReportesCRT
                    Catch ex As Exception

                    End Try

                    CRDocument.Load(rutaArchivos & "FormaLibre_FacturaNF.rpt")

                    CRDocument.SetParameterValue("Compañia", "")
                    CRDocument.SetParameterValue("Rif", "")
                    CRDocument.SetParameterValue("Direccion", "")
                    CRDocument.SetParameterValue("Telefono", "")
                    CRDocument.SetParameterValue("Web", "")
                    CRDocument.SetParameterValue("Correo", "")
                    CRDocument.SetParameterValue("TipoDocumento", "")
                    CRDocument.SetParameterValue("Documento", "")
                    CRDocument.SetParameterValue("RutaLogo", "")

                    CRDocument.SetDataSource(Data_Reporte)

                    CRDocument.SetParameterValue("Compañia", ConfigEmpresa.Compañia)
                    CRDocument.SetParameterValue("Rif", ConfigEmpresa.Rif)
                    CRDocument.SetParameterValue("Direccion", ConfigEmpresa.Direccion)
                    CRDocument.SetParameterValue("Telefono", ConfigEmpresa.Telefono1)
                    CRDocument.SetParameterValue("Web", ConfigEmpresa.Web)
                    CRDocument.SetParameterValue("Correo", ConfigEmpresa.Correo)
                    ' This reprint takes cash or credit from the stored FacturaACredito flag
                    ' rather than from the payment screen. A null flag throws into the empty
                    ' Catch.
                    CRDocument.SetParameterValue("TipoDocumento", If(Not Data_Reporte.Tables(0).Rows(0)("FacturaACredito"), "CONTADO", "CREDITO"))
                    CRDocument.SetParameterValue("Documento", "COPIA")
                    CRDocument.SetParameterValue("RutaLogo", rutaArchivos & ConfigPOS.LogoReportes)

                    'DETERMINAR CANTIDAD DE COPIAS

                    Dim Copias As Integer
                    If Data_Reporte.Tables(1).Rows.Count > ConfigPOS.CantidadArticulosFormaLibre Then
                        ' A reprint pages by the same rule as the original document, so with
                        ' unchanged rows and settings both print the same page range
                        ' automatically.
                        Copias = Data_Reporte.Tables(1).Rows.Count \ ConfigPOS.CantidadArticulosFormaLibre + 1
                    Else
                        Copias = 1
                    End If

                    CRTar.ReportSource = CRDocument
                    If ConfigPOS.ImprimirDocAuto = True Then
                        CRDocument.PrintToPrinter(1, False, 1, Copias)
                    End If
                    CRTar.Refresh()

                Catch ex As Exception
                    MsgBox("Error Generando reporte: " & ex.Message)
                End Try

            Case "ReImpresion_FormaLibre_NotaCreditoNF"

                ' The non-fiscal credit note reprint reads everything from Data_Reporte and
                ' ConfigEmpresa. The label is left empty, and the original total comes from the
                ' stored TotalFacturaOriginal column rather than from the credit note screen.
                Try

                    Dim Opciones3 As PrintOptions = CRDocument.PrintOptions
                    Dim Pr3 As New PrinterSettings

                    Try
                        Opciones3.PrinterName = ConfigCaja.ImpresoraReportesCRT
                        CRDocument.PrintOptions.PrinterName = ConfigCaja.ImpresoraReportesCRT
                    Catch ex As Exception

                    End Try

                    CRDocument.Load(rutaArchivos & "FormaLibre_NotaCreditoNF.rpt")

                    CRDocument.SetParameterValue("Compañia", "")
                    CRDocument.SetParameterValue("Rif", "")
                    CRDocument.SetParameterValue("Direccion", "")
                    CRDocument.SetParameterValue("Telefono", "")
                    CRDocument.SetParameterValue("Web", "")
                    CRDocument.SetParameterValue("Correo", "")
                    CRDocument.SetParameterValue("TipoDocumento", "")
                    CRDocument.SetParameterValue("Documento", "")
                    CRDocument.SetParameterValue("RutaLogo", "")
                    CRDocument.SetParameterValue("TotalFacturaOriginal", 0)
                    CRDocument.SetDataSource(Data_Reporte)

                    CRDocument.SetParameterValue("Compañia", ConfigEmpresa.Compañia)
                    CRDocument.SetParameterValue("Rif", ConfigEmpresa.Rif)
                    CRDocument.SetParameterValue("Direccion", ConfigEmpresa.Direccion)
                    CRDocument.SetParameterValue("Telefono", ConfigEmpresa.Telefono1)
                    CRDocument.SetParameterValue("Web", ConfigEmpresa.Web)
                    CRDocument.SetParameterValue("Correo", ConfigEmpresa.Correo)
                    CRDocument.SetParameterValue("TipoDocumento", "")
                    CRDocument.SetParameterValue("Documento", "COPIA")
                    CRDocument.SetParameterValue("RutaLogo", rutaArchivos & ConfigPOS.LogoReportes)
                    CRDocument.SetParameterValue("TotalFacturaOriginal", Data_Reporte.Tables(0).Rows(0)("TotalFacturaOriginal"))

                    'DETERMINAR CANTIDAD DE COPIAS

                    Dim Copias As Integer
                    If Data_Reporte.Tables(1).Rows.Count > ConfigPOS.CantidadArticulosFormaLibre Then
                        Copias = Data_Reporte.Tables(1).Rows.Count \ ConfigPOS.CantidadArticulosFormaLibre + 1
                    Else
                        Copias = 1
                    End If

                    CRTar.ReportSource = CRDocument
                    If ConfigPOS.ImprimirDocAuto = True Then
                        CRDocument.PrintToPrinter(1, False, 1, Copias)
                    End If
                    CRTar.Refresh()

                Catch ex As Exception

                End Try


            ''FORMAS LIBRES
            '''''''CON IMPRESION DE LOTES Y/O SERIALES
            ' FACTURA
            Case "FormaLibre_Factura"

                ' The free-form invoice takes its cash or credit label from the payment screen and
                ' its currency from the MonedaReporte field, not from MonedaFE in the header.
                Try

                    Dim Opciones As PrintOptions = CRDocument.PrintOptions
                    Dim Pr As New PrinterSettings

                    Try
                        Opciones.PrinterName = ConfigCaja.ImpresoraReportesCRT
                        CRDocument.PrintOptions.PrinterName = ConfigCaja.ImpresoraReportesCRT
                    Catch ex As Exception

                    End Try


                    ' The template is chosen by the delivery address code of the header. Only
                    ' "FISCAL", in any letter case, loads the standard form. Any other value,
                    ' including a null that becomes empty text, loads the Terceros form.
                    If Data_Reporte.Tables("HDR").Rows(0)("CodDireccion").ToString.ToUpper = "FISCAL" Then
                        CRDocument.Load(rutaArchivos & "FormaLibre_Factura.rpt")
                    Else
                        CRDocument.Load(rutaArchivos & "FormaLibre_FacturaTerceros.rpt")
                    End If

                    CRDocument.SetParameterValue("Compañia", "")
                    CRDocument.SetParameterValue("Rif", "")
                    CRDocument.SetParameterValue("Direccion", "")
                    CRDocument.SetParameterValue("Telefono", "")
                    CRDocument.SetParameterValue("Web", "")
                    CRDocument.SetParameterValue("Correo", "")
                    CRDocument.SetParameterValue("TipoDocumento", "")
                    CRDocument.SetParameterValue("Documento", "")
                    CRDocument.SetParameterValue("RutaLogo", "")
                    CRDocument.SetParameterValue("MonedaReporte", "")
                    CRDocument.SetDataSource(Data_Reporte)

                    CRDocument.SetParameterValue("Compañia", ConfigEmpresa.Compañia)
                    CRDocument.SetParameterValue("Rif", ConfigEmpresa.Rif)
                    CRDocument.SetParameterValue("Direccion", ConfigEmpresa.Direccion)
                    CRDocument.SetParameterValue("Telefono", ConfigEmpresa.Telefono1)
                    CRDocument.SetParameterValue("Web", ConfigEmpresa.Web)
                    CRDocument.SetParameterValue("Correo", ConfigEmpresa.Correo)
                    CRDocument.SetParameterValue("TipoDocumento", If(Frm_Pago.Btn_Contado.Checked = True, "CONTADO", "CREDITO"))
                    CRDocument.SetParameterValue("Documento", "ORIGINAL")
                    CRDocument.SetParameterValue("RutaLogo", rutaArchivos & ConfigPOS.LogoReportes)
                    CRDocument.SetParameterValue("MonedaReporte", MonedaReporte)

                    Dim Copias As Integer
                    If Data_Reporte.Tables(1).Rows.Count > ConfigPOS.CantidadArticulosFormaLibre Then
                        Copias = Data_Reporte.Tables(1).Rows.Count \ ConfigPOS.CantidadArticulosFormaLibre + 1
                    Else
                        Copias = 1
                    End If

                    CRTar.ReportSource = CRDocument
                    If ConfigPOS.ImprimirDocAuto = True Then
                        CRDocument.PrintToPrinter(1, False, 1, Copias)
                    End If
                    CRTar.Refresh()

                Catch ex As Exception
                    MsgBox("Error Generando reporte: " & ex.Message)
                End Try

            ' The free-form credit note uses the same FISCAL or Terceros choice. It reads its
            ' label and original total from the credit note screen and ends in an empty Catch, so
            ' a failure shows no message.
            Case "FormaLibre_NotaCredito"

                Try

                    Dim Opciones As PrintOptions = CRDocument.PrintOptions
                    Dim Pr As New PrinterSettings

                    Try
                        Opciones.PrinterName = ConfigCaja.ImpresoraReportesCRT
                        CRDocument.PrintOptions.PrinterName = ConfigCaja.ImpresoraReportesCRT
                    Catch ex As Exception

                    End Try

                    ' CodDireccion is read from HDR before any template is loaded, so an HDR with
                    ' no rows stops this case before Load and leaves the viewer empty.
                    If Data_Reporte.Tables("HDR").Rows(0)("CodDireccion").ToString.ToUpper = "FISCAL" Then
                        CRDocument.Load(rutaArchivos & "FormaLibre_NotaCredito.rpt")
                    Else
                        CRDocument.Load(rutaArchivos & "FormaLibre_NotaCreditoTerceros.rpt")
                    End If

                    CRDocument.SetParameterValue("Compañia", "")
                    CRDocument.SetParameterValue("Rif", "")
                    CRDocument.SetParameterValue("Direccion", "")
                    CRDocument.SetParameterValue("Telefono", "")
                    CRDocument.SetParameterValue("Web", "")
                    CRDocument.SetParameterValue("Correo", "")
                    CRDocument.SetParameterValue("TipoDocumento", "")
                    CRDocument.SetParameterValue("Documento", "")
                    CRDocument.SetParameterValue("RutaLogo", "")
                    CRDocument.SetParameterValue("TotalFacturaOriginal", 0)
                    CRDocument.SetParameterValue("MonedaReporte", "")
                    CRDocument.SetDataSource(Data_Reporte)

                    CRDocument.SetParameterValue("Compañia", ConfigEmpresa.Compañia)
                    CRDocument.SetParameterValue("Rif", ConfigEmpresa.Rif)
                    CRDocument.SetParameterValue("Direccion", ConfigEmpresa.Direccion)
                    CRDocument.SetParameterValue("Telefono", ConfigEmpresa.Telefono1)
                    CRDocument.SetParameterValue("Web", ConfigEmpresa.Web)
                    CRDocument.SetParameterValue("Correo", ConfigEmpresa.Correo)
                    ' The credit note type label comes from the credit note screen's combo box.
                    ' The original total is also read from that screen, so it must still hold the
                    ' invoice being credited.
                    CRDocument.SetParameterValue("TipoDocumento", Frm_NotaCredito.Cbo_TipoNotaCredito.Text)
                    CRDocument.SetParameterValue("Documento", "ORIGINAL")
                    CRDocument.SetParameterValue("RutaLogo", rutaArchivos & ConfigPOS.LogoReportes)
                    CRDocument.SetParameterValue("TotalFacturaOriginal", Frm_NotaCredito.DatosFactura.Tables(0).Rows(0)("Total") + Frm_NotaCredito.DatosFactura.Tables(0).Rows(0)("TotalRetenciones"))
                    ' The new free-form credit note takes its currency from the form field. Its
                    ' reprint reads MonedaFE from the first table instead.
                    CRDocument.SetParameterValue("MonedaReporte", MonedaReporte)

                    Dim Copias As Integer
                    If Data_Reporte.Tables(1).Rows.Count > ConfigPOS.CantidadArticulosFormaLibre Then
                        Copias = Data_Reporte.Tables(1).Rows.Count \ ConfigPOS.CantidadArticulosFormaLibre + 1
                    Else
                        Copias = 1
                    End If

                    CRTar.ReportSource = CRDocument
                    If ConfigPOS.ImprimirDocAuto = True Then
                        CRDocument.PrintToPrinter(1, False, 1, Copias)
                    End If
                    CRTar.Refresh()


                Catch ex As Exception

                End Try


            ' The free-form debit note reads its original total from Frm_NotaDebito rather than
            ' from the credit note screen, and it leaves TipoDocumento empty after binding.
            Case "FormaLibre_NotaDebito"

                Try

                    Dim Opciones As PrintOptions = CRDocument.PrintOptions
                    Dim Pr As New PrinterSettings

                    Try
                        Opciones.PrinterName = ConfigCaja.ImpresoraReportesCRT
                        CRDocument.PrintOptions.PrinterName = ConfigCaja.ImpresoraReportesCRT
                    Catch ex As Exception

                    End Try

                    If Data_Reporte.Tables("HDR").Rows(0)("CodDireccion").ToString.ToUpper = "FISCAL" Then
                        CRDocument.Load(rutaArchivos & "FormaLibre_NotaDebito.rpt")
                    Else
                        CRDocument.Load(rutaArchivos & "FormaLibre_NotaDebitoTerceros.rpt")
                    End If

                    CRDocument.SetParameterValue("Compañia", "")
                    CRDocument.SetParameterValue("Rif", "")
                    CRDocument.SetParameterValue("Direccion", "")
                    CRDocument.SetParameterValue("Telefono", "")
                    CRDocument.SetParameterValue("Web", "")
                    CRDocument.SetParameterValue("Correo", "")
                    CRDocument.SetParameterValue("TipoDocumento", "")
                    CRDocument.SetParameterValue("Documento", "")
                    CRDocument.SetParameterValue("RutaLogo", "")
                    CRDocument.SetParameterValue("TotalFacturaOriginal", 0)
                    CRDocument.SetParameterValue("MonedaReporte", "")
                    CRDocument.SetDataSource(Data_Reporte)

                    CRDocument.SetParameterValue("Compañia", ConfigEmpresa.Compañia)
                    CRDocument.SetParameterValue("Rif", ConfigEmpresa.Rif)
                    CRDocument.SetParameterValue("Direccion", ConfigEmpresa.Direccion)
                    CRDocument.SetParameterValue("Telefono", ConfigEmpresa.Telefono1)
                    CRDocument.SetParameterValue("Web", ConfigEmpresa.Web)
                    CRDocument.SetParameterValue("Correo", ConfigEmpresa.Correo)
                    CRDocument.SetParameterValue("TipoDocumento", "")
                    CRDocument.SetParameterValue("Documento", "ORIGINAL")
                    CRDocument.SetParameterValue("RutaLogo", rutaArchivos & ConfigPOS.LogoReportes)
                    ' The debit note reads the original invoice total from the debit note screen,
                    ' again as Total plus TotalRetenciones.
                    CRDocument.SetParameterValue("TotalFacturaOriginal", Frm_NotaDebito.DatosFactura.Tables(0).Rows(0)("Total") + Frm_NotaDebito.DatosFactura.Tables(0).Rows(0)("TotalRetenciones"))
                    CRDocument.SetParameterValue("MonedaReporte", MonedaReporte)

                    Dim Copias As Integer
                    ' This case pages by a fixed 15 rows rather than by
                    ' ConfigPOS.CantidadArticulosFormaLibre. For example, 40 rows gives 40 \ 15 +
                    ' 1 = 3.
                    If Data_Reporte.Tables(1).Rows.Count > 15 Then
                        Copias = Data_Reporte.Tables(1).Rows.Count \ 15 + 1
                    Else
                        Copias = 1
                    End If

                    CRTar.ReportSource = CRDocument
                    If ConfigPOS.ImprimirDocAuto = True Then
                        CRDocument.PrintToPrinter(1, False, 1, Copias)
                    End If
                    CRTar.Refresh()


                Catch ex As Exception

                End Try


            ' ENTREGA
            Case "FormaLibre_NotaEntrega"

                ' The delivery note has no FISCAL or Terceros choice and loads a single template,
                ' whatever CodDireccion holds.
                Try
                    Dim Opciones As PrintOptions = CRDocument.PrintOptions
                    Dim Pr As New PrinterSettings

                    Try
                        Opciones.PrinterName = ConfigCaja.ImpresoraReportesCRT
                        CRDocument.PrintOptions.PrinterName = ConfigCaja.ImpresoraReportesCRT
                    Catch ex As Exception

                    End Try

                    ' The delivery note never shows a document type. It uses the MonedaReporte
                    ' field for currency and the configured lines per form for the page limit.
                    CRDocument.Load(rutaArchivos & "FormaLibre_NotaEntrega.rpt")

                    CRDocument.SetParameterValue("Compañia", "")
                    CRDocument.SetParameterValue("Rif", "")
                    CRDocument.SetParameterValue("Direccion", "")
                    CRDocument.SetParameterValue("Telefono", "")
                    CRDocument.SetParameterValue("Web", "")
                    CRDocument.SetParameterValue("Correo", "")
                    CRDocument.SetParameterValue("TipoDocumento", "")
                    CRDocument.SetParameterValue("Documento", "")
                    CRDocument.SetParameterValue("RutaLogo", "")
                    CRDocument.SetParameterValue("MonedaReporte", "")
                    CRDocument.SetDataSource(Data_Reporte)

                    CRDocument.SetParameterValue("Compañia", ConfigEmpresa.Compañia)
                    CRDocument.SetParameterValue("Rif", ConfigEmpresa.Rif)
                    CRDocument.SetParameterValue("Direccion", ConfigEmpresa.Direccion)
                    CRDocument.SetParameterValue("Telefono", ConfigEmpresa.Telefono1)
                    CRDocument.SetParameterValue("Web", ConfigEmpresa.Web)
                    CRDocument.SetParameterValue("Correo", ConfigEmpresa.Correo)
                    CRDocument.SetParameterValue("TipoDocumento", "")
                    CRDocument.SetParameterValue("Documento", "ORIGINAL")
                    CRDocument.SetParameterValue("RutaLogo", rutaArchivos & ConfigPOS.LogoReportes)
                    CRDocument.SetParameterValue("MonedaReporte", MonedaReporte)

                    Dim Copias As Integer
                    If Data_Reporte.Tables(1).Rows.Count > ConfigPOS.CantidadArticulosFormaLibre Then
                        Copias = Data_Reporte.Tables(1).Rows.Count \ ConfigPOS.CantidadArticulosFormaLibre + 1
                    Else
                        Copias = 1
                    End If

                    CRTar.ReportSource = CRDocument
                    If ConfigPOS.ImprimirDocAuto = True Then
                        CRDocument.PrintToPrinter(1, False, 1, Copias)
                    End If
                    CRTar.Refresh()

                Catch ex As Exception

                End Try


            ' REIMPRESION FORMA LIBRE FACTURA
            Case "ReImpresion_FormaLibre_Factura"

                ' The free-form invoice reprint shows its error message and leaves the form open,
                ' as the original free-form invoice does.
                Try
                    Dim Opciones3 As PrintOptions = CRDocument.PrintOptions
                    Dim Pr3 As New PrinterSettings

                    Try
                        Opciones3.PrinterName = ConfigCaja.ImpresoraReportesCRT
                        CRDocument.PrintOptions.PrinterName = ConfigCaja.ImpresoraReportesCRT
                    Catch ex As Exception

                    End Try

                    ' Reprints pick the standard or Terceros template by the same FISCAL rule as
                    ' the original document.
                    If Data_Reporte.Tables("HDR").Rows(0)("CodDireccion").ToString.ToUpper = "FISCAL" Then
                        CRDocument.Load(rutaArchivos & "FormaLibre_Factura.rpt")
                    Else
                        CRDocument.Load(rutaArchivos & "FormaLibre_FacturaTerceros.rpt")
                    End If

                    CRDocument.SetParameterValue("Compañia", "")
                    CRDocument.SetParameterValue("Rif", "")
                    CRDocument.SetParameterValue("Direccion", "")
                    CRDocument.SetParameterValue("Telefono", "")
                    CRDocument.SetParameterValue("Web", "")
                    CRDocument.SetParameterValue("Correo", "")
                    CRDocument.SetParameterValue("TipoDocumento", "")
                    CRDocument.SetParameterValue("Documento", "")
                    CRDocument.SetParameterValue("RutaLogo", "")
                    CRDocument.SetParameterValue("MonedaReporte", "")
                    CRDocument.SetDataSource(Data_Reporte)

                    CRDocument.SetParameterValue("Compañia", ConfigEmpresa.Compañia)
                    CRDocument.SetParameterValue("Rif", ConfigEmpresa.Rif)
                    CRDocument.SetParameterValue("Direccion", ConfigEmpresa.Direccion)
                    CRDocument.SetParameterValue("Telefono", ConfigEmpresa.Telefono1)
                    CRDocument.SetParameterValue("Web", ConfigEmpresa.Web)
                    CRDocument.SetParameterValue("Correo", ConfigEmpresa.Correo)
                    ' The free-form invoice reprint also labels cash or credit from the stored
                    ' flag. Its currency comes from MonedaFE of the first table, not from the
                    ' MonedaReporte field.
                    CRDocument.SetParameterValue("TipoDocumento", If(Not Data_Reporte.Tables(0).Rows(0)("FacturaACredito"), "CONTADO", "CREDITO"))
                    CRDocument.SetParameterValue("Documento", "COPIA")
                    CRDocument.SetParameterValue("RutaLogo", rutaArchivos & ConfigPOS.LogoReportes)
                    CRDocument.SetParameterValue("MonedaReporte", Data_Reporte.Tables(0).Rows(0)("MonedaFE"))

                    'DETERMINAR CANTIDAD DE COPIAS

                    Dim Copias As Integer
                    If Data_Reporte.Tables(1).Rows.Count > ConfigPOS.CantidadArticulosFormaLibre Then
                        Copias = Data_Reporte.Tables(1).Rows.Count \ ConfigPOS.CantidadArticulosFormaLibre + 1
                    Else
                        Copias = 1
                    End If

                    CRTar.ReportSource = CRDocument
                    If ConfigPOS.ImprimirDocAuto = True Then
                        CRDocument.PrintToPrinter(1, False, 1, Copias)
                    End If
                    CRTar.Refresh()

                Catch ex As Exception
                    MsgBox("Error Generando reporte: " & ex.Message)
                End Try

            ' REIMPRESION FORMA LIBRE NOTA CREDITO
            Case "ReImpresion_FormaLibre_NotaCredito"

                ' Unlike the original free-form credit note, the reprint reads nothing from the
                ' credit note screen and leaves TipoDocumento empty after binding.
                Try
                    Dim Opciones3 As PrintOptions = CRDocument.PrintOptions
                    Dim Pr3 As New PrinterSettings

                    Try
                        Opciones3.PrinterName = ConfigCaja.ImpresoraReportesCRT
                        CRDocument.PrintOptions.PrinterName = ConfigCaja.ImpresoraReportesCRT
                    Catch ex As Exception

                    End Try

                    If Data_Reporte.Tables("HDR").Rows(0)("CodDireccion").ToString.ToUpper = "FISCAL" Then
                        CRDocument.Load(rutaArchivos & "FormaLibre_NotaCredito.rpt")
                    Else
                        CRDocument.Load(rutaArchivos & "FormaLibre_NotaCreditoTerceros.rpt")
                    End If
                    CRDocument.SetParameterValue("Compañia", "")
                    CRDocument.SetParameterValue("Rif", "")
                    CRDocument.SetParameterValue("Direccion", "")
                    CRDocument.SetParameterValue("Telefono", "")
                    CRDocument.SetParameterValue("Web", "")
                    CRDocument.SetParameterValue("Correo", "")
                    CRDocument.SetParameterValue("TipoDocumento", "")
                    CRDocument.SetParameterValue("Documento", "")
                    CRDocument.SetParameterValue("RutaLogo", "")
                    CRDocument.SetParameterValue("TotalFacturaOriginal", 0)
                    CRDocument.SetParameterValue("MonedaReporte", "")
                    CRDocument.SetDataSource(Data_Reporte)

                    CRDocument.SetParameterValue("Compañia", ConfigEmpresa.Compañia)
                    CRDocument.SetParameterValue("Rif", ConfigEmpresa.Rif)
                    CRDocument.SetParameterValue("Direccion", ConfigEmpresa.Direccion)
                    CRDocument.SetParameterValue("Telefono", ConfigEmpresa.Telefono1)
                    CRDocument.SetParameterValue("Web", ConfigEmpresa.Web)
                    CRDocument.SetParameterValue("Correo", ConfigEmpresa.Correo)
                    CRDocument.SetParameterValue("TipoDocumento", "")
                    CRDocument.SetParameterValue("Documento", "COPIA")
                    CRDocument.SetParameterValue("RutaLogo", rutaArchivos & ConfigPOS.LogoReportes)
                    ' The reprinted free-form credit note takes the stored original total and
                    ' currency from the first table of the dataset.
                    CRDocument.SetParameterValue("TotalFacturaOriginal", Data_Reporte.Tables(0).Rows(0)("TotalFacturaOriginal"))
                    CRDocument.SetParameterValue("MonedaReporte", Data_Reporte.Tables(0).Rows(0)("MonedaFE"))

                    'DETERMINAR CANTIDAD DE COPIAS

                    Dim Copias As Integer
                    If Data_Reporte.Tables(1).Rows.Count > ConfigPOS.CantidadArticulosFormaLibre Then
                        Copias = Data_Reporte.Tables(1).Rows.Count \ ConfigPOS.CantidadArticulosFormaLibre + 1
                    Else
                        Copias = 1
                    End If

                    CRTar.ReportSource = CRDocument
                    If ConfigPOS.ImprimirDocAuto = True Then
                        CRDocument.PrintToPrinter(1, False, 1, Copias)
                    End If
                    CRTar.Refresh()

                Catch ex As Exception

                End Try


            ' The debit note reprint reads nothing from the debit note screen. All its values come
            ' from ConfigEmpresa, the logo setting and Data_Reporte.
            Case "ReImpresion_FormaLibre_NotaDebito"

                Try
                    Dim Opciones3 As PrintOptions = CRDocument.PrintOptions
                    Dim Pr3 As New PrinterSettings

                    Try
                        Opciones3.PrinterName = ConfigCaja.ImpresoraReportesCRT
                        CRDocument.PrintOptions.PrinterName = ConfigCaja.ImpresoraReportesCRT
                    Catch ex As Exception

                    End Try

                    If Data_Reporte.Tables("HDR").Rows(0)("CodDireccion").ToString.ToUpper = "FISCAL" Then
                        CRDocument.Load(rutaArchivos & "FormaLibre_NotaDebito.rpt")
                    Else
                        CRDocument.Load(rutaArchivos & "FormaLibre_NotaDebitoTerceros.rpt")
                    End If
                    CRDocument.SetParameterValue("Compañia", "")
                    CRDocument.SetParameterValue("Rif", "")
                    CRDocument.SetParameterValue("Direccion", "")
                    CRDocument.SetParameterValue("Telefono", "")
                    CRDocument.SetParameterValue("Web", "")
                    CRDocument.SetParameterValue("Correo", "")
                    CRDocument.SetParameterValue("TipoDocumento", "")
                    CRDocument.SetParameterValue("Documento", "")
                    CRDocument.SetParameterValue("RutaLogo", "")
                    CRDocument.SetParameterValue("TotalFacturaOriginal", 0)
                    CRDocument.SetParameterValue("MonedaReporte", "")
                    CRDocument.SetDataSource(Data_Reporte)

                    CRDocument.SetParameterValue("Compañia", ConfigEmpresa.Compañia)
                    CRDocument.SetParameterValue("Rif", ConfigEmpresa.Rif)
                    CRDocument.SetParameterValue("Direccion", ConfigEmpresa.Direccion)
                    CRDocument.SetParameterValue("Telefono", ConfigEmpresa.Telefono1)
                    CRDocument.SetParameterValue("Web", ConfigEmpresa.Web)
                    CRDocument.SetParameterValue("Correo", ConfigEmpresa.Correo)
                    CRDocument.SetParameterValue("TipoDocumento", "")
                    CRDocument.SetParameterValue("Documento", "COPIA")
                    CRDocument.SetParameterValue("RutaLogo", rutaArchivos & ConfigPOS.LogoReportes)
                    CRDocument.SetParameterValue("TotalFacturaOriginal", Data_Reporte.Tables(0).Rows(0)("TotalFacturaOriginal"))
                    CRDocument.SetParameterValue("MonedaReporte", Data_Reporte.Tables(0).Rows(0)("MonedaFE"))

                    'DETERMINAR CANTIDAD DE COPIAS

                    Dim Copias As Integer
                    ' The debit note reprint uses the same fixed 15 rows per page as the original
                    ' debit note.
                    If Data_Reporte.Tables(1).Rows.Count > 15 Then
                        ' Exactly 15 rows fails the test and keeps Copias at 1, while 16 rows give
                        ' 16 \ 15 + 1 = 2.
                        Copias = Data_Reporte.Tables(1).Rows.Count \ 15 + 1
                    Else
                        Copias = 1
                    End If

                    CRTar.ReportSource = CRDocument
                    If ConfigPOS.ImprimirDocAuto = True Then
                        CRDocument.PrintToPrinter(1, False, 1, Copias)
                    End If
                    CRTar.Refresh()

                Catch ex As Exception

                End Try


            ' REIMPRESION FORMA LIBRE NOTA ENTREGA
            Case "ReImpresion_FormaLibre_NotaDeEntrega"

                ' The delivery note reprint keeps the currency from the MonedaReporte field, as
                ' the original delivery note does. The invoice, credit note and debit note
                ' reprints read MonedaFE instead.
                Try
                    Dim Opciones4 As PrintOptions = CRDocument.PrintOptions
                    Dim Pr4 As New PrinterSettings

                    Try
                        Opciones4.PrinterName = ConfigCaja.ImpresoraReportesCRT
                        CRDocument.PrintOptions.PrinterName = ConfigCaja.ImpresoraReportesCRT
                    Catch ex As Exception

                    End Try

                    CRDocument.Load(rutaArchivos & "FormaLibre_NotaEntrega.rpt")

                    CRDocument.SetParameterValue("Compañia", "")
                    CRDocument.SetParameterValue("Rif", "")
                    CRDocument.SetParameterValue("Direccion", "")
                    CRDocument.SetParameterValue("Telefono", "")
                    CRDocument.SetParameterValue("Web", "")
                    CRDocument.SetParameterValue("Correo", "")
                    CRDocument.SetParameterValue("TipoDocumento", "")
                    CRDocument.SetParameterValue("Documento", "")
                    CRDocument.SetParameterValue("RutaLogo", "")
                    CRDocument.SetParameterValue("MonedaReporte", "")
                    CRDocument.SetDataSource(Data_Reporte)

                    CRDocument.SetParameterValue("Compañia", ConfigEmpresa.Compañia)
                    CRDocument.SetParameterValue("Rif", ConfigEmpresa.Rif)
                    CRDocument.SetParameterValue("Direccion", ConfigEmpresa.Direccion)
                    CRDocument.SetParameterValue("Telefono", ConfigEmpresa.Telefono1)
                    CRDocument.SetParameterValue("Web", ConfigEmpresa.Web)
                    CRDocument.SetParameterValue("Correo", ConfigEmpresa.Correo)
                    CRDocument.SetParameterValue("TipoDocumento", "")
                    CRDocument.SetParameterValue("Documento", "COPIA")
                    CRDocument.SetParameterValue("RutaLogo", rutaArchivos & ConfigPOS.LogoReportes)
                    CRDocument.SetParameterValue("MonedaReporte", MonedaReporte)

                    Dim Copias As Integer
                    If Data_Reporte.Tables(1).Rows.Count > ConfigPOS.CantidadArticulosFormaLibre Then
                        Copias = Data_Reporte.Tables(1).Rows.Count \ ConfigPOS.CantidadArticulosFormaLibre + 1
                    Else
                        Copias = 1
                    End If

                    CRTar.ReportSource = CRDocument
                    If ConfigPOS.ImprimirDocAuto = True Then
                        CRDocument.PrintToPrinter(1, False, 1, Copias)
                    End If
                    CRTar.Refresh()

                Catch ex As Exception

                End Try

            ' Before reaching this case, the delivery order goes through the invoice regrouping of
            ' LOTES, keyed on NroLineaFactura, unless ConfigPOS.ReporteSerialLoteFactura is True.
            Case "OrdenDeEntrega"

                Try
                    Dim Opciones4 As PrintOptions = CRDocument.PrintOptions
                    Dim Pr4 As New PrinterSettings

                    Try
                        Opciones4.PrinterName = ConfigCaja.ImpresoraReportesCRT
                        CRDocument.PrintOptions.PrinterName = ConfigCaja.ImpresoraReportesCRT
                    Catch ex As Exception

                    End Try

                    ' The delivery order is printed as ORIGINAL, and its reprint below uses the
                    ' same template marked COPIA.
                    CRDocument.Load(rutaArchivos & "OrdenDeEntrega.rpt")

                    CRDocument.SetParameterValue("Compañia", "")
                    CRDocument.SetParameterValue("Rif", "")
                    CRDocument.SetParameterValue("Direccion", "")
                    CRDocument.SetParameterValue("Telefono", "")
                    CRDocument.SetParameterValue("Web", "")
                    CRDocument.SetParameterValue("Correo", "")
                    CRDocument.SetParameterValue("TipoDocumento", "")
                    CRDocument.SetParameterValue("Documento", "")
                    CRDocument.SetParameterValue("RutaLogo", "")
                    CRDocument.SetParameterValue("MonedaReporte", "")
                    CRDocument.SetDataSource(Data_Reporte)

                    CRDocument.SetParameterValue("Compañia", ConfigEmpresa.Compañia)
                    CRDocument.SetParameterValue("Rif", ConfigEmpresa.Rif)
                    CRDocument.SetParameterValue("Direccion", ConfigEmpresa.Direccion)
                    CRDocument.SetParameterValue("Telefono", ConfigEmpresa.Telefono1)
                    CRDocument.SetParameterValue("Web", ConfigEmpresa.Web)
                    CRDocument.SetParameterValue("Correo", ConfigEmpresa.Correo)
                    CRDocument.SetParameterValue("TipoDocumento", "")
                    CRDocument.SetParameterValue("Documento", "ORIGINAL")
                    CRDocument.SetParameterValue("RutaLogo", rutaArchivos & ConfigPOS.LogoReportes)
                    CRDocument.SetParameterValue("MonedaReporte", MonedaReporte)


                    Dim Copias As Integer
                    If Data_Reporte.Tables(1).Rows.Count > ConfigPOS.CantidadArticulosFormaLibre Then
                        Copias = Data_Reporte.Tables(1).Rows.Count \ ConfigPOS.CantidadArticulosFormaLibre + 1
                    Else
                        Copias = 1
                    End If

                    CRTar.ReportSource = CRDocument
                    If ConfigPOS.ImprimirDocAuto = True Then
                        CRDocument.PrintToPrinter(1, False, 1, Copias)
                    End If
                    CRTar.Refresh()

                Catch ex As Exception

                End Try


            ' The delivery order reprint is also in the invoice regrouping list, so its lots are
            ' joined the same way on both printings.
            Case "ReImpresion_OrdenDeEntrega"

                Try
                    Dim Opciones4 As PrintOptions = CRDocument.PrintOptions
                    Dim Pr4 As New PrinterSettings

                    Try
                        Opciones4.PrinterName = ConfigCaja.ImpresoraReportesCRT
                        CRDocument.PrintOptions.PrinterName = ConfigCaja.ImpresoraReportesCRT
                    Catch ex As Exception

                    End Try

                    CRDocument.Load(rutaArchivos & "OrdenDeEntrega.rpt")

                    CRDocument.SetParameterValue("Compañia", "")
                    CRDocument.SetParameterValue("Rif", "")
                    CRDocument.SetParameterValue("Direccion", "")
                    CRDocument.SetParameterValue("Telefono", "")
                    CRDocument.SetParameterValue("Web", "")
                    CRDocument.SetParameterValue("Correo", "")
                    CRDocument.SetParameterValue("TipoDocumento", "")
                    CRDocument.SetParameterValue("Documento", "")
                    CRDocument.SetParameterValue("RutaLogo", "")
                    CRDocument.SetParameterValue("MonedaReporte", "")
                    CRDocument.SetDataSource(Data_Reporte)

                    CRDocument.SetParameterValue("Compañia", ConfigEmpresa.Compañia)
                    CRDocument.SetParameterValue("Rif", ConfigEmpresa.Rif)
                    CRDocument.SetParameterValue("Direccion", ConfigEmpresa.Direccion)
                    CRDocument.SetParameterValue("Telefono", ConfigEmpresa.Telefono1)
                    CRDocument.SetParameterValue("Web", ConfigEmpresa.Web)
                    CRDocument.SetParameterValue("Correo", ConfigEmpresa.Correo)
                    CRDocument.SetParameterValue("TipoDocumento", "")
                    CRDocument.SetParameterValue("Documento", "COPIA")
                    CRDocument.SetParameterValue("RutaLogo", rutaArchivos & ConfigPOS.LogoReportes)
                    CRDocument.SetParameterValue("MonedaReporte", MonedaReporte)


                    Dim Copias As Integer
                    If Data_Reporte.Tables(1).Rows.Count > ConfigPOS.CantidadArticulosFormaLibre Then
                        Copias = Data_Reporte.Tables(1).Rows.Count \ ConfigPOS.CantidadArticulosFormaLibre + 1
                    Else
                        Copias = 1
                    End If

                    CRTar.ReportSource = CRDocument
                    If ConfigPOS.ImprimirDocAuto = True Then
                        CRDocument.PrintToPrinter(1, False, 1, Copias)
                    End If
                    CRTar.Refresh()

                Catch ex As Exception

                End Try

        ''TESORERIA(COBRANZAS)
            Case "ReciboCobro"
                ' The collection receipt binds two reports, the main one and its copy subreport,
                ' before it fills any real values. The parameter calls that follow name no
                ' subreport.
                Try

                    Dim Opciones3 As PrintOptions = CRDocument.PrintOptions
                    Dim Pr3 As New PrinterSettings

                    Try
                        Opciones3.PrinterName = ConfigCaja.ImpresoraReportesCRT
                        CRDocument.PrintOptions.PrinterName = ConfigCaja.ImpresoraReportesCRT
                    Catch ex As Exception

                    End Try

                    CRDocument.Load(rutaArchivos & "ReciboCobro.rpt")

                    CRDocument.SetParameterValue("Compañia", "")
                    CRDocument.SetParameterValue("Rif", "")
                    CRDocument.SetParameterValue("Direccion", "")
                    CRDocument.SetParameterValue("Telefono", "")
                    CRDocument.SetParameterValue("Web", "")
                    CRDocument.SetParameterValue("Correo", "")
                    CRDocument.SetParameterValue("Usuario", "")
                    CRDocument.SetParameterValue("TelefonoCliente", "")
                    CRDocument.SetParameterValue("DireccionCliente", "")
                    CRDocument.SetParameterValue("RutaLogo", "")
                    CRDocument.SetDataSource(Data_Reporte)

                    ' The copy subreport is bound to the same dataset on its own. The name must
                    ' match the subreport name inside ReciboCobro.rpt, or the lookup fails and the
                    ' form closes with the error message.
                    CRDocument.Subreports("CopiaReciboCobroSupReport.rpt").SetDataSource(Data_Reporte)

                    CRDocument.SetParameterValue("Compañia", ConfigEmpresa.Compañia)
                    CRDocument.SetParameterValue("Rif", ConfigEmpresa.Rif)
                    CRDocument.SetParameterValue("Direccion", ConfigEmpresa.Direccion)
                    CRDocument.SetParameterValue("Telefono", ConfigEmpresa.Telefono1)
                    CRDocument.SetParameterValue("Web", ConfigEmpresa.Web)
                    CRDocument.SetParameterValue("Correo", ConfigEmpresa.Correo)
                    CRDocument.SetParameterValue("Usuario", Usuario)
                    ' The customer phone and address go in as plain text. When the caller leaves
                    ' them at their defaults, they print empty.
                    CRDocument.SetParameterValue("TelefonoCliente", TelefonoCliente)
                    CRDocument.SetParameterValue("DireccionCliente", DireccionCliente)
                    CRDocument.SetParameterValue("RutaLogo", rutaArchivos & ConfigPOS.LogoReportes)

                    CRTar.ReportSource = CRDocument
                    If ConfigPOS.ImprimirDocAuto = True Then
                        CRDocument.PrintToPrinter(1, False, 1, 1)
                    End If
                    CRTar.Refresh()

                Catch ex As Exception
                    MsgBox("Error Generando reporte: " & ex.Message)
                    Me.Close()
                End Try

            Case "ReciboAnticipo"
                ' The advance receipt passes Usuario but not the customer phone or address, and it
                ' closes the form on any error.
                Try

                    Dim Opciones3 As PrintOptions = CRDocument.PrintOptions
                    Dim Pr3 As New PrinterSettings

                    Try
                        Opciones3.PrinterName = ConfigCaja.ImpresoraReportesCRT
                        CRDocument.PrintOptions.PrinterName = ConfigCaja.ImpresoraReportesCRT
                    Catch ex As Exception

                    End Try

                    CRDocument.Load(rutaArchivos & "ReciboAnticipo.rpt")

                    CRDocument.SetParameterValue("Compañia", "")
                    CRDocument.SetParameterValue("Rif", "")
                    CRDocument.SetParameterValue("Direccion", "")
                    CRDocument.SetParameterValue("Telefono", "")
                    CRDocument.SetParameterValue("Web", "")
                    CRDocument.SetParameterValue("Correo", "")
                    CRDocument.SetParameterValue("Usuario", "")
                    CRDocument.SetParameterValue("RutaLogo", "")
                    CRDocument.SetDataSource(Data_Reporte)

                    ' As with the collection receipt, the advance receipt's copy subreport is
                    ' bound separately, by its exact name in the template.
                    CRDocument.Subreports("CopiaReciboAnticipoSupReport.rpt").SetDataSource(Data_Reporte)

                    CRDocument.SetParameterValue("Compañia", ConfigEmpresa.Compañia)
                    CRDocument.SetParameterValue("Rif", ConfigEmpresa.Rif)
                    CRDocument.SetParameterValue("Direccion", ConfigEmpresa.Direccion)
                    CRDocument.SetParameterValue("Telefono", ConfigEmpresa.Telefono1)
                    CRDocument.SetParameterValue("Web", ConfigEmpresa.Web)
                    CRDocument.SetParameterValue("Correo", ConfigEmpresa.Correo)
                    CRDocument.SetParameterValue("Usuario", Usuario)
                    CRDocument.SetParameterValue("RutaLogo", rutaArchivos & ConfigPOS.LogoReportes)

                    CRTar.ReportSource = CRDocument
                    If ConfigPOS.ImprimirDocAuto = True Then
                        CRDocument.PrintToPrinter(1, False, 1, 1)
                    End If
                    CRTar.Refresh()

                Catch ex As Exception
                    MsgBox("Error Generando reporte: " & ex.Message)
                    Me.Close()
                End Try

            Case "ReciboEgreso"
                Try

                    Dim Opciones3 As PrintOptions = CRDocument.PrintOptions
                    Dim Pr3 As New PrinterSettings

                    Try
                        Opciones3.PrinterName = ConfigCaja.ImpresoraReportesCRT
                        CRDocument.PrintOptions.PrinterName = ConfigCaja.ImpresoraReportesCRT
                    Catch ex As Exception

                    End Try

                    CRDocument.Load(rutaArchivos & "ReciboEgreso.rpt")

                    CRDocument.SetParameterValue("Recibo", Frm_Egresos.Txt_codigo.Text)
                    CRDocument.SetParameterValue("Monto", CDec(Frm_Egresos.Txt_monto.Text))

                    CRTar.ReportSource = CRDocument
                    If ConfigPOS.ImprimirDocAuto = True Then
                        CRDocument.PrintToPrinter(1, False, 1, 1)
                    End If
                    CRTar.Refresh()
                    CRDocument.SetParameterValue("Comentario", "")
                    CRDocument.SetParameterValue("Compañia", "")
                    CRDocument.SetParameterValue("Rif", "")
                    CRDocument.SetParameterValue("Direccion", "")
                    CRDocument.SetParameterValue("Telefono", "")
                    CRDocument.SetParameterValue("Web", "")
                    CRDocument.SetParameterValue("Correo", "")
                    CRDocument.SetParameterValue("Usuario", "")

                    ' This receipt has no data source. Every field comes from parameters read from
                    ' the expense form's text boxes, so Frm_Egresos must still hold the values
                    ' being printed.
                    CRDocument.SetParameterValue("Recibo", Frm_Egresos.Txt_codigo.Text)
                    ' CDec reads the amount using the current regional settings. Empty or
                    ' non-numeric text throws, and the form closes with the error message.
                    CRDocument.SetParameterValue("Monto", CDec(Frm_Egresos.Txt_monto.Text))
                    ' The comment is passed exactly as typed, so an empty box gives an empty
                    ' Comentario on the receipt.
                    CRDocument.SetParameterValue("Comentario", Frm_Egresos.Txt_comentario.Text)
                    CRDocument.SetParameterValue("Compañia", ConfigEmpresa.Compañia)
                    CRDocument.SetParameterValue("Rif", ConfigEmpresa.Rif)
                    CRDocument.SetParameterValue("Direccion", ConfigEmpresa.Direccion)
                    CRDocument.SetParameterValue("Telefono", ConfigEmpresa.Telefono1)
                    CRDocument.SetParameterValue("Web", ConfigEmpresa.Web)
                    CRDocument.SetParameterValue("Correo", ConfigEmpresa.Correo)
                    CRDocument.SetParameterValue("Usuario", Usuario)

                    CRTar.ReportSource = CRDocument
                    If ConfigPOS.ImprimirDocAuto = True Then
                        CRDocument.PrintToPrinter(1, False, 1, 1)
                    End If
                    CRTar.Refresh()

                Catch ex As Exception
                    MsgBox("Error Generando reporte: " & ex.Message)
                    Me.Close()
                End Try

        ' REPORTES CRM

            Case "ReciboCashBackFidelizacion"
                ' The loyalty cash-back receipt carries the company block, Usuario and the logo.
                ' It prints one page on auto-print and closes the form on error.
                Try

                    Dim Opciones3 As PrintOptions = CRDocument.PrintOptions
                    Dim Pr3 As New PrinterSettings

                    Try
                        Opciones3.PrinterName = ConfigCaja.ImpresoraReportesCRT
                        CRDocument.PrintOptions.PrinterName = ConfigCaja.ImpresoraReportesCRT
                    Catch ex As Exception

                    End Try

                    CRDocument.Load(rutaArchivos & "ReciboCashBackFidelizacion.rpt")

                    CRDocument.SetParameterValue("Compañia", "")
                    CRDocument.SetParameterValue("Rif", "")
                    CRDocument.SetParameterValue("Direccion", "")
                    CRDocument.SetParameterValue("Telefono", "")
                    CRDocument.SetParameterValue("Web", "")
                    CRDocument.SetParameterValue("Correo", "")
                    CRDocument.SetParameterValue("Usuario", "")
                    CRDocument.SetParameterValue("RutaLogo", "")
                    CRDocument.SetDataSource(Data_Reporte)

                    CRDocument.SetParameterValue("Compañia", ConfigEmpresa.Compañia)
                    CRDocument.SetParameterValue("Rif", ConfigEmpresa.Rif)
                    CRDocument.SetParameterValue("Direccion", ConfigEmpresa.Direccion)
                    CRDocument.SetParameterValue("Telefono", ConfigEmpresa.Telefono1)
                    CRDocument.SetParameterValue("Web", ConfigEmpresa.Web)
                    CRDocument.SetParameterValue("Correo", ConfigEmpresa.Correo)
                    CRDocument.SetParameterValue("Usuario", Usuario)
                    CRDocument.SetParameterValue("RutaLogo", rutaArchivos & ConfigPOS.LogoReportes)

                    CRTar.ReportSource = CRDocument
                    If ConfigPOS.ImprimirDocAuto = True Then
                        CRDocument.PrintToPrinter(1, False, 1, 1)
                    End If
                    CRTar.Refresh()

                Catch ex As Exception
                    MsgBox("Error Generando reporte: " & ex.Message)
                    Me.Close()
                End Try

        ' REPORTES SITEF
            Case "CIERRE_SITEF"
                ' No printer name is set for the card-terminal closing. The document goes to
                ' Export, not to PrintToPrinter, so ImprimirDocAuto plays no part in this case.
                Try

                    ' The card-terminal templates are stored in a Sitef subfolder of the template
                    ' folder.
                    CRDocument.Load(rutaArchivos & "Sitef\CierreSitef.rpt")

                    CRDocument.SetParameterValue("Compañia", "")
                    CRDocument.SetParameterValue("Rif", "")
                    CRDocument.SetParameterValue("Direccion", "")
                    CRDocument.SetParameterValue("Telefono", "")
                    CRDocument.SetParameterValue("Web", "")
                    CRDocument.SetParameterValue("Correo", "")
                    CRDocument.SetParameterValue("Usuario", "")
                    CRDocument.SetParameterValue("RutaLogo", "")
                    CRDocument.SetDataSource(Data_Reporte)

                    CRDocument.SetParameterValue("Compañia", ConfigEmpresa.Compañia)
                    CRDocument.SetParameterValue("Rif", ConfigEmpresa.Rif)
                    CRDocument.SetParameterValue("Direccion", ConfigEmpresa.Direccion)
                    CRDocument.SetParameterValue("Telefono", ConfigEmpresa.Telefono1)
                    CRDocument.SetParameterValue("Web", ConfigEmpresa.Web)
                    CRDocument.SetParameterValue("Correo", ConfigEmpresa.Correo)
                    CRDocument.SetParameterValue("Usuario", Usuario)
                    CRDocument.SetParameterValue("RutaLogo", rutaArchivos & ConfigPOS.LogoReportes)

                    ' The viewer is pointed at the document before the export, but the form closes
                    ' right after, so no preview stays open.
                    CRTar.ReportSource = CRDocument

                    ' DiskFileDestinationOptions only carries the target file name. The format is
                    ' chosen separately through the format options and ExportFormatType below.
                    Dim doExportOptions As New CrystalDecisions.Shared.DiskFileDestinationOptions
                    ' doFormatOptions is declared as Object so that it can hold either option
                    ' class, the PDF one or the Excel one.
                    Dim doFormatOptions As Object

                    ' Only the exact text "PDF" selects PDF. Any other value of
                    ' stf.TipoExportacion, including lower case, exports to Excel with the .xls
                    ' extension.
                    If stf.TipoExportacion = "PDF" Then
                        ' PdfRtfWordFormatOptions is used with its defaults, because no property
                        ' is set on it before export.
                        doFormatOptions = New CrystalDecisions.Shared.PdfRtfWordFormatOptions
                    Else
                        ' ExcelFormatOptions is likewise used with its defaults for the Excel
                        ' choice.
                        doFormatOptions = New CrystalDecisions.Shared.ExcelFormatOptions
                    End If

                    ' The file name is the voucher folder, a fixed prefix, today's date as
                    ' yyyyMMdd, and .pdf or .xls. RutaVoucher is concatenated without a separator,
                    ' so it must end with one. A second run on the same day targets the same file
                    ' name.
                    doExportOptions.DiskFileName = stf.RutaVoucher & "CierreSitef " & Date.Today.ToString("yyyyMMdd") & If(stf.TipoExportacion = "PDF", ".pdf", ".xls")

                    With CRDocument.ExportOptions

                        .ExportDestinationType = ExportDestinationType.DiskFile
                        ' The PDF test is repeated here and in the file name, so the format, the
                        ' extension and the options object all follow the same stf.TipoExportacion
                        ' value.
                        .ExportFormatType = If(stf.TipoExportacion = "PDF", ExportFormatType.PortableDocFormat, ExportFormatType.Excel)
                        .DestinationOptions = doExportOptions
                        .FormatOptions = doFormatOptions

                    End With

                    ' The closing report is written to disk rather than printed, and the form
                    ' closes after the confirmation message. An export failure shows the message
                    ' and also closes the form.
                    CRDocument.Export()

                    ' The success message is shown only after Export returns without error. The
                    ' form is closed once the message call returns.
                    FrmMensaje_SoloAceptar.Show("Reporte generado satisfactoriamente", "Información del Sistema")
                    Me.Close()

                Catch ex As Exception
                    MsgBox("Error Generando reporte: " & ex.Message)
                    Me.Close()
                End Try

            ' The movements report adds five totals, read from stf after binding, to the common
            ' parameters, and exports under the MovimientosSitef prefix.
            Case "MOVIMIENTOS_SITEF"
                Try

                    CRDocument.Load(rutaArchivos & "Sitef\MovimientosSitef.rpt")

                    CRDocument.SetParameterValue("Compañia", "")
                    CRDocument.SetParameterValue("Rif", "")
                    CRDocument.SetParameterValue("Direccion", "")
                    CRDocument.SetParameterValue("Telefono", "")
                    CRDocument.SetParameterValue("Web", "")
                    CRDocument.SetParameterValue("Correo", "")
                    CRDocument.SetParameterValue("Usuario", "")
                    CRDocument.SetParameterValue("RutaLogo", "")
                    CRDocument.SetParameterValue("TotalMovimientos", 0)
                    CRDocument.SetParameterValue("TotalConsultas", 0)
                    CRDocument.SetParameterValue("TotalVueltos", 0)
                    CRDocument.SetParameterValue("MontoConsultas", 0)
                    CRDocument.SetParameterValue("MontoVueltos", 0)
                    CRDocument.SetDataSource(Data_Reporte)

                    CRDocument.SetParameterValue("Compañia", ConfigEmpresa.Compañia)
                    CRDocument.SetParameterValue("Rif", ConfigEmpresa.Rif)
                    CRDocument.SetParameterValue("Direccion", ConfigEmpresa.Direccion)
                    CRDocument.SetParameterValue("Telefono", ConfigEmpresa.Telefono1)
                    CRDocument.SetParameterValue("Web", ConfigEmpresa.Web)
                    CRDocument.SetParameterValue("Correo", ConfigEmpresa.Correo)
                    CRDocument.SetParameterValue("Usuario", Usuario)
                    CRDocument.SetParameterValue("RutaLogo", rutaArchivos & ConfigPOS.LogoReportes)
                    ' The movement totals are not in the dataset. They come from the counters held
                    ' in stf, which must be filled before the report is opened.
                    CRDocument.SetParameterValue("TotalMovimientos", stf.TotalMovimientos)
                    CRDocument.SetParameterValue("TotalConsultas", stf.ConsultasAprobadas)
                    CRDocument.SetParameterValue("TotalVueltos", stf.VueltosAprobados)
                    CRDocument.SetParameterValue("MontoConsultas", stf.MontoConsultas)
                    CRDocument.SetParameterValue("MontoVueltos", stf.MontoVueltos)

                    CRTar.ReportSource = CRDocument

                    Dim doExportOptions As New CrystalDecisions.Shared.DiskFileDestinationOptions
                    Dim doFormatOptions As Object

                    If stf.TipoExportacion = "PDF" Then
                        doFormatOptions = New CrystalDecisions.Shared.PdfRtfWordFormatOptions
                    Else
                        doFormatOptions = New CrystalDecisions.Shared.ExcelFormatOptions
                    End If

                    ' For example, with TipoExportacion PDF the name is RutaVoucher, then
                    ' "MovimientosSitef ", the eight-digit date, then .pdf. Any other value gives
                    ' .xls.
                    doExportOptions.DiskFileName = stf.RutaVoucher & "MovimientosSitef " & Date.Today.ToString("yyyyMMdd") & If(stf.TipoExportacion = "PDF", ".pdf", ".xls")

                    With CRDocument.ExportOptions

                        .ExportDestinationType = ExportDestinationType.DiskFile
                        .ExportFormatType = If(stf.TipoExportacion = "PDF", ExportFormatType.PortableDocFormat, ExportFormatType.Excel)
                        .DestinationOptions = doExportOptions
                        .FormatOptions = doFormatOptions

                    End With

                    CRDocument.Export()

                    FrmMensaje_SoloAceptar.Show("Reporte generado satisfactoriamente", "Información del Sistema")
                    Me.Close()

                Catch ex As Exception
                    MsgBox("Error Generando reporte: " & ex.Message)
                    Me.Close()
                End Try

        ' REPORTES CIERRE CAJA
            Case "CIERRE"
                Try

                    ' The closing template sits directly in the template folder, not in the Sitef
                    ' subfolder.
                    CRDocument.Load(rutaArchivos & "Cierre.rpt")

                    ' The till closings only pass company, user and logo. They are shown in the
                    ' viewer without any automatic printing or export.
                    CRDocument.SetParameterValue("compañia", "")
                    CRDocument.SetParameterValue("usuario", "")
                    CRDocument.SetParameterValue("RutaLogo", "")
                    ' The closing is bound to Data_Reporte like the sales documents, so the caller
                    ' must fill that dataset with closing data before the form loads.
                    CRDocument.SetDataSource(Data_Reporte)

                    CRDocument.SetParameterValue("Compañia", ConfigEmpresa.Compañia)
                    CRDocument.SetParameterValue("Usuario", Usuario)
                    CRDocument.SetParameterValue("RutaLogo", rutaArchivos & ConfigPOS.LogoReportes)

                    CRTar.ReportSource = CRDocument
                    CRTar.Refresh()

                Catch ex As Exception
                    MsgBox("Error Generando reporte: " & ex.Message)
                    Me.Close()
                End Try

            ' The X closing uses its own template, Cierre_X.rpt, and the same three parameters as
            ' the full closing.
            Case "CIERRE_X"
                Try

                    CRDocument.Load(rutaArchivos & "Cierre_X.rpt")

                    CRDocument.SetParameterValue("compañia", "")
                    CRDocument.SetParameterValue("usuario", "")
                    CRDocument.SetParameterValue("RutaLogo", "")
                    CRDocument.SetDataSource(Data_Reporte)

                    CRDocument.SetParameterValue("Compañia", ConfigEmpresa.Compañia)
                    CRDocument.SetParameterValue("Usuario", Usuario)
                    CRDocument.SetParameterValue("RutaLogo", rutaArchivos & ConfigPOS.LogoReportes)

                    CRTar.ReportSource = CRDocument
                    CRTar.Refresh()

                Catch ex As Exception
                    MsgBox("Error Generando reporte: " & ex.Message)
                    Me.Close()
                End Try

        End Select


        Select Case Reporte

            ' When auto-print is on, every report except the two till closings is disposed
            ' together with the form right after printing, so no preview stays open. The till
            ' closings never print automatically, so they are always left on screen.
            Case "CIERRE", "CIERRE_X"
            ' Case Else also covers report keys that match no case above, and the card-terminal
            ' cases that have already closed the form.
            Case Else
                If ConfigPOS.ImprimirDocAuto Then
                    ' The form's document is released right after the automatic print sent by the
                    ' case above.
                    CRDocument.Dispose()
                    ' BeginInvoke posts Dispose to the form's message queue. It therefore runs
                    ' only after this Load handler has returned, not in the middle of loading.
                    Me.BeginInvoke(New MethodInvoker(AddressOf Me.Dispose))
                End If

        End Select


        ' The window title shows the report key that was requested.
        Me.Text = Reporte

    End Sub

    ''' <summary>
    ''' This builds and exports the card-terminal reports to disk without showing the form. Reporte
    ''' is matched as text. A value not listed here does nothing.
    ''' </summary>
    Public Sub ImprimirSinMostrar(ByVal Reporte)

        ' A separate local document is used here, so the form's own CRDocument is untouched, and
        ' the local document is released after the chosen case ends. This method never closes the form.
        ' Each case shows either the success message or the error text, and then returns.
        Dim CRDocument As New CrystalDecisions.CrystalReports.Engine.ReportDocument

        Try
            Call CrearDirectorio(stf.RutaVoucher)
        Catch ex As Exception

        End Try

        ' Reporte here is the parameter, which hides the key of the same name used by the Load
        ' handler. This method is driven only by its argument.
        Select Case Reporte

            ' The closing export matches the one in the Load handler but writes through the local
            ' document.
            Case "CIERRE_SITEF"
                Try

                    CRDocument.Load(rutaArchivos & "Sitef\CierreSitef.rpt")

                    CRDocument.SetParameterValue("Compañia", "")
                    CRDocument.SetParameterValue("Rif", "")
                    CRDocument.SetParameterValue("Direccion", "")
                    CRDocument.SetParameterValue("Telefono", "")
                    CRDocument.SetParameterValue("Web", "")
                    CRDocument.SetParameterValue("Correo", "")
                    CRDocument.SetParameterValue("Usuario", "")
                    CRDocument.SetParameterValue("RutaLogo", "")
                    CRDocument.SetDataSource(Data_Reporte)

                    CRDocument.SetParameterValue("Compañia", ConfigEmpresa.Compañia)
                    CRDocument.SetParameterValue("Rif", ConfigEmpresa.Rif)
                    CRDocument.SetParameterValue("Direccion", ConfigEmpresa.Direccion)
                    CRDocument.SetParameterValue("Telefono", ConfigEmpresa.Telefono1)
                    CRDocument.SetParameterValue("Web", ConfigEmpresa.Web)
                    CRDocument.SetParameterValue("Correo", ConfigEmpresa.Correo)
                    CRDocument.SetParameterValue("Usuario", Usuario)
                    CRDocument.SetParameterValue("RutaLogo", rutaArchivos & ConfigPOS.LogoReportes)

                    ' The viewer on this form is still given the document, although the form
                    ' itself is not shown by this method.
                    CRTar.ReportSource = CRDocument

                    Dim doExportOptions As New CrystalDecisions.Shared.DiskFileDestinationOptions
                    Dim doFormatOptions As Object

                    If stf.TipoExportacion = "PDF" Then
                        doFormatOptions = New CrystalDecisions.Shared.PdfRtfWordFormatOptions
                    Else
                        doFormatOptions = New CrystalDecisions.Shared.ExcelFormatOptions
                    End If

                    doExportOptions.DiskFileName = stf.RutaVoucher & "CierreSitef " & Date.Today.ToString("yyyyMMdd") & If(stf.TipoExportacion = "PDF", ".pdf", ".xls")

                    With CRDocument.ExportOptions

                        .ExportDestinationType = ExportDestinationType.DiskFile
                        .ExportFormatType = If(stf.TipoExportacion = "PDF", ExportFormatType.PortableDocFormat, ExportFormatType.Excel)
                        .DestinationOptions = doExportOptions
                        .FormatOptions = doFormatOptions

                    End With

                    ' The success message comes only after Export returns. An exception from
                    ' Export skips it and shows the error text instead.
                    CRDocument.Export()

                    ' Unlike the same case in the Load handler, the form stays open after a
                    ' successful export here.
                    FrmMensaje_SoloAceptar.Show("Reporte generado satisfactoriamente", "Información del Sistema")

                Catch ex As Exception
                    MsgBox("Error Generando reporte: " & ex.Message)
                End Try


            ' The movements export mirrors the Load handler's version, including the five stf
            ' totals set after binding.
            Case "MOVIMIENTOS_SITEF"
                Try

                    CRDocument.Load(rutaArchivos & "Sitef\MovimientosSitef.rpt")

                    CRDocument.SetParameterValue("Compañia", "")
                    CRDocument.SetParameterValue("Rif", "")
                    CRDocument.SetParameterValue("Direccion", "")
                    CRDocument.SetParameterValue("Telefono", "")
                    CRDocument.SetParameterValue("Web", "")
                    CRDocument.SetParameterValue("Correo", "")
                    CRDocument.SetParameterValue("Usuario", "")
                    CRDocument.SetParameterValue("RutaLogo", "")
                    CRDocument.SetParameterValue("TotalMovimientos", 0)
                    CRDocument.SetParameterValue("TotalConsultas", 0)
                    CRDocument.SetParameterValue("TotalVueltos", 0)
                    CRDocument.SetParameterValue("MontoConsultas", 0)
                    CRDocument.SetParameterValue("MontoVueltos", 0)
                    CRDocument.SetDataSource(Data_Reporte)

                    CRDocument.SetParameterValue("Compañia", ConfigEmpresa.Compañia)
                    CRDocument.SetParameterValue("Rif", ConfigEmpresa.Rif)
                    CRDocument.SetParameterValue("Direccion", ConfigEmpresa.Direccion)
                    CRDocument.SetParameterValue("Telefono", ConfigEmpresa.Telefono1)
                    CRDocument.SetParameterValue("Web", ConfigEmpresa.Web)
                    CRDocument.SetParameterValue("Correo", ConfigEmpresa.Correo)
                    CRDocument.SetParameterValue("Usuario", Usuario)
                    CRDocument.SetParameterValue("RutaLogo", rutaArchivos & ConfigPOS.LogoReportes)
                    CRDocument.SetParameterValue("TotalMovimientos", stf.TotalMovimientos)
                    CRDocument.SetParameterValue("TotalConsultas", stf.ConsultasAprobadas)
                    CRDocument.SetParameterValue("TotalVueltos", stf.VueltosAprobados)
                    CRDocument.SetParameterValue("MontoConsultas", stf.MontoConsultas)
                    CRDocument.SetParameterValue("MontoVueltos", stf.MontoVueltos)

                    CRTar.ReportSource = CRDocument

                    Dim doExportOptions As New CrystalDecisions.Shared.DiskFileDestinationOptions
                    Dim doFormatOptions As Object

                    If stf.TipoExportacion = "PDF" Then
                        doFormatOptions = New CrystalDecisions.Shared.PdfRtfWordFormatOptions
                    Else
                        doFormatOptions = New CrystalDecisions.Shared.ExcelFormatOptions
                    End If

                    doExportOptions.DiskFileName = stf.RutaVoucher & "MovimientosSitef " & Date.Today.ToString("yyyyMMdd") & If(stf.TipoExportacion = "PDF", ".pdf", ".xls")

                    With CRDocument.ExportOptions

                        .ExportDestinationType = ExportDestinationType.DiskFile
                        .ExportFormatType = If(stf.TipoExportacion = "PDF", ExportFormatType.PortableDocFormat, ExportFormatType.Excel)
                        .DestinationOptions = doExportOptions
                        .FormatOptions = doFormatOptions

                    End With

                    CRDocument.Export()

                    FrmMensaje_SoloAceptar.Show("Reporte generado satisfactoriamente", "Información del Sistema")

                Catch ex As Exception
                    MsgBox("Error Generando reporte: " & ex.Message)
                End Try

            ' This batch report uses no movement totals, only company data, user and logo.
            Case "LOTE_SITEF"
                Try

                    CRDocument.Load(rutaArchivos & "Sitef\LoteSitef.rpt")

                    CRDocument.SetParameterValue("Compañia", "")
                    CRDocument.SetParameterValue("Rif", "")
                    CRDocument.SetParameterValue("Direccion", "")
                    CRDocument.SetParameterValue("Telefono", "")
                    CRDocument.SetParameterValue("Web", "")
                    CRDocument.SetParameterValue("Correo", "")
                    CRDocument.SetParameterValue("Usuario", "")
                    CRDocument.SetParameterValue("RutaLogo", "")
                    CRDocument.SetDataSource(Data_Reporte)

                    CRDocument.SetParameterValue("Compañia", ConfigEmpresa.Compañia)
                    CRDocument.SetParameterValue("Rif", ConfigEmpresa.Rif)
                    CRDocument.SetParameterValue("Direccion", ConfigEmpresa.Direccion)
                    CRDocument.SetParameterValue("Telefono", ConfigEmpresa.Telefono1)
                    CRDocument.SetParameterValue("Web", ConfigEmpresa.Web)
                    CRDocument.SetParameterValue("Correo", ConfigEmpresa.Correo)
                    CRDocument.SetParameterValue("Usuario", Usuario)
                    CRDocument.SetParameterValue("RutaLogo", rutaArchivos & ConfigPOS.LogoReportes)

                    CRTar.ReportSource = CRDocument

                    Dim doExportOptions As New CrystalDecisions.Shared.DiskFileDestinationOptions
                    Dim doFormatOptions As Object

                    If stf.TipoExportacion = "PDF" Then
                        doFormatOptions = New CrystalDecisions.Shared.PdfRtfWordFormatOptions
                    Else
                        doFormatOptions = New CrystalDecisions.Shared.ExcelFormatOptions
                    End If

                    ' The batch file name puts TelefonoCliente between "Lote_" and the date,
                    ' giving Lote_<TelefonoCliente>_yyyyMMdd plus the extension. The caller must
                    ' set that field before calling. This report is produced only through this
                    ' method.
                    doExportOptions.DiskFileName = stf.RutaVoucher & String.Format("Lote_{0}_", TelefonoCliente) & Date.Today.ToString("yyyyMMdd") & If(stf.TipoExportacion = "PDF", ".pdf", ".xls")

                    ' While TelefonoCliente is still its empty default, the name becomes Lote__
                    ' followed by the date. Two batches on one day without a phone then share one
                    ' file name.
                    With CRDocument.ExportOptions

                        .ExportDestinationType = ExportDestinationType.DiskFile
                        .ExportFormatType = If(stf.TipoExportacion = "PDF", ExportFormatType.PortableDocFormat, ExportFormatType.Excel)
                        .DestinationOptions = doExportOptions
                        .FormatOptions = doFormatOptions

                    End With

                    CRDocument.Export()

                    FrmMensaje_SoloAceptar.Show("Reporte generado satisfactoriamente", "Información del Sistema")

                Catch ex As Exception
                    MsgBox("Error Generando reporte: " & ex.Message)
                End Try

            Case "MOVIMIENTOS_ZELLE_SITEF"
                ' As in the other cases here, a failure shows its message and then falls through
                ' to the Close and Dispose at the end of the method.
                Try

                    ' The Zelle movements report uses the same stf counters as the general
                    ' movements report, with its own template and file prefix.
                    CRDocument.Load(rutaArchivos & "Sitef\MovimientosZelleSitef.rpt")

                    CRDocument.SetParameterValue("Compañia", "")
                    CRDocument.SetParameterValue("Rif", "")
                    CRDocument.SetParameterValue("Direccion", "")
                    CRDocument.SetParameterValue("Telefono", "")
                    CRDocument.SetParameterValue("Web", "")
                    CRDocument.SetParameterValue("Correo", "")
                    CRDocument.SetParameterValue("Usuario", "")
                    CRDocument.SetParameterValue("RutaLogo", "")
                    CRDocument.SetParameterValue("TotalMovimientos", 0)
                    CRDocument.SetParameterValue("TotalConsultas", 0)
                    CRDocument.SetParameterValue("TotalVueltos", 0)
                    CRDocument.SetParameterValue("MontoConsultas", 0)
                    CRDocument.SetParameterValue("MontoVueltos", 0)
                    CRDocument.SetDataSource(Data_Reporte)

                    CRDocument.SetParameterValue("Compañia", ConfigEmpresa.Compañia)
                    CRDocument.SetParameterValue("Rif", ConfigEmpresa.Rif)
                    CRDocument.SetParameterValue("Direccion", ConfigEmpresa.Direccion)
                    CRDocument.SetParameterValue("Telefono", ConfigEmpresa.Telefono1)
                    CRDocument.SetParameterValue("Web", ConfigEmpresa.Web)
                    CRDocument.SetParameterValue("Correo", ConfigEmpresa.Correo)
                    CRDocument.SetParameterValue("Usuario", Usuario)
                    CRDocument.SetParameterValue("RutaLogo", rutaArchivos & ConfigPOS.LogoReportes)
                    CRDocument.SetParameterValue("TotalMovimientos", stf.TotalMovimientos)
                    CRDocument.SetParameterValue("TotalConsultas", stf.ConsultasAprobadas)
                    CRDocument.SetParameterValue("TotalVueltos", stf.VueltosAprobados)
                    CRDocument.SetParameterValue("MontoConsultas", stf.MontoConsultas)
                    CRDocument.SetParameterValue("MontoVueltos", stf.MontoVueltos)

                    CRTar.ReportSource = CRDocument

                    Dim doExportOptions As New CrystalDecisions.Shared.DiskFileDestinationOptions
                    Dim doFormatOptions As Object

                    If stf.TipoExportacion = "PDF" Then
                        doFormatOptions = New CrystalDecisions.Shared.PdfRtfWordFormatOptions
                    Else
                        doFormatOptions = New CrystalDecisions.Shared.ExcelFormatOptions
                    End If

                    ' The Zelle export follows the same naming as the other exports, with a
                    ' MovimientosZelleSitef prefix and today's date.
                    doExportOptions.DiskFileName = stf.RutaVoucher & "MovimientosZelleSitef " & Date.Today.ToString("yyyyMMdd") & If(stf.TipoExportacion = "PDF", ".pdf", ".xls")

                    With CRDocument.ExportOptions

                        .ExportDestinationType = ExportDestinationType.DiskFile
                        .ExportFormatType = If(stf.TipoExportacion = "PDF", ExportFormatType.PortableDocFormat, ExportFormatType.Excel)
                        .DestinationOptions = doExportOptions
                        .FormatOptions = doFormatOptions

                    End With

                    CRDocument.Export()

                    FrmMensaje_SoloAceptar.Show("Reporte generado satisfactoriamente", "Información del Sistema")

                Catch ex As Exception
                    MsgBox("Error Generando reporte: " & ex.Message)
                End Try

        End Select

        ' Close releases the loaded template, and Dispose frees the local document. Both run after
        ' any case, and also when no case matched and nothing was loaded.
        CRDocument.Close()
        CRDocument.Dispose()

    End Sub


    Private Sub ReportsLaunch_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' The form owns CRDocument and releases it when it closes. The template loaded into it
        ' does not outlive the window.
        CRDocument.Dispose()
        ' Disposing the form in its own closing event means this instance cannot be shown again. A
        ' caller needs a new ReportsLaunch for the next report.
        Me.Dispose()
    End Sub
End Class
