''' <summary>
''' Paints the panel's background as two stacked linear gradients. The left/right colours are drawn
''' first at one angle, then the top/bottom colours are drawn over them at another. The alpha of the
''' top and bottom colours therefore decides how much of the first gradient shows through. Each
''' property setter stores its value and calls Refresh, so a change repaints at once. The two
''' transparency values are kept apart from the colours and merged into the top or bottom colour
''' whenever either changes.
''' </summary>
Public Class UI_Panel
    Inherits Panel
    ''' <summary>
    ''' The transparency fields hold alpha values from 0 to 255. The default of 255 makes the
    ''' top/bottom gradient fully opaque, so it completely hides the left/right gradient until one
    ''' of them is lowered.
    ''' </summary>
    Private _TopTranparen As Integer = 255
    Private _BottomTranparen As Integer = 255
    ''' <summary>
    ''' Field initializers run in declaration order, so _TopTranparen is already 255 when this
    ''' colour is built, and likewise _BottomTranparen below.
    ''' </summary>
    Private _TopColor As Color = Color.FromArgb(_TopTranparen, 255, 255, 255)
    Private _RightColor As Color = Color.FromArgb(255, 255, 255)
    Private _LeftColor As Color = Color.FromArgb(255, 255, 255)
    Private _BottomColor As Color = Color.FromArgb(_BottomTranparen, 255, 255, 255)
    ''' <summary>
    ''' These are angles in degrees handed to LinearGradientBrush. 360 runs the blend horizontally
    ''' and 90 runs it vertically.
    ''' </summary>
    Private _LeftRightAngle As Single = 360.0F
    Private _TopBottomAngle As Single = 90.0F

    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' LinearGradientBrush throws when the client rectangle has zero width or height. The empty
        ' Catch means such a paint simply draws nothing.
        Try
            Using b As New Drawing2D.LinearGradientBrush(Me.ClientRectangle, _LeftColor, _RightColor, _LeftRightAngle)
                e.Graphics.FillRectangle(b, Me.ClientRectangle)
            End Using

            ' This second pass is drawn over the first. For example, with both transparencies at
            ' 128, about half of the left/right blend shows through.
            Using b As New Drawing2D.LinearGradientBrush(Me.ClientRectangle, _TopColor, _BottomColor, _TopBottomAngle)
                e.Graphics.FillRectangle(b, Me.ClientRectangle)
            End Using

        Catch ex As Exception

        End Try
    End Sub

    Public Sub New()
        MyBase.New()
        ' ResizeRedraw repaints the whole gradient on every size change. UserPaint with
        ' AllPaintingInWmPaint sends all background drawing through OnPaintBackground.
        Me.SetStyle(ControlStyles.ResizeRedraw Or
                        ControlStyles.UserPaint Or
                        ControlStyles.OptimizedDoubleBuffer Or
                    ControlStyles.AllPaintingInWmPaint Or
                        ControlStyles.SupportsTransparentBackColor, True)

        Me.DoubleBuffered = True
        Text = "UIPanel"
    End Sub

    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        Me.Size = New Size(Me.Width, Me.Height)
        Me.Invalidate()
        MyBase.OnResize(e)
    End Sub



    <System.ComponentModel.Category("Colours Rotate")>
    Public Property Rotate_Left() As Integer
        Get
            ' Rotate_Left reads and writes the top/bottom angle. The getter converts the Single
            ' angle to an Integer.
            Return _TopBottomAngle
        End Get
        Set(ByVal Value As Integer)
            _TopBottomAngle = Value
            Refresh()
        End Set
    End Property


    <System.ComponentModel.Category("Colours Rotate")>
    Public Property Rotate_Top As Integer
        Get
            ' Rotate_Top reads and writes the left/right angle, not the top/bottom one.
            Return _LeftRightAngle
        End Get
        Set(ByVal Value As Integer)
            _LeftRightAngle = Value
            Refresh()
        End Set
    End Property



    <System.ComponentModel.Category("Colours Tranparen")>
    Public Property TopTranparen() As Integer
        Get
            Return _TopTranparen
        End Get
        Set(ByVal Value As Integer)
            ' Values above 255 or below 0 are rejected and the previous value is kept.
            If Value > 255 Then
                MsgBox("Numero no valido. El numero no puede ser mayor a 255")
                Value = _TopTranparen
            ElseIf Value < 0 Then
                MsgBox("Numero no valido. El numero no puede ser menor a 0")
                Value = _TopTranparen
            End If
            ' Past the checks, Value is within 0–255, so Color.FromArgb below accepts it.
            _TopTranparen = Value
            ' This keeps the current top colour's red, green and blue and replaces only its alpha.
            _TopColor = Color.FromArgb(Value, _TopColor)
            Refresh()
        End Set
    End Property



    <System.ComponentModel.Category("Colours Tranparen")>
    Public Property BottomTranparen() As Integer
        Get
            Return _BottomTranparen
        End Get
        Set(ByVal Value As Integer)
            If Value > 255 Then
                MsgBox("Numero no valido. El numero no puede ser mayor a 255")
                Value = _BottomTranparen
            ElseIf Value < 0 Then
                MsgBox("Numero no valido. El numero no puede ser menor a 0")
                Value = _BottomTranparen
            End If
            _BottomTranparen = Value
            Refresh()
            ' This keeps the bottom colour's red, green and blue and replaces only its alpha with
            ' the checked value.
            _BottomColor = Color.FromArgb(Value, _BottomColor)
            Refresh()
        End Set
    End Property

    <System.ComponentModel.Category("Colours")>
    Public Property LeftColour() As Color
        Get
            Return _LeftColor
        End Get
        Set(ByVal Value As Color)
            _LeftColor = Value
            Refresh()
        End Set
    End Property

    <System.ComponentModel.Category("Colours")>
    Public Property RightColour() As Color
        Get
            Return _RightColor
        End Get
        Set(ByVal Value As Color)
            _RightColor = Value
            Refresh()
        End Set
    End Property

    <System.ComponentModel.Category("Colours")>
    Public Property TopColour() As Color
        Get
            Return _TopColor
        End Get
        Set(ByVal Value As Color)
            ' The incoming colour's own alpha is dropped. For example, setting red while
            ' TopTranparen is 100 stores (100, 255, 0, 0), which is what the getter then returns.
            _TopColor = Color.FromArgb(_TopTranparen, Value)
            Refresh()
        End Set
    End Property

    <System.ComponentModel.Category("Colours")>
    Public Property BottomColour() As Color
        Get
            Return _BottomColor
        End Get
        Set(ByVal Value As Color)
            ' As with TopColour, the stored BottomTranparen replaces the alpha of the assigned
            ' colour.
            _BottomColor = Color.FromArgb(_BottomTranparen, Value)
            Refresh()
        End Set
    End Property


End Class
