''' <summary>
''' Rounded shapes for the controls' painting. r is the corner radius, so each corner arc fits a box
''' of 2r, as Helpers.RoundRec and UI_ShadowPanel.TBU read it: a 44 x 20 rectangle with r 10 is a
''' pill. With r 0 or less the corners stay square.
''' </summary>
Module UI_DrawHelper

    Public Function CreateRoundRect(ByVal x As Single, ByVal y As Single, ByVal w As Single, ByVal h As Single, ByVal r As Single) As Drawing2D.GraphicsPath
        Return RoundCorners(x, y, w, h, r, True)
    End Function

    ''' <summary>
    ''' Only the left corners are rounded; the right edge is straight.
    ''' </summary>
    Public Function CreateLeftRoundRect(ByVal x As Single, ByVal y As Single, ByVal w As Single, ByVal h As Single, ByVal r As Single) As Drawing2D.GraphicsPath
        Return RoundCorners(x, y, w, h, r, False)
    End Function

    ''' <summary>
    ''' Despite the name, a rounded rectangle over rect with corner radius radius.
    ''' </summary>
    Public Function AddEllipse(ByVal rect As Rectangle, ByVal radius As Integer) As Drawing2D.GraphicsPath
        Return CreateRoundRect(rect.X, rect.Y, rect.Width, rect.Height, radius)
    End Function

    Private Function RoundCorners(ByVal x As Single, ByVal y As Single, ByVal w As Single, ByVal h As Single, ByVal r As Single, ByVal right As Boolean) As Drawing2D.GraphicsPath
        Dim path As New Drawing2D.GraphicsPath
        If r <= 0 Then
            path.AddRectangle(New RectangleF(x, y, w, h))
            Return path
        End If
        Dim d As Single = r * 2
        path.AddArc(x, y, d, d, 180, 90)
        If right Then
            path.AddArc(x + w - d, y, d, d, 270, 90)
            path.AddArc(x + w - d, y + h - d, d, d, 0, 90)
        Else
            path.AddLine(x + w, y, x + w, y + h)
        End If
        path.AddArc(x, y + h - d, d, d, 90, 90)
        path.CloseFigure()
        Return path
    End Function
End Module
