' Draws a rounded card with a thumbnail strip down its left side, a title in Font and ForeColor
' beside it, and a TextInfo block below the title, with an optional image placed in the strip.
' Each appearance property stores its value and repaints, so OnPaint is the one place the layout
' is worked out. Hovering sets a translucent black overlay whose opacity comes from ColorEmphasis,
' and leaving clears it. OnResize keeps the card at least as wide as the thumbnail plus 8 px and
' at least 55 px tall.
Imports System.ComponentModel

Public Class UI_PanelCard
    Inherits Control

#Region "Propiedades"

#Region "Eventos"

#Region "Enums"

    ''' <summary>
    ''' Vertical placement of ThumbnailImage in the strip: Arriba at y = 4, Abajo 4 px above the
    ''' bottom, Centro centred on the card's height.
    ''' </summary>
    Public Enum PositionImage
        Arriba = 0
        Abajo = 1
        Centro = 2
    End Enum

#End Region

#End Region

    <Category("Controls UI Properties")> _
    Public Property ImagePosition() As PositionImage
        Get
            Return _PositionImage
        End Get
        Set(ByVal value As PositionImage)
            _PositionImage = value
            Invalidate()
        End Set
    End Property

#Region "Variables"

    ''' <summary>
    ''' Fill of the card body (BackColorText).
    ''' </summary>
    Dim BgColor As Color = Color.FromArgb(242, 242, 242)

#End Region

    <Category("Controls UI Properties")> _
    Public Property BackColorText() As Color
        Get
            Return BgColor
        End Get
        Set(ByVal value As Color)
            BgColor = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Fill of the left thumbnail strip, painted over the card body.
    ''' </summary>
    Private _thumbnailcolor As Color = Color.FromArgb(20, 20, 20)


    <Category("Controls UI Properties")> _
    Public Property ThumbnailColor() As Color
        Get
            Return _thumbnailcolor
        End Get
        Set(ByVal value As Color)
            _thumbnailcolor = value
            Invalidate()
        End Set
    End Property

    Dim _LineColor As Color = Color.FromArgb(28, 28, 28)

    <Category("Controls UI Properties")> _
    Public Property LineColor() As Color
        Get
            Return _LineColor
        End Get
        Set(ByVal value As Color)
            _LineColor = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Border pen width in pixels, passed straight to the Pen in OnPaint.
    ''' </summary>
    Dim _SizeLine As Integer = 1

    <Category("Controls UI Properties")> _
    Public Property LineSize() As Integer
        Get
            Return _SizeLine
        End Get
        Set(ByVal value As Integer)
            _SizeLine = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Brush colour for the TextInfo block.
    ''' </summary>
    Dim fontcolor As Color = Color.FromArgb(70, 221, 137)

    <Category("Controls UI Properties")> _
    Public Property ForeColorInfo() As Color
        Get
            Return fontcolor
        End Get
        Set(ByVal value As Color)
            fontcolor = value
            Invalidate()
        End Set
    End Property

    <Category("Controls UI Properties")> _
    Public Shadows Property ForeColor() As Color
        Get
            Return MyBase.ForeColor
        End Get
        Set(ByVal value As Color)
            MyBase.ForeColor = value
            Invalidate()
        End Set
    End Property

    Dim _fontinfo As New Font(10, 10)

    <Category("Controls UI Properties")> _
    Public Property FontInfo() As Font
        Get
            Return _fontinfo
        End Get
        Set(ByVal value As Font)
            _fontinfo = value
            Invalidate()
        End Set
    End Property

    <Category("Controls UI Properties")> _
    Public Shadows Property Font() As Font
        Get
            Return MyBase.Font
        End Get
        Set(value As Font)
            MyBase.Font = value
            Invalidate()
        End Set
    End Property

    <Category("Controls UI Properties")> _
    Public Shadows Property Text() As String
        Get
            Return MyBase.Text
        End Get
        Set(value As String)
            MyBase.Text = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Hover overlay opacity as a percentage from 0 to 100; OnMouseEnter scales it to an alpha from
    ''' 0 to 255.
    ''' </summary>
    Dim _coloremphasis As Integer = 30

#End Region

    Dim information As String = "Info"

    <Category("Controls UI Properties")> _
    Public Property TextInfo() As String
        Get
            Return information
        End Get
        Set(ByVal value As String)
            information = value
            DFG.InitialiceComponent()
            Invalidate()
        End Set
    End Property

    <Category("Controls UI Properties")> _
    Public Property ColorEmphasis() As Integer
        Get
            Return _coloremphasis
        End Get
        Set(ByVal value As Integer)
            ' Out-of-range values are ignored without error, so the previous percentage stays.
            If value > 100 Then Exit Property
            If value < 0 Then Exit Property
            _coloremphasis = value
            Invalidate()
        End Set
    End Property

    Dim _image As Image = Elipse.ImagenUI

    <Category("Controls UI Properties")> _
    Public Property ThumbnailImage() As Image
        Get
            Return _image
        End Get
        Set(ByVal value As Image)
            _image = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Side length in pixels of the square image, and the base for text offsets: the title starts
    ''' at ThumbnailSize + 10 and the info block at ThumbnailSize + 15.
    ''' </summary>
    Dim _ThumbnailSize As Integer = 44

    <Category("Controls UI Properties")> _
    Public Property ThumbnailSize() As Integer
        Get
            Return _ThumbnailSize
        End Get
        Set(ByVal value As Integer)
            ' Values outside 0 to 100 are dropped silently. The new size is not checked against
            ' the current Width here; the minimum width is only applied at the next resize.
            If value > 100 Then Exit Property
            If value < 0 Then Exit Property
            _ThumbnailSize = value
            Refresh()
        End Set
    End Property

    Protected Overrides Sub OnResize(ByVal e As EventArgs)

        MyBase.OnResize(e)
        ' With the default ThumbnailSize of 44 the card cannot be narrower than 52 px; heights
        ' under 55, the constructor's default, are raised to 55.
        If Width < _ThumbnailSize + 8 Then Width = _ThumbnailSize + 8
        If Height < 55 Then Height = 55
    End Sub

    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)

        MyBase.OnMouseEnter(e)
        ' The percentage becomes an alpha over black: 100 gives 255, fully opaque, and the default
        ' 30 gives about 76. Refresh repaints at once instead of waiting for the next paint cycle.
        _HoverColor = Color.FromArgb(_coloremphasis * 2.55, 0, 0, 0)
        Refresh()
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)

        MyBase.OnMouseLeave(e)
        _HoverColor = Color.Transparent
        Refresh()
    End Sub

    Protected Overrides Sub OnTextChanged(ByVal e As System.EventArgs)

        MyBase.OnTextChanged(e)
        Invalidate()
    End Sub

    ''' <summary>
    ''' Transparent except while the pointer is over the control, so the overlay fill in OnPaint
    ''' normally leaves the card unchanged.
    ''' </summary>
    Dim _HoverColor As Color = Color.Transparent

    Dim _PositionImage As PositionImage = PositionImage.Centro


#Region "Constructores"

    Public Sub New()

        MyBase.New()
        DFG.InitialiceComponent()
        BackColor = Color.FromArgb(242, 242, 242)
        Size = New Size(200, 55)
        Padding = New Padding(50, 5, 0, 0)
        MyBase.Font = New Font(10, 10)
    End Sub

#End Region

#Region "Draw Control"

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        MyBase.OnPaint(e)
        Dim G As Graphics = e.Graphics
        With G
            .SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            .TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
            ' Clearing to the parent's colour makes the area outside the rounded outline match
            ' what lies behind the card; this reads Parent, so the control must sit in a container
            ' when it paints.
            .Clear(Parent.BackColor)
        End With

        Dim MainRect As Drawing2D.GraphicsPath = UI_DrawHelper.CreateRoundRect(1, 1, Width - 3, Height - 3, 1.8F)
        Dim InnerRect As Drawing2D.GraphicsPath = UI_DrawHelper.CreateRoundRect(2, 2, Width - 5, Height - 5, 1)
        Dim MainThumbnail As Drawing2D.GraphicsPath = UI_DrawHelper.CreateLeftRoundRect(1, 1, _ThumbnailSize + 5, Height - 2.5, 1.8)


        ' Order matters: body, then the strip over its left part, then the border over both, then
        ' the hover overlay last, so the overlay tints the inside of the card including the strip.
        Using B1 As New SolidBrush(BgColor), B2 As New SolidBrush(_thumbnailcolor), P1 As New Pen(_LineColor, _SizeLine), B3 As New SolidBrush(_HoverColor)
            G.FillPath(B1, MainRect)
            G.FillPath(B2, MainThumbnail)
            G.DrawPath(P1, MainRect)
            G.FillPath(B3, InnerRect)
        End Using
        MainRect.Dispose()
        InnerRect.Dispose()
        MainThumbnail.Dispose()

        Using B1 As New SolidBrush(ForeColor), B2 As New SolidBrush(fontcolor)
            G.DrawString(Text, Font, B1, New PointF(_ThumbnailSize + 10, 5))
            ' The info rectangle starts 9 px below the title font's height and its bottom lands 5
            ' px above the card's bottom edge, so DrawString wraps and clips TextInfo inside it.
            G.DrawString(information, _fontinfo, B2, New RectangleF(_ThumbnailSize + 15, Font.Height + 9, Width - 63.1, Height - Font.Height - 14))
        End Using

        If ThumbnailImage IsNot Nothing Then
            If _PositionImage = PositionImage.Arriba Then
                G.DrawImage(_image, 4, 4, _ThumbnailSize, _ThumbnailSize)
            ElseIf _PositionImage = PositionImage.Abajo Then
                ' With the defaults (Height 55, ThumbnailSize 44) the image top lands at 55 - 48 =
                ' 7.
                Dim ImageBottom As Integer = Val(Height - Val(_ThumbnailSize + 4))
                G.DrawImage(_image, 4, ImageBottom, _ThumbnailSize, _ThumbnailSize)
            Else
                ' With the defaults, 55 / 2 - 44 / 2 = 5.5, which the Integer assignment rounds to
                ' 6.
                Dim Imagecentre As Integer = Val((Height / 2) - Convert.ToDouble(_ThumbnailSize / 2))
                G.DrawImage(_image, 4, Imagecentre, _ThumbnailSize, _ThumbnailSize)
            End If
        End If
    End Sub

#End Region

End Class
