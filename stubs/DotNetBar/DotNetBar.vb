' Stand-in for the DevComponents DotNetBar control library, which no registry serves: the controls,
' items, styles and enums the forms use, built on the matching Windows Forms controls.
Namespace DevComponents.DotNetBar

    Public Enum eBorderType
        None
        SingleLine
        RaisedInner
    End Enum

    Public Enum eButtonColor
        BlueWithBackground
        OrangeWithBackground
    End Enum

    Public Enum eColorSchemePart
        None
        PanelBackground
        PanelBackground2
        PanelText
        PanelBorder
        ItemText
        BarDockedBorder
    End Enum

    Public Enum eDotNetBarStyle
        StyleManagerControlled
        Office2007
    End Enum

    Public Enum eImagePosition
        Left
        Right
        Top
        Bottom
    End Enum

    Public Enum eCollapseDirection
        TopToBottom
        LeftToRight
    End Enum

    Public Enum eAlertAnimation
        None
        BottomToTop
    End Enum

    ''' <summary>A colour given directly or by the part of the colour scheme it takes.</summary>
    Public Class ColorEx
        Public Property Color As Color
        Public Property ColorSchemePart As eColorSchemePart
    End Class

    ''' <summary>Look of an element; BackColor passes to the control that owns the style.</summary>
    Public Class ElementStyle
        Private ReadOnly Dueno As Control
        Private Fondo As Color
        Public Property [Class] As String
        Public Property Alignment As StringAlignment
        Public Property Border As eBorderType
        Public Property GradientAngle As Integer
        Public ReadOnly Property BackColor1 As New ColorEx
        Public ReadOnly Property BackColor2 As New ColorEx
        Public ReadOnly Property BorderColor As New ColorEx
        Public ReadOnly Property ForeColor As New ColorEx

        Public Sub New(Optional dueno As Control = Nothing)
            Me.Dueno = dueno
        End Sub

        Public Property BackColor As Color
            Get
                Return Fondo
            End Get
            Set(value As Color)
                Fondo = value
                If Dueno IsNot Nothing Then Dueno.BackColor = value
            End Set
        End Property
    End Class

    Public Class LabelX
        Inherits Label
    End Class

    Public Class RoundRectangleShapeDescriptor
        Public Property CornerSize As Integer
        Public Sub New(cornerSize As Integer)
            Me.CornerSize = cornerSize
        End Sub
    End Class

    Public Class ButtonX
        Inherits Button
        Private Img As Image, Fijo As Size, Marcado As Boolean, Forma As RoundRectangleShapeDescriptor, Colores As eButtonColor, Posicion As eImagePosition
        Public Property AntiAlias As Boolean
        ''' <summary>
        ''' AntiAlias and Style are only stored here and change nothing in how the button is drawn,
        ''' unlike DotNetBar, where they select the rendering and the visual style.
        ''' </summary>
        Public Property Style As eDotNetBarStyle

        ''' <summary>Checked buttons are framed in the highlight colour.</summary>
        Public Property Checked As Boolean
            Get
                Return Marcado
            End Get
            Set(value As Boolean)
                Marcado = value
                Invalidate()
            End Set
        End Property

        Public Property ColorTable As eButtonColor
            Get
                Return Colores
            End Get
            Set(value As eButtonColor)
                Colores = value
                ' DotNetBar picks a themed colour table here. This stub sets one flat back colour
                ' instead: orange for OrangeWithBackground, light blue for any other value.
                BackColor = If(value = eButtonColor.OrangeWithBackground, Color.FromArgb(255, 200, 120), Color.FromArgb(190, 215, 245))
            End Set
        End Property

        Public Shadows Property Image As Image
            Get
                Return Img
            End Get
            Set(value As Image)
                Img = value
                AplicarImagen()
            End Set
        End Property

        Public Property ImageFixedSize As Size
            Get
                Return Fijo
            End Get
            Set(value As Size)
                Fijo = value
                AplicarImagen()
            End Set
        End Property

        Public Property ImagePosition As eImagePosition
            Get
                Return Posicion
            End Get
            Set(value As eImagePosition)
                Posicion = value
                TextImageRelation = {TextImageRelation.ImageBeforeText, TextImageRelation.TextBeforeImage, TextImageRelation.ImageAboveText, TextImageRelation.TextAboveImage}(value)
            End Set
        End Property

        Public Property Shape As RoundRectangleShapeDescriptor
            Get
                Return Forma
            End Get
            Set(value As RoundRectangleShapeDescriptor)
                Forma = value
                Redondear()
            End Set
        End Property

        Private Sub AplicarImagen()
            MyBase.Image = If(Img Is Nothing OrElse Fijo.IsEmpty, Img, New Bitmap(Img, Fijo))
        End Sub

        Private Sub Redondear()
            If Forma Is Nothing OrElse Forma.CornerSize <= 0 OrElse Width <= 0 OrElse Height <= 0 Then Region = Nothing : Return
            Dim d = Forma.CornerSize * 2, r = ClientRectangle
            Using p As New GraphicsPath
                p.AddArc(r.X, r.Y, d, d, 180, 90)
                p.AddArc(r.Right - d, r.Y, d, d, 270, 90)
                p.AddArc(r.Right - d, r.Bottom - d, d, d, 0, 90)
                p.AddArc(r.X, r.Bottom - d, d, d, 90, 90)
                p.CloseFigure()
                Region = New Region(p)
            End Using
        End Sub

        Protected Overrides Sub OnSizeChanged(e As EventArgs)
            MyBase.OnSizeChanged(e)
            Redondear()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If Marcado Then
                Using p As New Pen(SystemColors.Highlight, 3)
                    e.Graphics.DrawRectangle(p, 1, 1, Width - 3, Height - 3)
                End Using
            End If
        End Sub
    End Class

    ''' <summary>An item of a bar or menu.</summary>
    Public Class BaseItem
        Inherits Component
        Public Property Name As String
        Public Property Text As String
        Public Property GlobalItem As Boolean
    End Class

    Public Class ButtonItem
        Inherits BaseItem
    End Class

    Public Class RatingItem
        Inherits BaseItem
    End Class

    Public Class ExpandedChangeEventArgs
        Inherits EventArgs
        Public ReadOnly Property NewExpandedValue As Boolean
        Public Sub New(nuevo As Boolean)
            NewExpandedValue = nuevo
        End Sub
    End Class

    ''' <summary>A panel with a title bar; clicking the title collapses it to the bar or expands it back.</summary>
    Public Class ExpandablePanel
        Inherits Panel
        Private Const Barra As Integer = 26
        Private Abierto As Boolean = True
        Public Property CanvasColor As Color
        Public Property CollapseDirection As eCollapseDirection
        ''' <summary>
        ''' ColorSchemeStyle, CanvasColor and the colours of Style and TitleStyle are only stored
        ''' and never read when painting. The title bar always takes the system caption colours, and
        ''' of TitleStyle only Alignment is used.
        ''' </summary>
        Public Property ColorSchemeStyle As eDotNetBarStyle
        Public Property ExpandedBounds As Rectangle
        Public ReadOnly Property Style As New ElementStyle
        Public ReadOnly Property TitleStyle As New ElementStyle
        Public Event ExpandedChanged(sender As Object, e As ExpandedChangeEventArgs)

        Public Sub New()
            DoubleBuffered = True
        End Sub

        Public Property TitleText As String
            Get
                Return Text
            End Get
            Set(value As String)
                Text = value
                Invalidate()
            End Set
        End Property

        Public Property Expanded As Boolean
            Get
                Return Abierto
            End Get
            Set(value As Boolean)
                If value = Abierto Then Return
                Abierto = value
                If value Then
                    If Not ExpandedBounds.IsEmpty Then Bounds = ExpandedBounds
                Else
                    ExpandedBounds = Bounds
                    If CollapseDirection = eCollapseDirection.LeftToRight Then Width = Barra Else Height = Barra
                End If
                For Each c As Control In Controls
                    c.Visible = value
                Next
                Invalidate()
                RaiseEvent ExpandedChanged(Me, New ExpandedChangeEventArgs(value))
            End Set
        End Property

        Private ReadOnly Property Titulo As Rectangle
            Get
                Return If(Abierto, New Rectangle(0, 0, Width, Barra), ClientRectangle)
            End Get
        End Property

        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            If Titulo.Contains(e.Location) Then Expanded = Not Expanded
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim t = Titulo
            e.Graphics.FillRectangle(SystemBrushes.ActiveCaption, t)
            e.Graphics.DrawRectangle(SystemPens.ControlDark, 0, 0, Width - 1, Height - 1)
            Using f As New StringFormat With {.Alignment = TitleStyle.Alignment, .LineAlignment = StringAlignment.Center}
                If Not Abierto AndAlso CollapseDirection = eCollapseDirection.LeftToRight Then f.FormatFlags = StringFormatFlags.DirectionVertical
                e.Graphics.DrawString(TitleText, Font, SystemBrushes.ActiveCaptionText, t, f)
            End Using
        End Sub
    End Class

    ''' <summary>A borderless form shown at its location, slid in and closed after a time-out.</summary>
    Public Class Balloon
        Inherits Form
        Private Activar As Boolean = True, Inicio As Date, Destino As Point
        Private WithEvents Reloj As New Timer With {.Interval = 15}
        Public Property AutoClose As Boolean
        Public Property AutoCloseTimeOut As Integer
        Public Property AlertAnimation As eAlertAnimation
        Public Property AlertAnimationDuration As Integer = 200

        Public Sub New()
            FormBorderStyle = FormBorderStyle.None
            StartPosition = FormStartPosition.Manual
            ShowInTaskbar = False
            TopMost = True
        End Sub

        Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
            Get
                Return Not Activar
            End Get
        End Property

        ''' <summary>Shows the alert, taking the focus only when focus is True.</summary>
        Public Overloads Sub Show(focus As Boolean)
            Activar = focus
            Destino = Location
            Inicio = Date.Now
            If AlertAnimation = eAlertAnimation.BottomToTop Then Location = New Point(Destino.X, Destino.Y + Height)
            MyBase.Show()
            Reloj.Start()
        End Sub

        Private Sub Reloj_Tick(sender As Object, e As EventArgs) Handles Reloj.Tick
            Dim ms = (Date.Now - Inicio).TotalMilliseconds
            If Top <> Destino.Y Then Top = Destino.Y + CInt(Height * Math.Max(0, 1 - ms / Math.Max(1, AlertAnimationDuration)))
            If Top = Destino.Y AndAlso Not AutoClose Then Reloj.Stop()
            If AutoClose AndAlso ms >= AutoCloseTimeOut * 1000 Then Close()
        End Sub

        Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
            Reloj.Stop()
            MyBase.OnFormClosed(e)
        End Sub
    End Class

End Namespace

Namespace DevComponents.DotNetBar.Controls

    ''' <summary>A text box whose back colour turns FocusHighlightColor while it has the focus, when FocusHighlightEnabled.</summary>
    Public Class TextBoxX
        Inherits TextBox
        Private Antes As Color
        ''' <summary>
        ''' This ElementStyle is built without an owner control, so setting Border.BackColor here
        ''' changes nothing on screen, unlike DotNetBar's TextBoxX, whose Border style colours the
        ''' box.
        ''' </summary>
        Public ReadOnly Property Border As New ElementStyle
        Public Property FocusHighlightColor As Color
        Public Property FocusHighlightEnabled As Boolean
        ''' <summary>
        ''' WatermarkColor is only stored. Nothing is drawn when the box is empty, unlike
        ''' DotNetBar's TextBoxX, which paints its watermark text in this colour.
        ''' </summary>
        Public Property WatermarkColor As Color = SystemColors.GrayText

        Protected Overrides Sub OnEnter(e As EventArgs)
            Antes = BackColor
            If FocusHighlightEnabled Then BackColor = FocusHighlightColor
            MyBase.OnEnter(e)
        End Sub

        Protected Overrides Sub OnLeave(e As EventArgs)
            If FocusHighlightEnabled Then BackColor = Antes
            MyBase.OnLeave(e)
        End Sub
    End Class

    ''' <summary>A combo box that draws its own items and takes FocusHighlightColor while focused, when FocusHighlightEnabled.</summary>
    Public Class ComboBoxEx
        Inherits ComboBox
        Private Antes As Color
        Public Property FocusHighlightColor As Color
        Public Property FocusHighlightEnabled As Boolean

        Protected Overrides Sub OnEnter(e As EventArgs)
            Antes = BackColor
            If FocusHighlightEnabled Then BackColor = FocusHighlightColor
            MyBase.OnEnter(e)
        End Sub

        Protected Overrides Sub OnLeave(e As EventArgs)
            If FocusHighlightEnabled Then BackColor = Antes
            MyBase.OnLeave(e)
        End Sub

        Protected Overrides Sub OnDrawItem(e As DrawItemEventArgs)
            e.DrawBackground()
            If e.Index >= 0 Then TextRenderer.DrawText(e.Graphics, GetItemText(Items(e.Index)), e.Font, e.Bounds, e.ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left)
            e.DrawFocusRectangle()
            MyBase.OnDrawItem(e)
        End Sub
    End Class

End Namespace

Namespace DevComponents.DotNetBar.Validator

    Public Enum eHighlightColor
        None
        Blue
    End Enum

    ''' <summary>Frames the controls given to it on their parent: always in their colour, or while they have the focus.</summary>
    Public Class Highlighter
        Inherits Component
        Private ReadOnly Fijos As New Dictionary(Of Control, eHighlightColor), Foco As New HashSet(Of Control), Vistos As New HashSet(Of Control), Padres As New HashSet(Of Control)
        Public Property ContainerControl As Control

        Public Sub SetHighlightColor(c As Control, color As eHighlightColor)
            If color = eHighlightColor.None Then Fijos.Remove(c) Else Fijos(c) = color
            Enganchar(c)
        End Sub

        Public Sub SetHighlightOnFocus(c As Control, value As Boolean)
            If value Then Foco.Add(c) Else Foco.Remove(c)
            Enganchar(c)
        End Sub

        Private Sub Enganchar(c As Control)
            If Vistos.Add(c) Then
                AddHandler c.Enter, AddressOf Refrescar
                AddHandler c.Leave, AddressOf Refrescar
                AddHandler c.ParentChanged, AddressOf Refrescar
            End If
            Refrescar(c, EventArgs.Empty)
        End Sub

        Private Sub Refrescar(sender As Object, e As EventArgs)
            Dim p = DirectCast(sender, Control).Parent
            If p Is Nothing Then Return
            If Padres.Add(p) Then AddHandler p.Paint, AddressOf Pintar
            p.Invalidate()
        End Sub

        Private Sub Pintar(sender As Object, e As PaintEventArgs)
            For Each c In Vistos
                If c.Parent Is sender AndAlso c.Visible AndAlso (Fijos.ContainsKey(c) OrElse (Foco.Contains(c) AndAlso c.ContainsFocus)) Then
                    ' Any highlight colour passed to SetHighlightColor is drawn with this same
                    ' blue two-pixel pen, unlike DotNetBar's Highlighter, which frames each
                    ' control in the colour chosen for it.
                    Using p As New Pen(Color.FromArgb(60, 120, 215), 2)
                        e.Graphics.DrawRectangle(p, Rectangle.Inflate(c.Bounds, 2, 2))
                    End Using
                End If
            Next
        End Sub
    End Class

End Namespace

Namespace DevComponents.Editors.DateTimeAdv

    ''' <summary>A date picker whose BackgroundStyle.BackColor colours it.</summary>
    Public Class DateTimeInput
        Inherits DateTimePicker
        Public ReadOnly Property BackgroundStyle As DevComponents.DotNetBar.ElementStyle

        Public Sub New()
            BackgroundStyle = New DevComponents.DotNetBar.ElementStyle(Me)
        End Sub
    End Class

End Namespace
