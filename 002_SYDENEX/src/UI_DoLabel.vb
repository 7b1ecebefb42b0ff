' Draws a label made of two text parts placed side by side, each with a drop shadow. Text_1 is
' drawn in ForeColor and Text_2 in ColorDoText, and both shadows use ShadowTextColor. The shadow
' is shifted from each part by Offset. Colour setters repaint at once through Refresh, while the
' text and offset setters queue a repaint through Invalidate. OnPaint measures both parts, centres
' them vertically and draws each shadow before its text.
Imports System.Drawing, System.Drawing.Drawing2D, System.ComponentModel, System.Windows.Forms, System.Drawing.Text

Public Class UI_DoLabel : Inherits Control
    Sub New()
        MyBase.New()
        SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        ' Opaque means the control paints its own background, so OnPaint must clear with BackColor
        ' or old pixels would stay visible.
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.Opaque, True)
        ' Not selectable, so like a plain label it never takes focus.
        SetStyle(ControlStyles.Selectable, False)
        Font = New Font("Segoe UI", 11.25, FontStyle.Bold)
        ' Created here because OnPaint disposes Text2Brush without a null check, unlike the other
        ' two brushes.
        Text2Brush = New SolidBrush(_Color)
        DFG.InitialiceComponent()
    End Sub

#Region " Declarations "
    ''' <summary>
    ''' The defaults render as "UI_" followed by "LABEL", and an offset of 1.0 puts each shadow one
    ''' pixel right and one pixel down.
    ''' </summary>
    Dim _Value2 As String = "LABEL", _Value1 As String = "UI_", _Color As Color = Color.DodgerBlue, _ShadowColor As Color = Color.Black, _Offset As Double = 1.0R
    Dim Text2Brush As SolidBrush, Text1Brush As SolidBrush, ShadowBrush As SolidBrush
    Dim G As Graphics
    Dim PT1, PT2 As PointF
    Dim SZ1, SZ2 As SizeF
#End Region

#Region " Colors "
    <Browsable(True), Category("Controls UI Properties"), Description("First part of the text")>
    Public Overrides Property ForeColor() As Color
        Get
            Return MyBase.ForeColor
        End Get
        Set(ByVal value As Color)
            MyBase.ForeColor = value
            Refresh()
        End Set
    End Property
    <Browsable(True), Category("Controls UI Properties"), Description("First part of the text")>
    Public Overrides Property BackColor() As Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal value As Color)
            MyBase.BackColor = value
            Refresh()
        End Set
    End Property
    <Browsable(False), Category("Controls UI Properties"), Description("First part of the text")>
    Public Overrides Property Text() As String = ""
    <Browsable(True), Category("Controls UI Properties"), Description("First part of the text")>
    Public Property ShadowTextColor() As Color
        Get
            Return _ShadowColor
        End Get
        Set(ByVal value As Color)
            _ShadowColor = value
            Refresh()
        End Set
    End Property
    <Browsable(True), Category("Controls UI Properties"), Description("First part of the text")>
    Public Property ColorDoText() As Color
        Get
            Return _Color
        End Get
        Set(ByVal value As Color)
            _Color = value
            Refresh()
        End Set
    End Property
#End Region

#Region " Propertys "
    <Browsable(True), Category("Controls UI Properties"), Description("First part of the text")>
    Public Property Text_1() As String
        Get
            Return _Value1
        End Get
        Set(ByVal value As String)
            _Value1 = value
            Invalidate()
        End Set
    End Property
    <Browsable(True), Category("Controls UI Properties"), Description("Second part of the text")>
    Public Property Text_2() As String
        Get
            Return _Value2
        End Get
        Set(ByVal value As String)
            _Value2 = value
            Invalidate()
        End Set
    End Property
    <Browsable(True), Category("Controls UI Properties"), Description("Second part of the text")>
    Public Property Offset() As Double
        Get
            Return _Offset
        End Get
        Set(ByVal value As Double)
            _Offset = value
            Invalidate()
        End Set
    End Property
#End Region

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' Brushes are rebuilt on every paint so colour changes show on the next paint. The old ones
        ' are freed first; Text1Brush and ShadowBrush are made by the first paint.
        Text2Brush.Dispose()
        If Text1Brush IsNot Nothing Then Text1Brush.Dispose()
        If ShadowBrush IsNot Nothing Then ShadowBrush.Dispose()
        Text2Brush = New SolidBrush(_Color) : Text1Brush = New SolidBrush(MyBase.ForeColor) : ShadowBrush = New SolidBrush(_ShadowColor)
        G = e.Graphics
        G.TextRenderingHint = TextRenderingHint.ClearTypeGridFit
        G.Clear(BackColor)
        ' The control's Width is the layout width, so a part wider than the control wraps and
        ' measures taller.
        SZ1 = G.MeasureString(Text_1, Font, Width, StringFormat.GenericTypographic)
        SZ2 = G.MeasureString(Text_2, Font, Width, StringFormat.GenericTypographic)
        ' Height uses integer division; with Height 30 and a part 20 high, Y is 15 - 10 = 5.
        PT1 = New PointF(0.0F, Height \ 2 - SZ1.Height / 2.0F)
        ' Both parts use SZ1's height so their tops line up, and Text_2 starts one pixel after
        ' Text_1 ends.
        PT2 = New PointF(SZ1.Width + 1.0F, Height \ 2 - SZ1.Height / 2.0F)
        ' Each shadow is drawn before its text so the text covers it; a negative Offset moves the
        ' shadow up and left.
        G.DrawString(Text_1, Font, ShadowBrush, PT1.X + _Offset + 0.0R, PT1.Y + _Offset + 0.0R)
        G.DrawString(Text_1, Font, Text1Brush, PT1)
        G.DrawString(Text_2, Font, ShadowBrush, PT2.X + _Offset + 0.0R, PT2.Y + _Offset + 0.0R)
        G.DrawString(Text_2, Font, Text2Brush, PT2)
    End Sub
End Class
