' Stand-in for BarcodeLib (namespace BarcodeStandard: Barcode, Type, AlignmentPositions), which no
' registry serves. ZXing.Net encodes the Code128 bars and SkiaSharp draws them, with the text
' below when IncludeLabel is set.
Imports SkiaSharp

Namespace Global.BarcodeStandard
    Public Enum Type
        Code128
    End Enum

    Public Enum AlignmentPositions
        Center
        Left
        Right
    End Enum

    Public Class Barcode
        Public Property IncludeLabel As Boolean
        Public Property LabelFont As SKFont
        Public Property Alignment As AlignmentPositions = AlignmentPositions.Center

        ''' <summary>Draws the code as a Width x Height image: bars on top, label (if any) below.</summary>
        Public Function Encode(ByVal iType As Type, ByVal StringToEncode As String, ByVal ForeColor As SKColor, ByVal BackColor As SKColor, ByVal Width As Integer, ByVal Height As Integer) As SKImage
            Using Fuente As New SKPaint With {.Color = ForeColor, .IsAntialias = True, .Typeface = If(LabelFont?.Typeface, SKTypeface.Default), .TextSize = If(LabelFont Is Nothing, 12, LabelFont.Size)}
                Dim AltoTexto = If(IncludeLabel, CInt(Math.Ceiling(Fuente.FontSpacing)), 0)
                Dim Barras = New ZXing.OneD.Code128Writer().encode(StringToEncode, ZXing.BarcodeFormat.CODE_128, Width, Math.Max(1, Height - AltoTexto))
                Using Bmp As New SKBitmap(Width, Height), Lienzo As New SKCanvas(Bmp), Tinta As New SKPaint With {.Color = ForeColor}
                    Lienzo.Clear(BackColor)
                    Dim Ancho = Math.Min(Width, Barras.Width)
                    For x = 0 To Ancho - 1
                        If Barras(x, 0) Then Lienzo.DrawRect(x, 0, 1, Height - AltoTexto, Tinta)
                    Next
                    If IncludeLabel Then
                        Fuente.TextAlign = If(Alignment = AlignmentPositions.Left, SKTextAlign.Left, If(Alignment = AlignmentPositions.Right, SKTextAlign.Right, SKTextAlign.Center))
                        Dim xTexto = If(Alignment = AlignmentPositions.Left, 0, If(Alignment = AlignmentPositions.Right, Width, Width / 2.0F))
                        Lienzo.DrawText(StringToEncode, xTexto, Height - Fuente.FontMetrics.Descent, Fuente)
                    End If
                    Return SKImage.FromBitmap(Bmp)
                End Using
            End Using
        End Function
    End Class
End Namespace
