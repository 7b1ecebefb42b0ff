''' <summary>
''' Rounded button drawn by hand. It fills with BackgroundColor, HoverBackgroundColor while the
''' pointer is over it and ClickBackColor while pressed (text in TextColor, HoverTextColor and
''' ClickTextColor), shows ButtonImage at ImagePosition and ButtonText aligned by
''' Horizontal_Alignment and Vertical_Alignment. Text is not shown: the caption is ButtonText.
''' </summary>
<System.ComponentModel.DefaultEvent("Click")>
Public Class UI_CustomButton
    Inherits Control

    Public Enum Style
        MaterialRounded
    End Enum

    Public Enum imgPosition
        Left
    End Enum

    Private Enum Estado
        Normal
        Encima
        Presionado
    End Enum

    Private _Estado As Estado = Estado.Normal
    Private _BackgroundColor As Color = ColorTranslator.FromHtml("#508ef5")
    Private _HoverBackgroundColor As Color = ColorTranslator.FromHtml("#3d7be0")
    Private _ClickBackColor As Color = ColorTranslator.FromHtml("#2a66c8")
    Private _TextColor As Color = Color.White
    Private _HoverTextColor As Color = Color.White
    Private _ClickTextColor As Color = Color.White
    Private _ButtonImage As Image
    Private _ButtonStyle As Style = Style.MaterialRounded
    Private _ButtonText As String = "Button"
    Private _CornerRadius As Integer = 5
    Private _Horizontal As StringAlignment = StringAlignment.Center
    Private _Vertical As StringAlignment = StringAlignment.Center
    Private _ImagePosition As imgPosition = imgPosition.Left

#Region " Propiedades "

    <System.ComponentModel.Category("Controls UI Properties")>
    Public Property BackgroundColor As Color
        Get
            Return _BackgroundColor
        End Get
        Set(ByVal value As Color)
            _BackgroundColor = value
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("Controls UI Properties")>
    Public Property HoverBackgroundColor As Color
        Get
            Return _HoverBackgroundColor
        End Get
        Set(ByVal value As Color)
            _HoverBackgroundColor = value
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("Controls UI Properties")>
    Public Property ClickBackColor As Color
        Get
            Return _ClickBackColor
        End Get
        Set(ByVal value As Color)
            _ClickBackColor = value
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("Controls UI Properties")>
    Public Property TextColor As Color
        Get
            Return _TextColor
        End Get
        Set(ByVal value As Color)
            _TextColor = value
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("Controls UI Properties")>
    Public Property HoverTextColor As Color
        Get
            Return _HoverTextColor
        End Get
        Set(ByVal value As Color)
            _HoverTextColor = value
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("Controls UI Properties")>
    Public Property ClickTextColor As Color
        Get
            Return _ClickTextColor
        End Get
        Set(ByVal value As Color)
            _ClickTextColor = value
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("Controls UI Properties")>
    Public Property ButtonImage As Image
        Get
            Return _ButtonImage
        End Get
        Set(ByVal value As Image)
            _ButtonImage = value
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("Controls UI Properties")>
    Public Property ButtonStyle As Style
        Get
            Return _ButtonStyle
        End Get
        Set(ByVal value As Style)
            _ButtonStyle = value
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("Controls UI Properties")>
    Public Property ButtonText As String
        Get
            Return _ButtonText
        End Get
        Set(ByVal value As String)
            _ButtonText = value
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("Controls UI Properties")>
    Public Property CornerRadius As Integer
        Get
            Return _CornerRadius
        End Get
        Set(ByVal value As Integer)
            _CornerRadius = value
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("Controls UI Properties")>
    Public Property Horizontal_Alignment As StringAlignment
        Get
            Return _Horizontal
        End Get
        Set(ByVal value As StringAlignment)
            _Horizontal = value
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("Controls UI Properties")>
    Public Property Vertical_Alignment As StringAlignment
        Get
            Return _Vertical
        End Get
        Set(ByVal value As StringAlignment)
            _Vertical = value
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("Controls UI Properties")>
    Public Property ImagePosition As imgPosition
        Get
            Return _ImagePosition
        End Get
        Set(ByVal value As imgPosition)
            _ImagePosition = value
            Invalidate()
        End Set
    End Property

#End Region

    Public Sub New()
        SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
        BackColor = Color.Transparent
        Size = New Size(150, 40)
    End Sub

#Region " Estados del raton "

    Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
        MyBase.OnMouseEnter(e)
        _Estado = Estado.Encima
        Invalidate()
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        MyBase.OnMouseLeave(e)
        _Estado = Estado.Normal
        Invalidate()
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        If e.Button = MouseButtons.Left Then
            _Estado = Estado.Presionado
            Invalidate()
        End If
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        MyBase.OnMouseUp(e)
        _Estado = If(ClientRectangle.Contains(e.Location), Estado.Encima, Estado.Normal)
        Invalidate()
    End Sub

#End Region

    ''' <summary>
    ''' Rounded rectangle whose corners are arcs of radius r; r 0 gives square corners.
    ''' </summary>
    Private Shared Function Redondo(ByVal rect As Rectangle, ByVal r As Integer) As Drawing2D.GraphicsPath
        Dim p As New Drawing2D.GraphicsPath
        Dim d As Integer = Math.Min(r * 2, Math.Min(rect.Width, rect.Height))
        If d <= 0 Then
            p.AddRectangle(rect)
            Return p
        End If
        p.AddArc(rect.X, rect.Y, d, d, 180, 90)
        p.AddArc(rect.Right - d, rect.Y, d, d, 270, 90)
        p.AddArc(rect.Right - d, rect.Bottom - d, d, d, 0, 90)
        p.AddArc(rect.X, rect.Bottom - d, d, d, 90, 90)
        p.CloseFigure()
        Return p
    End Function

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g As Graphics = e.Graphics
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        g.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
        Dim Fondo As Color = _BackgroundColor
        Dim Letra As Color = _TextColor
        If _Estado = Estado.Encima Then Fondo = _HoverBackgroundColor : Letra = _HoverTextColor
        If _Estado = Estado.Presionado Then Fondo = _ClickBackColor : Letra = _ClickTextColor
        Using path = Redondo(New Rectangle(0, 0, Width - 1, Height - 1), _CornerRadius), b As New SolidBrush(Fondo)
            g.FillPath(b, path)
        End Using
        Dim rTexto As New Rectangle(8, 0, Width - 16, Height)
        If _ButtonImage IsNot Nothing Then
            ' The image sits at the left, as tall as the button less a 6 px margin, and the text
            ' takes the rest.
            Dim lado As Integer = Math.Max(1, Height - 12)
            g.DrawImage(_ButtonImage, New Rectangle(8, 6, lado, lado))
            rTexto = New Rectangle(16 + lado, 0, Math.Max(0, Width - 24 - lado), Height)
        End If
        Using sf As New StringFormat With {.Alignment = _Horizontal, .LineAlignment = _Vertical}, b As New SolidBrush(Letra)
            g.DrawString(_ButtonText, Font, b, rTexto, sf)
        End Using
    End Sub
End Class
