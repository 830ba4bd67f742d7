' Holds the point-of-sale configuration groups as nested classes of ConfiguracionPOS: enabled
' modules with their credit-note options, the branch, exchange rates, price lists, e-mail and SMS
' settings. Each group is a plain property bag with defaults, so a new instance is usable before
' any values are loaded. VerificaLogoReporte checks that the file named by LogoReportes exists
' under the Reportes\crystal folder next to the executable. It keeps that name only when a
' matching image file is found, and otherwise sets it to "Logo.Png".
Imports System.IO

Partial Public Class ConfiguracionPOS

    ''' <summary>
    ''' Switches for optional sales features, plus a nested group of credit-note options reached
    ''' through NotaCredito.
    ''' </summary>
    Public Class ModulosSettings
        ''' <summary>
        ''' Credit-note rules; every flag defaults to off except VerificarDespachoCompletoParaNC.
        ''' </summary>
        Public Class NotaCreditoSettings
            Property ManejaMotivoNC As Boolean = False
            Property DiasVigenciaNotaCredito As Boolean = False
            Property CantDiasVigenciaNC As Integer = 0
            Property DevolucionAlmacenGarantia As Boolean = False
            Property CodAlmacenDevolucionGarantia As String = ""
            ''' <summary>
            ''' The only default of True in this group, so a new configuration checks full dispatch
            ''' unless told otherwise.
            ''' </summary>
            Property VerificarDespachoCompletoParaNC As Boolean = True
        End Class
        Public Property ManejaFacturacionACredito As Boolean = False
        Public Property ManejaCotizacion As Boolean = False
        Public Property ReimprimeFactura As Boolean = False
        Public Property ManejaSaldoAfavor As Boolean = False
        Public Property ManejaNDebito As Boolean = False
        Public Property ManejaOrdenDeEntrega As Boolean = False
        ''' <summary>
        ''' Created together with the parent and read-only, so callers change the credit-note
        ''' options through this one instance and cannot replace it.
        ''' </summary>
        Public ReadOnly Property NotaCredito As New NotaCreditoSettings

    End Class

    ''' <summary>
    ''' Identifies the branch by code, name and BPLId, all stored as strings that start empty.
    ''' </summary>
    Public Class SucursalSettings
        Property CodSucursal As String = ""
        Property NombreSucursal As String = ""
        Property BPLId As String = ""
    End Class

    ''' <summary>
    ''' Exchange rates, each a public property over a private auto-property; every rate starts at 1,
    ''' so an unset rate is 1 rather than 0.
    ''' </summary>
    Public Class TasaCambioSettings
        Private Property _TasaUsd As Decimal = 1
        Private Property _TasacUsd_Alt As Decimal = 1
        Private Property _TasaEuro As Decimal = 1
        Private Property _TasaPesos As Decimal = 1
        Private Property _ManejaTasaAlterna As Boolean = False
        ''' <summary>
        ''' The Resp rates are independent auto-properties; setting TasaUsd, TasaEuro or TasaPesos
        ''' leaves them unchanged.
        ''' </summary>
        Public Property TasaUsdResp As Decimal = 1
        Public Property TasaEuroResp As Decimal = 1
        Public Property TasaPesosResp As Decimal = 1

        Public Property TasaUsd As Decimal
            Get
                Return _TasaUsd
            End Get
            Set(value As Decimal)
                _TasaUsd = value
            End Set
        End Property

        Public Property TasaEuro As Decimal
            Get
                Return _TasaEuro
            End Get
            Set(value As Decimal)
                _TasaEuro = value
            End Set
        End Property

        Public Property TasaPesos As Decimal
            Get
                Return _TasaPesos
            End Get
            Set(value As Decimal)
                _TasaPesos = value
            End Set
        End Property

        Public Property ManejaTasaAlterna As Boolean
            Get
                Return _ManejaTasaAlterna
            End Get
            Set(value As Boolean)
                _ManejaTasaAlterna = value
            End Set
        End Property
        ''' <summary>
        ''' Stored in _TasacUsd_Alt; nothing here ties this value to the ManejaTasaAlterna flag, so
        ''' callers must check that flag themselves.
        ''' </summary>
        Public Property TasaUsd_Alt As Decimal
            Get
                Return _TasacUsd_Alt
            End Get
            Set(value As Decimal)
                _TasacUsd_Alt = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Price-list options, each public property over a private auto-property of the same type.
    ''' </summary>
    Public Class ListaPreciosSettings
        Private Property _ManejaListasdePrecios As Boolean = False
        Private Property _CodListaPrecioSap As String = ""
        Private Property _ListaPrecioSap As String = ""
        Private Property _CodListaPrecioMayor As String = ""
        Private Property _ManejaListaPrecioAgentesRetencion As Boolean = False
        Private Property _CodListaPreciosRetencion As String = ""
        ''' <summary>
        ''' Unlike the other codes, which start empty, this one starts as "-1".
        ''' </summary>
        Private Property _CodListaDePrecioBs As String = "-1"
        Private Property _BloquearFormaPagoListaPrecioMayor As Boolean = False
        Private Property _LPDfltRecuperarPedido As Boolean = False
        Public Property ManejaListasdePrecios As Boolean
            Get
                Return _ManejaListasdePrecios
            End Get
            Set(value As Boolean)
                _ManejaListasdePrecios = value
            End Set
        End Property
        Public Property CodListaPrecioSap As String
            Get
                Return _CodListaPrecioSap
            End Get
            Set(value As String)
                _CodListaPrecioSap = value
            End Set
        End Property
        ''' <summary>
        ''' Backed by _ListaPrecioSap, whose name differs from the public property's.
        ''' </summary>
        Public Property NomListaPrecioSap As String
            Get
                Return _ListaPrecioSap
            End Get
            Set(value As String)
                _ListaPrecioSap = value
            End Set
        End Property
        Public Property CodListaPrecioMayor() As String
            Get
                Return _CodListaPrecioMayor
            End Get
            Set(value As String)
                _CodListaPrecioMayor = value
            End Set
        End Property
        Public Property ManejaListaPrecioAgentesRetencion As Boolean
            Get
                Return _ManejaListaPrecioAgentesRetencion
            End Get
            Set(value As Boolean)
                _ManejaListaPrecioAgentesRetencion = value
            End Set
        End Property
        Public Property CodListaPreciosRetencion As String
            Get
                Return _CodListaPreciosRetencion
            End Get
            Set(value As String)
                _CodListaPreciosRetencion = value
            End Set
        End Property
        Public Property CodListaDePrecioBs As String
            Get
                Return _CodListaDePrecioBs
            End Get
            Set(value As String)
                _CodListaDePrecioBs = value
            End Set
        End Property
        Public Property BloquearFormaPagoListaPrecioMayor As Boolean
            Get
                Return _BloquearFormaPagoListaPrecioMayor
            End Get
            Set(value As Boolean)
                _BloquearFormaPagoListaPrecioMayor = value
            End Set
        End Property
        Public Property LPDfltRecuperarPedido As Boolean
            Get
                Return _LPDfltRecuperarPedido
            End Get
            Set(value As Boolean)
                _LPDfltRecuperarPedido = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' SMTP notification settings; Puerto is kept as a string, so any conversion to a number
    ''' happens where it is used.
    ''' </summary>
    Public Class EmailSettings
        Public Property EnvioCorreo As Boolean = False
        Public Property EmailNotificacion As String = ""
        Public Property PasswordEmailNotificacion As String = ""
        Public Property Puerto As String = ""
        Public Property SMTP As String = ""
    End Class

    ''' <summary>
    ''' SMS options, all off and with empty credentials by default.
    ''' </summary>
    Public Class SMS_Settings
        Public Property EnvioSMS As Boolean = False
        Public Property ActivarSms As Boolean = False
        Public Property ActivarSmsMaxPorcDesc As Boolean = False
        Public Property UsuarioSMS As String = ""
        Public Property PasswordSMS As String = ""
    End Class

    ''' <summary>
    ''' Ensures LogoReportes ends up naming an image file that exists in the report folder or its
    ''' subfolders, and sets it to "Logo.Png" in every case where no such file is found.
    ''' </summary>
    Private Sub VerificaLogoReporte()
        Dim LogoEncontrado As Boolean = False
        Try
            ' Built from the application's folder, so the search depends on where the executable
            ' runs, not on the current directory.
            Dim Carpeta As String = My.Application.Info.DirectoryPath & "\Reportes\crystal\"
            Dim ArchivosLogo() As String
            Dim dataLogo() As String
            Dim ext As String
            ' Splitting on every dot means only the last piece counts as the extension, while any
            ' earlier dots stay part of the name.
            dataLogo = Me.LogoReportes.Split("."c)
            If dataLogo.Count > 1 Then
                ext = "." + dataLogo(dataLogo.Length - 1)
                ' For "Empresa.logo.jpg" the extension is ".jpg" and Mid keeps the first 16 - 4 =
                ' 12 characters, giving "Empresa.logo".
                Dim name_Logo = Mid(Me.LogoReportes, 1, Me.LogoReportes.Length - ext.Length)
                ' The extension is upper-cased before the lookup, so ".jpg" and ".JPG" are treated
                ' alike.
                If Globales.FormatoImagenCrystal.Contains(ext.ToUpper) Then
                    ' Searching all subfolders means a match in any subfolder of crystal counts as
                    ' found.
                    ArchivosLogo = Directory.GetFiles(Carpeta, name_Logo + ext, SearchOption.AllDirectories)
                    If ArchivosLogo.Length > 0 Then
                        LogoEncontrado = True
                    Else
                        Me.LogoReportes = "Logo.Png"
                    End If
                Else
                    Me.LogoReportes = "Logo.Png"
                End If
            Else
                ' With no dot in the name, any extension is accepted through the "name.*" pattern,
                ' and the loop stops at the first file whose extension is an accepted image
                ' format.
                ArchivosLogo = Directory.GetFiles(Carpeta, dataLogo(0) + ".*", SearchOption.AllDirectories)
                If ArchivosLogo.Length > 0 Then
                    For Each Archivo As String In ArchivosLogo
                        ext = System.IO.Path.GetExtension(Archivo)
                        If Globales.FormatoImagenCrystal.Contains(ext.ToUpper) Then
                            Try
                                ' The extension keeps the file's own casing, so "Empresa" with a
                                ' file "Empresa.PNG" becomes "Empresa.PNG".
                                Me.LogoReportes = dataLogo(0) + ext
                                LogoEncontrado = True
                                Exit For
                            Catch ex As FileNotFoundException
                            End Try

                        End If
                    Next
                Else
                    Me.LogoReportes = "Logo.Png"
                End If
            End If
        Catch ex As Exception
            Me.LogoReportes = "Logo.Png"
        End Try
        ' Every path that did not set LogoEncontrado ends here, so "Logo.Png" is applied even
        ' where an earlier branch already set it.
        If Not LogoEncontrado Then
            Try
                Me.LogoReportes = "Logo.Png"
            Catch ex As Exception

            End Try
        End If
    End Sub
End Class
