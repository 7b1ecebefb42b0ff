' SYDENEX controls hosted on a form, set up as a user of the library would, then drawn.
Public Class ControlsTests

    ' Shows the form and takes the control from the screen, children and all, as a user sees it
    ' (Mono's DrawToBitmap paints the control alone).
    Private Shared Function Pantalla(f As Form, c As Control) As Bitmap
        f.StartPosition = FormStartPosition.Manual
        f.Location = New Point(0, 0)
        f.Show()
        For i = 1 To 20
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Next
        f.Refresh()
        Application.DoEvents()
        Dim bmp As New Bitmap(c.Width, c.Height)
        Using g = Graphics.FromImage(bmp)
            g.CopyFromScreen(c.PointToScreen(Point.Empty), Point.Empty, c.Size)
        End Using
        Return bmp
    End Function

    Private Shared Sub Cerca(esperado As Color, visto As Color)
        Assert.True(Math.Abs(CInt(esperado.R) - visto.R) < 12 AndAlso Math.Abs(CInt(esperado.G) - visto.G) < 12 AndAlso Math.Abs(CInt(esperado.B) - visto.B) < 12,
                    $"expected about {esperado}, saw {visto}")
    End Sub

    <Fact>
    Public Sub Banner_draws_its_ribbon_and_text()
        Using f As New Form, b As New SYDENEX.UI_Banner With {.Text = "HOLA", .Size = New Size(200, 40), .BannerColor = Color.Red, .BorderColor = Color.Red}
            f.Controls.Add(b)
            Using bmp = Pantalla(f, b)
                Cerca(Color.Red, bmp.GetPixel(40, 5))          ' the flat top of the ribbon
                Assert.NotEqual(Color.Red.ToArgb(), bmp.GetPixel(2, 2).ToArgb())   ' cut away beside the pointed end
                Dim letras = 0
                For x = 80 To 120
                    For y = 10 To 30
                        If bmp.GetPixel(x, y).R > 200 AndAlso bmp.GetPixel(x, y).G > 200 Then letras += 1
                    Next
                Next
                Assert.True(letras > 20, "the white caption is drawn in the middle")
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub CirclePictureBox_shows_the_default_picture_in_a_circle()
        Using f As New Form With {.BackColor = Color.Black}, p As New SYDENEX.UI_CirclePictureBox With {.Size = New Size(100, 100), .Filter = False}
            f.Controls.Add(p)
            Using bmp = Pantalla(f, p)
                Cerca(Color.FromArgb(138, 143, 152), bmp.GetPixel(50, 38))   ' the figure's head
                Cerca(Color.FromArgb(218, 220, 224), bmp.GetPixel(20, 45))   ' its light ground
                Assert.NotEqual(Color.FromArgb(218, 220, 224).ToArgb(), bmp.GetPixel(3, 3).ToArgb())   ' outside the circle
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Range_fills_as_many_stars_as_its_value()
        Using f As New Form, r As New SYDENEX.UI_Range
            f.Controls.Add(r)
            r.Value = 3
            Using bmp = Pantalla(f, r)
                Dim lleno = bmp.GetPixel(12, 12), vacio = bmp.GetPixel(4 * 25 + 12, 12)
                Assert.NotEqual(lleno.ToArgb(), vacio.ToArgb())
                Assert.Equal(lleno.ToArgb(), bmp.GetPixel(2 * 25 + 12, 12).ToArgb())
                Assert.Equal(vacio.ToArgb(), bmp.GetPixel(3 * 25 + 12, 12).ToArgb())
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub CustomDateTimePicker_draws_a_rounded_box_with_the_date()
        Using f As New Form With {.BackColor = Color.White}, d As New SYDENEX.UI_CustomDateTimePicker With {.Size = New Size(250, 30), .SolidColor = Color.Indigo, .LineColor = Color.Indigo}
            f.Controls.Add(d)
            Using bmp = Pantalla(f, d)
                Cerca(Color.Indigo, bmp.GetPixel(125, 3))
                Cerca(Color.White, bmp.GetPixel(1, 1))           ' the rounded corner shows the form
                Assert.False(String.IsNullOrEmpty(d.Text))
                Assert.Equal(d.Controls.OfType(Of DateTimePicker).Single().Text, d.Text)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub TitleBanner_writes_its_title_in_Roboto()
        Using f As New Form With {.Text = "Recepción", .Size = New Size(400, 300)}, t As New SYDENEX.UI_TitleBanner
            f.Controls.Add(t)
            t.ParentControl = f
            Assert.StartsWith("Roboto", t.Font.FontFamily.Name)
            Assert.Equal(15.0F, t.Font.Size)
            Using bmp = Pantalla(f, t)
                Cerca(Color.FromArgb(80, 142, 245), bmp.GetPixel(200, 30))
                Dim cerrar = t.GetChildAtPoint(New Point(t.Width - 12, 12))
                Cerca(Color.FromArgb(80, 142, 245), bmp.GetPixel(cerrar.Left + 1, cerrar.Top + 1))   ' the caption icons sit on it
            End Using
        End Using
    End Sub
End Class
