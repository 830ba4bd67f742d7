' Configures a SOAP client proxy: the constructor reads the endpoint from application settings and
' turns on default credentials only when that endpoint is a local file-system service. The
' shadowed Url and UseDefaultCredentials properties share a flag that records whether the
' credentials choice counts as explicit. A later Url change away from a local service turns
' default credentials off only when that flag is false.
Option Strict Off
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Servicio
    
    Partial Public Class FRONTWS
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            Me.Url = My.MySettings.Default.EVSAZA_Servicio_FRONTWS
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' Left false so a later Url change to a non-local endpoint can undo this automatic
                ' setting.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        '''<remarks/>
        Public Property AutorizationTokenValue() As AutorizationToken
            Get
                Return Me.autorizationTokenValueField
            End Get
            Set
                Me.autorizationTokenValueField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' A local endpoint with automatic credentials, followed by a remote endpoint,
                ' clears the credentials.
                If ((Me.IsLocalFileSystemWebService(MyBase.Url) _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false)) _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        '''<remarks/>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' From now on, Url changes keep whatever value the caller chose here.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
    End Class
    
End Namespace
