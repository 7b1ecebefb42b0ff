' Draws a banner: a flat bar whose left and right ends taper to points, filled with BannerColor,
' outlined in BorderColor, with Text centred on it. Each property setter calls Invalidate, so any
' change triggers OnPaint, which draws everything from scratch. OnPaint paints in layers from back
' to front: an optional backdrop made from sibling controls, then the fill, then the outline, then
' the text. The shape is scaled to the control's current Width and Height.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

Public Class UI_Banner : Inherits Control

    ''' <summary>
    ''' Both colour fields start with the same value, so the outline cannot be told apart from the
    ''' fill until one of them is changed.
    ''' </summary>
    <Browsable(True)> <Category("Controls UI Properties")> <Description("The banner border color")> _
    Public Property BorderColor As Color
        Get
            Return _borderColor
        End Get
        Set(value As Color)
            _borderColor = value
            Invalidate()
        End Set
    End Property
    Private _borderColor As Color = Color.FromArgb(230, 71, 89)

    <Browsable(True)> <Category("Controls UI Properties")> <Description("The color of the banner")> _
    Public Property BannerColor As Color
        Get
            Return _bannerColor
        End Get
        Set(value As Color)
            _bannerColor = value
            Invalidate()
        End Set
    End Property
    Private _bannerColor As Color = Color.FromArgb(230, 71, 89)

    ''' <summary>
    ''' When True, OnPaint draws images of the sibling controls that sit behind this one before
    ''' drawing the banner. The DefaultValue of False matches the field's initial value.
    ''' </summary>
    <DefaultValue(False), Category("Controls UI Properties")> _
    Public Property UseTransfarantBackground() As Boolean
        Get
            Return _useTransparentBackground
        End Get
        Set(ByVal value As Boolean)
            _useTransparentBackground = value
            Invalidate()
        End Set
    End Property

    Private _useTransparentBackground As Boolean


    ''' <summary>
    ''' SupportsTransparentBackColor must be enabled before Color.Transparent is assigned, because
    ''' WinForms rejects a transparent BackColor on a control without that style.
    ''' </summary>
    Public Sub New()
        Size = New Size(180, 30)
        SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        BackColor = Color.Transparent
        Text = Name
        ForeColor = Color.White
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)


        ' This branch is skipped when the control has no parent, since there are no siblings to
        ' copy.
        If _useTransparentBackground = True AndAlso Parent IsNot Nothing Then
            Using bmp As New Bitmap(Parent.Width, Parent.Height)
                ' In Parent.Controls the child index is the z-order, and a higher index means
                ' further back. The query keeps only overlapping siblings that are behind this
                ' control and orders them back-most first, so nearer controls are drawn over
                ' farther ones.
                For Each cc As Control In (From c As Control In Parent.Controls.Cast(Of Control)
                                           Where Parent.Controls.GetChildIndex(c) > Parent.Controls.GetChildIndex(Me)
                                           Where c.Bounds.IntersectsWith(Bounds)
                                           Order By Parent.Controls.GetChildIndex(c) Descending)
                    ' Each sibling is drawn at its own Bounds, in the parent's coordinates. The
                    ' parent's own surface is never painted into the bitmap.
                    cc.DrawToBitmap(bmp, cc.Bounds)
                Next
                ' Offsetting by minus Left and minus Top maps the parent point (Left, Top) onto
                ' this control's origin.
                e.Graphics.DrawImage(bmp, -Left, -Top)
                Using c As SolidBrush = New SolidBrush(Color.FromArgb(0, Me.BackColor))
                    e.Graphics.FillRectangle(c, ClientRectangle)
                End Using
                e.Graphics.TextRenderingHint = TextRenderingHint.ClearTypeGridFit
            End Using
        End If

        ' Each end is a point at half height, reached by steps of Height/10 on both axes, which
        ' makes a straight 45-degree edge. With Height 30 and Width 180, the top edge runs from
        ' (15,0) to (165,0) and the tips are at (0,15) and (180,15). If Width is less than Height,
        ' the top and bottom edges reverse direction.
        Dim PolygonPoints As New List(Of Point)
        Dim PolygonPoints2D As New List(Of PointF)
        ' VB's / gives a Double, which is rounded when converted to Point. With Height 25, 2.5
        ' becomes 2 and 7.5 becomes 8, so the steps are uneven.
        PolygonPoints.Add(New Point(0, Height / 10 * 5))
        PolygonPoints.Add(New Point(Height / 10, Height / 10 * 4))
        PolygonPoints.Add(New Point(Height / 10 * 2, Height / 10 * 3))
        PolygonPoints.Add(New Point(Height / 10 * 3, Height / 10 * 2))
        PolygonPoints.Add(New Point(Height / 10 * 4, Height / 10))
        PolygonPoints.Add(New Point(Height / 10 * 5, 0))
        PolygonPoints.Add(New Point(Width - Height / 10 * 5, 0))
        PolygonPoints.Add(New Point(Width - Height / 10 * 4, Height / 10))
        PolygonPoints.Add(New Point(Width - Height / 10 * 3, Height / 10 * 2))
        PolygonPoints.Add(New Point(Width - Height / 10 * 2, Height / 10 * 3))
        PolygonPoints.Add(New Point(Width - Height / 10, Height / 10 * 4))
        PolygonPoints.Add(New Point(Width, Height / 10 * 5))
        PolygonPoints.Add(New Point(Width - Height / 10, Height / 10 * 6))
        PolygonPoints.Add(New Point(Width - Height / 10 * 2, Height / 10 * 7))
        PolygonPoints.Add(New Point(Width - Height / 10 * 3, Height / 10 * 8))
        PolygonPoints.Add(New Point(Width - Height / 10 * 4, Height / 10 * 9))
        PolygonPoints.Add(New Point(Width - Height / 10 * 5, Height / 10 * 10))
        PolygonPoints.Add(New Point(Height / 10 * 5, Height / 10 * 10))
        PolygonPoints.Add(New Point(Height / 10 * 4, Height / 10 * 9))
        PolygonPoints.Add(New Point(Height / 10 * 3, Height / 10 * 8))
        PolygonPoints.Add(New Point(Height / 10 * 2, Height / 10 * 7))
        PolygonPoints.Add(New Point(Height / 10, Height / 10 * 6))
        PolygonPoints.Add(New Point(0, Height / 10 * 5))
        Dim brush As New SolidBrush(BannerColor)
        e.Graphics.FillPolygon(brush, PolygonPoints.ToArray)
        brush.Dispose()

        ' These are the same vertices, pulled in by one pixel on the right and bottom. That keeps
        ' the 1-pixel pen inside the client area, where a line at x = Width or y = Height would be
        ' clipped.
        PolygonPoints2D.Add(New Point(0, Height / 10 * 5))
        PolygonPoints2D.Add(New Point(Height / 10, Height / 10 * 4))
        PolygonPoints2D.Add(New Point(Height / 10 * 2, Height / 10 * 3))
        PolygonPoints2D.Add(New Point(Height / 10 * 3, Height / 10 * 2))
        PolygonPoints2D.Add(New Point(Height / 10 * 4, Height / 10))
        PolygonPoints2D.Add(New Point(Height / 10 * 5, 0))
        PolygonPoints2D.Add(New Point(Width - Height / 10 * 5 - 1, 0))
        PolygonPoints2D.Add(New Point(Width - Height / 10 * 4 - 1, Height / 10))
        PolygonPoints2D.Add(New Point(Width - Height / 10 * 3 - 1, Height / 10 * 2))
        PolygonPoints2D.Add(New Point(Width - Height / 10 * 2 - 1, Height / 10 * 3))
        PolygonPoints2D.Add(New Point(Width - Height / 10 - 1, Height / 10 * 4))
        PolygonPoints2D.Add(New Point(Width - 1, Height / 10 * 5))
        PolygonPoints2D.Add(New Point(Width - Height / 10 - 1, Height / 10 * 6))
        PolygonPoints2D.Add(New Point(Width - Height / 10 * 2 - 1, Height / 10 * 7))
        PolygonPoints2D.Add(New Point(Width - Height / 10 * 3 - 1, Height / 10 * 8))
        PolygonPoints2D.Add(New Point(Width - Height / 10 * 4 - 1, Height / 10 * 9))
        PolygonPoints2D.Add(New Point(Width - Height / 10 * 5, Height / 10 * 10 - 1))
        PolygonPoints2D.Add(New Point(Height / 10 * 5 - 1, Height / 10 * 10 - 1))
        PolygonPoints2D.Add(New Point(Height / 10 * 4, Height / 10 * 9))
        PolygonPoints2D.Add(New Point(Height / 10 * 3, Height / 10 * 8))
        PolygonPoints2D.Add(New Point(Height / 10 * 2, Height / 10 * 7))
        PolygonPoints2D.Add(New Point(Height / 10, Height / 10 * 6))
        PolygonPoints2D.Add(New Point(0, Height / 10 * 5))

        Dim borderPen As New Pen(BorderColor, 1)
        e.Graphics.DrawPolygon(borderPen, PolygonPoints2D.ToArray())
        borderPen.Dispose()

        ' The text is centred across the whole client rectangle, tips included. It is not limited
        ' to the straight middle section.
        Dim StringFormat As New StringFormat()
        StringFormat.LineAlignment = StringAlignment.Center
        StringFormat.Alignment = StringAlignment.Center
        Dim DrawBrush As New SolidBrush(ForeColor)
        Dim NewRect As New RectangleF(0, 0, Width, Height)
        e.Graphics.PixelOffsetMode = PixelOffsetMode.HighQuality
        e.Graphics.TextRenderingHint = TextRenderingHint.ClearTypeGridFit
        e.Graphics.DrawString(Text, Font, DrawBrush, NewRect, StringFormat)
        DrawBrush.Dispose()
        StringFormat.Dispose()
    End Sub

End Class
