' Paints a panel background as colour gradients, drawn off-screen on every paint and then copied
' to the screen in one step. Each colour setter stores its value and calls Invalidate, which
' queues a repaint. The style setter calls DFG.InitialiceComponent and then Refresh. OnPaint first
' clears the buffer to the primer colour. Corners mode then layers four corner fades over it.
' Horizontal and Vertical modes draw a single two-colour gradient.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

Public Class UI_GradientPanel
    Inherits Panel

    ''' <summary>
    ''' Allocated at the start of each OnPaint and disposed at its end, so it only holds a live
    ''' buffer during a paint.
    ''' </summary>
    Private bufferGraphics As BufferedGraphics
    ''' <summary>
    ''' Base fill under the gradients; in Corners mode it shows wherever the corner fades have
    ''' turned transparent.
    ''' </summary>
    Private primerColor As Color = Color.White
    Private topLeft As Color = Color.DeepSkyBlue
    Private topRight As Color = Color.Fuchsia
    Private bottomLeft As Color = Color.Black
    Private bottomRight As Color = Color.Fuchsia
    Private style As GradientStyle = GradientStyle.Corners

    Public Enum GradientStyle
        Horizontal
        Vertical
        Corners
    End Enum

    <Browsable(True)>
    <EditorBrowsable(EditorBrowsableState.Never)>
    Public Property UIBackColor As Color

    <Browsable(True)>
    <EditorBrowsable(EditorBrowsableState.Never)>
    Public Property UIForeColor As Color

    <Browsable(True)>
    <Category("Controls UI Properties")>
    <Description("The primer color")>
    Public Property UIPrimerColor As Color
        Get
            Return primerColor
        End Get
        Set(ByVal value As Color)
            primerColor = value
            Invalidate()
        End Set
    End Property

    <Browsable(True)>
    <Category("Controls UI Properties")>
    <Description("The top left color")>
    Public Property UITopLeft As Color
        Get
            Return topLeft
        End Get
        Set(ByVal value As Color)
            topLeft = value
            Invalidate()
        End Set
    End Property

    <Browsable(True)>
    <Category("Controls UI Properties")>
    <Description("The top right color")>
    Public Property UITopRight As Color
        Get
            Return topRight
        End Get
        Set(ByVal value As Color)
            topRight = value
            Invalidate()
        End Set
    End Property

    <Browsable(True)>
    <Category("Controls UI Properties")>
    <Description("The bottom left color")>
    Public Property UIBottomLeft As Color
        Get
            Return bottomLeft
        End Get
        Set(ByVal value As Color)
            bottomLeft = value
            Invalidate()
        End Set
    End Property

    <Browsable(True)>
    <Category("Controls UI Properties")>
    <Description("The bottom right color")>
    Public Property UIBottomRight As Color
        Get
            Return bottomRight
        End Get
        Set(ByVal value As Color)
            bottomRight = value
            Invalidate()
        End Set
    End Property

    <Browsable(True)>
    <Category("Controls UI Properties")>
    <Description("The gradient orientation")>
    Public Property UIStyle As GradientStyle
        Get
            Return style
        End Get
        Set(ByVal value As GradientStyle)
            style = value
            DFG.InitialiceComponent()
            Refresh()
        End Set
    End Property

    Public Sub New()
        DoubleBuffered = True
        ' ResizeRedraw matters because every brush is sized from Width and Height, so a resize
        ' without a repaint would leave stretched or stale gradients.
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
        BackColor = Color.White
        Size = New Size(200, 200)
        DFG.InitialiceComponent()
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        'BITMAPS
        Dim bufferContext As BufferedGraphicsContext = BufferedGraphicsManager.Current
        ' One pixel larger than the control in each direction, so the buffer for ClientRectangle
        ' fits inside the context's maximum.
        bufferContext.MaximumBuffer = New Size(Width + 1, Height + 1)
        Dim target As Graphics = CreateGraphics()
        bufferGraphics = bufferContext.Allocate(target, ClientRectangle)
        'QUALITY
        bufferGraphics.Graphics.SmoothingMode = SmoothingMode.AntiAlias
        bufferGraphics.Graphics.InterpolationMode = InterpolationMode.HighQualityBilinear
        bufferGraphics.Graphics.CompositingQuality = CompositingQuality.HighQuality
        bufferGraphics.Graphics.PixelOffsetMode = PixelOffsetMode.HighQuality
        bufferGraphics.Graphics.TextRenderingHint = TextRenderingHint.ClearTypeGridFit
        ' Must come before the fills, since every Corners brush ends in Color.Transparent and
        ' would otherwise blend over stale pixels.
        bufferGraphics.Graphics.Clear(primerColor)
        If style = GradientStyle.Corners Then
            ' Each corner brush fades from its colour to transparent across the whole control. At
            ' 45 degrees the fade runs from the top-left corner toward the bottom-right, so on a
            ' 200x200 panel the centre sits about halfway along it.
            Dim sombra As New LinearGradientBrush(New Rectangle(0, 0, Width, Height), topLeft, Color.Transparent, 45.0F)
            bufferGraphics.Graphics.FillRectangle(sombra, ClientRectangle)
            sombra.Dispose()
            ' Each brush is disposed before the variable is reassigned; the 135, 225 and 315
            ' degree angles start the fade at the top-right, bottom-right and bottom-left corners.
            sombra = New LinearGradientBrush(New Rectangle(0, 0, Width, Height), topRight, Color.Transparent, 135.0F)
            bufferGraphics.Graphics.FillRectangle(sombra, ClientRectangle)
            sombra.Dispose()
            sombra = New LinearGradientBrush(New Rectangle(0, 0, Width, Height), bottomRight, Color.Transparent, 225.0F)
            bufferGraphics.Graphics.FillRectangle(sombra, ClientRectangle)
            sombra.Dispose()
            sombra = New LinearGradientBrush(New Rectangle(0, 0, Width, Height), bottomLeft, Color.Transparent, 315.0F)
            bufferGraphics.Graphics.FillRectangle(sombra, ClientRectangle)
            sombra.Dispose()
        Else
            Dim gradientBrush As Brush
            If style = GradientStyle.Horizontal Then
                ' 720 degrees is two full turns, the same as 0, so the blend runs left to right
                ' from topLeft to topRight.
                gradientBrush = New LinearGradientBrush(ClientRectangle, topLeft, topRight, 720.0F)
            Else
                ' At 90 degrees the same two colours blend top to bottom; the bottom colours are
                ' not read in either of these modes.
                gradientBrush = New LinearGradientBrush(ClientRectangle, topLeft, topRight, 90.0F)
            End If
            bufferGraphics.Graphics.FillRectangle(gradientBrush, ClientRectangle)
            gradientBrush.Dispose()
        End If
        ' Copies the finished buffer to the paint surface in one step; the buffer and the
        ' CreateGraphics target are then disposed.
        bufferGraphics.Render(e.Graphics)
        bufferGraphics.Dispose()
        target.Dispose()
    End Sub

End Class
