' The stand-in server's tables: a DataSet loaded from the seed (seed.xml and semillas/*.xml, DataSet XML
' with schema)
' into a working copy (folder STANDIN_DATA, by default "datos" beside the server) and saved back there
' after each write, so the seed in the repository stays as it is.
Public Module Datos
    Public ReadOnly Db As New DataSet
    Private Archivo As String

    Public Sub Cargar(semilla As String)
        Dim carpeta As String = If(Environment.GetEnvironmentVariable("STANDIN_DATA"), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "datos"))
        Directory.CreateDirectory(carpeta)
        Archivo = Path.Combine(carpeta, "datos.xml")
        If File.Exists(Archivo) Then
            Db.ReadXml(Archivo, XmlReadMode.ReadSchema)
        Else
            ' The seed, and each job's own tables and rows in semillas/*.xml (DataSet XML with schema).
            Db.ReadXml(semilla, XmlReadMode.ReadSchema)
            Dim partes As String = Path.Combine(Path.GetDirectoryName(semilla), "semillas")
            For Each parte As String In If(Directory.Exists(partes), Directory.GetFiles(partes, "*.xml"), {}).OrderBy(Function(n) n)
                Dim ds As New DataSet
                ds.ReadXml(parte, XmlReadMode.ReadSchema)
                Db.Merge(ds, False, MissingSchemaAction.Add)
            Next
            Guardar()
        End If
        Db.AcceptChanges()
        Console.WriteLine("Tablas: " & Archivo)
    End Sub

    Public Sub Guardar()
        Db.AcceptChanges()
        Db.WriteXml(Archivo & ".tmp", XmlWriteMode.WriteSchema)
        ' Replaced in one step, so a reader never sees half a file.
        If File.Exists(Archivo) Then File.Replace(Archivo & ".tmp", Archivo, Nothing) Else File.Move(Archivo & ".tmp", Archivo)
    End Sub

    ' The operations that carry the AutorizationToken header take only a token GetToken issued.
    Public Sub ValidarToken(token As String)
        If String.IsNullOrEmpty(token) OrElse Fila("Tokens", "Token", token) Is Nothing Then
            Throw New UnauthorizedAccessException("Token de autorización inválido")
        End If
    End Sub

    ' Rows of a table whose columns equal the given values: Filas("Cajas", "CodCaja", "01").
    ' Text is compared without regard to case, as the database's collation does.
    Public Function Filas(tabla As String, ParamArray filtro() As Object) As DataRow()
        Return Db.Tables(tabla).Rows.Cast(Of DataRow)().Where(Function(r)
                Dim i As Integer
                For i = 0 To filtro.Length - 1 Step 2
                    If Not String.Equals(Convert.ToString(r(filtro(i))), Convert.ToString(filtro(i + 1)), StringComparison.OrdinalIgnoreCase) Then Return False
                Next
                Return True
            End Function).ToArray()
    End Function

    Public Function Fila(tabla As String, ParamArray filtro() As Object) As DataRow
        Return Filas(tabla, filtro).FirstOrDefault()
    End Function

    ' A table named as the caller reads it, with the columns of a source table and the given rows.
    Public Function Tabla(nombre As String, filas As IEnumerable(Of DataRow), Optional origen As String = Nothing) As DataTable
        Dim t As DataTable = Db.Tables(If(origen, nombre)).Clone()
        t.TableName = nombre
        For Each r As DataRow In filas
            t.ImportRow(r)
        Next
        t.AcceptChanges()
        Return t
    End Function

    Public Function Conjunto(ParamArray tablas() As DataTable) As DataSet
        Dim ds As New DataSet("NewDataSet")
        ds.Tables.AddRange(tablas)
        Return ds
    End Function

    ' Rows of one table, in a DataSet whose table bears the table's name.
    Public Function Consulta(nombre As String, ParamArray filtro() As Object) As DataSet
        Return Conjunto(Tabla(nombre, Filas(nombre, filtro)))
    End Function

    ' Whole tables, in the order given.
    Public Function Tablas(ParamArray nombres() As String) As DataSet
        Return Conjunto(nombres.Select(Function(n) Db.Tables(n).Copy()).ToArray())
    End Function

    ' Adds a row from column/value pairs; the other columns get an empty value of their type.
    ' A kind of document's table made from the invoice's (Factura<parte>): where a seed made it first
    ' with fewer columns, it gets the rest.
    Public Function ColumnasDeFactura(t As DataTable, parte As String) As DataTable
        For Each c As DataColumn In Db.Tables("Factura" & parte).Columns
            If Not t.Columns.Contains(c.ColumnName) Then t.Columns.Add(c.ColumnName, c.DataType)
        Next
        Return t
    End Function

    Public Function Agregar(tabla As String, ParamArray pares() As Object) As DataRow
        Dim t As DataTable = Db.Tables(tabla)
        Dim r As DataRow = t.NewRow()
        For Each c As DataColumn In t.Columns
            If c.DataType Is GetType(String) Then
                r(c) = ""
            ElseIf c.DataType Is GetType(Boolean) Then
                r(c) = False
            ElseIf c.DataType IsNot GetType(DateTime) AndAlso c.DataType IsNot GetType(TimeSpan) Then
                r(c) = Convert.ChangeType(0, c.DataType)
            End If
        Next
        Asignar(r, pares)
        t.Rows.Add(r)
        Return r
    End Function

    Public Sub Asignar(r As DataRow, ParamArray pares() As Object)
        For i As Integer = 0 To pares.Length - 1 Step 2
            r(pares(i)) = If(pares(i + 1), DBNull.Value)
        Next
    End Sub

    ' Copies the columns two rows share (by name, whatever the case) from a row the program sent.
    Public Sub Copiar(desde As DataRow, hacia As DataRow)
        For Each c As DataColumn In desde.Table.Columns
            If hacia.Table.Columns.Contains(c.ColumnName) Then hacia(c.ColumnName) = desde(c)
        Next
    End Sub

    ' Correlatives: the next number of a kind of document of a register (Prefijo + Ultimo + 1),
    ' and Consumir, which takes it once the document is saved.
    Public Function Siguiente(tipo As String, codCaja As String) As String
        Dim r As DataRow = Correlativo(tipo, codCaja)
        Return r("Prefijo") & (CInt(r("Ultimo")) + 1).ToString("D" & r("Digitos"))
    End Function

    Public Sub Consumir(tipo As String, codCaja As String, numero As String)
        Dim r As DataRow = Correlativo(tipo, codCaja)
        Dim n As Integer
        If numero.StartsWith(CStr(r("Prefijo"))) AndAlso Integer.TryParse(numero.Substring(CStr(r("Prefijo")).Length), n) AndAlso n > CInt(r("Ultimo")) Then r("Ultimo") = n
    End Sub

    Private Function Correlativo(tipo As String, codCaja As String) As DataRow
        Dim r As DataRow = Fila("Correlativos", "Tipo", tipo, "CodCaja", codCaja)
        If r Is Nothing Then Throw New InvalidOperationException($"No hay correlativo {tipo} para la caja {codCaja}")
        Return r
    End Function
End Module
