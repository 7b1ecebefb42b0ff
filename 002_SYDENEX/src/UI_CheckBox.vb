''' <summary>
''' CheckBox drawn by hand: a 16 x 16 box at the left, outlined in CheckColor while unticked and
''' filled with it while ticked, with a check mark in ArrowColor; the caption follows the box in
''' ForeColor.
''' </summary>
Public Class UI_CheckBox
    Inherits CheckBox

    Private _CheckColor As Color = ColorTranslator.FromHtml("#508ef5")
    Private _ArrowColor As Color = Color.White
    Private Const Caja As Integer = 16                       'LADO DE LA CASILLA

    <System.ComponentModel.Category("Controls UI Properties")>
    Public Property CheckColor As Color
        Get
            Return _CheckColor
        End Get
        Set(ByVal value As Color)
            _CheckColor = value
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("Controls UI Properties")>
    Public Property ArrowColor As Color
        Get
            Return _ArrowColor
        End Get
        Set(ByVal value As Color)
            _ArrowColor = value
            Invalidate()
        End Set
    End Property

    Public Sub New()
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim g As Graphics = e.Graphics
        g.Clear(If(Parent IsNot Nothing AndAlso BackColor = Color.Transparent, Parent.BackColor, BackColor))
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        g.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
        Dim Marca As Color = If(Enabled, _CheckColor, ColorTranslator.FromHtml("#969aa0"))
        Dim box As New Rectangle(1, (Height - Caja) \ 2, Caja - 1, Caja - 1)
        If Checked Then
            Using b As New SolidBrush(Marca)
                g.FillRectangle(b, box)
            End Using
            ' The check mark: down from the left third, then up to the top right.
            Using p As New Pen(_ArrowColor, 2)
                g.DrawLines(p, {New Point(box.X + 3, box.Y + 8), New Point(box.X + 6, box.Y + 11), New Point(box.X + 12, box.Y + 4)})
            End Using
        Else
            Using p As New Pen(Marca, 2)
                g.DrawRectangle(p, box.X + 1, box.Y + 1, box.Width - 2, box.Height - 2)
            End Using
        End If
        Dim rTexto As New Rectangle(Caja + 4, 0, Math.Max(0, Width - Caja - 4), Height)
        TextRenderer.DrawText(g, Text, Font, rTexto, If(Enabled, ForeColor, SystemColors.GrayText), TextFormatFlags.VerticalCenter Or TextFormatFlags.Left)
    End Sub
End Class
