Public Class UI_GradiantCardTests
    <Fact>
    Public Sub The_card_draws_its_picture_round_at_the_left()
        Dim img As New Bitmap(20, 20)
        Using g = Graphics.FromImage(img)
            g.Clear(Color.Red)
        End Using
        Using f As New Form, card As New SYDENEX.UI_GradiantCard With {.Image = img, .SolidColor = Color.DarkGray}
            f.Controls.Add(card)
            f.Show()
            Using bmp = Raton.DibujarConHijos(card)
                ' The 70 x 70 picture sits at (5, 5): red in its middle, card colour in the corner
                ' of its square that the ellipse leaves out.
                Raton.Igual(Color.Red, bmp.GetPixel(40, 40))
                Raton.Igual(Color.Red, bmp.GetPixel(40, 8))
                Raton.Igual(Color.DarkGray, bmp.GetPixel(7, 7))
            End Using
        End Using
        img.Dispose()
    End Sub
End Class
