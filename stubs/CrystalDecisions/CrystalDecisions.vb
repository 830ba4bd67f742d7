' Stand-in for the Crystal Reports runtime (CrystalDecisions.CrystalReports.Engine, .Shared,
' .Windows.Forms). No report is rendered: a ReportDocument keeps the report name given to Load,
' the data given to SetDataSource and the parameters, and writes them as text (report name,
' parameters, each table's rows) to the file the export options name, to the print file on
' PrintToPrinter, and into the viewer.
' Setting: EVSAZA_PRINT_FILE = file PrintToPrinter appends to (default <temp>/evsaza_print.txt).
Imports System.IO
Imports System.Text

Namespace Global.CrystalDecisions.CrystalReports.Engine
    Public Class ReportDocument
        Implements IDisposable
        Private Nombre As String = ""
        Private Datos As Object
        Private ReadOnly Parametros As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly Subs As New Dictionary(Of String, ReportDocument)(StringComparer.OrdinalIgnoreCase)
        Public ReadOnly Property PrintOptions As New PrintOptions
        Public ReadOnly Property ExportOptions As New [Shared].ExportOptions

        Public Sub Load(ByVal filename As String)
            ' Crystal Reports opens and parses the report file here and fails when the file cannot
            ' be loaded. This stub accepts any name, keeps it only as the report title, and drops
            ' the earlier data, parameters and subreports.
            Nombre = filename : Datos = Nothing : Parametros.Clear() : Subs.Clear()
        End Sub

        Public Sub SetDataSource(ByVal dataSet As Object)
            Datos = dataSet
        End Sub

        Public Sub SetParameterValue(ByVal name As String, ByVal val As Object)
            Parametros(name) = val
        End Sub

        Public ReadOnly Property Subreports(ByVal subreportName As String) As ReportDocument
            Get
                If Not Subs.ContainsKey(subreportName) Then Subs(subreportName) = New ReportDocument With {.Nombre = subreportName}
                Return Subs(subreportName)
            End Get
        End Property

        ''' <summary>Writes the report text to DestinationOptions.DiskFileName.</summary>
        Public Sub Export()
            Dim Destino = TryCast(ExportOptions.DestinationOptions, [Shared].DiskFileDestinationOptions)
            If ExportOptions.ExportDestinationType <> [Shared].ExportDestinationType.DiskFile OrElse Destino Is Nothing OrElse String.IsNullOrEmpty(Destino.DiskFileName) Then
                Throw New InvalidOperationException("Export needs a disk file destination.")
            End If
            File.WriteAllText(Destino.DiskFileName, "Formato: " & ExportOptions.ExportFormatType.ToString() & vbLf & ToString())
        End Sub

        ''' <summary>Appends the report text to the print file, once per copy.</summary>
        Public Sub PrintToPrinter(ByVal nCopies As Integer, ByVal collated As Boolean, ByVal startPageN As Integer, ByVal endPageN As Integer)
            Dim Archivo = If(Environment.GetEnvironmentVariable("EVSAZA_PRINT_FILE"), Path.Combine(Path.GetTempPath(), "evsaza_print.txt"))
            ' At least one copy is written even when nCopies is zero or less. The collated flag is
            ' ignored, and the page range only appears in the header, so no pages are selected,
            ' whereas the real engine prints just that range.
            For c = 1 To Math.Max(nCopies, 1)
                File.AppendAllText(Archivo, String.Format("=== Impresora: {0}  Copia {1}/{2}  Paginas {3}-{4}{5}", PrintOptions.PrinterName, c, nCopies, startPageN, endPageN, vbLf) & ToString() & vbLf)
            Next
        End Sub

        Public Overrides Function ToString() As String
            Dim sb As New StringBuilder()
            sb.Append("Reporte: ").Append(Nombre).Append(vbLf)
            For Each p In Parametros
                sb.Append(p.Key).Append(" = ").Append(Convert.ToString(p.Value)).Append(vbLf)
            Next
            Dim Tablas As New List(Of DataTable)
            If TypeOf Datos Is DataSet Then Tablas.AddRange(DirectCast(Datos, DataSet).Tables.Cast(Of DataTable))
            If TypeOf Datos Is DataTable Then Tablas.Add(DirectCast(Datos, DataTable))
            For Each t In Tablas
                sb.Append("[").Append(t.TableName).Append("]").Append(vbLf)
                sb.Append(String.Join(vbTab, t.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))).Append(vbLf)
                For Each r As DataRow In t.Rows
                    sb.Append(String.Join(vbTab, r.ItemArray.Select(Function(v) Convert.ToString(v)))).Append(vbLf)
                Next
            Next
            For Each s In Subs.Values
                sb.Append("--- Subreporte ").Append(s.ToString())
            Next
            Return sb.ToString()
        End Function

        Public Sub Close()
            Dispose()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Datos = Nothing : Parametros.Clear() : Subs.Clear()
        End Sub
    End Class

    Public Class PrintOptions
        Public Property PrinterName As String = ""
        Public Property PaperSize As Integer
        Public Property PaperOrientation As [Shared].PaperOrientation
    End Class
End Namespace

Namespace Global.CrystalDecisions.Shared
    Public Enum ExportFormatType
        PortableDocFormat = 5
        Excel = 4
    End Enum

    Public Enum ExportDestinationType
        DiskFile = 1
    End Enum

    Public Enum PaperOrientation
        Portrait = 1
    End Enum

    Public Class ExportOptions
        Public Property ExportDestinationType As ExportDestinationType
        Public Property ExportFormatType As ExportFormatType
        Public Property DestinationOptions As Object
        Public Property FormatOptions As Object
    End Class

    Public Class DiskFileDestinationOptions
        Public Property DiskFileName As String
    End Class

    Public Class PdfRtfWordFormatOptions
    End Class

    Public Class ExcelFormatOptions
    End Class
End Namespace

Namespace Global.CrystalDecisions.Windows.Forms
    ''' <summary>Viewer: a read-only text box showing the report text of ReportSource.</summary>
    Public Class CrystalReportViewer
        Inherits System.Windows.Forms.TextBox
        Private Fuente As Object
        Public Property ActiveViewIndex As Integer
        Public Property SelectionFormula As String = ""
        Public Property ViewTimeSelectionFormula As String = ""
        Public Property ShowCloseButton As Boolean = True
        Public Property ShowGroupTreeButton As Boolean = True
        Public Property ShowRefreshButton As Boolean = True
        Public Property ShowTextSearchButton As Boolean = True

        Public Sub New()
            Multiline = True : [ReadOnly] = True : ScrollBars = System.Windows.Forms.ScrollBars.Both : WordWrap = False
            Font = New System.Drawing.Font(System.Drawing.FontFamily.GenericMonospace, 9)
        End Sub

        Public Property ReportSource As Object
            Get
                Return Fuente
            End Get
            Set(value As Object)
                Fuente = value
                Refresh()
            End Set
        End Property

        ' The text is set again only when the report's text changed: Windows Forms calls Refresh on
        ' every change of Enabled (each modal dialog shown), and laying out a long report each time
        ' stalls the dialog.
        Public Overrides Sub Refresh()
            Dim Nuevo As String = If(Fuente Is Nothing, "", Fuente.ToString().Replace(vbLf, vbCrLf))
            If Text <> Nuevo Then Text = Nuevo
            MyBase.Refresh()
        End Sub
    End Class
End Namespace
