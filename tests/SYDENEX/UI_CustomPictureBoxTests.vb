Public Class UI_CustomPictureBoxTests
    Private Shared Function Rojo() As Bitmap
        Dim bmp As New Bitmap(10, 10)
        Using g = Graphics.FromImage(bmp)
            g.Clear(Color.Red)
        End Using
        Return bmp
    End Function

    <Fact>
    Public Sub FilterAlpha_takes_0_to_255_and_refuses_the_rest_keeping_its_value()
        Using p As New SYDENEX.UI_CustomPictureBox
            p.FilterAlpha = 200
            p.FilterAlpha = 0
            p.FilterAlpha = 255
            Assert.Throws(Of ArgumentOutOfRangeException)(Sub() p.FilterAlpha = 256)
            Assert.Throws(Of ArgumentOutOfRangeException)(Sub() p.FilterAlpha = -1)
            Assert.Equal(255, p.FilterAlpha)
        End Using
    End Sub

    <Fact>
    Public Sub Elipse_clips_the_image_and_Filter_tints_it_at_FilterAlpha()
        Using f As New Form With {.BackColor = Color.White}, img = Rojo(), p As New SYDENEX.UI_CustomPictureBox With {.Image = img, .Size = New Size(70, 70), .Filter = False}
            f.Controls.Add(p)
            p.Elipse = True
            Using bmp = Raton.Dibujar(p)
                Raton.Igual(Color.Red, bmp.GetPixel(35, 35))
                Assert.NotEqual(Color.Red.ToArgb(), bmp.GetPixel(2, 2).ToArgb())
            End Using
            p.Elipse = False
            Using bmp = Raton.Dibujar(p)
                Raton.Igual(Color.Red, bmp.GetPixel(2, 2))
            End Using
            p.GradiantLeft = Color.Blue
            p.GradiantRight = Color.Blue
            p.Filter = True
            p.FilterAlpha = 255
            Using bmp = Raton.Dibujar(p)
                Raton.Igual(Color.Blue, bmp.GetPixel(35, 35))
            End Using
            p.FilterAlpha = 128
            Using bmp = Raton.Dibujar(p)
                Dim c = bmp.GetPixel(35, 35)
                Assert.InRange(CInt(c.R), 110, 145)
                Assert.InRange(CInt(c.B), 110, 145)
            End Using
        End Using
    End Sub
End Class
