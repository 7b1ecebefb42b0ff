Imports System.ComponentModel
Imports System.Drawing.Drawing2D

''' <summary>
''' Text-only flat button. A tinted background appears on hover and press, and a press also grows a
''' translucent circle from the pointer.
''' </summary>
Public Class UI_ButtonFlat
    Inherits Button

    '====================================================='
    '                   Declaraciones                     '
    '====================================================='

    Private AnimationTimer As New Timer With {.Interval = 1}

    Private SF As New StringFormat
    Private TextRect As Rectangle

    Private Pressed As Boolean = False
    Private ClickX As Integer
    Private ClickY As Integer
    Private SizeAnimation As Single = 0
    Private SizeIncNum As Single
    ''' <summary>
    ''' HTML colour string, parsed by ColorTranslator.FromHtml on every paint. It must be a value
    ''' that method accepts.
    ''' </summary>
    Public _fontcolor As String = "#508ef5"

    Private EnabledBGColor As Color
    Private EnabledBorderColor As Color
    Private StringColor As Color
    ''' <summary>
    ''' Text colour used while Enabled is False.
    ''' </summary>
    Private DisabledStringColor As Color = ColorTranslator.FromHtml("#969aa0")
    Private Radio_ As Integer = 1
    '====================================================='
    '   Declaracion y creacion de Controles Publicos      '
    '====================================================='


    <Category("Controls UI Properties")>
    Public Property Radio As Integer
        Get
            Return Radio_
        End Get
        Set(ByVal value As Integer)
            ' Values above 10 are dropped without notice. Any smaller value is stored, including
            ' zero and negatives.
            If value > 10 Then Return
            Radio_ = value
            Invalidate()
        End Set
    End Property


    <Category("Controls UI Properties")>
    Public Property FontColor As String
        Get
            Return _fontcolor
        End Get
        Set(ByVal value As String)
            _fontcolor = value
            Invalidate()
        End Set
    End Property

    'Centrar Texto Font
    <Category("Controls UI Properties")>
    <Browsable(True)>
    Public Overrides Property Font As Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal value As Font)
            MyBase.Font = value
        End Set
    End Property


    'ForeColor Color de Fuente Texto Font
    <Category("Controls UI Properties")>
    <Browsable(False)>
    Public Shadows Property ForeColor As Color
        Get
            Return MyBase.ForeColor
        End Get
        Set(ByVal value As Color)
            MyBase.ForeColor = value
        End Set
    End Property

    '====================================================='
    '     Metodos Eventos MouseEnter MouseLeave           '
    '     Mouse Down MouseUp SizeChanged y Textchanged   '
    '====================================================='

    'Evento Mouse enter establece el fondo y el borde gris y el img gris y refrestca control
    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)
        MyBase.OnMouseEnter(e)
        ' StringColor holds the colour parsed at the last paint. The hover fill and border are
        ' that colour at alpha 30 and 20.
        EnabledBGColor = Color.FromArgb(30, StringColor)
        EnabledBorderColor = Color.FromArgb(20, StringColor)
        ' Refresh repaints immediately, so the hover state shows without waiting for the message
        ' queue.
        Refresh()
    End Sub

    'Evento Mouse Leave establece el fondo y el borde y el img blanco y refrestca control
    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        MyBase.OnMouseLeave(e)
        ' On leave the fill and border become opaque white, not transparent.
        EnabledBGColor = ColorTranslator.FromHtml("#ffffff")
        EnabledBorderColor = ColorTranslator.FromHtml("#ffffff")
        Refresh()
    End Sub

    'Evento Click = Focus setea 
    ' Color Fondo (Gdi+- graphics) = img gris y refrestca control Y Activa metodo Animationtick
    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDown(e)
        ' The press keeps the hover tint for the fill and leaves the border as it was.
        EnabledBGColor = Color.FromArgb(30, StringColor)
        Refresh()

        ClickX = e.X
        ClickY = e.Y

        Pressed = True
        AnimationTimer.Start()
        Invalidate()

    End Sub

    'Evento Click = No focus =  Animationtimer.start y refrestca el control'
    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseUp(e)

        Pressed = False
        AnimationTimer.Start()
        Invalidate()
    End Sub

    'Cambio  de Texto  = Evento Refrestco del Control
    Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
        MyBase.OnTextChanged(e)
        Invalidate()
    End Sub

    'Cambio  de Tamaño del Control  = Establece TextRect(Rectangulo,xy,(Width y height).
    Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)
        MyBase.OnSizeChanged(e)
        TextRect = New Rectangle(0, 0, Width, Height)
    End Sub
    '____________________________________________________'


    '====================================================='
    '             Constructor Sub New()                   '
    '====================================================='

    Public Sub New()
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.UserPaint, True)
        DoubleBuffered = True

        Size = New Size(143, 41)

        ' A transparent BackColor is only accepted because SupportsTransparentBackColor was set
        ' above. SetStyle must stay before this line.
        BackColor = Color.Transparent

        SF.Alignment = StringAlignment.Center
        SF.LineAlignment = StringAlignment.Center

        InitialiceComponent()

        AddHandler AnimationTimer.Tick, AddressOf AnimationTick
    End Sub
    '____________________________________________________'

    '====================================================='
    '             Evento Resize                           '
    '====================================================='

    'Establece Incremento de Animacion conforme al tamaño del control width/34
    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        MyBase.OnResize(e)
        SizeIncNum = Width / 34
    End Sub
    '____________________________________________________'


    '====================================================='
    '             Evento PaintEvents                      '
    '====================================================='

    'Propeidades de Dibujo smoothingmod-AntiAlias ' texto y fuente'

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        ' Whatever the base class draws is wiped by the Clear below. The button's look comes only
        ' from the drawing that follows.
        MyBase.OnPaint(e)
        Dim G = e.Graphics
        G.SmoothingMode = SmoothingMode.HighQuality
        ' Needs a parent at paint time, as its BackColor fills the area outside the rounded
        ' corners.
        G.Clear(Parent.BackColor)

        ' Read again on every paint, so a new FontColor takes effect on the next repaint.
        StringColor = ColorTranslator.FromHtml(_fontcolor)

        'Establece Propiedades Buttons Background 
        ' Region y seleccion de Drawing  Path, Regio
        Dim Path As GraphicsPath = CreateRoundRect(1, 1, Width - 3, Height - 3, Radio_)
        Dim Reg As New Region(Path)

        ' Before the pointer first enters, the fill and border colours are unset, which makes them
        ' fully transparent. A disabled button is filled and bordered in white.
        Using Fondo As New SolidBrush(If(Enabled, EnabledBGColor, Color.White)), Borde As New Pen(If(Enabled, EnabledBorderColor, Color.White))
            G.FillPath(Fondo, Path)
            G.DrawPath(Borde, Path)
        End Using
        G.SetClip(Reg, CombineMode.Replace)

        ' Drawn after the clip, so the circle stays inside the rounded shape. It uses the text
        ' colour at alpha 30.
        Using Onda As New SolidBrush(Color.FromArgb(30, StringColor))
            G.FillEllipse(Onda, ClickX - SizeAnimation / 2, ClickY - SizeAnimation / 2, SizeAnimation, SizeAnimation)
        End Using

        Using Letra As New SolidBrush(If(Enabled, StringColor, DisabledStringColor))
            G.DrawString(Text, Font, Letra, TextRect, SF)
        End Using
        ' SetClip keeps its own copy of the region, so both can go once drawn.
        Reg.Dispose()
        Path.Dispose()
    End Sub
    '____________________________________________________'

    '====================================================='
    '      Métodos Protegidos _AnimationTick_()           '
    '====================================================='

    'Click = focus = Establece SizeAnimation += SizeIncNum 
    '        Invalidate! 

    ' Click = No focus Establece SizeAnimation = 0, invalidate!

    Protected Sub AnimationTick(ByVal sender As Object, ByVal e As EventArgs)
        If Pressed Then
            ' Growth stops once the diameter passes Width + 250. At 143 px wide that is about 94
            ' ticks of about 4.2 px each.
            If SizeAnimation < Width + 250 Then
                SizeAnimation += SizeIncNum
                Invalidate()
            End If
        Else
            ' On release the diameter goes straight back to 0.
            If SizeAnimation > 0 Then
                SizeAnimation = 0
                Invalidate()
            End If
        End If
    End Sub
    '____________________________________________________'

End Class
