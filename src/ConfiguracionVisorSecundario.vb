''' <summary>
''' Settings with defaults for the secondary viewer: a carousel switch and its time, an RGB tint,
''' default image and logo files, and a banner-text flag.
''' </summary>
Public Class ConfiguracionVisorSecundario
    Public Property Carrusel As Boolean = False
    Public Property TiempoCarrusel As Integer = 10000
    Public Property Matiz_R As Integer = 6
    Public Property Matiz_G As Integer = 1
    Public Property Matiz_B As Integer = 103
    Public Property ImagenDefault As String = "Logo.Png"
    Public Property Logo As String = "Logo.Png"
    Public Property BannerTexto As Boolean = False
End Class
