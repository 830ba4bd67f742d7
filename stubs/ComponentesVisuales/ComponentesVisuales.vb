' Stand-in for the company's visual component library (KLK_ComponentesVisuales), which no registry serves:
' rounded buttons, group boxes and panels, a switch, a tab control, a picture box, a dropdown and UiUtils,
' built on the matching Windows Forms controls.
Namespace KLK_ComponentesVisuales

    Friend Module Dibujo
        ''' <summary>Rectangle r with corners of the given radius.</summary>
        Function Redonda(r As Rectangle, radio As Integer) As GraphicsPath
            Dim p As New GraphicsPath, d = Math.Min(radio * 2, Math.Min(r.Width, r.Height))
            If d < 2 Then
                p.AddRectangle(r)
                Return p
            End If
            p.AddArc(r.X, r.Y, d, d, 180, 90)
            p.AddArc(r.Right - d, r.Y, d, d, 270, 90)
            p.AddArc(r.Right - d, r.Bottom - d, d, d, 0, 90)
            p.AddArc(r.X, r.Bottom - d, d, d, 90, 90)
            p.CloseFigure()
            Return p
        End Function

        ''' <summary>Clips the control to its rounded outline.</summary>
        Sub Recortar(c As Control, radio As Integer)
            If radio <= 0 OrElse c.Width < 2 OrElse c.Height < 2 Then
                c.Region = Nothing
            Else
                Using p = Redonda(New Rectangle(0, 0, c.Width, c.Height), radio)
                    c.Region = New Region(p)
                End Using
            End If
        End Sub

        ''' <summary>Draws the rounded border inside the control's client area.</summary>
        Sub Borde(g As Graphics, c As Control, radio As Integer, color As Color, grosor As Integer)
            If grosor <= 0 OrElse color.A = 0 Then Return
            g.SmoothingMode = SmoothingMode.AntiAlias
            Dim r = c.ClientRectangle
            r.Inflate(-(grosor + 1) \ 2, -(grosor + 1) \ 2)
            Using p = Redonda(r, radio), lapiz As New Pen(color, grosor)
                g.DrawPath(lapiz, p)
            End Using
        End Sub

        ''' <summary>The first solid back colour from the control up through its parents.</summary>
        Function Fondo(c As Control) As Color
            While c IsNot Nothing AndAlso c.BackColor.A < 255
                c = c.Parent
            End While
            Return If(c Is Nothing, SystemColors.Control, c.BackColor)
        End Function

        ''' <summary>A rectangle of size s placed in r as alignment a says.</summary>
        Function Alinear(r As Rectangle, s As Size, a As ContentAlignment) As Rectangle
            Dim v = CInt(a), x = r.X, y = r.Y
            If (v And &H222) <> 0 Then x += (r.Width - s.Width) \ 2 Else If (v And &H444) <> 0 Then x = r.Right - s.Width
            If (v And &H70) <> 0 Then y += (r.Height - s.Height) \ 2 Else If (v And &H700) <> 0 Then y = r.Bottom - s.Height
            Return New Rectangle(New Point(x, y), s)
        End Function
    End Module

    ''' <summary>A panel with a vertical gradient from GradientTopLeft to GradientBottomLeft and a rounded border.</summary>
    Public Class CustomPanel
        Inherits Panel
        Private Radio As Integer
        Public Property BorderColor As Color
        Public Property BorderThickness As Integer
        Public Property GradientTopLeft As Color
        Public Property GradientBottomLeft As Color

        Public Sub New()
            DoubleBuffered = True
            ResizeRedraw = True
        End Sub

        Public Property BorderRadius As Integer
            Get
                Return Radio
            End Get
            Set(value As Integer)
                Radio = value
                Recortar(Me, value)
            End Set
        End Property

        Protected Overrides Sub OnSizeChanged(e As EventArgs)
            MyBase.OnSizeChanged(e)
            Recortar(Me, Radio)
        End Sub

        Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
            If BackgroundImage IsNot Nothing OrElse GradientTopLeft.IsEmpty OrElse GradientBottomLeft.IsEmpty OrElse Width < 1 OrElse Height < 1 Then
                MyBase.OnPaintBackground(e)
            Else
                Using b As New LinearGradientBrush(ClientRectangle, GradientTopLeft, GradientBottomLeft, LinearGradientMode.Vertical)
                    e.Graphics.FillRectangle(b, ClientRectangle)
                End Using
            End If
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Borde(e.Graphics, Me, Radio, BorderColor, BorderThickness)
        End Sub
    End Class

    ''' <summary>An on/off switch: a check box drawn as a track with a knob; a click toggles it and raises CheckedChanged.</summary>
    Public Class CustomSwitch
        Inherits CheckBox

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g = e.Graphics, h = Height - 2, w = Width - 2
            g.Clear(Fondo(Me))
            If h < 2 OrElse w < 2 Then Return
            g.SmoothingMode = SmoothingMode.AntiAlias
            Using p = Redonda(New Rectangle(1, 1, w, h), h \ 2), b As New SolidBrush(If(Checked, Color.MediumSlateBlue, Color.Gray))
                g.FillPath(b, p)
            End Using
            g.FillEllipse(Brushes.White, If(Checked, w - h + 3, 3), 3, h - 4, h - 4)
        End Sub
    End Class

    ''' <summary>A tab control whose pages can be chosen by name.</summary>
    Public Class CustomTabControl
        Inherits TabControl

        Public Sub SetPage(nombre As String)
            Dim p = TabPages(nombre)
            If p IsNot Nothing Then SelectedTab = p
        End Sub
    End Class

    ''' <summary>A picture box clipped to rounded corners (a circle when the radius is half its side).</summary>
    Public Class CustomPictureBox
        Inherits PictureBox
        Private Radio As Integer

        Public Property BorderRadius As Integer
            Get
                Return Radio
            End Get
            Set(value As Integer)
                Radio = value
                Recortar(Me, value)
            End Set
        End Property

        Protected Overrides Sub OnSizeChanged(e As EventArgs)
            MyBase.OnSizeChanged(e)
            Recortar(Me, Radio)
        End Sub
    End Class

    ''' <summary>A combo box framed in BorderColor that draws its own items.</summary>
    Public Class CustomDropdown
        Inherits ComboBox
        Public Property BorderColor As Color = Color.Gray

        Protected Overrides Sub WndProc(ByRef m As Message)
            MyBase.WndProc(m)
            If m.Msg = &HF Then
                Using g = CreateGraphics(), p As New Pen(BorderColor)
                    g.DrawRectangle(p, 0, 0, Width - 1, Height - 1)
                End Using
            End If
        End Sub

        Protected Overrides Sub OnDrawItem(e As DrawItemEventArgs)
            e.DrawBackground()
            If e.Index >= 0 Then TextRenderer.DrawText(e.Graphics, GetItemText(Items(e.Index)), e.Font, e.Bounds, e.ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left)
            e.DrawFocusRectangle()
            MyBase.OnDrawItem(e)
        End Sub
    End Class

End Namespace

Namespace KLK_ComponentesVisuales.Containers

    ''' <summary>A group box drawn as a rounded frame in BorderColor, over its back colour and background image.</summary>
    Public Class ColorGroupBox
        Inherits GroupBox
        Private Radio As Integer
        Public Property BorderColor As Color = Color.Gray

        Public Sub New()
            DoubleBuffered = True
            ResizeRedraw = True
        End Sub

        Public Property BorderRadius As Integer
            Get
                Return Radio
            End Get
            Set(value As Integer)
                Radio = value
                Recortar(Me, value)
            End Set
        End Property

        Public Property BackgroundImageCustom As Image
            Get
                Return BackgroundImage
            End Get
            Set(value As Image)
                BackgroundImage = value
            End Set
        End Property

        Public Property BackgroundImageLayoutCustom As ImageLayout
            Get
                Return BackgroundImageLayout
            End Get
            Set(value As ImageLayout)
                BackgroundImageLayout = value
            End Set
        End Property

        Protected Overrides Sub OnSizeChanged(e As EventArgs)
            MyBase.OnSizeChanged(e)
            Recortar(Me, Radio)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Borde(e.Graphics, Me, Radio, BorderColor, 1)
            If Text <> "" Then TextRenderer.DrawText(e.Graphics, Text, Font, New Point(Math.Max(Radio \ 2, 6), 2), ForeColor)
        End Sub
    End Class

End Namespace

Namespace KLK_ComponentesVisuales.Buttons

    ''' <summary>A flat rounded button with colours for each state (normal, hover, pressed, checked, disabled),
    ''' an image of its own size and place, and a badge showing its keyboard shortcut.</summary>
    Public Class RJButton
        Inherits Button

        ' Mono turns off every other form while a modal one is open, and Button.PerformClick then does
        ' nothing; .NET leaves their controls enabled, and the program's modal forms click buttons of
        ' the form beneath them. So only the state of the button and of its containers below the form
        ' counts here (Mono's own flag, not the one its parents pass down).
        Private Shared ReadOnly Habilitado As Reflection.FieldInfo = GetType(Control).GetField("is_enabled", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Public Shadows Sub PerformClick()
            If Habilitado Is Nothing Then MyBase.PerformClick() : Exit Sub
            Dim c As Control = Me
            Do While c IsNot Nothing AndAlso TypeOf c IsNot Form
                If Not CBool(Habilitado.GetValue(c)) OrElse Not c.Visible Then Exit Sub
                c = c.Parent
            Loop
            OnClick(EventArgs.Empty)
        End Sub

        Public Enum BadgeLocation
            TopLeft = ContentAlignment.TopLeft
            TopCenter = ContentAlignment.TopCenter
            TopRight = ContentAlignment.TopRight
            Left = ContentAlignment.MiddleLeft
            Center = ContentAlignment.MiddleCenter
            Right = ContentAlignment.MiddleRight
            BottomLeft = ContentAlignment.BottomLeft
            BottomRight = ContentAlignment.BottomRight
            ' Other names the forms give to the same corners.
            Upper_Left = TopLeft
            buttonLeftTop = TopLeft
            TopLeftOutside = TopLeft
            TopRigth = TopRight
            Esquina_superior_derecha = TopRight
        End Enum

        Private Radio As Integer, Marcado As Boolean, Encima As Boolean, Pulsado As Boolean, Atajo As String = "", VerAtajo As Boolean
        Public Property BackgroundColor As Color = Color.White
        Public Property BackgroundColorChecked As Color = SystemColors.Highlight
        Public Property BackgroundColorDisabled As Color = Color.LightGray
        Public Property BackgroundColorHover As Color
        Public Property BackgroundColorPressed As Color
        Public Property TextColor As Color
        Public Property TextColorChecked As Color
        Public Property TextColorDisabled As Color = Color.DarkGray
        Public Property TextColorHover As Color
        Public Property TextColorPressed As Color
        Public Property BorderColor As Color
        Public Property BorderSize As Integer
        Public Property ButtonImage As Image
        Public Property ImageAlignCustom As ContentAlignment = ContentAlignment.MiddleLeft
        Public Property ImageSizeCustom As Size = New Size(24, 24)
        Public Property ShortcutBackColor As Color
        Public Property ShortcutFont As Font
        Public Property ShortcutTextColor As Color
        Public Property ShortcutLocation As BadgeLocation = BadgeLocation.TopLeft

        Public Sub New()
            FlatStyle = FlatStyle.Flat
            FlatAppearance.BorderSize = 0
            DoubleBuffered = True
        End Sub

        Public Property BorderRadius As Integer
            Get
                Return Radio
            End Get
            Set(value As Integer)
                Radio = value
                Recortar(Me, value)
            End Set
        End Property

        Public Property Checked As Boolean
            Get
                Return Marcado
            End Get
            Set(value As Boolean)
                Marcado = value
                Invalidate()
            End Set
        End Property

        Public Property ShortcutText As String
            Get
                Return Atajo
            End Get
            Set(value As String)
                Atajo = If(value, "")
                Invalidate()
            End Set
        End Property

        Public Property ShowShortcut As Boolean
            Get
                Return VerAtajo
            End Get
            Set(value As Boolean)
                VerAtajo = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnSizeChanged(e As EventArgs)
            MyBase.OnSizeChanged(e)
            Recortar(Me, Radio)
        End Sub

        Protected Overrides Sub OnMouseEnter(e As EventArgs)
            Encima = True
            MyBase.OnMouseEnter(e)
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            Encima = False
            Pulsado = False
            MyBase.OnMouseLeave(e)
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            Pulsado = True
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            Pulsado = False
            MyBase.OnMouseUp(e)
        End Sub

        ''' <summary>The colour for the current state; an empty one falls back to the normal colour.</summary>
        Private Function Estado(normal As Color, chequeado As Color, inactivo As Color, encimaC As Color, pulsadoC As Color) As Color
            Dim c = If(Not Enabled, inactivo, If(Pulsado, pulsadoC, If(Marcado, chequeado, If(Encima, encimaC, Color.Empty))))
            Return If(c.IsEmpty, normal, c)
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g = e.Graphics, r = ClientRectangle
            g.Clear(Fondo(Parent))
            g.SmoothingMode = SmoothingMode.AntiAlias
            Using p = Redonda(r, Radio), b As New SolidBrush(Estado(BackgroundColor, BackgroundColorChecked, BackgroundColorDisabled, BackgroundColorHover, BackgroundColorPressed))
                g.FillPath(b, p)
            End Using
            Borde(g, Me, Radio, BorderColor, BorderSize)
            r.Inflate(-Math.Max(4, Radio \ 3), -4)
            If ButtonImage IsNot Nothing Then
                Dim ri = Alinear(r, ImageSizeCustom, ImageAlignCustom), a = CInt(ImageAlignCustom)
                g.DrawImage(ButtonImage, ri)
                If (a And &H7) <> 0 Then
                    r = Rectangle.FromLTRB(r.Left, ri.Bottom, r.Right, r.Bottom)
                ElseIf (a And &H700) <> 0 Then
                    r = Rectangle.FromLTRB(r.Left, r.Top, r.Right, ri.Top)
                ElseIf (a And &H11) <> 0 Then
                    r = Rectangle.FromLTRB(ri.Right, r.Top, r.Right, r.Bottom)
                ElseIf (a And &H44) <> 0 Then
                    r = Rectangle.FromLTRB(r.Left, r.Top, ri.Left, r.Bottom)
                End If
            End If
            Dim texto = Estado(If(TextColor.IsEmpty, ForeColor, TextColor), TextColorChecked, TextColorDisabled, TextColorHover, TextColorPressed)
            TextRenderer.DrawText(g, Text, Font, r, texto, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordBreak)
            If VerAtajo AndAlso Atajo <> "" Then
                Dim f = If(ShortcutFont, Font), s = TextRenderer.MeasureText(Atajo, f)
                Dim rb = Alinear(Rectangle.Inflate(ClientRectangle, -Math.Max(3, Radio \ 3), -3), s, CType(ShortcutLocation, ContentAlignment))
                If Not ShortcutBackColor.IsEmpty Then
                    Using b As New SolidBrush(ShortcutBackColor)
                        g.FillRectangle(b, rb)
                    End Using
                End If
                TextRenderer.DrawText(g, Atajo, f, rb, If(ShortcutTextColor.IsEmpty, texto, ShortcutTextColor))
            End If
        End Sub
    End Class

End Namespace

Namespace KLK_ComponentesVisuales.UI

    Public NotInheritable Class UiUtils
        ''' <summary>Shows or hides the shortcut badges of every RJButton on the form, however deeply nested.</summary>
        Public Shared Sub ConfigurarAtajosGlobal(contenedor As Control, visibles As Boolean)
            For Each c As Control In contenedor.Controls
                If TypeOf c Is Buttons.RJButton Then DirectCast(c, Buttons.RJButton).ShowShortcut = visibles
                ConfigurarAtajosGlobal(c, visibles)
            Next
        End Sub
    End Class

End Namespace
