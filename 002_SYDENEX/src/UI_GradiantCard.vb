' Draws a card-shaped control: a rounded outline filled with either a two-colour linear gradient
' or one solid colour, a large title, a middle line of text and a smaller bottom line. A child
' picture box is built in the constructor to show the image. OnPaint moves it on every paint
' according to ImageLocation and places the title beside it or below it. The setters store the
' value and invalidate, so the next paint uses it; ImageSize and Image also pass the value
' straight to the picture box.
Imports System, System.ComponentModel, System.Text
Imports System.Drawing, System.Windows.Forms
Imports System.Drawing.Text, System.Drawing.Drawing2D


Public Class UI_GradiantCard
    Inherits Control

#Region "Variables"
    Private _color1 As Color = Color.DodgerBlue
    Private _color2 As Color = Color.LimeGreen
    Private _text1 As String = "Savings Card"
    Private _text2 As String = "1234 5678 9101 1121"
    Private _text3 As String = "Exp: 01/02 - 03/04"
    ''' <summary>
    ''' The default image comes from Elipse.ImagenUI, and the constructor hands it to the picture
    ''' box.
    ''' </summary>
    Private _image As System.Drawing.Image = Elipse.ImagenUI
    Private _ImageLocation As PocisionImage = PocisionImage.Left
    Private _ImageSize As New Size(70, 70)
    ''' <summary>
    ''' Angle in degrees for the fill brush; it is passed in both the gradient and the solid case.
    ''' </summary>
    Private _angle As Integer = 0I
    ''' <summary>
    ''' False by default, so a new card paints solid DarkGray until this is set to True.
    ''' </summary>
    Private _Gradiant As Boolean
    Private _Solid As Color = Color.DarkGray

    ''' <summary>
    ''' OnPaint overwrites this child's Location on every paint, so any position set elsewhere does
    ''' not last.
    ''' </summary>
    Private Picture As UI_CustomPictureBox
#End Region

#Region "Propertys"
    <Category("Controls UI Properties"), Browsable(True), Description("Solid colour")>
    Public Property SolidColor() As Color
        Get
            Return _Solid
        End Get
        Set(ByVal value As Color)
            _Solid = value
            Refresh() : Invalidate()
        End Set
    End Property

    <Category("Controls UI Properties"), Browsable(True), Description("Gradiant")>
    Public Property Gradiant() As Boolean
        Get
            Return _Gradiant
        End Get
        Set(ByVal value As Boolean)
            _Gradiant = value
            Refresh() : Invalidate()
        End Set
    End Property

    <Category("Controls UI Properties"), Browsable(True), Description("Turning the gradiant")>
    Public Property TurningGradiant() As Integer

        Get
            Return _angle
        End Get
        Set(ByVal value As Integer)
            _angle = value
            Refresh() : Invalidate()
        End Set
    End Property

    <Category("Controls UI Properties"), Browsable(True), Description("Image Size")>
    Public Property ImageSize() As Size
        Get
            Return _ImageSize
        End Get
        Set(ByVal value As Size)
            _ImageSize = value
            ' The OnPaint layout reads Picture.Width and Picture.Height, so the title offset and
            ' the centred or right-hand position follow the new size on the next paint.
            Me.Picture.Size = value
            Refresh() : Invalidate()
        End Set
    End Property

    <Category("Controls UI Properties"), Browsable(True), Description("Image Location")>
    Public Property ImageLocation() As PocisionImage
        Get
            Return _ImageLocation
        End Get
        Set(ByVal value As PocisionImage)
            _ImageLocation = value
            Refresh() : Invalidate()
        End Set
    End Property

    <Category("Controls UI Properties"), Browsable(True), Description("Change image")>
    Public Property Image() As System.Drawing.Image
        Get
            Return _image
        End Get
        Set(ByVal value As System.Drawing.Image)
            _image = value
            Me.Picture.Image = value
            Refresh() : Invalidate()
        End Set
    End Property


    <Browsable(True), Category("Controls UI Properties"), Description("The 1st half color of he gradient")>
    Public Property GradiantColor_1() As Color
        Get
            Return _color1
        End Get
        Set(ByVal value As Color)
            _color1 = value
            ' Only used when Gradiant is True; in solid mode a change here has no visible effect.
            Invalidate()
        End Set
    End Property

    <Browsable(True), Category("Controls UI Properties"), Description("The 2nd half color of he gradient")>
    Public Property GradiantColor_2() As Color
        Get
            Return _color2
        End Get
        Set(ByVal value As Color)
            _color2 = value
            Invalidate()
        End Set
    End Property

    <Browsable(True), Category("Controls UI Properties"), Description("Modifies the title")>
    Public Property TitleText() As String
        Get
            Return _text1
        End Get
        Set(ByVal value As String)
            _text1 = value
            Invalidate()
        End Set
    End Property

    <Browsable(True), Category("Controls UI Properties"), Description("Modifies the second text")>
    Public Property SecondaryText1() As String
        Get
            Return _text2
        End Get
        Set(ByVal value As String)
            _text2 = value
            Invalidate()
        End Set
    End Property

    <Browsable(True), Category("Controls UI Properties"), Description("Modifies the text thirteen")>
    Public Property SecondaryText2() As String
        Get
            Return _text3
        End Get
        Set(ByVal value As String)
            _text3 = value
            Invalidate()
        End Set
    End Property

#End Region

#Region "Control"

    Public Sub New()
        MyBase.New()
        ' ResizeRedraw repaints the whole card on resize, because the outline and text rectangles
        ' are sized from Width and Height. SupportsTransparentBackColor must be set before
        ' BackColor becomes Transparent, or WinForms rejects that colour.
        Me.SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor, True)
        Me.Size = New System.Drawing.Size(320, 170)
        Me.BackColor = Color.Transparent
        Me.ForeColor = Color.White

        Me.Picture = New UI_CustomPictureBox()
        ' Field initializers have already run after MyBase.New, so _image holds the default image
        ' here.
        Me.Picture.Image = _image

        Me.Picture.Elipse = True
        Me.Picture.Filter = False
        ' Reads _ImageSize, so the picture box starts at 70 by 70.
        Me.Picture.Size = ImageSize
        Me.Picture.Location = New System.Drawing.Point(5, 5)

        Controls.Add(Me.Picture)
    End Sub

#End Region

#Region "Draw Control"
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim vrGraph As Graphics = e.Graphics
        vrGraph.SmoothingMode = SmoothingMode.HighQuality
        vrGraph.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAliasGridFit

        Dim gradient As Brush
        If Gradiant = True Then
            ' The brush spans ClientRectangle, and its angle is TurningGradiant plus 0.2; for
            ' example, 90 becomes 90.2 degrees.
            gradient = New LinearGradientBrush(ClientRectangle, _color1, _color2, _angle + 0.2F)
        Else
            ' Both ends of the brush are the same colour, so the fill is uniform.
            gradient = New LinearGradientBrush(ClientRectangle, _Solid, _Solid, _angle + 0.2F)
        End If

        Using graphPath As New GraphicsPath()

            ' Four arcs run clockwise from top-right to top-left, and CloseFigure joins them with
            ' straight edges to give rounded corners; the right-hand arcs start at Width - 12.
            graphPath.AddArc(Me.Width - 10 - 2, 0, 10, 10, 250, 90)
            graphPath.AddArc(Me.Width - 10 - 2, Me.Height - 10, 10, 8, 0, 90)
            graphPath.AddArc(0, Me.Height - 10 - 2, 8, 10, 90, 90)
            graphPath.AddArc(0, 0, 10, 10, 180, 90)
            graphPath.CloseFigure()

            ' Only this path is filled, so the area outside the rounded corners shows the
            ' transparent back colour.
            vrGraph.FillPath(gradient, graphPath)
        End Using
        ' The brush was created outside a Using block, so it is disposed here by hand.
        gradient.Dispose()

        Dim textFormat As New StringFormat()
        ' Each text line is centred vertically inside its own rectangle.
        textFormat.LineAlignment = StringAlignment.Center
        textFormat.Alignment = StringAlignment.Near

        vrGraph.PixelOffsetMode = PixelOffsetMode.HighQuality
        vrGraph.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit

        If _ImageLocation = PocisionImage.Left Then
            Me.Picture.Location = New System.Drawing.Point(5, 5)
            textFormat.Alignment = StringAlignment.Near
            ' With a 70-pixel picture, the title rectangle starts at x = 80 and is 25 pixels high.
            Dim rect = New Rectangle(Me.Picture.Width + 10, 6, Me.Width - 4, 25)
            Using F1 As New Font(Font.FontFamily, Font.Size + 4), B1 As New SolidBrush(ForeColor)
                vrGraph.DrawString(_text1, F1, B1, rect, textFormat)
            End Using
        ElseIf _ImageLocation = PocisionImage.Right Then

            textFormat.Alignment = StringAlignment.Near
            ' For a width of 320 and a 70-pixel picture, the picture sits at x = 240. The title
            ' rectangle still starts at 10 and spans Width - 4, so a long title can reach under
            ' the picture.
            Me.Picture.Location = New System.Drawing.Point(Me.Width - Me.Picture.Width - 10, 5)
            Dim rect = New Rectangle(10, 6, Me.Width - 4, 25)
            Using F1 As New Font(Font.FontFamily, Font.Size + 4), B1 As New SolidBrush(ForeColor)
                vrGraph.DrawString(_text1, F1, B1, rect, textFormat)
            End Using
        Else
            ' For a width of 320 and a 70-pixel picture: 160 - 35 = 125.
            Me.Picture.Location = New System.Drawing.Point(CInt((Me.Width / 2) - (Me.Picture.Width / 2)), 5)

            ' For a 70-pixel picture the height is 182. Centred vertically, the title's middle
            ' falls at y = 97, below the picture's bottom edge at 75.
            Dim titleHeight As Integer = CInt(System.Math.Round(Me.Picture.Height * 2.6))

            textFormat.Alignment = StringAlignment.Center
            Dim rect = New Rectangle(0, 6, Me.Width - 4, titleHeight)

            Using F1 As New Font(Font.FontFamily, Font.Size + 4), B1 As New SolidBrush(ForeColor)
                vrGraph.DrawString(_text1, F1, B1, rect, textFormat)
            End Using
        End If

        textFormat.Alignment = StringAlignment.Near
        ' For a height of 170 the band starts at y = 85; CInt rounds 42.5 to even, which gives a
        ' height of 42.
        Dim rect1 = New Rectangle(5, CInt(Me.Height / 2), Me.Width - 4, CInt(Me.Height / 4))
        ' The font is twice the control's font size plus 2; for example, 8.25 gives 18.5.
        Using F1 As New Font(Font.FontFamily, Font.Size * 2 + 2), B1 As New SolidBrush(ForeColor)
            vrGraph.DrawString(_text2, F1, B1, rect1, textFormat)
        End Using

        textFormat.Alignment = StringAlignment.Near
        ' For a height of 170, 85 + 42.5 = 127.5, and CInt rounds this to 128, so the bottom band
        ' starts at y = 128.
        Dim rect2 = New Rectangle(5, CInt((Me.Height / 2) + (Me.Height / 4)), Me.Width - 4, CInt(Me.Height / 4))
        Using F1 As New Font(Font.FontFamily, Font.Size + 2), B1 As New SolidBrush(ForeColor)
            vrGraph.DrawString(_text3, F1, B1, rect2, textFormat)
        End Using
        textFormat.Dispose()

        ' Puts the picture box at the front of the child z-order.
        Me.Picture.BringToFront()
    End Sub

#Region "Enumerator"
    ''' <summary>
    ''' OnPaint handles Left and Right explicitly and treats every other value as Center.
    ''' </summary>
    Enum PocisionImage As Integer
        Left = 0
        Center = 1
        Right = 2
    End Enum

#End Region

#End Region


End Class
