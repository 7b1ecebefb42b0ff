Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports System.Drawing.Text
''' <summary>
''' A square control that paints Image inside a circle, layered as background fill, image, optional
''' gradient tint, then a border ring. Resizing keeps Width equal to Height so the ellipse stays a
''' circle.
''' </summary>
Public Class UI_CirclePictureBox
    Inherits Control
    Private _useTransparentBackground As Boolean = False
    Private _x As Integer
    Private _y As Integer
    Private _bufferedGraphics As BufferedGraphics
    Private _isElipse As Boolean = True
    Private _image As Image = Elipse.ImagenUI
    Private _isParallax As Boolean
    Private _filterEnabled As Boolean = True
    Private _color1 As Color = Color.DodgerBlue
    Private _color2 As Color = Color.DodgerBlue
    ''' <summary>
    ''' Alpha values here and below are percentages from 0 to 100. They are scaled to 0 to 255 when
    ''' painting.
    ''' </summary>
    Private _filterAlpha As Integer = 80

    ''' <summary>
    ''' Sets the Picture Box Image
    ''' </summary>
    ''' <returns></returns>
    <Description("Place Image"), Category("Controls UI Properties"), Browsable(True)>
    Property Image() As Image
        Get
            Return _image
        End Get
        Set(value As Image)
            _image = value
            Refresh()
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Activates or Inactivates the parallax image that follows the pointer
    ''' </summary>
    ''' <returns></returns>
    <Description("Color gradient"), Category("Controls UI Properties"), Browsable(True)>
    Private Property Parallax As Boolean
        Get
            Return _isParallax
        End Get
        Set(value As Boolean)
            _isParallax = value
            Refresh()
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Activates or inactivates the gradiant filter
    ''' </summary>
    ''' <returns></returns>
    <Description("Activates or inactivates the gradiant filter"), Browsable(True), Category("Controls UI Properties")>
    Public Property Filter As Boolean
        Get
            Return _filterEnabled
        End Get
        Set(value As Boolean)
            _filterEnabled = value
            Refresh()
            Invalidate()
        End Set
    End Property

    <Description("Filter color 1"), Browsable(True), Category("Controls UI Properties")>
    Public Property FilterGradiantRight As Color
        Get
            Return _color1
        End Get
        Set(value As Color)
            _color1 = value
            Refresh()
            Invalidate()
        End Set
    End Property

    <Description("Filter color 2"), Browsable(True), Category("Controls UI Properties")>
    Public Property FilterGradiantLeft As Color
        Get
            Return _color2
        End Get
        Set(value As Color)
            _color2 = value
            Refresh()
            Invalidate()
        End Set
    End Property

    <Description("Filter alpha"), Browsable(True), Category("Controls UI Properties")>
    Public Property FilterAlpha As Integer
        Get
            Return _filterAlpha
        End Get
        Set(value As Integer)
            ' Out-of-range values show a message box and keep the previous alpha. No exception is
            ' raised.
            If value > 100 Then
                MsgBox("El valor no puede ser mayor a 100")
            ElseIf value < 0 Then
                MsgBox("El valor no puede ser menor a 0")
            Else
                _filterAlpha = value
                Refresh()
                Invalidate()
            End If
        End Set
    End Property

    Private RadColor As Color = Color.White
    Private RadSize As Integer = 6
    Private RadFilter As Boolean = False
    Private RadAlpha As Integer = 80
    ''' <summary>
    ''' Gradient angles are in degrees, as LinearGradientBrush takes them. At the default 180 the
    ''' gradient runs right to left, so the first colour lands on the right edge, matching the
    ''' "Right" property names.
    ''' </summary>
    Private AngImage As Integer = 180
    Private AngRad As Integer = 180
    Private _colorR1 As Color = Color.DimGray
    Private _colorR2 As Color = Color.DimGray

    ''' <summary>
    ''' RadioGradiant RightColor Propertie
    ''' </summary>
    ''' <returns></returns>
    <Category("Controls UI Properties"), Browsable(True)>
    Public Property RadioGradiantRight As Color
        Get
            Return _colorR1
        End Get
        Set(value As Color)
            _colorR1 = value
            Refresh()
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' RadioGradiant LeftColor Propertie
    ''' </summary>
    ''' <returns></returns>
    <Category("Controls UI Properties"), Browsable(True)>
    Public Property RadioGradiantLeft As Color
        Get
            Return _colorR2
        End Get
        Set(value As Color)
            _colorR2 = value
            Refresh()
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' FilterGradiant Angle Propertie
    ''' </summary>
    ''' <returns></returns>
    <Category("Controls UI Properties"), Browsable(True)>
    Public Property FilterAngleAlpha As Integer
        Get
            Return AngImage
        End Get
        Set(value As Integer)
            AngImage = value
            Refresh()
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' RadioGradiant Angle Propertie
    ''' </summary>
    ''' <returns></returns>
    <Category("Controls UI Properties"), Browsable(True)>
    Public Property RadioAngleAlpha As Integer
        Get
            Return AngRad
        End Get
        Set(value As Integer)
            AngRad = value
            Refresh()
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Sets or gets the alpha Opacity of the Radio Gradiant
    ''' </summary>
    ''' <returns></returns>
    <Category("Controls UI Properties"), Browsable(True)>
    Public Property RadioFilterAlpha As Integer
        Get
            Return RadAlpha
        End Get
        Set(value As Integer)
            If value > 100 Then
                MsgBox("El valor no puede ser mayor a 100")
            ElseIf value < 0 Then
                MsgBox("El valor no puede ser menor a 0")
            Else
                RadAlpha = value
                Refresh()
                Invalidate()
            End If
            Refresh()
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Sets or gets the RadioSize of the Gradiant and Color
    ''' </summary>
    ''' <returns></returns>
    <Category("Controls UI Properties"), Browsable(True)>
    Public Property RadioSize As Integer
        Get
            Return RadSize
        End Get
        Set(value As Integer)
            RadSize = value
            Refresh()
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Enables or disables the Gradiant along with the Color
    ''' </summary>
    ''' <returns></returns>
    <Category("Controls UI Properties"), Browsable(True)>
    Public Property RadioFilter As Boolean
        Get
            Return RadFilter
        End Get
        Set(value As Boolean)
            RadFilter = value
            Refresh()
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Sets or Gets the RadioColor
    ''' </summary>
    ''' <returns></returns>
    <Category("Controls UI Properties"), Browsable(True)>
    Public Property RadioColor As Color
        Get
            Return RadColor
        End Get
        Set(value As Color)
            RadColor = value
            Refresh()
            Invalidate()
        End Set
    End Property

    Private _picBackColor As Color = Color.Tomato
    Private _picBackColorAlpha As Integer = 100
    ''' <summary>
    ''' Sets the choosen Picture Box Background Color
    ''' </summary>
    ''' <returns></returns>
    <Category("Controls UI Properties"), Browsable(True)>
    Public Property PicBackColor As Color
        Get
            Return _picBackColor
        End Get
        Set(value As Color)
            _picBackColor = value
            Refresh()
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Sets  the Color Opacity
    ''' </summary>
    ''' <returns></returns>
    <Category("Controls UI Properties"), Browsable(True)>
    Public Property PicBackColorAlpha As Integer
        Get
            Return _picBackColorAlpha
        End Get
        Set(value As Integer)
            If value > 100 Then
                MsgBox("El valor no puede ser mayor a 100")
            ElseIf value < 0 Then
                MsgBox("El valor no puede ser menor a 0")
            Else
                _picBackColorAlpha = value
                Refresh()
                Invalidate()
            End If
        End Set
    End Property

    Public Sub New()
        MyBase.New()
        ' Must come before BackColor is set to Transparent below. Windows Forms rejects a
        ' transparent back colour unless this style is on.
        SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Size = New Size(100, 100)


        SetStyle(ControlStyles.UserPaint Or
 ControlStyles.ResizeRedraw Or
 ControlStyles.AllPaintingInWmPaint Or
 ControlStyles.OptimizedDoubleBuffer, True)
        ' Offsets for the double-size image drawn when Parallax is on. With the default 100 x
        ' 100 they are -50, -50, which centres the 200 x 200 image.
        _x = -(Width / 2)
        _y = -(Height / 2)
        MyBase.BackColor = Color.Transparent

    End Sub

    <Category("Controls UI Properties"), Browsable(False)>
    Public Overridable Shadows Property BackColor As Color
        Get
            Return MyBase.BackColor
        End Get
        Set(value As Color)
            MyBase.BackColor = value
            Refresh()
            Invalidate()
        End Set
    End Property
    <Category("Controls UI Properties"), DefaultValue(False)>
    Property UseTransfarantBackground As Boolean
        Get
            Return _useTransparentBackground
        End Get
        Set(value As Boolean)
            _useTransparentBackground = value
            Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' Draws onto e.Graphics. The buffered graphics is cleared on every paint but only rendered to
    ''' the screen in the Parallax branch.
    ''' </summary>
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim currentContext As BufferedGraphicsContext = BufferedGraphicsManager.Current
        currentContext.MaximumBuffer = New Size(Width, Height)
        _bufferedGraphics = currentContext.Allocate(Me.CreateGraphics, Me.ClientRectangle)

        Dim b = _bufferedGraphics.Graphics

        b.SmoothingMode = SmoothingMode.AntiAlias
        b.InterpolationMode = InterpolationMode.HighQualityBilinear
        b.CompositingQuality = CompositingQuality.HighQuality
        b.PixelOffsetMode = PixelOffsetMode.HighQuality
        b.TextRenderingHint = TextRenderingHint.ClearTypeGridFit

        b.Clear(BackColor)

        Dim g As Graphics = e.Graphics
        g.SmoothingMode = SmoothingMode.AntiAlias
        g.InterpolationMode = InterpolationMode.HighQualityBilinear
        g.CompositingQuality = CompositingQuality.HighQuality
        g.PixelOffsetMode = PixelOffsetMode.HighQuality
        g.TextRenderingHint = TextRenderingHint.ClearTypeGridFit

        ' With no image, nothing below is drawn, including the background circle and the border.
        If Me.Image Is Nothing Then Exit Sub

        ' Half the border width, used as the inset for the ring. The pen stroke is centred on the
        ' ellipse, so with RadSize 6 the ellipse sits at (3, 3) with size Width - 6, and the outer
        ' edge of the stroke touches the control bounds.
        Dim inset As Integer = RadSize / 2

        Dim bm As Bitmap

        ' When UseTransfarantBackground is on, siblings behind this control are painted into a
        ' parent-sized bitmap. The bitmap is drawn at -Left, -Top so they line up under the
        ' control.
        If _useTransparentBackground Then
            If Parent IsNot Nothing Then
                bm = New Bitmap(Parent.Width, Parent.Height)
                Try
                    ' A higher child index is further back in z-order. This keeps only the
                    ' overlapping siblings behind this control and draws the back-most first, so
                    ' nearer ones cover it.
                    Parent.Controls.Cast(Of Control).Where(Function(c) Parent.Controls.GetChildIndex(c) > Parent.Controls.GetChildIndex(Me)).Where(Function(c) c.Bounds.IntersectsWith(Me.Bounds)).OrderByDescending(Function(c) Parent.Controls.GetChildIndex(c)).ToList.ForEach(Sub(c) c.DrawToBitmap(bm, c.Bounds))
                    e.Graphics.DrawImage(bm, -Left, -Top)
                    Using sb As SolidBrush = New SolidBrush(Color.FromArgb(0, BackColor))
                        e.Graphics.FillRectangle(sb, ClientRectangle)
                    End Using
                    e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
                Finally
                    If bm IsNot Nothing Then
                        bm.Dispose()
                    End If
                End Try
            End If
        End If




        ' Layer order matters: each fill below paints over the previous one inside the same
        ' ellipse.
        If Parallax = False Then

            ' Percent to byte: 100 gives 255, and the default 80 gives 204.
            Dim c = CInt(_picBackColorAlpha * 2.55)
            Dim sb2 As SolidBrush = New SolidBrush(Color.FromArgb(c, _picBackColor))
            g.FillEllipse(sb2, 0, 0, Me.Width, Me.Height)

            ' The image is stretched to Width x Height, so its aspect ratio is not kept.
            Dim t As Brush = New TextureBrush(New Bitmap(Image, Width, Height), New Rectangle(0, 0, Width, Height))
            g.FillEllipse(t, 0, 0, Width, Height)

            If Filter Then
                Dim alpha As Integer = CInt(_filterAlpha * 2.55)
                Dim p1 = Color.FromArgb(alpha, FilterGradiantRight)
                Dim p2 = Color.FromArgb(alpha, FilterGradiantLeft)
                Dim lgbf As Brush = New LinearGradientBrush(Me.ClientRectangle, p1, p2, AngImage + 0.0!)
                g.FillEllipse(lgbf, 0, 0, Width, Height)
            End If


            If RadFilter = True Then
                Dim alpha As Integer = CInt(RadAlpha * 2.55)
                Dim n1 = Color.FromArgb(alpha, RadioGradiantRight)
                Dim n2 = Color.FromArgb(alpha, RadioGradiantLeft)
                Dim lgbr As Brush = New LinearGradientBrush(Me.ClientRectangle, n1, n2, AngRad + 0.0!)
                ' The border is drawn last so it covers the edge of the image and the tint.
                g.DrawEllipse(New Pen(lgbr, CSng(RadSize)), CSng(inset), CSng(inset), CSng(Width - RadSize), CSng(Height - RadSize))
            Else
                g.DrawEllipse(New Pen(RadColor, CSng(RadSize)), CSng(inset), CSng(inset), CSng(Width - RadSize), CSng(Height - RadSize))
            End If
        ElseIf Parallax = True Then
            ' Any exception while drawing the moving image is caught and discarded, leaving
            ' whatever was already painted.
            Try
                ' The image is drawn at twice the control size so it can shift by up to one
                ' control width and height without exposing an edge.
                _bufferedGraphics.Graphics _
                    .DrawImage(New Bitmap(Image, Width * 2, Height * 2), _x, _y)

                _bufferedGraphics.Render(e.Graphics)
            Catch ex As Exception

            End Try

        End If
        ' Sets the back colour to Transparent after every paint, so a colour assigned through
        ' BackColor lasts only until the next paint.
        MyBase.BackColor = Color.Transparent
    End Sub
    Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
        MyBase.OnMouseMove(e)

        If Parallax = True Then
            ' Mouse X from 0 to Width moves the image origin from -Width to 0. At both ends the
            ' double-size image still covers the whole control.
            _x = e.X - Width
            _y = e.Y - Height

            Invalidate()
        End If

    End Sub

    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)
        ' Assigning Width raises OnResize again. The second call finds Width equal to Height and
        ' changes nothing.
        Width = Height
    End Sub
End Class
