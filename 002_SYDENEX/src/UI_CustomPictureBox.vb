''' <summary>
''' Picture control: paints Image stretched to the control, clipped to an ellipse when Elipse is on,
''' and tinted with a left-to-right gradient from GradiantLeft to GradiantRight at FilterAlpha
''' (0 to 255) when Filter is on. BackColor fills the control behind the picture; it starts
''' Transparent, so the parent shows around the ellipse.
''' </summary>
Public Class UI_CustomPictureBox
    Inherits Control

    Private _image As Image
    Private _isElipse As Boolean = True
    Private _filterEnabled As Boolean = False
    Private _filterAlpha As Integer = 100
    Private _colorLeft As Color = Color.DodgerBlue
    Private _colorRight As Color = Color.DodgerBlue

    <System.ComponentModel.Category("Controls UI Properties")>
    Public Property Image As Image
        Get
            Return _image
        End Get
        Set(ByVal value As Image)
            _image = value
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("Controls UI Properties")>
    Public Property Elipse As Boolean
        Get
            Return _isElipse
        End Get
        Set(ByVal value As Boolean)
            _isElipse = value
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("Controls UI Properties")>
    Public Property Filter As Boolean
        Get
            Return _filterEnabled
        End Get
        Set(ByVal value As Boolean)
            _filterEnabled = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Alpha of the gradient tint, 0 (none) to 255 (opaque). A value outside that range is refused
    ''' with ArgumentOutOfRangeException and the previous alpha is kept.
    ''' </summary>
    <System.ComponentModel.Category("Controls UI Properties")>
    Public Property FilterAlpha As Integer
        Get
            Return _filterAlpha
        End Get
        Set(ByVal value As Integer)
            If value < 0 OrElse value > 255 Then
                Throw New ArgumentOutOfRangeException("FilterAlpha", value, "FilterAlpha va de 0 a 255")
            End If
            _filterAlpha = value
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("Controls UI Properties")>
    Public Property GradiantLeft As Color
        Get
            Return _colorLeft
        End Get
        Set(ByVal value As Color)
            _colorLeft = value
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("Controls UI Properties")>
    Public Property GradiantRight As Color
        Get
            Return _colorRight
        End Get
        Set(ByVal value As Color)
            _colorRight = value
            Invalidate()
        End Set
    End Property

    Public Sub New()
        SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
        BackColor = Color.Transparent
        Size = New Size(100, 100)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        If Width <= 0 OrElse Height <= 0 Then Return
        Dim g As Graphics = e.Graphics
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBilinear
        g.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality
        Dim rect As New Rectangle(0, 0, Width, Height)
        Using forma As New Drawing2D.GraphicsPath
            If _isElipse Then forma.AddEllipse(rect) Else forma.AddRectangle(rect)
            ' The image is stretched to the control, so its aspect ratio is not kept.
            If _image IsNot Nothing Then
                ' Scaled through the brush; TileFlipXY keeps the edges from fading.
                Using t As New TextureBrush(_image, Drawing2D.WrapMode.TileFlipXY)
                    t.ScaleTransform(CSng(Width / _image.Width), CSng(Height / _image.Height))
                    g.FillPath(t, forma)
                End Using
            End If
            If _filterEnabled Then
                Using lg As New Drawing2D.LinearGradientBrush(rect, Color.FromArgb(_filterAlpha, _colorLeft), Color.FromArgb(_filterAlpha, _colorRight), 0.0F)
                    g.FillPath(lg, forma)
                End Using
            End If
        End Using
    End Sub
End Class
