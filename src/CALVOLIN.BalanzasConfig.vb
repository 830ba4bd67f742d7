' Holds positional settings for a code layout plus serial port settings for one model code, with
' private setters so values change only through CargarConfiguracionBalanza. That method fetches
' the row for a model code from Ws.GetParametrizacionBalanzasSelectByCodigo and writes each
' column, or a literal fallback when the column is null, into Globales.ConfigBalanza. Parity, stop
' bits and handshake arrive as integer codes and pass through GetParity, GetStopBits and
' GetHandshake to become System.IO.Ports enum values. An empty result or any exception puts the
' same fixed defaults in place, while a response with no tables leaves the previous values
' untouched.
Imports System.IO.Ports

Public Class ConfiguracionBalanza

    Private _CodModeloBalanza As String = "1"
    Private _ModeloBalanza As String = "Default"

    Private _LongCodBarra As Integer = 13
    Private _CodInicio As String = "2"

    ''' <summary>
    ''' With these defaults the article code field starts at 3 and spans 5 characters, reaching 8,
    ''' where the weight field begins, so the two fields sit back to back. The weight length of 5
    ''' equals the 2 integer plus 3 decimal digits below.
    ''' </summary>
    Private _PosicionIniCodArt As Integer = 3
    Private _LongCodArt As Integer = 5

    Private _PosicionIniPesoArt As Integer = 8
    Private _LongPesoArt As Integer = 5


    Private _CantValoresEnteros As Integer = 2
    Private _CantValoresDecimales As Integer = 3

    Private _BaudRate As Integer = 9600
    ''' <summary>
    ''' There is no initializer, so this starts as Parity.None (value 0). The load fallbacks use
    ''' Parity.Odd instead, so an unloaded instance and a defaulted one differ here, and likewise in
    ''' Handshake.
    ''' </summary>
    Private _Parity As System.IO.Ports.Parity
    Private _DataBits As Integer = 7
    Private _StopBits As System.IO.Ports.StopBits = System.IO.Ports.StopBits.One
    Private _Handshake As System.IO.Ports.Handshake = System.IO.Ports.Handshake.None

    Public Property CodModeloBalanza As String
        Get
            Return _CodModeloBalanza
        End Get
        Private Set(value As String)
            _CodModeloBalanza = value
        End Set
    End Property

    Public Property ModeloBalanza As String
        Get
            Return _ModeloBalanza
        End Get
        Private Set(value As String)
            _ModeloBalanza = value
        End Set
    End Property

    ''' <summary>
    ''' Declared as String over an Integer field, so reading gives text such as "13". Assigning
    ''' converts the text back, and a non-numeric value throws InvalidCastException.
    ''' </summary>
    Public Property LongCodBarra As String
        Get
            Return _LongCodBarra
        End Get
        Private Set(value As String)
            _LongCodBarra = value
        End Set
    End Property
    Public Property CodInicio As String
        Get
            Return _CodInicio
        End Get
        Private Set(value As String)
            _CodInicio = value
        End Set
    End Property

    Public Property PosicionIniCodArt As Integer
        Get
            Return _PosicionIniCodArt
        End Get
        Private Set(value As Integer)
            _PosicionIniCodArt = value
        End Set
    End Property

    Public Property LongCodArt As Integer
        Get
            Return _LongCodArt
        End Get
        Private Set(value As Integer)
            _LongCodArt = value
        End Set
    End Property

    Public Property PosicionIniPesoArt As Integer
        Get
            Return _PosicionIniPesoArt
        End Get
        Private Set(value As Integer)
            _PosicionIniPesoArt = value
        End Set
    End Property

    Public Property LongPesoArt As Integer
        Get
            Return _LongPesoArt
        End Get
        Private Set(value As Integer)
            _LongPesoArt = value
        End Set
    End Property


    Public Property CantValoresEnteros As Integer
        Get
            Return _CantValoresEnteros
        End Get
        Private Set(value As Integer)
            _CantValoresEnteros = value
        End Set
    End Property
    Public Property CantValoresDecimales As Integer
        Get
            Return _CantValoresDecimales
        End Get
        Private Set(value As Integer)
            _CantValoresDecimales = value
        End Set
    End Property


    Public Property BaudRate As Integer
        Get
            Return _BaudRate
        End Get
        Private Set(value As Integer)
            _BaudRate = value
        End Set
    End Property

    Public Property Parity As System.IO.Ports.Parity
        Get
            Return _Parity
        End Get
        Private Set(value As System.IO.Ports.Parity)
            _Parity = value
        End Set
    End Property


    Public Property DataBits As Integer
        Get
            Return _DataBits
        End Get
        Private Set(value As Integer)
            _DataBits = value
        End Set
    End Property

    Public Property StopBits As System.IO.Ports.StopBits
        Get
            Return _StopBits
        End Get
        Private Set(value As System.IO.Ports.StopBits)
            _StopBits = value
        End Set
    End Property

    Public Property Handshake As System.IO.Ports.Handshake
        Get
            Return _Handshake
        End Get
        Private Set(value As System.IO.Ports.Handshake)
            _Handshake = value
        End Set
    End Property


    ''' <summary>
    ''' Writes to Globales.ConfigBalanza rather than to this instance's own fields, unless that is
    ''' the same object. The private setters are reachable there because the code sits inside this
    ''' class.
    ''' </summary>
    Public Sub CargarConfiguracionBalanza(ByVal CodModeloBalanza As String)
        Try

            Dim data As New DataSet
            data = Ws.GetParametrizacionBalanzasSelectByCodigo(CodModeloBalanza)
            ' With zero tables neither branch runs, so Globales.ConfigBalanza keeps whatever it
            ' held before the call.
            If data.Tables.Count > 0 Then
                If data.Tables(0).Rows.Count > 0 Then
                    ' Each column falls back to its literal when DBNull. Otherwise the Object is
                    ' converted implicitly to the property type, and a value that cannot convert
                    ' throws into the Catch below.
                    Globales.ConfigBalanza.CodModeloBalanza = If(IsDBNull(data.Tables(0).Rows(0)("CodModeloBalanza")), "1", data.Tables(0).Rows(0)("CodModeloBalanza"))
                    Globales.ConfigBalanza.ModeloBalanza = If(IsDBNull(data.Tables(0).Rows(0)("ModeloBalanza")), "Defalut", data.Tables(0).Rows(0)("ModeloBalanza"))
                    Globales.ConfigBalanza.LongCodBarra = If(IsDBNull(data.Tables(0).Rows(0)("LongCodBarra")), 13, data.Tables(0).Rows(0)("LongCodBarra"))
                    Globales.ConfigBalanza.CodInicio = If(IsDBNull(data.Tables(0).Rows(0)("CodInicio")), "2", data.Tables(0).Rows(0)("CodInicio"))

                    Globales.ConfigBalanza.PosicionIniCodArt = If(IsDBNull(data.Tables(0).Rows(0)("PosicionIniCodArt")), 3, data.Tables(0).Rows(0)("PosicionIniCodArt"))
                    Globales.ConfigBalanza.LongCodArt = If(IsDBNull(data.Tables(0).Rows(0)("LongCodArt")), 5, data.Tables(0).Rows(0)("LongCodArt"))

                    Globales.ConfigBalanza.PosicionIniPesoArt = If(IsDBNull(data.Tables(0).Rows(0)("PosicionIniPesoArt")), 8, data.Tables(0).Rows(0)("PosicionIniPesoArt"))
                    Globales.ConfigBalanza.LongPesoArt = If(IsDBNull(data.Tables(0).Rows(0)("LongPesoArt")), 5, data.Tables(0).Rows(0)("LongPesoArt"))

                    Globales.ConfigBalanza.CantValoresEnteros = If(IsDBNull(data.Tables(0).Rows(0)("CantValoresEnteros")), 2, data.Tables(0).Rows(0)("CantValoresEnteros"))
                    Globales.ConfigBalanza.CantValoresDecimales = If(IsDBNull(data.Tables(0).Rows(0)("CantValoresDecimales")), 3, data.Tables(0).Rows(0)("CantValoresDecimales"))

                    Globales.ConfigBalanza.BaudRate = If(IsDBNull(data.Tables(0).Rows(0)("BaudRate")), 9600, data.Tables(0).Rows(0)("BaudRate"))
                    ' The codes follow the enum's numeric order: DBNull gives 1, which GetParity
                    ' maps to Parity.Odd, and a stored 2 gives Parity.Even.
                    Globales.ConfigBalanza.Parity = GetParity(If(IsDBNull(data.Tables(0).Rows(0)("Parity")), 1, data.Tables(0).Rows(0)("Parity")))
                    Globales.ConfigBalanza.DataBits = If(IsDBNull(data.Tables(0).Rows(0)("DataBits")), 7, data.Tables(0).Rows(0)("DataBits"))
                    Globales.ConfigBalanza.StopBits = GetStopBits(If(IsDBNull(data.Tables(0).Rows(0)("StopBits")), 1, data.Tables(0).Rows(0)("StopBits")))
                    ' DBNull becomes code 2, which maps to Handshake.RequestToSend, matching the
                    ' fallback branches below.
                    Globales.ConfigBalanza.Handshake = GetHandshake(If(IsDBNull(data.Tables(0).Rows(0)("Handshake")), 2, data.Tables(0).Rows(0)("Handshake")))
                Else
                    ' The model code found no row, so the same fixed values as in the Catch block
                    ' are applied.
                    Globales.ConfigBalanza.CodModeloBalanza = "1"
                    Globales.ConfigBalanza.ModeloBalanza = "Defalut"
                    Globales.ConfigBalanza.LongCodBarra = 13
                    Globales.ConfigBalanza.CodInicio = "2"

                    Globales.ConfigBalanza.PosicionIniCodArt = 3
                    Globales.ConfigBalanza.LongCodArt = 5

                    Globales.ConfigBalanza.PosicionIniPesoArt = 8
                    Globales.ConfigBalanza.LongPesoArt = 5

                    Globales.ConfigBalanza.CantValoresEnteros = 2
                    Globales.ConfigBalanza.CantValoresDecimales = 3

                    Globales.ConfigBalanza.BaudRate = 9600
                    Globales.ConfigBalanza.Parity = Parity.Odd
                    Globales.ConfigBalanza.DataBits = 7
                    ' The integer 1 is converted to the StopBits enum, giving StopBits.One.
                    Globales.ConfigBalanza.StopBits = 1
                    Globales.ConfigBalanza.Handshake = Handshake.RequestToSend
                End If
            End If
        Catch ex As Exception
            ' Any exception lands here, whether from the service call or from converting a column
            ' partway through the row. It overwrites every property with the defaults, including
            ' ones already copied. The exception is swallowed, so callers cannot tell a failed
            ' load from a missing row.
            Globales.ConfigBalanza.CodModeloBalanza = "1"
            Globales.ConfigBalanza.ModeloBalanza = "Defalut"
            Globales.ConfigBalanza.LongCodBarra = 13
            Globales.ConfigBalanza.CodInicio = "2"

            Globales.ConfigBalanza.PosicionIniCodArt = 3
            Globales.ConfigBalanza.LongCodArt = 5

            Globales.ConfigBalanza.PosicionIniPesoArt = 8
            Globales.ConfigBalanza.LongPesoArt = 5

            Globales.ConfigBalanza.CantValoresEnteros = 2
            Globales.ConfigBalanza.CantValoresDecimales = 3

            Globales.ConfigBalanza.BaudRate = 9600
            Globales.ConfigBalanza.Parity = Parity.Odd
            Globales.ConfigBalanza.DataBits = 7
            Globales.ConfigBalanza.StopBits = 1
            Globales.ConfigBalanza.Handshake = Handshake.RequestToSend
        End Try

    End Sub

    ''' <summary>
    ''' Maps a stored code to Parity in the enum's own order, from 0 None through 4 Space. Any other
    ''' value, such as 7 or -1, gives Parity.None.
    ''' </summary>
    Private Function GetParity(ByVal Valor As Integer) As System.IO.Ports.Parity
        Select Case Valor
            Case 0
                Return Parity.None
            Case 1
                Return Parity.Odd
            Case 2
                Return Parity.Even
            Case 3
                Return Parity.Mark
            Case 4
                Return Parity.Space
            Case Else
                Return Parity.None
        End Select
    End Function

    ''' <summary>
    ''' Maps 0 to StopBits.None, 1 to One, 2 to Two and 3 to OnePointFive. Unknown codes also give
    ''' StopBits.None, so 0 and 9 end up the same.
    ''' </summary>
    Private Function GetStopBits(ByVal Valor As Integer) As System.IO.Ports.StopBits
        Select Case Valor
            Case 0
                Return StopBits.None
            Case 1
                Return StopBits.One
            Case 2
                Return StopBits.Two
            Case 3
                Return StopBits.OnePointFive
            Case Else
                Return StopBits.None
        End Select
    End Function

    ''' <summary>
    ''' Maps 0 to None, 1 to XOnXOff, 2 to RequestToSend and 3 to RequestToSendXOnXOff. Anything
    ''' else gives Handshake.None, unlike the DBNull fallback of 2.
    ''' </summary>
    Private Function GetHandshake(ByVal Valor As Integer) As System.IO.Ports.Handshake
        Select Case Valor
            Case 0
                Return Handshake.None
            Case 1
                Return Handshake.XOnXOff
            Case 2
                Return Handshake.RequestToSend
            Case 3
                Return Handshake.RequestToSendXOnXOff
            Case Else
                Return Handshake.None
        End Select
    End Function

End Class
