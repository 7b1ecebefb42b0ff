' A horizontal slider control that draws its own line, filled progress segment and thumb, and lets
' the user drag the thumb to set an integer Value between 0 and Maximum. OnMouseDown starts a drag
' only when the press lands on the thumb, and OnMouseMove then maps the cursor X to Value, which
' repaints and raises ValueChanged. While dragging, NumeroTraackBar is shown above the cursor with
' the current number. Round chooses between a rounded-bar thumb and a ring thumb. MouseEnter and
' MouseLeave paint straight onto the screen, using the "Show" colours on enter and the normal
' colours on leave.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Windows.Forms
Imports System.Drawing.Imaging
Imports System.ComponentModel.Design.Serialization
Imports System.CodeDom
Public Class UI_TrackBarWindows
    Inherits Control

#Region " Control Variables "
    Public _Maximum As Integer = 10
    Public _Round As Boolean = False
    Public _Value As Integer = 5
    ''' <summary>
    ''' Set only by a mouse press on the thumb, and cleared by mouse up or mouse leave; OnMouseMove
    ''' changes Value only while it is True.
    ''' </summary>
    Public CaptureMovement As Boolean = False
    ''' <summary>
    ''' Every draw routine reassigns this to (13, 11, Width - 27, Height - 21) before reading it, so
    ''' the initial value here is never used for drawing.
    ''' </summary>
    Public Bar As New Rectangle(0, 10, Width - 21, Height - 21)
    ''' <summary>
    ''' Only Width is read: 25 px sets the width of the thumb hit area and adds CInt(12.5) = 12 px
    ''' to the progress segment; Height is not used.
    ''' </summary>
    Public Track As New Size(25, 14)
    Public _TextColour As Color = Color.DodgerBlue
    Public _BorderColour As Color = Color.FromArgb(224, 224, 224)
    Public _BarBaseColour As Color = Color.FromArgb(224, 224, 224)
    ''' <summary>
    ''' _linea and _barra are the normal line and thumb colours, while _lineai and _barrai are used
    ''' only by the MouseEnter repaint.
    ''' </summary>
    Public _linea As Color = Color.FromArgb(224, 224, 224)
    Public _lineai As Color = Color.FromArgb(224, 224, 224)
    Public _barra As Color = Color.DodgerBlue
    Public _barrai As Color = Color.DodgerBlue
    Public _progress As Color = Color.SteelBlue
#End Region

#Region " Control Properties "

    ''' <summary>
    ''' Uses Refresh rather than Invalidate, so the control repaints at once instead of on the next
    ''' paint message.
    ''' </summary>
    <Browsable(True), Category("Controls UI Properties")> _
    Public Property Round() As Boolean
        Get
            Return _Round
        End Get
        Set(ByVal v As Boolean)
            _Round = v
            Refresh()
        End Set
    End Property

    <Browsable(True), Category("Controls UI Properties")> _
    Public Property LineShowColour() As Color
        Get
            Return _lineai
        End Get
        Set(ByVal v As Color)
            _lineai = v
            Refresh()
        End Set
    End Property

    <Browsable(True), Category("Controls UI Properties")> _
      Public Property LineColour() As Color
        Get
            Return _linea
        End Get
        Set(ByVal v As Color)
            _linea = v
            Refresh()
        End Set
    End Property

    <Browsable(True), Category("Controls UI Properties")> _
      Public Property BarActiveColour() As Color
        Get
            Return _barra
        End Get
        Set(ByVal v As Color)
            _barra = v
            Wellera_Alvatra()
            Refresh()
        End Set
    End Property

    <Browsable(True), Category("Controls UI Properties")> _
    Public Property BarShowColour() As Color
        Get
            Return _barrai
        End Get
        Set(ByVal v As Color)
            _barrai = v
            Refresh()
        End Set
    End Property

    <Browsable(True), Category("Controls UI Properties")> _
      Public Property ProgressColour() As Color
        Get
            Return _progress
        End Get
        Set(ByVal v As Color)
            _progress = v
            Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Values of 0 or less are ignored. Lowering it below Value clamps _Value directly, skipping
    ''' the Value setter, so no ValueChanged is raised; e.g. with Value 8, setting Maximum to 5
    ''' leaves Value at 5 silently.
    ''' </summary>
    <Browsable(True), Category("Controls UI Properties")> _
    Public Property Maximum() As Integer
        Get
            Return _Maximum
        End Get
        Set(ByVal v As Integer)
            If v > 0 Then _Maximum = v
            If v > 0 AndAlso v < _Value Then _Value = v
            Invalidate()
        End Set
    End Property

    Event ValueChanged()
    <Browsable(True), Category("Controls UI Properties")> _
    Public Property Value() As Integer
        Get
            Return _Value
        End Get
        Set(ByVal v As Integer)
            Dim previous As Integer = _Value
            Select Case v
                ' Asking for the current value exits with no repaint and no ValueChanged;
                ' out-of-range input is clamped, e.g. with Maximum 10, setting 14 stores 10.
                Case _Value : Exit Property
                Case Is < 0 : _Value = 0
                Case Is > _Maximum : _Value = _Maximum
                Case Else : _Value = v
            End Select
            ' Nor is there for a value clamped back to the one already held, e.g. dragging left of
            ' the bar while Value is 0.
            If _Value = previous Then Exit Property

            Invalidate()
            RaiseEvent ValueChanged()
        End Set
    End Property

#End Region

#Region " Control Routines "

    Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
        BackColor = Color.Transparent
        MyBase.OnHandleCreated(e)
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        Dim ClickRec As New Rectangle(New Point(e.Location.X, e.Location.Y), New Size(1, 1))
        ' Hit test for a 280x25 control, Value 5, Maximum 10: BarRec is (10, 10, 259, 4), the
        ' thumb X is 10 + CInt(129.5) - CInt(11.5) = 10 + 130 - 12 = 118, so a press at X 118 to
        ' 142 at any height starts a drag.
        Dim BarRec As New Rectangle(10, 10, Width - 21, Height - 21)
        Dim ThumbRec As New Rectangle(New Point(BarRec.X + CInt((BarRec.Width * (Value / Maximum))) - CInt((Track.Width / 2 - 1)), 0), New Size(Track.Width, Height))
        If ThumbRec.IntersectsWith(ClickRec) Then CaptureMovement = True
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        MyBase.OnMouseUp(e)
        CaptureMovement = False
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
        MyBase.OnMouseMove(e)
        If CaptureMovement Then
            NumeroTraackBar.Show()
            Dim ClickPosition As New Point(e.X, e.Y)
            Dim BarRec As New Rectangle(10, 10, Width - 21, Height - 21)
            ' Maps X linearly onto 0..Maximum with the same 259-px span as OnMouseDown, e.g. X 140
            ' gives CInt(10 * 130 / 259) = 5. Positions left of 10 give negatives and positions
            ' past the end exceed Maximum; the Value setter clamps both and raises ValueChanged
            ' for each real change.
            Value = CInt(Maximum * ((ClickPosition.X - BarRec.X) / BarRec.Width))

            ' MousePosition is in screen coordinates, so the popup is centred on the cursor and
            ' placed 45 px above it, wherever the form is.
            NumeroTraackBar.Location = New Point(CInt(MousePosition.X - NumeroTraackBar.Width / 2), MousePosition.Y - 45)

            ' Popup width grows by 10 px per digit, from 20 for one digit up to 60 for five;
            ' longer numbers keep the previous size.
            Dim valueText As String = CStr(_Value)
            If valueText.Length = 1 Then
                NumeroTraackBar.Size = New Size(20, 30)
            ElseIf valueText.Length = 2 Then
                NumeroTraackBar.Size = New Size(30, 30)
            ElseIf valueText.Length = 3 Then
                NumeroTraackBar.Size = New Size(40, 30)
            ElseIf valueText.Length = 4 Then
                NumeroTraackBar.Size = New Size(50, 30)
            ElseIf valueText.Length = 5 Then
                NumeroTraackBar.Size = New Size(60, 30)
            End If

            NumeroTraackBar.Label1.Text = CStr(_Value)
            NumeroTraackBar.Opacity = 1
        Else
            ' Any mouse move without a drag closes the popup, so it disappears as soon as the
            ' button is released and the pointer moves.
            NumeroTraackBar.Close()
        End If
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        ' The base call raises MouseLeave, so re_pain_re_proizloz runs before the drag flag is
        ' cleared here.
        MyBase.OnMouseLeave(e)
        CaptureMovement = False
        NumeroTraackBar.Close()

    End Sub

    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        MyBase.OnResize(e)
        ' All vertical geometry depends on this fixed height: Height / 2 - 1 puts the 2-px line at
        ' y 12, and the ring's top is CInt(2.5) = 2.
        Height = 25
    End Sub

#End Region

#Region " Control Constructor "

    Sub New()
        SetStyle( _
        ControlStyles.AllPaintingInWmPaint Or _
        ControlStyles.UserPaint Or _
        ControlStyles.ResizeRedraw Or _
        ControlStyles.OptimizedDoubleBuffer Or _
        ControlStyles.Selectable Or _
        ControlStyles.SupportsTransparentBackColor, True)
        DoubleBuffered = True
        ' 280 wide gives Bar a width of 253 for drawing and a 259-px span for mouse mapping.
        Size = New Size(280, 25)
    End Sub
#End Region

#Region " Control Draw "


    Sub Wellera_Alvatra()


    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        ' Everything is drawn into an off-screen bitmap and copied to the screen in one call at
        ' the end.
        Dim B As New Bitmap(Width, Height)
        Dim G As Graphics = Graphics.FromImage(B)
        With G
            .CompositingQuality = Drawing2D.CompositingQuality.HighQuality
            .InterpolationMode = Drawing2D.InterpolationMode.HighQualityBilinear
            .SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            .PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality
            .TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
        End With

        Wellera_Alvatra()

        ' Worked case for 280 wide, Value 5, Maximum 10: Bar.Width * ratio is CInt(126.5) = 126.
        ' The progress segment is 126 + 12 = 138 px wide from x 0, and the 8-px thumb starts at 13
        ' + 126 - 3 = 136 with corner radius 3.5 passed to UI_DrawHelper.CreateRoundRect.
        If _Round = False Then
            Bar = New Rectangle(13, 11, Width - 27, Height - 21)
            Using Linea As New SolidBrush(_linea), Progreso As New SolidBrush(_progress), Barra As New SolidBrush(_barra)
                G.FillRectangle(Linea, New Rectangle(0, CInt(Height / 2 - 1), Width, 2))
                G.FillRectangle(Progreso, New Rectangle(0, CInt(Height / 2 - 1) _
                    , CInt(Bar.Width * (Value / Maximum)) + CInt((Track.Width / 2)), 2))
                Dim TrackPath = UI_DrawHelper.CreateRoundRect(Bar.X + CInt(Bar.Width * (Value / Maximum)) - 3, 0, 8, Height, 3.5)
                Dim TrackRegion = New Region(TrackPath)
                G.FillPath(Barra, TrackPath)
                TrackRegion.Dispose()
                TrackPath.Dispose()
            End Using
        Else
            Bar = New Rectangle(13, 11, Width - 27, Height - 21)
            Using Linea As New SolidBrush(_linea), Progreso As New SolidBrush(_progress), Aro As New Pen(_barra, 3)
                ' In round mode the line starts right of the ring, at 126 + 12 + 13 = 151 for the
                ' case above, so it is not drawn under the ring.
                G.FillRectangle(Linea, New Rectangle(CInt(Bar.Width * (Value / Maximum)) + CInt((Track.Width / 2)) + 13, CInt(Height / 2 - 1), Width, 2))
                ' Progress starts at x 5 with width CInt(138 - 10.5) = CInt(127.5) = 128, ending
                ' just inside the ring.
                G.FillRectangle(Progreso, New Rectangle(5, CInt(Height / 2 - 1), CInt(CInt(Bar.Width * (Value / Maximum)) + CInt((Track.Width / 2)) - 10.5F), 2))
                Dim TrackPath = UI_DrawHelper.CreateRoundRect(Bar.X + CInt(Bar.Width * (Value / Maximum)) - 3, 0, 8, Height, 3.5)
                Dim TrackRegion = New Region(TrackPath)
                'Circulo
                Dim CircleTop As Integer = CInt(Height / 2 - 10)
                ' A 20x20 ring with a 3-px pen whose left edge is 7.5 px left of the thumb
                ' position, e.g. 13 + 126 - 7.5 = 131.5.
                G.DrawEllipse(Aro, Bar.X + CInt(Bar.Width * (Value / Maximum)) - 7.5F, CircleTop, 20, 20)
                TrackRegion.Dispose()
                TrackPath.Dispose()
            End Using
        End If

        ' Paint handlers run here on e.Graphics, before the bitmap is copied over the same area.
        MyBase.OnPaint(e)
        G.Dispose()

        e.Graphics.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        e.Graphics.DrawImageUnscaled(B, 0, 0)
        B.Dispose()
    End Sub

    ''' <summary>
    ''' Draws on the live window surface, so the result lasts only until the next OnPaint. In round
    ''' mode the trailing Refresh immediately replaces it with a full OnPaint.
    ''' </summary>
    Sub re_pain_re_proizloz() Handles Me.MouseLeave
        Dim G As Graphics = CreateGraphics()
        With G
            .CompositingQuality = Drawing2D.CompositingQuality.HighQuality
            .InterpolationMode = Drawing2D.InterpolationMode.HighQualityBilinear
            .SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            .PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality
            .TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
        End With

        With G
            If _Round = False Then
                Bar = New Rectangle(13, 11, Width - 27, Height - 21)
                Using Linea As New SolidBrush(_linea), Progreso As New SolidBrush(_progress), Barra As New SolidBrush(_barra)
                    .FillRectangle(Linea, New Rectangle(0, CInt(Height / 2 - 1), Width, 2))
                    .FillRectangle(Progreso, New Rectangle(0, CInt(Height / 2 - 1) _
                        , CInt(Bar.Width * (Value / Maximum)) + CInt((Track.Width / 2)), 2))
                    Dim TrackPath = UI_DrawHelper.CreateRoundRect(Bar.X + CInt(Bar.Width * (Value / Maximum)) - 3, 0, 8, Height, 3.5)
                    Dim TrackRegion = New Region(TrackPath)
                    .FillPath(Barra, TrackPath)
                    TrackRegion.Dispose()
                    TrackPath.Dispose()
                End Using
            Else
                Bar = New Rectangle(13, 11, Width - 27, Height - 21)
                Using Linea As New SolidBrush(_linea), Progreso As New SolidBrush(_progress), Aro As New Pen(_barra, 3)
                    .FillRectangle(Linea, New Rectangle(CInt(Bar.Width * (Value / Maximum)) + CInt((Track.Width / 2)) + 13, CInt(Height / 2 - 1), Width, 2))
                    .FillRectangle(Progreso, New Rectangle(5, CInt(Height / 2 - 1), CInt(CInt(Bar.Width * (Value / Maximum)) + CInt((Track.Width / 2)) - 10.5F), 2))
                    Dim TrackPath = UI_DrawHelper.CreateRoundRect(Bar.X + CInt(Bar.Width * (Value / Maximum)) - 3, 0, 8, Height, 3.5)
                    Dim TrackRegion = New Region(TrackPath)
                    'Circulo
                    Dim CircleTop As Integer = CInt(Height / 2 - 10)
                    .DrawEllipse(Aro, Bar.X + CInt(Bar.Width * (Value / Maximum)) - 7.5F, CircleTop, 20, 20)
                    TrackRegion.Dispose()
                    TrackPath.Dispose()
                End Using
                Me.Refresh()
            End If
        End With
        G.Dispose()
    End Sub

    ''' <summary>
    ''' Overlays the current image using LineShowColour and BarShowColour with the same geometry as
    ''' OnPaint. Any later Invalidate, such as a Value change, repaints with the normal colours.
    ''' </summary>
    Sub re_pain_re_proizloz_salida() Handles Me.MouseEnter

        Dim G As Graphics = CreateGraphics()
        With G
            .CompositingQuality = Drawing2D.CompositingQuality.HighQuality
            .InterpolationMode = Drawing2D.InterpolationMode.HighQualityBilinear
            .SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            .PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality
            .TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
        End With

        With G
            If _Round = False Then
                ' Bar is rebuilt here as well, because the mouse-event drawing may run without a
                ' prior OnPaint having set it.
                Bar = New Rectangle(13, 11, Width - 27, Height - 21)
                Using Linea As New SolidBrush(_lineai), Progreso As New SolidBrush(_progress), Barra As New SolidBrush(_barrai)
                    .FillRectangle(Linea, New Rectangle(0, CInt(Height / 2 - 1), Width, 2))
                    .FillRectangle(Progreso, New Rectangle(0, CInt(Height / 2 - 1) _
                        , CInt(Bar.Width * (Value / Maximum)) + CInt((Track.Width / 2)), 2))
                    Dim TrackPath = UI_DrawHelper.CreateRoundRect(Bar.X + CInt(Bar.Width * (Value / Maximum)) - 3, 0, 8, Height, 3.5)
                    Dim TrackRegion = New Region(TrackPath)
                    .FillPath(Barra, TrackPath)
                    TrackRegion.Dispose()
                    TrackPath.Dispose()
                End Using
            Else
                Bar = New Rectangle(13, 11, Width - 27, Height - 21)
                Using Linea As New SolidBrush(_lineai), Progreso As New SolidBrush(_progress), Aro As New Pen(_barrai, 3)
                    .FillRectangle(Linea, New Rectangle(CInt(Bar.Width * (Value / Maximum)) + CInt((Track.Width / 2)) + 13, CInt(Height / 2 - 1), Width, 2))
                    .FillRectangle(Progreso, New Rectangle(5, CInt(Height / 2 - 1), CInt(CInt(Bar.Width * (Value / Maximum)) + CInt((Track.Width / 2)) - 10.5F), 2))
                    Dim TrackPath = UI_DrawHelper.CreateRoundRect(Bar.X + CInt(Bar.Width * (Value / Maximum)) - 3, 0, 8, Height, 3.5)
                    Dim TrackRegion = New Region(TrackPath)
                    'Circulo
                    Dim CircleTop As Integer = CInt(Height / 2 - 10)
                    .DrawEllipse(Aro, Bar.X + CInt(Bar.Width * (Value / Maximum)) - 7.5F, CircleTop, 20, 20)
                    TrackRegion.Dispose()
                    TrackPath.Dispose()
                End Using
            End If
        End With

        G.Dispose()

    End Sub

#End Region

End Class
