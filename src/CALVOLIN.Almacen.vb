''' <summary>
''' Holds one almacen record (code, name, blocked flag, location settings and three assignment
''' method codes), which outside code can only read. The two-argument constructor fills it with a
''' code and name only. CargarAlmacen fills it by asking Ws.GetAlmacenByCodigo for a DataSet and
''' copying the first row of its first table into the backing fields. Null columns fall back to
''' empty text, False or "0", and an empty result clears everything.
''' </summary>
Public Class Almacen
    Private _CodigoAlmacen As String = ""
    Private _NombreAlmacen As String = ""
    Private _Bloqueado As Boolean = False
    Private _UbicacionesActivas As Boolean = False
    Private _UbicacionDefault As String = ""
    ''' <summary>
    ''' The method codes start as "0", the same value CargarAlmacen uses for a null column, but an
    ''' empty lookup sets them to an empty string, so callers may meet either form.
    ''' </summary>
    Private _MetodoAsigSalida As String = "0"
    Private _MetodoAsigDevolucion As String = "0"
    Private _MetodoAsigEntrada As String = "0"

    ''' <summary>
    ''' All setters are private, and CargarAlmacen bypasses them by writing the backing fields
    ''' directly.
    ''' </summary>
    Public Property CodigoAlmacen As String
        Get
            Return _CodigoAlmacen
        End Get
        Private Set(value As String)
            _CodigoAlmacen = value
        End Set
    End Property

    Public Property NombreAlmacen As String
        Get
            Return _NombreAlmacen
        End Get
        Private Set(value As String)
            _NombreAlmacen = value
        End Set
    End Property

    Public Property Bloqueado As Boolean
        Get
            Return _Bloqueado
        End Get
        Private Set(value As Boolean)
            _Bloqueado = value
        End Set
    End Property

    Public Property UbicacionesActivas As Boolean
        Get
            Return _UbicacionesActivas
        End Get
        Private Set(value As Boolean)
            _UbicacionesActivas = value
        End Set
    End Property

    Public Property UbicacionDefault As String
        Get
            Return _UbicacionDefault
        End Get
        Private Set(value As String)
            _UbicacionDefault = value
        End Set
    End Property

    Public Property MetodoAsigSalida As String
        Get
            Return _MetodoAsigSalida
        End Get
        Private Set(value As String)
            _MetodoAsigSalida = value
        End Set
    End Property

    Public Property MetodoAsigDevolucion As String
        Get
            Return _MetodoAsigDevolucion
        End Get
        Private Set(value As String)
            _MetodoAsigDevolucion = value
        End Set
    End Property

    Public Property MetodoAsigEntrada As String
        Get
            Return _MetodoAsigEntrada
        End Get
        Private Set(value As String)
            _MetodoAsigEntrada = value
        End Set
    End Property

    Sub New()
    End Sub

    ''' <summary>
    ''' Flags, default location and method codes keep their initializers; for example,
    ''' MetodoAsigSalida stays "0".
    ''' </summary>
    Sub New(ByVal codigo As String, ByVal nombre As String)
        Me.CodigoAlmacen = codigo
        Me.NombreAlmacen = nombre
    End Sub

    ''' <summary>
    ''' Reloads this instance in place from the lookup and returns nothing, so callers see the
    ''' result only through the properties.
    ''' </summary>
    Public Sub CargarAlmacen(ByVal CodAlmacen As String)
        Dim ds As New DataSet
        ds = Ws.GetAlmacenByCodigo(CodAlmacen)

        ' A first table with no rows means no match, and every field is reset, overwriting values
        ' from any earlier load of this instance.
        If ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count = 0 Then
            Me._CodigoAlmacen = ""
            Me._NombreAlmacen = ""
            Me._Bloqueado = False
            Me._UbicacionesActivas = False
            Me._UbicacionDefault = ""
            Me._MetodoAsigSalida = ""
            Me._MetodoAsigDevolucion = ""
            Me._MetodoAsigEntrada = ""
        Else
            ' Only row 0 is read, and further rows are ignored. Each column is checked for DBNull
            ' on its own, so a null name still lets the code and flags load. Non-null values are
            ' converted implicitly to the field type, for example the Bloqueado value to Boolean.
            If IsDBNull(ds.Tables(0).Rows(0)("CodigoAlmacen")) Then
                Me._CodigoAlmacen = ""
            Else
                Me._CodigoAlmacen = ds.Tables(0).Rows(0)("CodigoAlmacen")
            End If
            If IsDBNull(ds.Tables(0).Rows(0)("NombreAlmacen")) Then
                Me._NombreAlmacen = ""
            Else
                Me._NombreAlmacen = ds.Tables(0).Rows(0)("NombreAlmacen")
            End If
            If IsDBNull(ds.Tables(0).Rows(0)("Bloqueado")) Then
                Me._Bloqueado = False
            Else
                Me._Bloqueado = ds.Tables(0).Rows(0)("Bloqueado")
            End If
            If IsDBNull(ds.Tables(0).Rows(0)("UbicacionesActivas")) Then
                Me._UbicacionesActivas = False
            Else
                Me._UbicacionesActivas = ds.Tables(0).Rows(0)("UbicacionesActivas")
            End If
            If IsDBNull(ds.Tables(0).Rows(0)("UbicacionDefault")) Then
                Me._UbicacionDefault = ""
            Else
                Me._UbicacionDefault = ds.Tables(0).Rows(0)("UbicacionDefault")
            End If

            If IsDBNull(ds.Tables(0).Rows(0)("MetodoAsigSalida")) Then
                Me._MetodoAsigSalida = "0"
            Else
                Me._MetodoAsigSalida = ds.Tables(0).Rows(0)("MetodoAsigSalida")
            End If
            If IsDBNull(ds.Tables(0).Rows(0)("MetodoAsigDevolucion")) Then
                Me._MetodoAsigDevolucion = "0"
            Else
                Me._MetodoAsigDevolucion = ds.Tables(0).Rows(0)("MetodoAsigDevolucion")
            End If
            If IsDBNull(ds.Tables(0).Rows(0)("MetodoAsigEntrada")) Then
                Me._MetodoAsigEntrada = "0"
            Else
                Me._MetodoAsigEntrada = ds.Tables(0).Rows(0)("MetodoAsigEntrada")
            End If

        End If
    End Sub

End Class
