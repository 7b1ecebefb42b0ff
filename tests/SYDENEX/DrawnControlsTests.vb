''' <summary>
''' The controls of the example form whose job is what they draw, each on a form as a user puts it.
''' </summary>
Public Class DrawnControlsTests
    Private Shared Sub Cerca(esperado As Color, visto As Color)
        Assert.True(Math.Abs(CInt(esperado.R) - visto.R) < 16 AndAlso Math.Abs(CInt(esperado.G) - visto.G) < 16 AndAlso Math.Abs(CInt(esperado.B) - visto.B) < 16,
                    $"expected about {esperado}, saw {visto}")
    End Sub

    ' Whether some pixel of the area is close to the colour (text is drawn with smoothing).
    Private Shared Function Tiene(bmp As Bitmap, area As Rectangle, c As Color) As Boolean
        For x = area.Left To area.Right - 1
            For y = area.Top To area.Bottom - 1
                Dim p = bmp.GetPixel(x, y)
                If Math.Abs(CInt(p.R) - c.R) < 40 AndAlso Math.Abs(CInt(p.G) - c.G) < 40 AndAlso Math.Abs(CInt(p.B) - c.B) < 40 Then Return True
            Next
        Next
        Return False
    End Function

    <Fact>
    Public Sub ButtonFlat_writes_its_text_in_FontColor_and_tints_under_the_pointer()
        Using f As New Form With {.BackColor = Color.White}, b As New SYDENEX.UI_ButtonFlat With {.Text = "FLAT", .FontColor = "#ff0000", .Font = New Font(FontFamily.GenericSansSerif, 14)}
            f.Controls.Add(b)
            Using bmp = Raton.Dibujar(b)
                Raton.Igual(Color.White, bmp.GetPixel(4, 20))
                Assert.True(Tiene(bmp, New Rectangle(40, 8, 63, 25), Color.Red))
            End Using
            Raton.Llamar(b, "OnMouseEnter", EventArgs.Empty)
            Using bmp = Raton.Dibujar(b)
                Cerca(Color.FromArgb(255, 225, 225), bmp.GetPixel(4, 20))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ButtonMaterial_fills_a_rounded_button_in_BackColor_with_its_text_in_ForeColor()
        Using f As New Form With {.BackColor = Color.White}, b As New SYDENEX.UI_ButtonMaterial With {.Text = "MATERIAL", .BackColor = Color.DarkGreen, .ForeColor = Color.Yellow, .Radio = 10, .Font = New Font(FontFamily.GenericSansSerif, 12)}
            f.Controls.Add(b)
            Using bmp = Raton.Dibujar(b)
                Raton.Igual(Color.DarkGreen, bmp.GetPixel(6, 20))
                Raton.Igual(Color.White, bmp.GetPixel(1, 1))
                Assert.True(Tiene(bmp, New Rectangle(20, 8, 103, 25), Color.Yellow))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub DoLabel_writes_its_first_part_in_ForeColor_and_the_second_in_ColorDoText()
        Using f As New Form, l As New SYDENEX.UI_DoLabel With {.Text_1 = "AAAA", .Text_2 = "BBBB", .ForeColor = Color.Red, .ColorDoText = Color.Blue, .BackColor = Color.White, .Size = New Size(200, 30)}
            f.Controls.Add(l)
            Using bmp = Raton.Dibujar(l)
                Dim mitad = CInt(l.CreateGraphics().MeasureString("AAAA", l.Font, 200, StringFormat.GenericTypographic).Width)
                Assert.True(Tiene(bmp, New Rectangle(0, 0, mitad, 30), Color.Red))
                Assert.False(Tiene(bmp, New Rectangle(0, 0, mitad, 30), Color.Blue))
                Assert.True(Tiene(bmp, New Rectangle(mitad + 2, 0, 198 - mitad, 30), Color.Blue))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub GradientPanel_Corners_makes_each_colour_the_strongest_in_its_corner()
        Using f As New Form, p As New SYDENEX.UI_GradientPanel With {.UIStyle = SYDENEX.UI_GradientPanel.GradientStyle.Corners, .UITopLeft = Color.Red, .UITopRight = Color.Lime, .UIBottomLeft = Color.Blue, .UIBottomRight = Color.Yellow}
            f.Controls.Add(p)
            f.Show()
            Using bmp = Raton.Dibujar(p)
                ' The four fades lie over each other, so a corner shows its colour mixed with the
                ' others, its own strongest.
                Dim tl = bmp.GetPixel(1, 1), tr = bmp.GetPixel(198, 1), bl = bmp.GetPixel(1, 198), br = bmp.GetPixel(198, 198)
                Assert.True(tl.R > tl.G AndAlso tl.R > br.B, $"red top left: {tl}")
                Assert.True(tr.G > tr.R AndAlso tr.G > tr.B, $"green top right: {tr}")
                Assert.True(bl.B > bl.R AndAlso bl.B > bl.G, $"blue bottom left: {bl}")
                Assert.True(br.R > br.B AndAlso br.G > br.B, $"yellow bottom right: {br}")
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Panel_blends_left_to_right_under_see_through_top_and_bottom_colours()
        Using f As New Form, p As New SYDENEX.UI_Panel With {.Size = New Size(200, 50), .LeftColour = Color.Red, .RightColour = Color.Blue, .TopTranparen = 0, .BottomTranparen = 0}
            f.Controls.Add(p)
            Using bmp = Raton.Dibujar(p)
                Cerca(Color.Red, bmp.GetPixel(1, 25))
                Cerca(Color.Blue, bmp.GetPixel(198, 25))
                Cerca(Color.FromArgb(128, 0, 127), bmp.GetPixel(100, 25))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub PanelCard_draws_the_thumbnail_strip_and_the_title()
        Using f As New Form With {.BackColor = Color.White}, c As New SYDENEX.UI_PanelCard With {.Text = "TITULO", .ThumbnailImage = Nothing, .ThumbnailColor = Color.Purple, .ForeColor = Color.Red, .Size = New Size(300, 55)}
            f.Controls.Add(c)
            Using bmp = Raton.Dibujar(c)
                Raton.Igual(Color.Purple, bmp.GetPixel(20, 27))
                Assert.NotEqual(Color.Purple.ToArgb(), bmp.GetPixel(150, 45).ToArgb())
                Assert.True(Tiene(bmp, New Rectangle(50, 2, 150, 25), Color.Red))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ShadowPanel_draws_a_rounded_base_over_a_shadow()
        Using f As New Form With {.BackColor = Color.White}, p As New SYDENEX.UI_ShadowPanel With {.BaseColor = Color.Orange, .Radius = 10, .ShadowShift = 10, .ShadowDepth = 255, .Size = New Size(150, 120)}
            f.Controls.Add(p)
            Using bmp = Raton.Dibujar(p)
                Raton.Igual(Color.Orange, bmp.GetPixel(75, 60))
                Assert.NotEqual(Color.Orange.ToArgb(), bmp.GetPixel(11, 11).ToArgb())   ' the rounded corner
                Dim sombra = bmp.GetPixel(75, 112)                                    ' below the base
                Assert.True(sombra.R < 250, $"shadow below the base, saw {sombra}")
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub LabelTransparent_shows_what_lies_behind_it_tinted_with_its_text_over_it()
        Using f As New Form, fondo As New Panel With {.BackColor = Color.Red, .Bounds = New Rectangle(0, 0, 200, 60)},
              l As New SYDENEX.UI_LabelTransparent With {.Bounds = New Rectangle(10, 10, 150, 30), .Text = "HOLA", .ForeColor = Color.White, .UseTransfarantBackground = True}
            f.Controls.Add(l)
            f.Controls.Add(fondo)
            Using bmp = Raton.Dibujar(l)
                Cerca(Color.FromArgb(205, 0, 0), bmp.GetPixel(140, 5))   ' red under black at alpha 50
                Assert.True(Tiene(bmp, New Rectangle(0, 0, 150, 30), Color.White))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Calendar_shows_today_in_Spanish_and_marks_its_day()
        Using f As New Form With {.Size = New Size(400, 560)}, c As New SYDENEX.UI_Calendar
            f.Controls.Add(c)
            f.Show()
            Dim hasta = Now.AddMilliseconds(1300)
            Do While Now < hasta
                Application.DoEvents()
                Threading.Thread.Sleep(10)
            Loop
            Dim todos As New List(Of Control)
            Dim juntar As Action(Of Control) = Sub(p)
                                                   For Each h As Control In p.Controls
                                                       todos.Add(h)
                                                       juntar(h)
                                                   Next
                                               End Sub
            juntar(c)
            Dim textos = todos.Select(Function(h) h.Text).ToList()
            Dim es = Globalization.CultureInfo.GetCultureInfo("es-ES").DateTimeFormat
            Assert.Contains(Now.Day.ToString(), textos)
            Assert.Contains(Now.Year.ToString(), textos)
            Assert.Contains(StrConv(es.GetMonthName(Now.Month), VbStrConv.ProperCase), textos)
            Assert.Contains(StrConv(es.GetDayName(Now.DayOfWeek), VbStrConv.ProperCase), textos)
            Dim hoy = todos.OfType(Of Button)().Where(Function(b) b.Text = Now.Day.ToString("00") AndAlso b.BackColor <> Color.Transparent)
            Assert.Single(hoy)
        End Using
    End Sub

    <Fact>
    Public Sub Calendar_clock_says_pm_from_noon_on()
        Using f As New Form With {.Size = New Size(400, 560)}, c As New SYDENEX.UI_Calendar With {.TitleFormat = SYDENEX.UI_Calendar.TextHora.Hour}
            f.Controls.Add(c)
            f.Show()
            Raton.Esperar(1300)   ' the clock is written on the one-second tick
            Dim sufijo = If(Now.Hour >= 12, " p.m.", " a.m."), hora = Now.ToString("hh:")
            Dim relojes = c.Controls.Cast(Of Control)().SelectMany(Function(h) h.Controls.Cast(Of Control)().Append(h)).Where(Function(h) h.Text.StartsWith(hora)).ToList()
            Assert.Equal(2, relojes.Count)   ' the lower panel's clock and the title
            Assert.All(relojes, Sub(h) Assert.EndsWith(sufijo, h.Text))
        End Using
    End Sub
End Class
