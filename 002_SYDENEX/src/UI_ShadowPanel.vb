' Paints a panel as a rounded rectangle in BaseColor over a soft shadow drawn with a path
' gradient; ShadowStyle chooses where the shadow sits. OnPaint can first paint the sibling
' controls lying behind the panel into a bitmap to imitate transparency. It then calls
' PaintShadow, fills the body rectangle through PaintBackground, and finally calls the base
' OnPaint so Paint handlers draw on top. The shared TBU builds every rounded outline and TRU fills
' one; both receive _radius * 2, so the corner arcs have a diameter of four times Radius. The
' setters for ShadowDepth, ShadowShift and Radius silently ignore out-of-range values.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Drawing.Drawing2D
Public Class UI_ShadowPanel
    Inherits Panel
    ''' <summary>
    ''' Centrada centers the body inside a shadow that covers the whole control, Diagonal offsets
    ''' the shadow down and to the right, and Inferior narrows the shadow into a band under the
    ''' body.
    ''' </summary>
    Public Enum ShadowMode
        Centrada
        Diagonal
        Inferior
    End Enum
    Private _parentControl As ContainerControl
    ''' <summary>
    ''' Alpha of the shadow's center color, from 0 to 255. The setter ignores values outside that
    ''' range, so setting 300 keeps the previous depth.
    ''' </summary>
    Private _shadowDepth As Integer = 100
    <Category("Controls UI Properties"), Browsable(True),
     Description("Intensidad de la sombra"), DefaultValue(100)>
    Public Property ShadowDepth As Integer
        Get
            Return _shadowDepth
        End Get
        Set(ByVal value As Integer)
            If value <= 255 And value >= 0 Then
                _shadowDepth = value
                Invalidate()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Set only through UseTransfarantBackground; OnPaint reads it to decide whether to paint the
    ''' siblings behind the panel.
    ''' </summary>
    Private _transparentBackground As Boolean
    <Category("Controls UI Properties"), Browsable(True),
     Description("Estilo de la sombra.")>
    Public Property ShadowStyle As ShadowMode
        Get
            Return _shadowStyle
        End Get
        Set(ByVal value As ShadowMode)
            _shadowStyle = value
            Refresh()
        End Set
    End Property
    ''' <summary>
    ''' In OnPaint, the Centrada layout adds this width to the body's top; PaintPanel shrinks its
    ''' inner fill by it on every side.
    ''' </summary>
    <Category("Controls UI Properties"), Browsable(False),
   Description("The width of an edge."), DefaultValue(0)>
    Public Property EdgeWidth As Integer
        Get
            Return _edgeWidth
        End Get
        Set(ByVal value As Integer)
            _edgeWidth = value
            Helpers.InitialiceComponentt()
            Refresh()
            Invalidate()
        End Set
    End Property

    <Category("Controls UI Properties"), Browsable(True),
        Description("El color principal del control.")>
    Public Property BaseColor As Color
        Get
            Return _baseColor
        End Get
        Set(ByVal value As Color)
            _baseColor = value
            Invalidate()

        End Set
    End Property
    Private _baseColor As Color = Color.White
    Private _panelColor As Color

    ''' <summary>
    ''' Corner radius in Radius units. The drawing code passes _radius * 2 to TBU, which doubles it
    ''' again for the arc size.
    ''' </summary>
    Private _radius As Integer = 0
    ''' <summary>
    ''' Gap in pixels left between the body and the control's edge for the shadow. It is never
    ''' negative, because the setter rejects negative values.
    ''' </summary>
    Private _shadowShift As Integer = 5

    Private _shadowColor As Color = Color.Black
    ''' <summary>
    ''' Extra offset, beyond ShadowShift, for the top-left corner of the Diagonal shadow.
    ''' </summary>
    Private Const DiagonalOffset As Integer = 10
    Private _edgeWidth As Integer = 0
    Private _edgeColor As Color
    Private _edgeColorAlt As Color
    Private _shadowStyle As ShadowMode = ShadowMode.Centrada


    <Category("Controls UI Properties"), Browsable(True),
     Description("La distancia de la sombra."), DefaultValue(5)>
    Public Property ShadowShift() As Integer
        Get
            Return _shadowShift
        End Get
        Set(ByVal value As Integer)
            If Not value < 0 Then
                _shadowShift = value
                Invalidate()
            End If

        End Set
    End Property


    <Category("Controls UI Properties"), Browsable(True),
     Description("El color de la sombra.")>
    Public Property ShadowColor() As Color
        Get
            Return _shadowColor
        End Get
        Set(ByVal value As Color)
            _shadowColor = value
            Invalidate()

        End Set
    End Property

    <Category("Controls UI Properties"), Browsable(True),
     Description("El radio del control."), DefaultValue(0)>
    Public Property Radius() As Integer
        Get
            Return _radius
        End Get
        Set(ByVal value As Integer)
            If Not value < 0 Then
                _radius = value
                Invalidate()
            End If

        End Set
    End Property

    <Category("Controls UI Properties"),
     Description("Define si tendra el efecto de transparencia o no."), DefaultValue(False)>
    Public Property UseTransfarantBackground As Boolean
        Get
            Return _transparentBackground
        End Get
        Set(ByVal value As Boolean)
            _transparentBackground = value
            ' BackgroundImage is cleared whenever this property is set, whether to True or to
            ' False.
            Me.BackgroundImage = Nothing
            Invalidate()
        End Set
    End Property

    <Category("Controls UI Properties"), Browsable(False),
     Description("Define the Form")>
    Public Property ParentControl As ContainerControl
        Get
            Return _parentControl
        End Get
        Set(ByVal value As ContainerControl)
            _parentControl = value
            Invalidate()
        End Set
    End Property
    Public Overrides Property Site() As ISite
        Get
            Return MyBase.Site
        End Get
        Set(ByVal value As ISite)
            MyBase.Site = value
            If value Is Nothing Then
                Return
            End If
            ' At design time the designer's root component becomes ParentControl when it is a
            ' ContainerControl; without a site or a designer host nothing is assigned.
            Dim designerHost As IDesignerHost = TryCast(value.GetService(GetType(IDesignerHost)), IDesignerHost)
            If designerHost IsNot Nothing Then
                Dim control As IComponent = designerHost.RootComponent
                If TypeOf control Is ContainerControl Then
                    ParentControl = TryCast(control, ContainerControl)
                End If
            End If
            Refresh()
        End Set
    End Property
    Public Sub New()
        Me.Size = New System.Drawing.Size(200, 200)
        ' UserPaint and AllPaintingInWmPaint hand all drawing to OnPaint, and
        ' OptimizedDoubleBuffer draws off-screen before showing the result. ResizeRedraw repaints
        ' the shadow layout on every size change, and SupportsTransparentBackColor allows OnPaint
        ' to set BackColor to Color.Transparent.
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.Selectable Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.SupportsTransparentBackColor, True)
    End Sub


    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim graphics As Graphics = e.Graphics

        If _transparentBackground AndAlso Parent IsNot Nothing Then
            graphics.SmoothingMode = SmoothingMode.AntiAlias
            graphics.PixelOffsetMode = PixelOffsetMode.HighQuality
            graphics.CompositingQuality = CompositingQuality.GammaCorrected

            If _transparentBackground Then
                BackColor = Color.Transparent
            End If

            ' In a WinForms Controls collection a lower child index is nearer the front, so
            ' siblings with a higher index than this panel lie behind it.
            Dim index As Integer = Parent.Controls.GetChildIndex(Me)
            For i As Integer = Parent.Controls.Count - 1 To index + 1 Step -1
                Dim c As Control = Parent.Controls(i)
                If _transparentBackground Then
                    If Parent IsNot Nothing Then
                        Using bmp As New Bitmap(Parent.Width, Parent.Height)
                            ' Builds a bitmap, in the parent's coordinates, of the siblings behind
                            ' this panel that overlap its bounds. They are drawn from the
                            ' back-most inward, so nearer siblings cover farther ones. The bitmap
                            ' is rebuilt on every pass of the enclosing loop.
                            Parent.Controls.Cast(Of Control)().Where(Function(c2) Parent.Controls.GetChildIndex(c2) > Parent.Controls.GetChildIndex(Me)).Where(Function(c3) c3.Bounds.IntersectsWith(Bounds)).OrderByDescending(Function(c4) Parent.Controls.GetChildIndex(c4)).ToList().ForEach(Sub(c2) c2.DrawToBitmap(bmp, c2.Bounds))
                            ' Drawing at minus Left, minus Top lines the parent-sized bitmap up so
                            ' the area under the panel lands at its client origin. For example, a
                            ' panel at (30, 40) draws the bitmap at (-30, -40).
                            e.Graphics.DrawImage(bmp, 0 - Left, 0 - Top)

                            Using brush As New SolidBrush(Color.FromArgb(0, BackColor))
                                e.Graphics.FillRectangle(brush, ClientRectangle)
                            End Using

                            e.Graphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
                            ' Draws the panel's Text over the copied siblings, before the shadow
                            ' and body are painted.
                            TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, ForeColor, Color.Transparent)
                        End Using
                    End If
                End If
            Next
        End If


        Dim backgroundRect As New Rectangle()
        If _shadowShift >= 0 Then
            PaintShadow(e.Graphics)
        End If
        Select Case _shadowStyle

            Case ShadowMode.Diagonal
                ' For a 200 by 200 panel with ShadowShift 5, the Diagonal body is (0, 0, 194,
                ' 194). That leaves the bottom-right strip for the shadow, which PaintShadow
                ' starts at (15, 15).
                backgroundRect = New Rectangle(0, 0, Width - _shadowShift - 1, Height - _shadowShift - 1)
            Case ShadowMode.Centrada
                ' Centrada: with the same numbers the body is (5, 5 + EdgeWidth, 189, 189), inset
                ' on every side from the full-size shadow.
                backgroundRect = New Rectangle(ShadowShift, _shadowShift + _edgeWidth, Width - 2 * ShadowShift - 1, Height - 2 * ShadowShift - 1)
            Case ShadowMode.Inferior
                ' Inferior: the body is (0, 0, 199, 189) while the shadow spans x 5 to 195 at full
                ' height, so a band about 10 pixels high shows below the body.
                backgroundRect = New Rectangle(0, 0, Width - 1, Height - 2 * ShadowShift - 1)
        End Select
        PaintBackground(e.Graphics, backgroundRect)

        ' The base OnPaint runs last, so Paint event handlers draw over the body.
        MyBase.OnPaint(e)
    End Sub


    ''' <summary>
    ''' Fills the full rectangle with the edge brush, then shrinks it by _edgeWidth on each side and
    ''' fills the interior, so the edge shows as a ring EdgeWidth pixels wide. Both colors come from
    ''' _baseColor.
    ''' </summary>
    Private Sub PaintPanel(ByVal graphics As Graphics, ByVal rect As Rectangle)
        _panelColor = _baseColor
        _edgeColor = _baseColor
        Me.DrawEdges(graphics, rect)
        rect.Inflate(-_edgeWidth, -_edgeWidth)
        Me.DrawPanelStyled(graphics, rect)
    End Sub


    Protected Overridable Sub DrawEdges(ByVal g As Graphics, ByRef edgeRect As Rectangle)
        Dim rect As Rectangle = edgeRect
        rect.Inflate(1, 1)
        Dim blend As New Blend()
        If Radius >= 150 Then
            blend.Positions = New Single() {0.0F, 0.2F, 0.4F, 0.6F, 0.8F, 1.0F}
            blend.Factors = New Single() {0.0F, 0.0F, 0.2F, 0.4F, 1.0F, 1.0F}
        Else
            blend.Positions = New Single() {0.0F, 0.49F, 0.52F, 1.0F}
            blend.Factors = New Single() {0.0F, 0.6F, 0.99F, 1.0F}
        End If
        Dim linearGradientBrush As New LinearGradientBrush(rect, _edgeColor, _edgeColor, LinearGradientMode.ForwardDiagonal)
        Try
            linearGradientBrush.Blend = blend
            UI_ShadowPanel.TRU(g, linearGradientBrush, edgeRect, _radius * 2)
        Finally
        End Try
    End Sub


    Protected Overridable Sub DrawPanelStyled(ByVal g As Graphics, ByVal rect As Rectangle)
        Dim brush As Brush = New SolidBrush(_baseColor)
        Try
            UI_ShadowPanel.TRU(g, brush, rect, _radius * 2)
        Finally
        End Try
    End Sub


    Private Sub PaintShadow(ByVal graphics As Graphics)
        Dim rect = New Rectangle
        Select Case _shadowStyle

            Case ShadowMode.Diagonal
                ' Diagonal: the shadow starts ShadowShift + 10 pixels in from the top-left and
                ' reaches the control's bottom-right corner. At 200 by 200 with shift 5 it is (15,
                ' 15, 185, 185).
                rect = New Rectangle(ShadowShift + DiagonalOffset, ShadowShift + DiagonalOffset, Width - ShadowShift - DiagonalOffset, Height - ShadowShift - DiagonalOffset)
            Case ShadowMode.Centrada
                ' Centrada: the shadow fills the whole control, centered under the inset body.
                rect = New Rectangle(0, 0, Width, Height)
            Case ShadowMode.Inferior
                ' Inferior: the shadow is narrowed by ShadowShift on each side but keeps the full
                ' height. At width 200 with shift 5 it is (5, 0, 190, 200).
                rect = New Rectangle(_shadowShift, 0, Width - 2 * _shadowShift, Height) ' <--- LowerShadow
        End Select
        Dim path As GraphicsPath
        If _shadowStyle <> ShadowMode.Centrada Then
            path = UI_ShadowPanel.TBU(rect, _radius * 2)
        Else
            ' Centrada asks TBU for the outline without its explicit bottom segment.
            path = UI_ShadowPanel.TBU(rect, _radius * 2, True)
        End If
        Dim pathGradientBrush As New PathGradientBrush(path)
        Try
            ' The gradient radiates from the rectangle's center, for example (100, 100) for the
            ' Centrada shadow of a 200 by 200 panel.
            pathGradientBrush.CenterPoint = New PointF(Convert.ToSingle(rect.X + rect.Width / 2), Convert.ToSingle(rect.Y + rect.Height / 2))
            ' A single surround color applies to every outline point, so the shadow fades from the
            ' ShadowDepth-alpha center to fully transparent at the outline.
            pathGradientBrush.SurroundColors = New Color() {Color.Transparent}
            pathGradientBrush.CenterColor = Color.FromArgb(_shadowDepth, _shadowColor)
            ' First pass: a smooth fade across the whole shape.
            graphics.FillPath(pathGradientBrush, path)
            pathGradientBrush.FocusScales = New PointF(0.8F, 0.7F) ' Subida de arriba y estrechamiento por los lados de la sombra. 
            ' The second pass covers the same area with the enlarged focus region. Its alpha adds
            ' to the first pass, so the core ends up darker than the rim.
            graphics.FillPath(pathGradientBrush, path)
        Finally
            pathGradientBrush.Dispose()
            path.Dispose()
        End Try
    End Sub


    Private Sub PaintBackground(ByVal graphics As Graphics, ByVal rect As Rectangle)
        Dim brush As Brush = New SolidBrush(_baseColor)
        Try
            ' TRU returns the path it filled, and that path is disposed at once here. The brush is
            ' released in Finally even if filling throws.
            UI_ShadowPanel.TRU(graphics, brush, rect, _radius * 2).Dispose()
        Finally
            brush.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Builds the outline with TBU and switches the Graphics to antialiasing, which stays set for
    ''' later drawing on it. It then fills the outline and returns the path, which the caller owns
    ''' and must dispose.
    ''' </summary>
    Public Shared Function TRU(ByVal graphics As Graphics, ByVal rectBrush As Brush, ByVal rect As Rectangle, ByVal radius As Integer) As GraphicsPath
        Dim path As GraphicsPath = UI_ShadowPanel.TBU(rect, radius)
        graphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
        graphics.FillPath(rectBrush, path)
        Return path
    End Function

    Public Shared Function TBU(ByVal rect As Rectangle, ByVal radius As Integer) As GraphicsPath
        Return UI_ShadowPanel.TBU(rect, radius, False)
    End Function
    ''' <summary>
    ''' Traces a rounded rectangle: top-left arc, top edge, top-right arc, right edge, bottom-right
    ''' arc, bottom edge, bottom-left arc, left edge. radius is the arc radius, so each corner arc
    ''' sits in a square of side 2 * radius. From PaintBackground, Radius 5 arrives here as 10,
    ''' making the arcs 20 by 20. With radius 0 no arcs are added and the lines run from corner to
    ''' corner.
    ''' </summary>
    Public Shared Function TBU(ByVal rect As Rectangle, ByVal radius As Integer, ByVal dropStyle As Boolean) As GraphicsPath
        Dim x As Integer = rect.X
        Dim y As Integer = rect.Y
        Dim width As Integer = rect.Width
        Dim height As Integer = rect.Height
        Dim right As Integer = x + width
        Dim bottom As Integer = y + height
        Dim graphicsPath As New GraphicsPath()
        graphicsPath.StartFigure()
        Dim innerLeft As Integer = x + radius
        Dim innerRight As Integer = right - radius
        Dim innerTop As Integer = y + radius
        Dim innerBottom As Integer = bottom - radius
        Dim diameter As Integer = 0
        Dim rounded As Boolean = radius > 0
        If rounded Then
            diameter = radius * 2
            graphicsPath.AddArc(x, y, diameter, diameter, 180.0F, 90.0F)
        End If
        Dim bottomArcY As Integer = bottom - diameter
        Dim rightArcX As Integer = right - diameter
        graphicsPath.AddLine(innerLeft, y, innerRight, y)
        If rounded Then
            graphicsPath.AddArc(rightArcX, y, diameter, diameter, 270.0F, 90.0F)
        End If
        graphicsPath.AddLine(right, innerTop, right, innerBottom)
        If rounded Then
            graphicsPath.AddArc(rightArcX, bottomArcY, diameter, diameter, 0.0F, 90.0F)
        End If
        ' dropStyle leaves out the explicit bottom segment. Within one figure GraphicsPath joins
        ' each added segment to the end of the previous one, so the outline still runs along the
        ' bottom to the next segment.
        If Not dropStyle Then
            graphicsPath.AddLine(innerRight, bottom, innerLeft, bottom)
        End If
        If rounded Then
            graphicsPath.AddArc(x, bottomArcY, diameter, diameter, 90.0F, 90.0F)
        End If
        ' The figure is left open; FillPath closes it implicitly from the end of the left edge
        ' back to the start of the first segment.
        graphicsPath.AddLine(x, innerBottom, x, innerTop)
        Return graphicsPath
    End Function

End Class
