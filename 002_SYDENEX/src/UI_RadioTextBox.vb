' A rounded text-entry control that hosts a borderless TextBox inset at (5,5) and paints a filled,
' optionally bordered rounded shape behind it. Property setters store values in private fields,
' forward them to the inner box when it exists, then repaint. OnResize and the Font setter keep
' the inner box 9 pixels narrower than the control, and in single-line mode they force the
' control's height to the box height plus 11. Typed text flows back up through the box's
' TextChanged handler into Text. The box is built in the constructor but only added to Controls in
' OnCreateControl.
Imports System
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports System.Drawing.Text

<DefaultEvent("TextChanged")> _
Public Class UI_RadioTextBox
    Inherits Control
    ''' <summary>
    ''' Updated by the mouse handlers: Down on press, Over on release, None on leave, each followed
    ''' by a repaint.
    ''' </summary>
    Private State As MouseState = MouseState.None
    ''' <summary>
    ''' The inner TextBox that actually takes input; its handlers are attached with AddHandler in
    ''' the constructor.
    ''' </summary>
    Private WithEvents TB As TextBox
    Private _BaseColour As Color = Color.White
    Private _TextColour As Color = Color.DodgerBlue
    Private _BorderColour As Color = Color.DodgerBlue
    ''' <summary>
    ''' Corner radius handed to UI_DrawHelper.AddEllipse; the Radio setter keeps it between 1 and
    ''' 15.
    ''' </summary>
    Private _Radio As Integer = 12
    Private _Borde As Boolean = False           'ACTIVA EL BORDE
    Private _TextAlign As HorizontalAlignment = HorizontalAlignment.Left                   'ALIENA EL TEXTO
    Private _MaxLength As Integer = 32767                     'MAXIMO DE CARACTERES PERMITIDOS
    Private _BorderSize As Integer = 3          'AJUSTA EL TAMAñO DEL BORDE
    Private _ReadOnly As Boolean                            'SOLO LECTURA
    Private _UseSystemPasswordChar As Boolean             'PARA PONER PASSWORDCHAR
    Private _Multiline As Boolean                           'MULTILINEAS
#Region " Propriedades "

    <Browsable(True)> _
    <Category("Controls UI Properties")> _
    Public Property BorderSize() As Integer
        Get
            Return _BorderSize
        End Get
        Set(ByVal v As Integer)
            _BorderSize = v
            Refresh()
        End Set
    End Property
    <Browsable(True)> _
    <Category("Controls UI Properties")> _
    Public Property TextAlign() As HorizontalAlignment
        Get
            Return _TextAlign
        End Get
        Set(ByVal v As HorizontalAlignment)
            _TextAlign = v
            If TB IsNot Nothing Then
                TB.TextAlign = v
            End If
            Refresh()
        End Set
    End Property
    <Browsable(True)> _
    <Category("Controls UI Properties")> _
    Public Property MaxLength() As Integer
        Get
            Return _MaxLength
        End Get
        Set(ByVal v As Integer)
            _MaxLength = v
            If TB IsNot Nothing Then
                TB.MaxLength = v
            End If
            Refresh()
        End Set
    End Property
    <Browsable(True)> _
    <Category("Controls UI Properties")> _
    Public Property [ReadOnly]() As Boolean
        Get
            Return _ReadOnly
        End Get
        Set(ByVal v As Boolean)
            _ReadOnly = v
            If TB IsNot Nothing Then
                TB.ReadOnly = v
            End If
            Refresh()
        End Set
    End Property
    <Browsable(True)> _
    <Category("Controls UI Properties")> _
    Public Property UseSystemPasswordChar() As Boolean
        Get
            Return _UseSystemPasswordChar
        End Get
        Set(ByVal v As Boolean)
            _UseSystemPasswordChar = v
            If TB IsNot Nothing Then
                TB.UseSystemPasswordChar = v
            End If
            Refresh()
        End Set
    End Property
    <Browsable(True)> _
    <Category("Controls UI Properties")> _
    Public Property Multiline() As Boolean
        Get
            Return _Multiline
        End Get
        Set(ByVal v As Boolean)
            _Multiline = v
            If TB IsNot Nothing Then
                TB.Multiline = v
                ' Multiline lets the box follow the control (height minus 11); single-line
                ' reverses this so the control shrinks to the box, e.g. a box 18 high gives a
                ' control 29 high.
                If v = True Then
                    TB.Height = Height - 11
                Else
                    Height = TB.Height + 11
                End If
            End If
            Refresh()
        End Set
    End Property
    <Browsable(True)> _
    <Category("Controls UI Properties")> _
    Public Property Borde() As Boolean
        Get
            Return _Borde
        End Get
        Set(ByVal v As Boolean)
            _Borde = v
            Refresh()
        End Set
    End Property
    <Browsable(True)> _
    <Category("Controls UI Properties")> _
    Public Property Radio() As Integer
        Get
            Return _Radio
        End Get
        Set(ByVal v As Integer)
            ' Values of 0 or less show a message and clamp to 1; values above 15 show a message
            ' and keep the old radius, so setting 20 leaves 12 in place.
            If v <= 0 Then
                MsgBox("EL radio del textbox no puede ser menor a 1")
                _Radio = 1
                Invalidate()
            Else
                If v > 15 Then
                    MsgBox("EL radio del textbox no puede ser mayor a 15")
                Else
                    _Radio = v
                    Invalidate()
                End If
            End If
            Refresh()
        End Set
    End Property
    <Browsable(True)> _
    <Category("Controls UI Properties")> _
    Public Overrides Property Text() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal v As String)
            ' Assigning TB.Text raises the box's TextChanged, which calls back into this setter
            ' with the same string, so the round trip stops on the second pass.
            MyBase.Text = v
            If TB IsNot Nothing Then
                TB.Text = v
            End If
            Refresh()
        End Set
    End Property
    <Browsable(True)> _
    <Category("Controls UI Properties")> _
    Public Overrides Property Font() As Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal v As Font)
            MyBase.Font = v
            If TB IsNot Nothing Then
                TB.Font = v
                ' A new font changes the single-line box height, so position, width and control
                ' height are recomputed here as in OnResize.
                TB.Location = New Point(5, 5)
                TB.Width = Width - 9
                If _Multiline = False Then
                    Height = TB.Height + 11
                End If
            End If
            Refresh()
        End Set
    End Property

    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        ' The Contains check keeps TB from being added twice if OnCreateControl runs again.
        If Not Controls.Contains(TB) Then
            Controls.Add(TB)
        End If
    End Sub

    Private Sub OnBaseTextChanged(ByVal s As Object, ByVal e As EventArgs)
        ' Mirrors the inner box's text into this control, so Text and the TextChanged default
        ' event follow what the user types.
        Text = TB.Text
    End Sub
    Private Sub OnBaseKeyDown(ByVal s As Object, ByVal e As KeyEventArgs)
        ' Ctrl+A selects all and Ctrl+C copies through the inner box; SuppressKeyPress stops the
        ' key from being processed further.
        If e.Control AndAlso e.KeyCode = Keys.A Then
            TB.SelectAll()
            e.SuppressKeyPress = True
        End If
        If e.Control AndAlso e.KeyCode = Keys.C Then
            TB.Copy()
            e.SuppressKeyPress = True
        End If
    End Sub

    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        ' Leaves 5 pixels on the left and 4 on the right; in single-line mode any height the user
        ' sets snaps back to TB.Height + 11.
        TB.Location = New Point(5, 5)
        TB.Width = Width - 9
        If _Multiline Then
            TB.Height = Height - 11
        Else
            Height = TB.Height + 11
        End If
        MyBase.OnResize(e)
    End Sub

#End Region

#Region " Colors "

    <Browsable(True)> _
    <Category("Controls UI Properties")> _
    Public Property BackgroundColour() As Color
        Get
            Return _BaseColour
        End Get
        Set(ByVal value As Color)
            _BaseColour = value
            Refresh()
        End Set
    End Property
    <Browsable(True)> _
    <Category("Controls UI Properties")> _
    Public Property TextColour() As Color
        Get
            Return _TextColour
        End Get
        Set(ByVal value As Color)
            _TextColour = value
            Refresh()
        End Set
    End Property
    <Browsable(True)> _
    <Category("Controls UI Properties")> _
    Public Property BorderColour() As Color
        Get
            Return _BorderColour
        End Get
        Set(ByVal value As Color)
            _BorderColour = value
            Refresh()
        End Set
    End Property

#End Region

#Region " Mouse States "

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        ' Press, release and leave only update State and invalidate; release also moves focus into
        ' the inner box, so a click on the padding starts editing.
        State = MouseState.Down
        Invalidate()
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        MyBase.OnMouseUp(e)
        State = MouseState.Over
        TB.Focus()
        Invalidate()
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        MyBase.OnMouseLeave(e)
        State = MouseState.None
        Invalidate()
    End Sub

#End Region

    Public Sub New()
        ' SupportsTransparentBackColor must be set before the next lines, since WinForms rejects a
        ' Transparent BackColor without it.
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.SupportsTransparentBackColor, True)
        DoubleBuffered = True
        BackColor = Color.Transparent
        TB = New TextBox
        TB.Font = New Font("Segoe UI", 10)                  'TEXTBOX UI
        TB.Text = Text
        TB.BackColor = _BaseColour
        TB.ForeColor = _TextColour
        TB.MaxLength = _MaxLength
        TB.Multiline = False
        TB.ReadOnly = _ReadOnly
        TB.UseSystemPasswordChar = _UseSystemPasswordChar
        TB.BorderStyle = BorderStyle.None
        TB.Location = New Point(5, 5)
        ' Width and Height still hold the defaults here; these provisional box sizes are replaced
        ' by OnResize once Size is set below.
        TB.Height = Height
        TB.Width = Width - 35
        AddHandler TB.TextChanged, AddressOf OnBaseTextChanged
        AddHandler TB.KeyDown, AddressOf OnBaseKeyDown
        ' Setting Size last triggers OnResize, which dereferences TB, so the box must already
        ' exist; the resize also lays the box out at width 221.
        Size = New Size(230, 29)
    End Sub


    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        ' Everything is drawn into an offscreen bitmap of the control's size and copied to the
        ' screen at the end.
        Dim B As New Bitmap(Width, Height)
        Dim G As Graphics = Graphics.FromImage(B)
        Dim GraphicPath As GraphicsPath
        Dim rect As New Rectangle(0, 0, Width, Height)
        With G
            .TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
            .SmoothingMode = SmoothingMode.HighQuality
            .PixelOffsetMode = PixelOffsetMode.HighQuality
            .Clear(BackColor)
            ' Colours are pushed to the inner box on every paint, which is how the colour setters'
            ' Refresh calls reach it.
            TB.BackColor = _BaseColour
            TB.ForeColor = _TextColour
            ' One path from the full client rectangle and _Radio serves both the fill and the
            ' optional border stroke of width _BorderSize.
            GraphicPath = UI_DrawHelper.AddEllipse(rect, _Radio)
            Using B1 As New SolidBrush(_BaseColour)
                .FillPath(B1, GraphicPath)
            End Using
            If _Borde Then
                Using B2 As New SolidBrush(_BorderColour), P1 As New Pen(B2, _BorderSize)
                    .DrawPath(P1, GraphicPath)
                End Using
            Else
            End If
            GraphicPath.Dispose()
        End With
        ' Paint subscribers run here, before the bitmap is drawn over e.Graphics.
        MyBase.OnPaint(e)
        G.Dispose()
        e.Graphics.InterpolationMode = InterpolationMode.HighQualityBicubic     'CALIDAD
        e.Graphics.DrawImageUnscaled(B, 0, 0)
        B.Dispose()
    End Sub
End Class
