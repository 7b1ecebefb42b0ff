Public Class UI_ShadowFormTests
    <Fact>
    Public Sub The_shadow_rings_the_form_and_follows_its_move_visibility_and_close()
        Dim f As New Form With {.FormBorderStyle = FormBorderStyle.None, .StartPosition = FormStartPosition.Manual, .Bounds = New Rectangle(100, 100, 200, 150), .ShowInTaskbar = False}
        Dim sombra As New SYDENEX.UI_ShadowForm(f)
        Try
            f.Show()
            sombra.Show()
            Application.DoEvents()
            Assert.Equal(New Rectangle(90, 90, 220, 170), sombra.Bounds)
            ' Cut to the ring: the form's own area is not part of the shadow window.
            Using g = sombra.CreateGraphics()
                Assert.False(sombra.Region.IsVisible(New Point(110, 85), g))
                Assert.True(sombra.Region.IsVisible(New Point(3, 3), g))
            End Using
            f.Location = New Point(300, 200)
            Application.DoEvents()
            Assert.Equal(New Rectangle(290, 190, 220, 170), sombra.Bounds)
            f.Hide()
            Assert.False(sombra.Visible)
            f.Show()
            Assert.True(sombra.Visible)
            f.Close()
            Application.DoEvents()
            Assert.True(sombra.IsDisposed)
        Finally
            f.Dispose()
            sombra.Dispose()
        End Try
    End Sub
End Class
