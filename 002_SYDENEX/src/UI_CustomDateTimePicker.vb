Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing.Icon
Imports System.Drawing.Drawing2D
''' <summary>
''' A rounded, colour-styled front for a real DateTimePicker. The inner picker holds the value and
''' opens the calendar, while an overlay control in front of it paints the custom look.
''' </summary>
Public Class UI_CustomDateTimePicker
    Inherits Control
    Dim SF As New StringFormat
    Dim TColor As Color = Color.White
    Dim xx, yy As Integer
    Dim SizeAnimation As Single = 0.0F
    Dim SizeIncNum As Single
    Dim EnabledBGColor As Color
    Dim StringColor As Color
    Dim DisabledBGColor As Color = ColorTranslator.FromHtml("#b0b2b5")
    Dim TB As DateTimePicker
    Private _Overlay As Control
    Private Lab As Label
    Dim HeSize As Integer = 30
    Dim LS As Integer = 3
    Dim CoSolid As Color = Color.Indigo
    Dim LiColor As Color = Color.Indigo
    Dim ColorColapce As Color = Color.White
    Dim Radi As Boolean = True
    Dim RA As Integer = 6
    Dim s As Object = 0

#Region ""
    ''' <summary>
    ''' Sets the UIControls Color
    ''' </summary>
    ''' <returns></returns>
    <Category("Controls UI Properties"), Browsable(False)>
    Public Overridable Shadows Property BackColor As Color
        Get
            Return MyBase.BackColor
        End Get
        Set(value As Color)
            ' Any assigned colour is replaced by Transparent.
            MyBase.BackColor = Color.Transparent
            Refresh()
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Enables or disables the Radius
    ''' </summary>
    ''' <returns></returns>
    <Category("Controls UI Properties"), Browsable(True)>
    Property Radius As Boolean
        Get
            Return Radi
        End Get
        Set(value As Boolean)
            Radi = value
            Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Sets the ColapseColor
    ''' </summary>
    ''' <returns></returns>
    <Category("Controls UI Properties"), Browsable(True)>
    Property CollapseColor As Color
        Get
            Return ColorColapce
        End Get
        Set(value As Color)
            ColorColapce = value
            Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Sets the inner Color
    ''' </summary>
    ''' <returns></returns>
    <Category("Controls UI Properties"), Browsable(True)>
    Property SolidColor As Color
        Get
            Return CoSolid
        End Get
        Set(value As Color)
            CoSolid = value
            Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Sets the LineColor
    ''' </summary>
    ''' <returns></returns>
    <Category("Controls UI Properties"), Browsable(True)>
    Property LineColor As Color
        Get
            Return LiColor
        End Get
        Set(value As Color)
            LiColor = value
            Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Sets the Linesize
    ''' </summary>
    ''' <returns></returns>
    <Category("Controls UI Properties"), Browsable(True)>
    Property LineSize As Integer
        Get
            Return LS
        End Get
        Set(value As Integer)
            LS = value
            Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Hide the height
    ''' </summary>
    ''' <returns></returns>
    <Category("Controls UI Properties"), Browsable(False)>
    Property HeightBase As Integer
        Get
            Return HeSize
        End Get
        Set(value As Integer)
            HeSize = value
            ' Also resizes the control, which reruns OnResize and resets Font from the new height.
            Height = HeSize
            Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Sets the Text
    ''' </summary>
    ''' <returns></returns>
    <Category("Controls UI Properties"), Browsable(True)>
    Public Overrides Property Text As String
        Get
            Return MyBase.Text
        End Get
        Set(value As String)
            MyBase.Text = TB.Text
            Refresh()

        End Set
    End Property

    ''' <summary>
    ''' Sets the Text Color
    ''' </summary>
    ''' <returns></returns>
    <Category("Controls UI Properties"), Browsable(True)>
    Public Property TextColor As Color
        Get
            Return TColor
        End Get
        Set(value As Color)
            TColor = value
            Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Sets the CustormFormat properties
    ''' </summary>
    ''' <returns></returns>
    <Browsable(True), Category("Controls UI Properties")>
    Property CustomFormat As String
        Get
            Return TB.CustomFormat
        End Get
        Set(value As String)
            TB.CustomFormat = value
            Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Gets sets the value of the integrated DateTimePicker Control
    ''' </summary>
    ''' <returns></returns>
    <Browsable(True), Category("Controls UI Properties")>
    Property Value As DateTime
        Get
            Return TB.Value
        End Get
        Set(value As DateTime)
            ' The inner picker checks the value against MinDate and MaxDate and throws when it
            ' falls outside them.
            TB.Value = value
            Refresh()
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Sets or Gets the Format Property of the integrated DateTimePicker Control
    ''' </summary>
    ''' <returns></returns>
    <Browsable(True), Category("Controls UI Properties")>
    Property Format As DateTimePickerFormat
        Get
            Return TB.Format
        End Get
        Set(value As DateTimePickerFormat)
            TB.Format = value
            Refresh()
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Sets or Gets the imemode property of the integrated DateTimePicker Control
    ''' </summary>
    ''' <returns></returns>
    <Browsable(True), Category("Controls UI Properties")>
    Property ImeMode As ImeMode
        Get
            Return TB.ImeMode
        End Get
        Set(value As ImeMode)
            TB.ImeMode = value
            Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Sets or Gets the Maxdate Property
    ''' </summary>
    ''' <returns></returns>
    <Browsable(True), Category("Controls UI Properties")>
    Property MaxDate As DateTime
        Get
            Return TB.MaxDate
        End Get
        Set(value As DateTime)
            TB.MaxDate = value
            Refresh()
        End Set
    End Property
    ''' <summary>
    ''' Sets or Gets the Mindate Property
    ''' </summary>
    ''' <returns></returns>
    <Browsable(True), Category("Controls UI Properties")>
    Property MinDate As DateTime
        Get
            Return TB.MinDate
        End Get
        Set(value As DateTime)
            TB.MinDate = value
            Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Sets the Controls Corlor
    ''' </summary>
    ''' <returns></returns>
    <Category("Controls UI Properties"), Browsable(False)>
    Public Overridable Shadows Property ForeColor As Color
        Get
            Return MyBase.ForeColor
        End Get
        Set(value As Color)
            MyBase.ForeColor = value
            Refresh()
            Invalidate()
        End Set
    End Property
#End Region

    Sub New()
        MyBase.New()
        ' Must come before BackColor is set to Transparent below, which Windows Forms otherwise
        ' rejects.
        SetStyle(ControlStyles.SupportsTransparentBackColor, True)

        TB = New DateTimePicker
        Me.Controls.Add(TB)
        ' Kept behind the overlay, which covers the whole control. It still receives the focus and
        ' the F4 key that opens its calendar.
        TB.SendToBack()
        MyBase.BackColor = Color.Transparent
        _Overlay = New Control
        Size = New Size(250, 22)

        ' Clicks land on the overlay, so they are forwarded: the hidden picker gets focus and F4,
        ' the key that opens a DateTimePicker drop-down.
        AddHandler _Overlay.Click, Sub()
                                   Me.TB.Focus()
                                   TB.WindowTarget.OnMessage(Message.Create(TB.Handle, &H100, New IntPtr(Keys.F4), IntPtr.Zero))
                               End Sub
        AddHandler _Overlay.Paint, Sub(sender As Object, e As PaintEventArgs)
                                   Dim g As Graphics = e.Graphics


                                   g.SmoothingMode = SmoothingMode.HighQuality
                                   ' Filling with the parent colour makes the area outside the
                                   ' rounded corners blend in. This needs Parent to be set
                                   ' whenever the overlay paints.
                                   g.Clear(Parent.BackColor)

                                   If Radi = True Then
                                       ' The corner value is about a quarter of the height: Height
                                       ' 22 gives 5.5, which rounds to 6. With Radius off it is 1.
                                       RA = Height / 2 / 2 + 0
                                   Else
                                       RA = 1
                                   End If
                                   ' Inset by 1 and shrunk by 3 so the border pen is not cut off
                                   ' at the right and bottom edges.
                                   Dim BaseRect = UI_DrawHelper.CreateRoundRect(1, 1, Width - 3, Height - 3, RA)
                                   Dim _baseRegion = New Region(BaseRect)
                                   g.FillPath(New SolidBrush(If(Enabled, CoSolid, CoSolid)), BaseRect)

                                   g.DrawPath(New Pen(If(Enabled, LiColor, LiColor), LS), BaseRect)

                                   ' Clipping to the rounded shape keeps the text and the arrow
                                   ' inside the corners.
                                   g.SetClip(_baseRegion, CombineMode.Replace)
                                   ' With Height 22 the font is 8 pt, so the text top is 11 - 6 =
                                   ' 5.
                                   g.DrawString(TB.Text, Font, New SolidBrush(TColor), 7, _Overlay.Height / 2 - Val(Font.Size - 2))

                                   ' Storing the shown text here lets the timer below detect when
                                   ' the picker's text changes.
                                   _Overlay.Text = TB.Text
                                   MyBase.Text = TB.Text


                                   Dim ArrowPoints(2) As PointF
                                   ' A downward triangle 10 px wide and 7 px tall, placed 10 to 20
                                   ' px in from the right. At Height 22 its points are (W-10, 7),
                                   ' (W-15, 14) and (W-20, 7).
                                   ArrowPoints(0) = New PointF(Width - 10, Height / 2 - 4)
                                   ArrowPoints(1) = New PointF(Width - 15, Height / 2 + 3)
                                   ArrowPoints(2) = New PointF(Width - 20, Height / 2 - 4)
                                   Dim Bfill As New SolidBrush(Color.FromArgb(255, ColorColapce))
                                   g.FillPolygon(Bfill, ArrowPoints, FillMode.Alternate)

                               End Sub
        Me.Controls.Add(_Overlay)
        _Overlay.BringToFront()


        ' Polls every 100 ms and repaints the overlay only when the picker's text differs from
        ' what was last painted, so dates chosen in the calendar show up.
        Dim t As New Timer
        t.Interval = 100
        AddHandler t.Tick, Sub()
                               If Not _Overlay.Text = TB.Text Then _Overlay.Refresh()
                           End Sub
        t.Start()
    End Sub

    Protected Overrides Sub OnClick(e As EventArgs)
        MyBase.OnClick(e)
        TB.Focus()
        TB.WindowTarget.OnMessage(Message.Create(TB.Handle, &H100, New IntPtr(Keys.F4), IntPtr.Zero))
    End Sub

    Protected Overrides Sub OnResize(e As EventArgs)
        ' Heights under 20 are ignored entirely, including base OnResize. The font size below is
        ' Height - 14, so this keeps it at 6 pt or more; a size of 0 or less would make the Font
        ' constructor throw.
        If Height < 20 Then Exit Sub
        TB.Width = Width - 7
        TB.Location = New Point(4, Height - TB.Height)
        Font = New Font(Font.FontFamily, Height - 14, Font.Style)
        _Overlay.Size = New Size(Width, Height)
        MyBase.OnResize(e)
    End Sub
End Class
