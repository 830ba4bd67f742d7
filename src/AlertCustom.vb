''' <summary>
''' Globo de aviso que LLamarGlobo muestra en la esquina inferior derecha: el mensaje en labelX2 y,
''' cuando se pide, el enlace linkLabel1. Caso guarda el caso especial que lo origino.
''' </summary>
Public Class AlertCustom
    Inherits DevComponents.DotNetBar.Balloon
    Friend labelX2 As New DevComponents.DotNetBar.LabelX With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter}
    Friend linkLabel1 As New LinkLabel With {.Dock = DockStyle.Bottom, .Text = "Ver beneficios", .TextAlign = ContentAlignment.MiddleCenter}
    Public Caso As String

    Public Sub New()
        Size = New Size(320, 110)
        BackColor = Color.White
        Controls.Add(labelX2)
        Controls.Add(linkLabel1)
    End Sub
End Class
