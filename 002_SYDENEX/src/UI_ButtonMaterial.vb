Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

''' <summary>
''' Flat button with rounded corners. While the mouse is held down, a translucent circle grows from
''' the press point, and it clears on release.
''' </summary>
Public Class UI_ButtonMaterial
    Inherits Button

    '====================================================='
    '                   Declaraciones                     '
    '====================================================='

    Private AnimationTimer As New Timer With {.Interval = 1} 'Timer Animacion
    Private SF As New StringFormat 'Contenedor de entrada Texto
    ''' <summary>
    ''' Layout box for the text. It is reset to the full client area on every size change.
    ''' </summary>
    Private TextRect As Rectangle
    Private Pressed As Boolean = False 'Estado presionado del botón
    ''' <summary>
    ''' Press point, used as the centre of the circle.
    ''' </summary>
    Private ClickX As Integer 'Coordenada X de Click 
    Private ClickY As Integer 'Coordenada Y de Click
    ''' <summary>
    ''' Diameter of the circle. At 0 nothing visible is drawn.
    ''' </summary>
    Private SizeAnimation As Single = 0 'Tamaño de Animacion
    ''' <summary>
    ''' Growth per tick, set to Width / 34. For example, 143 / 34 is about 4.2 px.
    ''' </summary>
    Private SizeIncNum As Single 'Tamaño de Animacion X width/34

    ''' <summary>
    ''' Refreshed from BackColor and ForeColor on each paint, so changes show on the next repaint.
    ''' </summary>
    Private EnabledBGColor As Color
    Private StringColor As Color
    Private DisabledBGColor As Color = Color.FromArgb(176, 178, 181)
    ''' <summary>
    ''' Drawn at alpha 25, so the circle only tints the fill beneath it.
    ''' </summary>
    Private Elipse_Color As Color = Color.Black
    Private Radio_ As Integer = 1

    '====================================================='
    '   Declaracion y creacion de Controles Publicos      '
    '====================================================='

    'Colores
    <Category("Controls UI Properties")>
    Public Property DisabledColor As Color ' Bg Bontones Desactivados
        Get
            Return DisabledBGColor
        End Get
        Set(ByVal value As Color)
            DisabledBGColor = value
            Invalidate()
        End Set
    End Property

    <Category("Controls UI Properties")>
    Public Property Radio As Integer
        Get
            Return Radio_
        End Get
        Set(ByVal value As Integer)
            ' Values below 1 are dropped without notice. Values above 10 show a message box and
            ' keep the old value. Only values 1 to 10 are stored.
            If value < 1 Then Return
            If value > 10 Then
                MsgBox("El valor no puede ser menor a 1, ni mayor a 10")
            Else
                Radio_ = value
                Invalidate()
            End If
        End Set
    End Property

    <Category("Controls UI Properties")>
    Public Property ElipseColor As Color
        Get
            Return Elipse_Color
        End Get
        Set(ByVal value As Color)
            Elipse_Color = value
            InitialiceComponent()
            Invalidate()
        End Set
    End Property

    '    Pesonalizacion                     

    ' FlatStyle Style'
    <Category("Controls UI Properties")>
    <Browsable(False)>
    Public Shadows Property FlatStyle As FlatStyle
        Get
            ' Always reports Flat. The setter ignores the value passed in.
            Return FlatStyle.Flat
        End Get
        Set(ByVal value As FlatStyle)
            MyBase.FlatStyle = FlatStyle.Flat
            Invalidate()
        End Set
    End Property

    'Background Color (Animation BG)'
    <Category("Controls UI Properties")>
    Public Overrides Property BackColor As Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal value As Color)
            MyBase.BackColor = value
            Invalidate()
        End Set
    End Property

    'Escribir Texto "Property Text"
    <Category("Controls UI Properties")>
    Public Overrides Property Text As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            MyBase.Text = value
            Invalidate()
        End Set
    End Property

    'Font 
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

    'ForeColor Font'
    <Category("Controls UI Properties")>
    Public Overrides Property ForeColor As Color
        Get
            Return MyBase.ForeColor
        End Get
        Set(ByVal value As Color)
            MyBase.ForeColor = value
        End Set
    End Property
    '____________________________________________________'

    '====================================================='
    '             Metodos Eventos MouseDown MouseUP       '
    '             SizeChanged y Textchanged               '
    '====================================================='

    'Evento Click = Focus Y Activa metodo _AnimationTick_

    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDown(e)

        ClickX = e.X
        ClickY = e.Y

        Pressed = True
        ' Each tick grows the circle while Pressed is True.
        AnimationTimer.Start()
        Invalidate()

    End Sub

    'Evento Click = No focus Y Activa metodo _AnimationTick_
    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseUp(e)

        Pressed = False
        ' The next tick sees Pressed False and sets the diameter back to 0.
        AnimationTimer.Start()
        Invalidate()
    End Sub

    'Cambio  de Texto  = Evento Refrestco del Control
    Protected Overrides Sub OnTextChanged(ByVal e As System.EventArgs)
        MyBase.OnTextChanged(e)
        Invalidate()
    End Sub

    'Cambio  de Tamaño del Control  = Establece TextRect.

    Protected Overrides Sub OnSizeChanged(ByVal e As System.EventArgs)
        MyBase.OnSizeChanged(e)
        TextRect = New Rectangle(0, 0, Width, Height)
    End Sub

    '____________________________________________________'

    '====================================================='
    '             Constructor Sub New()                   '
    '====================================================='

    Public Sub New()
        ' UserPaint lets OnPaint draw the whole button. Double buffering keeps the 1 ms repaints
        ' during the animation from flickering.
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.UserPaint, True)
        MyBase.DoubleBuffered = True
        ' Changing Size here runs OnSizeChanged and OnResize, so TextRect and SizeIncNum are set
        ' before the first paint.
        Size = New Size(143, 41)
        SF.Alignment = StringAlignment.Center
        SF.LineAlignment = StringAlignment.Center
        MyBase.ForeColor = Color.White
        MyBase.BackColor = Color.FromArgb(80, 142, 245)
        MyBase.Text = Name

        AddHandler AnimationTimer.Tick, AddressOf AnimationTick
    End Sub
    '____________________________________________________'

    '====================================================='
    '             Evento Resize                           '
    '====================================================='

    'Cambio de Grandes  = Establece Incremento de Animacion

    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        MyBase.OnResize(e)
        ' The step scales with width, so the circle's growth rate tracks the button's width. At
        ' the default 143 px the cap of 393 is reached in about 94 ticks.
        SizeIncNum = (Width / 34)
    End Sub
    '____________________________________________________'

    '====================================================='
    '             Evento PaintEvents                      '
    '====================================================='

    'Propeidades de Dibujo Aliasing BiLinear buffer Incremento Graphics antialiasing'

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim G = e.Graphics

        G.SmoothingMode = SmoothingMode.AntiAlias
        G.InterpolationMode = InterpolationMode.HighQualityBilinear
        G.CompositingQuality = CompositingQuality.HighQuality
        G.PixelOffsetMode = PixelOffsetMode.HighQuality
        G.TextRenderingHint = TextRenderingHint.ClearTypeGridFit

        StringColor = MyBase.ForeColor
        EnabledBGColor = MyBase.BackColor

        'Establece fondo predeterminado del control gradiente de Movimiento = Color de fondo'
        G.Clear(Parent.BackColor)

        'Estableces Propiedades del Background (Relieve)'
        Dim Path As GraphicsPath = CreateRoundRect(1, 1, Width - 3, Height - 3, Radio_)
        Dim Reg As New Region(Path)

        'Establece y Rellena el Boton con dichas propiedades'
        Using Fondo As New SolidBrush(If(Enabled, EnabledBGColor, DisabledBGColor)), Borde As New Pen(If(Enabled, EnabledBGColor, DisabledBGColor))
            G.FillPath(Fondo, Path)
            G.DrawPath(Borde, Path)
        End Using
        ' Clipping to the rounded shape keeps the circle and the text inside the corners. It must
        ' come after the fill and border.
        G.SetClip(Reg, CombineMode.Replace)

        'Establece y Rellena el area de movimientos del control'
        Using Onda As New SolidBrush(Color.FromArgb(25, Elipse_Color))
            G.FillEllipse(Onda, ClickX - SizeAnimation / 2, ClickY - SizeAnimation / 2, SizeAnimation, SizeAnimation)
        End Using

        'Traduce el texto y establece color y fuente'
        Using Letra As New SolidBrush(StringColor)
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

    'Click = focus establece SizeAnimation += SizeIncNum, Invalidate() 

    'Click No Focus establece SizeAnimation() = Su valor inicial = 0, Invalidate() 

    Protected Sub AnimationTick(ByVal sender As Object, ByVal e As System.EventArgs)
        If Pressed Then
            ' Growth stops once the diameter passes Width + 250.
            If SizeAnimation < Width + 250 Then
                SizeAnimation += SizeIncNum
                Invalidate()
            End If
        Else
            ' On release the circle vanishes at once rather than shrinking.
            If SizeAnimation > 0 Then
                SizeAnimation = 0
                Invalidate()
            End If
        End If
    End Sub

    '____________________________________________________'
End Class
