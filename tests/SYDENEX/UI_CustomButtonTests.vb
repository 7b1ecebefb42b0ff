Public Class UI_CustomButtonTests
    <Fact>
    Public Sub Click_raises_Click_and_the_fill_follows_hover_and_press()
        Using f As New Form, b As New SYDENEX.UI_CustomButton With {.BackgroundColor = Color.ForestGreen, .HoverBackgroundColor = Color.Green, .ClickBackColor = Color.FromArgb(195, 195, 195), .ButtonText = "COMPRAR UNA LICENCIA", .ButtonStyle = SYDENEX.UI_CustomButton.Style.MaterialRounded, .ImagePosition = SYDENEX.UI_CustomButton.imgPosition.Left, .CornerRadius = 5, .Size = New Size(225, 41)}
            f.Controls.Add(b)
            Dim clics = 0
            AddHandler b.Click, Sub() clics += 1
            Using bmp = Raton.Dibujar(b)
                Raton.Igual(Color.ForestGreen, bmp.GetPixel(4, 20))
                ' Rounded: the very corner is not filled.
                Assert.NotEqual(Color.ForestGreen.ToArgb(), bmp.GetPixel(0, 0).ToArgb())
            End Using
            Raton.Llamar(b, "OnMouseEnter", EventArgs.Empty)
            Using bmp = Raton.Dibujar(b)
                Raton.Igual(Color.Green, bmp.GetPixel(4, 20))
            End Using
            Raton.Llamar(b, "OnMouseDown", Raton.Izquierdo(20, 20))
            Using bmp = Raton.Dibujar(b)
                Raton.Igual(Color.FromArgb(195, 195, 195), bmp.GetPixel(4, 20))
            End Using
            Raton.Llamar(b, "OnMouseUp", Raton.Izquierdo(20, 20))
            Raton.Llamar(b, "OnClick", EventArgs.Empty)
            Assert.Equal(1, clics)
            Raton.Llamar(b, "OnMouseLeave", EventArgs.Empty)
            Using bmp = Raton.Dibujar(b)
                Raton.Igual(Color.ForestGreen, bmp.GetPixel(4, 20))
            End Using
        End Using
    End Sub
End Class
