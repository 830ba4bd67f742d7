''' <summary>
''' Holds the layout and text settings for printing sales tickets: font sizes, paper width, line
''' spacing, length limits, X offsets, header and footer lines, address lines and print flags, each
''' exposed as a plain get/set property. CargarConfiguracionTickera fills the shared object held in
''' Globales.ConfigTickera from the first table returned by Globales.Ws.Get_ParametrizacionTickera.
''' If the result has no table, nothing changes. If the table is empty, defaults are applied and the
''' company address from Globales.ConfigEmpresa is cut into 40-character lines. If the table has
''' rows, only row 0 is read, and each DBNull column falls back to a default. Any exception sends
''' control to the Catch, which reapplies most defaults.
''' </summary>
Public Class ConfiguracionTickera
    ''' <summary>
    ''' Initial printer name. CargarConfiguracionTickera replaces it with
    ''' Globales.ConfigCaja.RutaTickera whenever the service result has at least one table, whether
    ''' or not that table has rows.
    ''' </summary>
    Private _ImpresoraFactura As String = "Microsoft Print to PDF"
    ''' <summary>
    ''' The numbers 7, 6, 256, 12, 10, 15, 40 and 50 on these lines are repeated in three places in
    ''' CargarConfiguracionTickera: the empty-table assignments, the DBNull fallbacks and the Catch.
    ''' Changing a default here without changing those leaves loaded objects with different values
    ''' from new ones.
    ''' </summary>
    Private _PrinterHeaderSizeFont As Integer = 7
    Private _PrinterBodySizeFont As Integer = 6
    Private _PrinterPaperWidth As Integer = 256
    Private _PrinterInterlineHeader As Integer = 12
    Private _PrinterInterlineBody As Integer = 10
    Private _PrinterLongDescription As Integer = 15
    ''' <summary>
    ''' The address split in CargarConfiguracionTickera uses a literal 40 characters per line. It
    ''' does not read this value or PrinterLongDirection2, so changing either one has no effect on
    ''' how the company address is cut.
    ''' </summary>
    Private _PrinterLongDirection1 As Integer = 40
    Private _PrinterLongDirection2 As Integer = 50
    ''' <summary>
    ''' Both visibility flags start as True. Every load path that supplies defaults (empty table,
    ''' DBNull column, Catch) also sets True.
    ''' </summary>
    Private _PrinterIvaVisible As Boolean = True
    Private _PrinterCodeBarVisible As Boolean = True
    ''' <summary>
    ''' Identity and address text starts empty. On load, RIF and company name come from
    ''' Globales.ConfigEmpresa whenever no row value is available.
    ''' </summary>
    Private _PrinterRif As String = ""
    Private _Printercompany As String = ""
    Private _PrinterAddress1 As String = ""
    Private _PrinterAddress2 As String = ""
    Private _PrinterAddress3 As String = ""
    Private _PrinterAddress4 As String = ""
    Private _PrinterAddress5 As String = ""
    Private _PrinterZipCode As String = ""
    Private _PrinterSerial As String = ""
    Private _PrinterCommentLine1 As String = ""
    Private _PrinterCommentLine2 As String = ""
    Private _PrinterCommentLine3 As String = ""
    Private _PrinterCommentLine4 As String = ""
    Private _PrinterCommentLine5 As String = ""
    Private _PrinterCommentLine6 As String = ""
    Private _PrinterCommentLine7 As String = ""
    Private _PrinterCommentLine8 As String = ""
    Private _PrinterCommentLineHDR1 As String = ""
    Private _PrinterCommentLineHDR2 As String = ""
    Private _PrinterCommentLineHDR3 As String = ""
    Private _PrinterCommentLineHDR4 As String = ""
    Private _PrinterCommentLineHDR5 As String = ""
    Private _PrinterCommentLineHDR6 As String = ""
    Private _PrinterCommentLineHDR7 As String = ""
    Private _PrinterCommentLineHDR8 As String = ""
    ''' <summary>
    ''' Starts as "F". When a row is read and its TipoDocumento column is DBNull, the load assigns
    ''' "Factura" instead. The empty-table path leaves the current value in place, so callers
    ''' comparing this value can see either form.
    ''' </summary>
    Private _PrinterTipoDocumento As String = "F"
    ''' <summary>
    ''' X offsets for the header items. The defaults 90, 70, 60, 70, 100, 45, 30 and 80 are repeated
    ''' in the empty-table, DBNull and Catch code of CargarConfiguracionTickera.
    ''' </summary>
    Private _PositionX_PrinterRif As Integer = 90
    Private _PositionX_Printercompany As Integer = 70
    Private _PositionX_PrinterAddress1 As Integer = 60
    Private _PositionX_PrinterAddress2 As Integer = 70
    Private _PositionX_PrinterAddress3 As Integer = 100
    Private _PositionX_PrinterAddress4 As Integer = 45
    Private _PositionX_PrinterAddress5 As Integer = 30
    Private _PositionX_PrinterZipCode As Integer = 80
    ''' <summary>
    ''' These flags and the logo and barcode settings below are assigned only when the service
    ''' returns a row. The empty-table path does not touch them, so they keep whatever the object
    ''' held before the call.
    ''' </summary>
    Private _CalcularImpuestoNE As Boolean = False
    Private _FormatoFiscal As Boolean = False
    Private _ImpSerialArt As Boolean = False
    Private _ImprimirLogo As Boolean = False
    ''' <summary>
    ''' Empty here. However, a row whose LogoTicket column is DBNull sets this to "Logo.Png", so an
    ''' unloaded object and a loaded one differ.
    ''' </summary>
    Private _LogoTicket As String = ""
    Private _ImprimirCodigoBarra As Boolean = False
    Private _ContenidoCodigoBarra As String = ""
    ''' <summary>
    ''' No validation is done on any property of this class. Setters store the value as given,
    ''' including Nothing for strings.
    ''' </summary>
    Public Property ImpresoraFactura() As String
        Get
            Return Me._ImpresoraFactura
        End Get
        Set(ByVal value As String)
            Me._ImpresoraFactura = value
        End Set
    End Property
    Public Property PrinterHeaderSizeFont() As Integer
        Get
            Return Me._PrinterHeaderSizeFont
        End Get
        Set(ByVal value As Integer)
            Me._PrinterHeaderSizeFont = value
        End Set
    End Property

    Public Property PrinterBodySizeFont() As Integer
        Get
            Return Me._PrinterBodySizeFont
        End Get
        Set(ByVal value As Integer)
            Me._PrinterBodySizeFont = value
        End Set
    End Property

    Public Property PrinterPaperWidth() As Integer
        Get
            Return Me._PrinterPaperWidth
        End Get
        Set(ByVal value As Integer)
            Me._PrinterPaperWidth = value
        End Set
    End Property

    Public Property PrinterInterlineHeader() As Integer
        Get
            Return Me._PrinterInterlineHeader
        End Get
        Set(ByVal value As Integer)
            Me._PrinterInterlineHeader = value
        End Set
    End Property

    Public Property PrinterInterlineBody() As Integer
        Get
            Return Me._PrinterInterlineBody
        End Get
        Set(ByVal value As Integer)
            Me._PrinterInterlineBody = value
        End Set
    End Property

    Public Property PrinterLongDescription() As Integer
        Get
            Return Me._PrinterLongDescription
        End Get
        Set(ByVal value As Integer)
            Me._PrinterLongDescription = value
        End Set
    End Property


    Public Property PrinterLongDirection1() As Integer
        Get
            Return Me._PrinterLongDirection1
        End Get
        Set(ByVal value As Integer)
            Me._PrinterLongDirection1 = value
        End Set
    End Property

    Public Property PrinterLongDirection2() As Integer
        Get
            Return Me._PrinterLongDirection2
        End Get
        Set(ByVal value As Integer)
            Me._PrinterLongDirection2 = value
        End Set
    End Property

    Public Property PrinterIvaVisible() As Boolean
        Get
            Return Me._PrinterIvaVisible
        End Get
        Set(ByVal value As Boolean)
            Me._PrinterIvaVisible = value
        End Set
    End Property

    Public Property PrinterCodeBarVisible() As Boolean
        Get
            Return Me._PrinterCodeBarVisible
        End Get
        Set(ByVal value As Boolean)
            Me._PrinterCodeBarVisible = value
        End Set
    End Property

    Public Property PrinterRif() As String
        Get
            Return Me._PrinterRif
        End Get
        Set(ByVal value As String)
            Me._PrinterRif = value
        End Set
    End Property

    Public Property Printercompany() As String
        Get
            Return Me._Printercompany
        End Get
        Set(ByVal value As String)
            Me._Printercompany = value
        End Set
    End Property

    ''' <summary>
    ''' In the empty-table path, the five address properties receive consecutive 40-character slices
    ''' of the company address. In the row path, each one comes from its own AddressLine column and
    ''' is stored without trimming.
    ''' </summary>
    Public Property PrinterAddress1() As String
        Get
            Return Me._PrinterAddress1
        End Get
        Set(ByVal value As String)
            Me._PrinterAddress1 = value
        End Set
    End Property

    Public Property PrinterAddress2() As String
        Get
            Return Me._PrinterAddress2
        End Get
        Set(ByVal value As String)
            Me._PrinterAddress2 = value
        End Set
    End Property

    Public Property PrinterAddress3() As String
        Get
            Return Me._PrinterAddress3
        End Get
        Set(ByVal value As String)
            Me._PrinterAddress3 = value
        End Set
    End Property

    Public Property PrinterAddress4() As String
        Get
            Return Me._PrinterAddress4
        End Get
        Set(ByVal value As String)
            Me._PrinterAddress4 = value
        End Set
    End Property

    Public Property PrinterAddress5() As String
        Get
            Return Me._PrinterAddress5
        End Get
        Set(ByVal value As String)
            Me._PrinterAddress5 = value
        End Set
    End Property

    Public Property PrinterZipCode() As String
        Get
            Return Me._PrinterZipCode
        End Get
        Set(ByVal value As String)
            Me._PrinterZipCode = value
        End Set
    End Property

    Public Property PrinterSerial() As String
        Get
            Return Me._PrinterSerial
        End Get
        Set(ByVal value As String)
            Me._PrinterSerial = value
        End Set
    End Property

    Public Property PrinterCommentLine1() As String
        Get
            Return Me._PrinterCommentLine1
        End Get
        Set(ByVal value As String)
            Me._PrinterCommentLine1 = value
        End Set
    End Property

    Public Property PrinterCommentLine2() As String
        Get
            Return Me._PrinterCommentLine2
        End Get
        Set(ByVal value As String)
            Me._PrinterCommentLine2 = value
        End Set
    End Property

    Public Property PrinterCommentLine3() As String
        Get
            Return Me._PrinterCommentLine3
        End Get
        Set(ByVal value As String)
            Me._PrinterCommentLine3 = value
        End Set
    End Property

    Public Property PrinterCommentLine4() As String
        Get
            Return Me._PrinterCommentLine4
        End Get
        Set(ByVal value As String)
            Me._PrinterCommentLine4 = value
        End Set
    End Property

    Public Property PrinterCommentLine5() As String
        Get
            Return Me._PrinterCommentLine5
        End Get
        Set(ByVal value As String)
            Me._PrinterCommentLine5 = value
        End Set
    End Property

    Public Property PrinterCommentLine6() As String
        Get
            Return Me._PrinterCommentLine6
        End Get
        Set(ByVal value As String)
            Me._PrinterCommentLine6 = value
        End Set
    End Property

    Public Property PrinterCommentLine7() As String
        Get
            Return Me._PrinterCommentLine7
        End Get
        Set(ByVal value As String)
            Me._PrinterCommentLine7 = value
        End Set
    End Property

    Public Property PrinterCommentLine8() As String
        Get
            Return Me._PrinterCommentLine8
        End Get
        Set(ByVal value As String)
            Me._PrinterCommentLine8 = value
        End Set
    End Property

    Public Property PrinterCommentLineHDR1() As String
        Get
            Return Me._PrinterCommentLineHDR1
        End Get
        Set(ByVal value As String)
            Me._PrinterCommentLineHDR1 = value
        End Set
    End Property

    Public Property PrinterCommentLineHDR2() As String
        Get
            Return Me._PrinterCommentLineHDR2
        End Get
        Set(ByVal value As String)
            Me._PrinterCommentLineHDR2 = value
        End Set
    End Property

    Public Property PrinterCommentLineHDR3() As String
        Get
            Return Me._PrinterCommentLineHDR3
        End Get
        Set(ByVal value As String)
            Me._PrinterCommentLineHDR3 = value
        End Set
    End Property

    Public Property PrinterCommentLineHDR4() As String
        Get
            Return Me._PrinterCommentLineHDR4
        End Get
        Set(ByVal value As String)
            Me._PrinterCommentLineHDR4 = value
        End Set
    End Property

    Public Property PrinterCommentLineHDR5() As String
        Get
            Return Me._PrinterCommentLineHDR5
        End Get
        Set(ByVal value As String)
            Me._PrinterCommentLineHDR5 = value
        End Set
    End Property

    Public Property PrinterCommentLineHDR6() As String
        Get
            Return Me._PrinterCommentLineHDR6
        End Get
        Set(ByVal value As String)
            Me._PrinterCommentLineHDR6 = value
        End Set
    End Property

    Public Property PrinterCommentLineHDR7() As String
        Get
            Return Me._PrinterCommentLineHDR7
        End Get
        Set(ByVal value As String)
            Me._PrinterCommentLineHDR7 = value
        End Set
    End Property

    Public Property PrinterCommentLineHDR8() As String
        Get
            Return Me._PrinterCommentLineHDR8
        End Get
        Set(ByVal value As String)
            Me._PrinterCommentLineHDR8 = value
        End Set
    End Property

    Public Property PrinterTipoDocumento() As String
        Get
            Return Me._PrinterTipoDocumento
        End Get
        Set(ByVal value As String)
            Me._PrinterTipoDocumento = value
        End Set
    End Property

    ''' <summary>
    ''' X offsets are stored without a range check. A negative value, or one beyond
    ''' PrinterPaperWidth, is kept as given.
    ''' </summary>
    Public Property PositionX_PrinterRif() As Integer
        Get
            Return Me._PositionX_PrinterRif
        End Get
        Set(ByVal value As Integer)
            Me._PositionX_PrinterRif = value
        End Set
    End Property

    Public Property PositionX_Printercompany() As Integer
        Get
            Return Me._PositionX_Printercompany
        End Get
        Set(ByVal value As Integer)
            Me._PositionX_Printercompany = value
        End Set
    End Property

    Public Property PositionX_PrinterAddress1() As Integer
        Get
            Return Me._PositionX_PrinterAddress1
        End Get
        Set(ByVal value As Integer)
            Me._PositionX_PrinterAddress1 = value
        End Set
    End Property

    Public Property PositionX_PrinterAddress2() As Integer
        Get
            Return Me._PositionX_PrinterAddress2
        End Get
        Set(ByVal value As Integer)
            Me._PositionX_PrinterAddress2 = value
        End Set
    End Property

    Public Property PositionX_PrinterAddress3() As Integer
        Get
            Return Me._PositionX_PrinterAddress3
        End Get
        Set(ByVal value As Integer)
            Me._PositionX_PrinterAddress3 = value
        End Set
    End Property

    Public Property PositionX_PrinterAddress4() As Integer
        Get
            Return Me._PositionX_PrinterAddress4
        End Get
        Set(ByVal value As Integer)
            Me._PositionX_PrinterAddress4 = value
        End Set
    End Property

    Public Property PositionX_PrinterAddress5() As Integer
        Get
            Return Me._PositionX_PrinterAddress5
        End Get
        Set(ByVal value As Integer)
            Me._PositionX_PrinterAddress5 = value
        End Set
    End Property

    Public Property PositionX_PrinterZipCode() As Integer
        Get
            Return Me._PositionX_PrinterZipCode
        End Get
        Set(ByVal value As Integer)
            Me._PositionX_PrinterZipCode = value
        End Set
    End Property

    Public Property CalcularImpuestoNE() As Boolean
        Get
            Return Me._CalcularImpuestoNE
        End Get
        Set(ByVal value As Boolean)
            Me._CalcularImpuestoNE = value
        End Set
    End Property

    Public Property FormatoFiscal() As Boolean
        Get
            Return Me._FormatoFiscal
        End Get
        Set(ByVal value As Boolean)
            Me._FormatoFiscal = value
        End Set
    End Property

    Public Property ImpSerialArt() As Boolean
        Get
            Return Me._ImpSerialArt
        End Get
        Set(ByVal value As Boolean)
            Me._ImpSerialArt = value
        End Set
    End Property

    Public Property ImprimirLogo() As Boolean
        Get
            Return Me._ImprimirLogo
        End Get
        Set(ByVal value As Boolean)
            Me._ImprimirLogo = value
        End Set
    End Property

    Public Property LogoTicket() As String
        Get
            Return Me._LogoTicket
        End Get
        Set(ByVal value As String)
            Me._LogoTicket = value
        End Set
    End Property

    Public Property ImprimirCodigoBarra() As Boolean
        Get
            Return Me._ImprimirCodigoBarra
        End Get
        Set(ByVal value As Boolean)
            Me._ImprimirCodigoBarra = value
        End Set
    End Property

    Public Property ContenidoCodigoBarra() As String
        Get
            Return Me._ContenidoCodigoBarra
        End Get
        Set(ByVal value As String)
            Me._ContenidoCodigoBarra = value
        End Set
    End Property

    ''' <summary>
    ''' Writes into the object referenced by Globales.ConfigTickera, which is Me only if the two are
    ''' the same instance. The empty-table route reads Globales.ConfigCaja and
    ''' Globales.ConfigEmpresa. The row route reads Globales.ConfigCaja, and reads ConfigEmpresa
    ''' only for a DBNull RIF or company name, so those globals must be set before this is called.
    ''' </summary>
    Public Sub CargarConfiguracionTickera()
        ' A local alias to the shared instance. Every assignment below changes that shared object
        ' directly, one property at a time.
        Dim _cTickera As ConfiguracionTickera = Globales.ConfigTickera
        Try

            Dim ds As New DataSet
            ' This assignment discards the New DataSet from the previous line. If the service
            ' returns Nothing, reading ds.Tables throws. If the call itself throws, control also
            ' goes to the Catch.
            ds = Globales.Ws.Get_ParametrizacionTickera

            ' A DataSet with no tables skips both branches. Every property is left unchanged, and
            ' the Catch is not entered.
            If ds.Tables.Count > 0 Then
                ' An empty first table means no saved settings. Defaults are applied, and the
                ' company identity and address come from Globales.ConfigEmpresa.
                If ds.Tables(0).Rows.Count = 0 Then
                    ' The printer path comes from the cash-register configuration on both the
                    ' empty-table and row routes. No service column is read for it.
                    _cTickera.ImpresoraFactura = Globales.ConfigCaja.RutaTickera
                    _cTickera.PrinterHeaderSizeFont = 7
                    _cTickera.PrinterBodySizeFont = 6
                    _cTickera.PrinterPaperWidth = 256
                    _cTickera.PrinterInterlineHeader = 12
                    _cTickera.PrinterInterlineBody = 10
                    _cTickera.PrinterLongDescription = 15
                    _cTickera.PrinterLongDirection1 = 40
                    _cTickera.PrinterLongDirection2 = 50
                    _cTickera.PrinterIvaVisible = True
                    _cTickera.PrinterCodeBarVisible = True
                    _cTickera.PrinterRif = Globales.ConfigEmpresa.Rif
                    _cTickera.Printercompany = Globales.ConfigEmpresa.Compañia
                    ' Reading Length throws if Direccion is Nothing, which sends control to the
                    ' Catch.
                    Dim vl As Integer = Globales.ConfigEmpresa.Direccion.Length
                    If vl <= 40 Then
                        _cTickera.PrinterAddress1 = Mid(Globales.ConfigEmpresa.Direccion, 1, 40)
                        _cTickera.PrinterAddress2 = ""
                        _cTickera.PrinterAddress3 = ""
                        _cTickera.PrinterAddress4 = ""
                        _cTickera.PrinterAddress5 = ""
                    ElseIf vl <= 80 Then
                        _cTickera.PrinterAddress1 = Mid(Globales.ConfigEmpresa.Direccion, 1, 40)
                        _cTickera.PrinterAddress2 = Mid(Globales.ConfigEmpresa.Direccion, 41, 40)
                        _cTickera.PrinterAddress3 = ""
                        _cTickera.PrinterAddress4 = ""
                        _cTickera.PrinterAddress5 = ""
                    ElseIf vl <= 120 Then
                        _cTickera.PrinterAddress1 = Mid(Globales.ConfigEmpresa.Direccion, 1, 40)
                        _cTickera.PrinterAddress2 = Mid(Globales.ConfigEmpresa.Direccion, 41, 40)
                        _cTickera.PrinterAddress3 = Mid(Globales.ConfigEmpresa.Direccion, 81, 40)
                        _cTickera.PrinterAddress4 = ""
                        _cTickera.PrinterAddress5 = ""
                    ElseIf vl <= 160 Then
                        _cTickera.PrinterAddress1 = Mid(Globales.ConfigEmpresa.Direccion, 1, 40)
                        _cTickera.PrinterAddress2 = Mid(Globales.ConfigEmpresa.Direccion, 41, 40)
                        _cTickera.PrinterAddress3 = Mid(Globales.ConfigEmpresa.Direccion, 81, 40)
                        _cTickera.PrinterAddress4 = Mid(Globales.ConfigEmpresa.Direccion, 121, 40)
                        _cTickera.PrinterAddress5 = ""
                    ElseIf vl >= 161 Then
                        _cTickera.PrinterAddress1 = Mid(Globales.ConfigEmpresa.Direccion, 1, 40)
                        _cTickera.PrinterAddress2 = Mid(Globales.ConfigEmpresa.Direccion, 41, 40)
                        _cTickera.PrinterAddress3 = Mid(Globales.ConfigEmpresa.Direccion, 81, 40)
                        _cTickera.PrinterAddress4 = Mid(Globales.ConfigEmpresa.Direccion, 121, 40)
                        _cTickera.PrinterAddress5 = Mid(Globales.ConfigEmpresa.Direccion, 161, 40)
                    End If
                    _cTickera.PrinterZipCode = ""
                    _cTickera.PrinterSerial = ""
                    _cTickera.PrinterCommentLine1 = "Gracias por su Compra"
                    _cTickera.PrinterCommentLine2 = ""
                    _cTickera.PrinterCommentLine3 = ""
                    _cTickera.PrinterCommentLine4 = ""
                    _cTickera.PrinterCommentLine5 = ""
                    _cTickera.PrinterCommentLine6 = ""
                    _cTickera.PrinterCommentLine7 = ""
                    _cTickera.PrinterCommentLine8 = ""
                    _cTickera.PrinterCommentLineHDR1 = ""
                    _cTickera.PrinterCommentLineHDR2 = ""
                    _cTickera.PrinterCommentLineHDR3 = ""
                    _cTickera.PrinterCommentLineHDR4 = ""
                    _cTickera.PrinterCommentLineHDR5 = ""
                    _cTickera.PrinterCommentLineHDR6 = ""
                    _cTickera.PrinterCommentLineHDR7 = ""
                    _cTickera.PrinterCommentLineHDR8 = ""

                    ' The X offsets return to the same numbers as the field initializers.
                    ' PrinterTipoDocumento and the flag, logo and barcode properties are not
                    ' assigned on this path.
                    _cTickera.PositionX_PrinterRif = 90
                    _cTickera.PositionX_Printercompany = 70
                    _cTickera.PositionX_PrinterAddress1 = 60
                    _cTickera.PositionX_PrinterAddress2 = 70
                    _cTickera.PositionX_PrinterAddress3 = 100
                    _cTickera.PositionX_PrinterAddress4 = 45
                    _cTickera.PositionX_PrinterAddress5 = 30
                    _cTickera.PositionX_PrinterZipCode = 80
                Else
                    ' Only row 0 is read, and any further rows are ignored. Each column uses
                    ' If(IsDBNull(...), fallback, value), which evaluates only the chosen operand.
                    ' A column name missing from the table makes the DataRow indexer throw
                    ' ArgumentException, and control moves to the Catch.
                    _cTickera.ImpresoraFactura = Globales.ConfigCaja.RutaTickera
                    ' This If mixes an Integer literal with an Object, so its result is Object and
                    ' is converted to the property type on assignment. A value that cannot
                    ' convert, such as non-numeric text, throws, and control moves to the Catch.
                    _cTickera.PrinterHeaderSizeFont = If(IsDBNull(ds.Tables(0).Rows(0)("HeaderSizeFont")), 7, ds.Tables(0).Rows(0)("HeaderSizeFont"))
                    _cTickera.PrinterBodySizeFont = If(IsDBNull(ds.Tables(0).Rows(0)("BodySizeFont")), 6, ds.Tables(0).Rows(0)("BodySizeFont"))
                    _cTickera.PrinterPaperWidth = If(IsDBNull(ds.Tables(0).Rows(0)("PaperWidth")), 256, ds.Tables(0).Rows(0)("PaperWidth"))
                    _cTickera.PrinterInterlineHeader = If(IsDBNull(ds.Tables(0).Rows(0)("InterlineHeader")), 12, ds.Tables(0).Rows(0)("InterlineHeader"))
                    _cTickera.PrinterInterlineBody = If(IsDBNull(ds.Tables(0).Rows(0)("InterlineBody")), 10, ds.Tables(0).Rows(0)("InterlineBody"))
                    _cTickera.PrinterLongDescription = If(IsDBNull(ds.Tables(0).Rows(0)("DescriptionLong")), 15, ds.Tables(0).Rows(0)("DescriptionLong"))
                    _cTickera.PrinterLongDirection1 = If(IsDBNull(ds.Tables(0).Rows(0)("DirectionLong1")), 40, ds.Tables(0).Rows(0)("DirectionLong1"))
                    _cTickera.PrinterLongDirection2 = If(IsDBNull(ds.Tables(0).Rows(0)("DirectionLong2")), 50, ds.Tables(0).Rows(0)("DirectionLong2"))
                    ' Boolean columns go through the same implicit conversion. A numeric 0 becomes
                    ' False and any other number becomes True.
                    _cTickera.PrinterIvaVisible = If(IsDBNull(ds.Tables(0).Rows(0)("IvaVisible")), True, ds.Tables(0).Rows(0)("IvaVisible"))
                    _cTickera.PrinterCodeBarVisible = If(IsDBNull(ds.Tables(0).Rows(0)("CodeBarVisible")), True, ds.Tables(0).Rows(0)("CodeBarVisible"))
                    ' A DBNull RIF or company name falls back to ConfigEmpresa. The address lines
                    ' below fall back to empty strings and are never rebuilt from
                    ' ConfigEmpresa.Direccion as the empty-table path does.
                    _cTickera.PrinterRif = If(IsDBNull(ds.Tables(0).Rows(0)("Rif")), Globales.ConfigEmpresa.Rif, ds.Tables(0).Rows(0)("Rif"))
                    _cTickera.Printercompany = If(IsDBNull(ds.Tables(0).Rows(0)("Company")), Globales.ConfigEmpresa.Compañia, ds.Tables(0).Rows(0)("Company"))
                    ' Address lines are taken as stored. Unlike the empty-table path, nothing cuts
                    ' them to 40 characters, so a long value reaches the ticket as is.
                    _cTickera.PrinterAddress1 = If(IsDBNull(ds.Tables(0).Rows(0)("AddressLine1")), "", ds.Tables(0).Rows(0)("AddressLine1"))
                    _cTickera.PrinterAddress2 = If(IsDBNull(ds.Tables(0).Rows(0)("AddressLine2")), "", ds.Tables(0).Rows(0)("AddressLine2"))
                    _cTickera.PrinterAddress3 = If(IsDBNull(ds.Tables(0).Rows(0)("AddressLine3")), "", ds.Tables(0).Rows(0)("AddressLine3"))
                    _cTickera.PrinterAddress4 = If(IsDBNull(ds.Tables(0).Rows(0)("AddressLine4")), "", ds.Tables(0).Rows(0)("AddressLine4"))
                    _cTickera.PrinterAddress5 = If(IsDBNull(ds.Tables(0).Rows(0)("AddressLine5")), "", ds.Tables(0).Rows(0)("AddressLine5"))
                    _cTickera.PrinterZipCode = If(IsDBNull(ds.Tables(0).Rows(0)("zipcode")), "", ds.Tables(0).Rows(0)("zipcode"))
                    ' The printer serial is read from the SerialImpresora column. This is the only
                    ' route that sets it to anything other than an empty string.
                    _cTickera.PrinterSerial = If(IsDBNull(ds.Tables(0).Rows(0)("SerialImpresora")), "", ds.Tables(0).Rows(0)("SerialImpresora"))
                    _cTickera.PrinterCommentLine1 = If(IsDBNull(ds.Tables(0).Rows(0)("CommentLine1")), "", ds.Tables(0).Rows(0)("CommentLine1"))
                    _cTickera.PrinterCommentLine2 = If(IsDBNull(ds.Tables(0).Rows(0)("CommentLine2")), "", ds.Tables(0).Rows(0)("CommentLine2"))
                    _cTickera.PrinterCommentLine3 = If(IsDBNull(ds.Tables(0).Rows(0)("CommentLine3")), "", ds.Tables(0).Rows(0)("CommentLine3"))
                    _cTickera.PrinterCommentLine4 = If(IsDBNull(ds.Tables(0).Rows(0)("CommentLine4")), "", ds.Tables(0).Rows(0)("CommentLine4"))
                    _cTickera.PrinterCommentLine5 = If(IsDBNull(ds.Tables(0).Rows(0)("CommentLine5")), "", ds.Tables(0).Rows(0)("CommentLine5"))
                    _cTickera.PrinterCommentLine6 = If(IsDBNull(ds.Tables(0).Rows(0)("CommentLine6")), "", ds.Tables(0).Rows(0)("CommentLine6"))
                    _cTickera.PrinterCommentLine7 = If(IsDBNull(ds.Tables(0).Rows(0)("CommentLine7")), "", ds.Tables(0).Rows(0)("CommentLine7"))
                    _cTickera.PrinterCommentLine8 = If(IsDBNull(ds.Tables(0).Rows(0)("CommentLine8")), "", ds.Tables(0).Rows(0)("CommentLine8"))
                    _cTickera.PrinterCommentLineHDR1 = If(IsDBNull(ds.Tables(0).Rows(0)("HeaderCommentLine1")), "", ds.Tables(0).Rows(0)("HeaderCommentLine1"))
                    _cTickera.PrinterCommentLineHDR2 = If(IsDBNull(ds.Tables(0).Rows(0)("HeaderCommentLine2")), "", ds.Tables(0).Rows(0)("HeaderCommentLine2"))
                    _cTickera.PrinterCommentLineHDR3 = If(IsDBNull(ds.Tables(0).Rows(0)("HeaderCommentLine3")), "", ds.Tables(0).Rows(0)("HeaderCommentLine3"))
                    _cTickera.PrinterCommentLineHDR4 = If(IsDBNull(ds.Tables(0).Rows(0)("HeaderCommentLine4")), "", ds.Tables(0).Rows(0)("HeaderCommentLine4"))
                    _cTickera.PrinterCommentLineHDR5 = If(IsDBNull(ds.Tables(0).Rows(0)("HeaderCommentLine5")), "", ds.Tables(0).Rows(0)("HeaderCommentLine5"))
                    _cTickera.PrinterCommentLineHDR6 = If(IsDBNull(ds.Tables(0).Rows(0)("HeaderCommentLine6")), "", ds.Tables(0).Rows(0)("HeaderCommentLine6"))
                    _cTickera.PrinterCommentLineHDR7 = If(IsDBNull(ds.Tables(0).Rows(0)("HeaderCommentLine7")), "", ds.Tables(0).Rows(0)("HeaderCommentLine7"))
                    _cTickera.PrinterCommentLineHDR8 = If(IsDBNull(ds.Tables(0).Rows(0)("HeaderCommentLine8")), "", ds.Tables(0).Rows(0)("HeaderCommentLine8"))

                    ' The X-offset fallbacks match the empty-table and Catch values, so a row with
                    ' all these columns DBNull gives the same positions as having no row.
                    _cTickera.PositionX_PrinterRif = If(IsDBNull(ds.Tables(0).Rows(0)("PositionX_rif")), 90, ds.Tables(0).Rows(0)("PositionX_rif"))
                    _cTickera.PositionX_Printercompany = If(IsDBNull(ds.Tables(0).Rows(0)("PositionX_company")), 70, ds.Tables(0).Rows(0)("PositionX_company"))
                    _cTickera.PositionX_PrinterAddress1 = If(IsDBNull(ds.Tables(0).Rows(0)("PositionX_AddressLine1")), 60, ds.Tables(0).Rows(0)("PositionX_AddressLine1"))
                    _cTickera.PositionX_PrinterAddress2 = If(IsDBNull(ds.Tables(0).Rows(0)("PositionX_AddressLine2")), 70, ds.Tables(0).Rows(0)("PositionX_AddressLine2"))
                    _cTickera.PositionX_PrinterAddress3 = If(IsDBNull(ds.Tables(0).Rows(0)("PositionX_AddressLine3")), 100, ds.Tables(0).Rows(0)("PositionX_AddressLine3"))
                    _cTickera.PositionX_PrinterAddress4 = If(IsDBNull(ds.Tables(0).Rows(0)("PositionX_AddressLine4")), 45, ds.Tables(0).Rows(0)("PositionX_AddressLine4"))
                    _cTickera.PositionX_PrinterAddress5 = If(IsDBNull(ds.Tables(0).Rows(0)("PositionX_AddressLine5")), 30, ds.Tables(0).Rows(0)("PositionX_AddressLine5"))
                    _cTickera.PositionX_PrinterZipCode = If(IsDBNull(ds.Tables(0).Rows(0)("PositionX_zipcode")), 80, ds.Tables(0).Rows(0)("PositionX_zipcode"))

                    ' The fallback here is "Factura", while the field initializer is "F". The
                    ' value after loading therefore depends on which route ran.
                    _cTickera.PrinterTipoDocumento = If(IsDBNull(ds.Tables(0).Rows(0)("TipoDocumento")), "Factura", ds.Tables(0).Rows(0)("TipoDocumento"))
                    ' The tax, fiscal-format, article-serial, logo and barcode flags all fall back
                    ' to False when their column is DBNull.
                    _cTickera.CalcularImpuestoNE = If(IsDBNull(ds.Tables(0).Rows(0)("CalcularImpuestoNE")), False, ds.Tables(0).Rows(0)("CalcularImpuestoNE"))

                    _cTickera.FormatoFiscal = If(IsDBNull(ds.Tables(0).Rows(0)("FormatoFiscal")), False, ds.Tables(0).Rows(0)("FormatoFiscal"))

                    _cTickera.ImpSerialArt = If(IsDBNull(ds.Tables(0).Rows(0)("ImpSerialArt")), False, ds.Tables(0).Rows(0)("ImpSerialArt"))

                    _cTickera.ImprimirLogo = If(IsDBNull(ds.Tables(0).Rows(0)("ImprimirLogo")), False, ds.Tables(0).Rows(0)("ImprimirLogo"))
                    ' The logo file name falls back to "Logo.Png" even when ImprimirLogo has just
                    ' been set to False, so a non-empty LogoTicket does not imply that a logo will
                    ' print.
                    _cTickera.LogoTicket = If(IsDBNull(ds.Tables(0).Rows(0)("LogoTicket")), "Logo.Png", ds.Tables(0).Rows(0)("LogoTicket"))

                    _cTickera.ImprimirCodigoBarra = If(IsDBNull(ds.Tables(0).Rows(0)("ImprimirCodigoBarra")), False, ds.Tables(0).Rows(0)("ImprimirCodigoBarra"))
                    ' The barcode content falls back to an empty string. ImprimirCodigoBarra can
                    ' therefore be True while the content is empty if only the content column is
                    ' DBNull.
                    _cTickera.ContenidoCodigoBarra = If(IsDBNull(ds.Tables(0).Rows(0)("ContenidoCodigoBarra")), "", ds.Tables(0).Rows(0)("ContenidoCodigoBarra"))
                End If
            End If
        Catch ex As Exception
            ' The Catch does not set ImpresoraFactura,
            ' PrinterTipoDocumento or the flag, logo and barcode properties. If the failure
            ' happens partway through loading a row, those properties keep the values assigned
            ' before the exception, so the result can mix service data with defaults.
            _cTickera.PrinterHeaderSizeFont = 7
            _cTickera.PrinterBodySizeFont = 6
            _cTickera.PrinterPaperWidth = 256
            _cTickera.PrinterInterlineHeader = 12
            _cTickera.PrinterInterlineBody = 10
            _cTickera.PrinterLongDescription = 15
            _cTickera.PrinterLongDirection1 = 40
            _cTickera.PrinterLongDirection2 = 50
            _cTickera.PrinterIvaVisible = True
            _cTickera.PrinterCodeBarVisible = True
            ' The Catch reads Globales.ConfigEmpresa again. If that access is what threw, this
            ' line throws too, and the exception leaves the method with the object partly reset.
            _cTickera.PrinterRif = Globales.ConfigEmpresa.Rif
            _cTickera.Printercompany = Globales.ConfigEmpresa.Compañia
            ' Only the first 40 characters of the address are kept here. Addresses 2-5 are
            ' cleared.
            _cTickera.PrinterAddress1 = Mid(Globales.ConfigEmpresa.Direccion, 1, 40)
            _cTickera.PrinterAddress2 = ""
            _cTickera.PrinterAddress3 = ""
            _cTickera.PrinterAddress4 = ""
            _cTickera.PrinterAddress5 = ""
            _cTickera.PrinterZipCode = ""
            _cTickera.PrinterSerial = ""
            _cTickera.PrinterCommentLine1 = "Gracias por su Compra"
            _cTickera.PrinterCommentLine2 = ""
            _cTickera.PrinterCommentLine3 = ""
            _cTickera.PrinterCommentLine4 = ""
            _cTickera.PrinterCommentLine5 = ""
            _cTickera.PrinterCommentLine6 = ""
            _cTickera.PrinterCommentLine7 = ""
            _cTickera.PrinterCommentLine8 = ""
            _cTickera.PrinterCommentLineHDR1 = ""
            _cTickera.PrinterCommentLineHDR2 = ""
            _cTickera.PrinterCommentLineHDR3 = ""
            _cTickera.PrinterCommentLineHDR4 = ""
            _cTickera.PrinterCommentLineHDR5 = ""
            _cTickera.PrinterCommentLineHDR6 = ""
            _cTickera.PrinterCommentLineHDR7 = ""
            _cTickera.PrinterCommentLineHDR8 = ""

            ' The X offsets return to their initializer values, so after any failure the header
            ' layout matches a fresh object.
            _cTickera.PositionX_PrinterRif = 90
            _cTickera.PositionX_Printercompany = 70
            _cTickera.PositionX_PrinterAddress1 = 60
            _cTickera.PositionX_PrinterAddress2 = 70
            _cTickera.PositionX_PrinterAddress3 = 100
            _cTickera.PositionX_PrinterAddress4 = 45
            _cTickera.PositionX_PrinterAddress5 = 30
            _cTickera.PositionX_PrinterZipCode = 80
        End Try
        ' Only the local alias is cleared. Globales.ConfigTickera still references the object with
        ' the values assigned above.
        _cTickera = Nothing
    End Sub
End Class
