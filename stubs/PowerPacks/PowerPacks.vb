' Stand-in for Microsoft.VisualBasic.PowerPacks (Shape, LineShape, ShapeContainer), which cannot be had here:
' a ShapeContainer control that paints the lines it holds.
Namespace Microsoft.VisualBasic.PowerPacks

    Public MustInherit Class Shape
        Inherits Component
        Public Property Name As String
        Public Property BorderColor As Color = SystemColors.WindowText
        Friend MustOverride Sub Dibujar(g As Graphics)
    End Class

    Public Class LineShape
        Inherits Shape
        ''' <summary>
        ''' Changing a coordinate does not repaint the container in this stub, unlike PowerPacks,
        ''' which redraws the moved line.
        ''' </summary>
        Public Property X1 As Integer
        Public Property X2 As Integer
        Public Property Y1 As Integer
        Public Property Y2 As Integer
        Friend Overrides Sub Dibujar(g As Graphics)
            Using p As New Pen(BorderColor)
                g.DrawLine(p, X1, Y1, X2, Y2)
            End Using
        End Sub
    End Class

    Public Class ShapeContainer
        Inherits UserControl
        Public ReadOnly Property Shapes As New List(Of Shape)

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor, True)
            BackColor = Color.Transparent
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            For Each s In Shapes
                s.Dibujar(e.Graphics)
            Next
        End Sub
    End Class

End Namespace
