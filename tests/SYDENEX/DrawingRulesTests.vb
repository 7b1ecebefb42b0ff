' The rules the SYDENEX controls draw with: rounded paths, inline images, the DWM shadow calls.
Public Class DrawingRulesTests

    ' Fills the path as the controls do and tells which pixels it covered.
    Private Shared Function Relleno(path As Drawing2D.GraphicsPath) As Bitmap
        Dim bmp As New Bitmap(80, 30)
        Using g = Graphics.FromImage(bmp)
            g.FillPath(Brushes.Black, path)
        End Using
        Return bmp
    End Function

    <Fact>
    Public Sub CreateRoundRect_takes_r_as_corner_radius()
        ' UI_CheckWindows' track: 44 x 20 with r 10 is a pill, its ends half circles.
        Using pill = SYDENEX.UI_DrawHelper.CreateRoundRect(15, 0.5, 44, 20, 10), bmp = Relleno(pill)
            Dim b = pill.GetBounds()
            Assert.Equal(New RectangleF(15, 0.5, 44, 20), New RectangleF(Math.Round(b.X, 2), Math.Round(b.Y, 2), Math.Round(b.Width, 2), Math.Round(b.Height, 2)))
            Assert.Equal(0, bmp.GetPixel(16, 4).A)        ' cut away by a 10 px radius, kept by a 5 px one
            Assert.Equal(0, bmp.GetPixel(57, 19).A)
            Assert.Equal(255, bmp.GetPixel(16, 10).A)     ' the round end is filled
            Assert.Equal(255, bmp.GetPixel(37, 1).A)      ' the straight top edge is whole
        End Using
        ' Its 10 x 10 knob with r 5 is a circle.
        Using knob = SYDENEX.UI_DrawHelper.CreateRoundRect(0, 0, 10, 10, 5), bmp = Relleno(knob)
            Assert.Equal(0, bmp.GetPixel(1, 1).A)
            Assert.Equal(255, bmp.GetPixel(5, 1).A)
        End Using
    End Sub

    <Fact>
    Public Sub CreateLeftRoundRect_rounds_only_the_left_corners()
        Using p = SYDENEX.UI_DrawHelper.CreateLeftRoundRect(0, 0, 40, 20, 8), bmp = Relleno(p)
            Assert.Equal(0, bmp.GetPixel(1, 1).A)
            Assert.Equal(0, bmp.GetPixel(1, 18).A)
            Assert.Equal(255, bmp.GetPixel(39, 0).A)
            Assert.Equal(255, bmp.GetPixel(39, 19).A)
        End Using
    End Sub

    <Fact>
    Public Sub ToImage_decodes_an_inline_png()
        ' UI_TitleBanner's bottom strip tile, 10 x 11.
        Using img = SYDENEX.Accion.ToImage("iVBORw0KGgoAAAANSUhEUgAAAAoAAAALCAYAAABGbhwYAAAABGdBTUEAALGeYUxB9wAAACBjSFJNAACHEAAAjBIAAP1NAACBPgAAWesAARIPAAA85gAAGc66ySIyAAABK2lDQ1BQaG90b3Nob3AgSUNDIHByb2ZpbGUAACjPY2BgMnB0cXJlEmBgyM0rKQpyd1KIiIxSYD/PwMbAzAAGicnFBY4BAT4gdl5+XioDBvh2jYERRF/WBZnFQBrgSi4oKgHSf4DYKCW1OJmBgdEAyM4uLykAijPOAbJFkrLB7A0gdlFIkDOQfQTI5kuHsK+A2EkQ9hMQuwjoCSD7C0h9OpjNxAE2B8KWAbFLUitA9jI45xdUFmWmZ5QoGFpaWio4puQnpSoEVxaXpOYWK3jmJecXFeQXJZakpgDVQtwHBoIQhaAQ0wBqtNBkoDIAxQOE9TkQHL6MYmcQYgiQXFpUBmUyMhkT5iPMmCPBwOC/lIGB5Q9CzKSXgWGBDgMD/1SEmJohA4OAPgPDvjkAwMZP/eeaqagAAAAJcEhZcwAAa6cAAGunAcIJIQIAAAA3SURBVChTYwCCECIxgz2RmEGXSMwgRyRmECISM3ASiRmYicL///8nCmMVxIaxCmLDWAUx8X8GAKu3gWHvMJ9UAAAAAElFTkSuQmCC")
            Assert.Equal(New Size(10, 11), img.Size)
        End Using
    End Sub

    <Fact>
    Public Sub Resources_load_under_the_names_the_code_asks_for()
        ' INICIO's banner, the Roboto files for FontManager and the forms' designer images.
        Assert.Equal(New Size(597, 200), SYDENEX.My.Resources.Resources.banner.Size)
        Assert.Equal(New Byte() {0, 1, 0, 0}, SYDENEX.My.Resources.Resources.Roboto_Regular.Take(4).ToArray())   ' a TrueType file
        Dim asm = GetType(SYDENEX.UI_Banner).Assembly
        For Each forma In {"INICIO", "Noti"}
            Assert.IsAssignableFrom(Of Image)(New Resources.ResourceManager("SYDENEX." & forma, asm).GetObject("UI_ButtonWindows1.BackgroundImage"))
        Next
    End Sub

    <Fact>
    Public Sub Dwm_shadow_calls_do_not_throw()
        ' Noti calls these from CreateParams and WndProc, where an exception would stop the toast.
        Assert.Null(Record.Exception(Sub()
                                         Dim aero = SYDENEX.Accion.CheckAeroEnabled()
                                         Dim v As Integer = 2
                                         SYDENEX.Accion.DwmSetWindowAttribute(IntPtr.Zero, 2, v, 4)
                                         Dim m As New SYDENEX.Accion.MARGINS With {.rightWidth = 1}
                                         SYDENEX.Accion.DwmExtendFrameIntoClientArea(IntPtr.Zero, m)
                                     End Sub))
    End Sub

    <Fact>
    Public Sub Animation_swings_past_the_end_and_settles_on_it()
        ' Noti slides in this way: easeInOutElastic on Left.
        Using f As New Form, p As New Panel
            f.Controls.Add(p)
            Dim seen As New List(Of Integer)
            AddHandler p.Move, Sub() seen.Add(p.Left)
            Dim anim As New SYDENEX.UI_Animation
            anim.Transition(p, "Left", SYDENEX.UI_Animation.TypeTransition.easeInOutElastic, 0, 100, 400)
            Dim reloj = Stopwatch.StartNew()
            While reloj.ElapsedMilliseconds < 900
                Application.DoEvents()
                Threading.Thread.Sleep(5)
            End While
            Assert.Equal(100, p.Left)
            Assert.Contains(seen, Function(x) x > 100)
            Assert.Contains(seen, Function(x) x < 0)
        End Using
    End Sub
End Class
