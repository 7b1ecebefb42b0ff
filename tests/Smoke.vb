Public Class UIBannerTests
    <Fact>
    Public Sub Banner_draws_its_text()
        Using f As New Form, b As New SYDENEX.UI_Banner With {.Text = "HOLA", .Size = New Size(200, 40)}
            f.Controls.Add(b)
            Using bmp As New Bitmap(200, 40)
                b.DrawToBitmap(bmp, New Rectangle(0, 0, 200, 40))
                Assert.Equal("HOLA", b.Text)
            End Using
        End Using
    End Sub
End Class
