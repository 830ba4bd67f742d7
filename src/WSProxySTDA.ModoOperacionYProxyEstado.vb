' Declares the operating-mode and operation-type enumerations and three event delegate signatures
' on WSProxySTDA, adds ProxyEstado to hold the proxy's status, and defines ColorGroupBox, a group
' box that paints its own border in a settable color. ProxyEstado only stores and formats values.
' ColorGroupBox repaints whenever its border color is set.
Imports System.Data.SqlClient
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports GReaderApi
Imports Newtonsoft.Json
Imports System.Threading.SemaphoreSlim
Imports System.Net.NetworkInformation
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms


Partial Public Class WSProxySTDA
    Implements IDisposable

    Public Enum ModoOperacion
        Automatico = 0     ' Prefiere central, fallback local
        Central = 1        ' Solo central
        Local = 2          ' Solo local
        SoloLectura = 3    ' Solo puede hacer consultas
    End Enum

    Public Enum TipoOperacion
        Lectura = 0
        Escritura = 1
        Mixta = 2
        LecturaMasiva = 3
    End Enum


    ''' <summary>
    ''' Firma del evento lanzado cuando hay error critico de datos
    ''' </summary>
    Public Delegate Sub ErrorCriticoEventHandler(ex As Exception, operacion As String)

    ''' <summary>
    ''' Firma del evento lanzado cuando se detecta un problema pero se puede continuar
    ''' </summary>
    Public Delegate Sub FalloTransitorioEventHandler(ex As Exception, operacion As String)

    ''' <summary>
    ''' Firma del evento lanzado cuando cambia el modo de operacion
    ''' </summary>
    Public Delegate Sub ModoCambiadoEventHandler(nuevoModo As ModoOperacion, razon As String)

End Class


#Region "PROXY ESTADO MULTI"

Public Class ProxyEstado
    Public Property ModoActual As WSProxySTDA.ModoOperacion
    Public Property ContadorFallos As Integer
    Public Property UltimoError As String
    Public Property BloqueadoHasta As DateTime
    Public Property ModoForzado As WSProxySTDA.ModoOperacion
    Public Property CentralDisponible As Boolean
    Public Property LocalDisponible As Boolean
    Public Property Timeouts As Integer

    Public Overrides Function ToString() As String
        ' Summarizes only the mode, the availability of each side and the failure count;
        ' BloqueadoHasta, ModoForzado, UltimoError and Timeouts are left out.
        Return $"Modo: {ModoActual}, " &
               $"Central: {If(CentralDisponible, "OK", "DOWN")}, " &
               $"Local: {If(LocalDisponible, "OK", "DOWN")}, " &
               $"Fallos: {ContadorFallos}"
    End Function
End Class

#End Region

#Region "clase conditional control group box"

Public Class ColorGroupBox
    Inherits GroupBox

    ''' <summary>
    ''' Captions too wide for the drawing rectangle are cut with an ellipsis, and padding is added
    ''' on both sides.
    ''' </summary>
    Private ReadOnly flags As TextFormatFlags = _
        TextFormatFlags.EndEllipsis Or _
        TextFormatFlags.LeftAndRightPadding

    Private _BorderColor As Color = SystemColors.Window
    Public Property BorderColor As Color
        Get
            Return _BorderColor
        End Get
        Set(ByVal value As Color)
            _BorderColor = value
            ' Forces a repaint so the new border color shows at once.
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        ' Half the caption height plus 2 sets the border's top; for a 17-pixel caption, 17 \ 2 =
        ' 8, plus 2 gives 10, so the border starts at y=10.
        Dim altoTexto As Integer = TextRenderer.MeasureText(e.Graphics, Text, Font, ClientSize).Height \ 2 + 2
        Dim area As New Rectangle(0, altoTexto, ClientSize.Width, ClientSize.Height - altoTexto)
        ControlPaint.DrawBorder(e.Graphics, area, BorderColor, ButtonBorderStyle.Solid)
        ' Shrinks the client rectangle by 4 pixels on each side so the caption starts clear of the
        ' border's left edge.
        Dim rect As Rectangle = Rectangle.Inflate(ClientRectangle, -4, 0)
        TextRenderer.DrawText(e.Graphics, Text, Font, rect, ForeColor, BackColor, flags)
    End Sub

End Class

#End Region
