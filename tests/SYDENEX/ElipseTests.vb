Public Class ElipseTests
    <Fact>
    Public Sub Apply_cuts_a_rounded_region_of_the_control_size()
        Using p As New Panel With {.Size = New Size(120, 60)}
            SYDENEX.Elipse.Apply(p, 30)
            Assert.NotNull(p.Region)
            Using g = p.CreateGraphics()
                Assert.Equal(New Rectangle(0, 0, 120, 60), Rectangle.Round(p.Region.GetBounds(g)))
            End Using
            Assert.True(p.Region.IsVisible(60, 30))
            Assert.False(p.Region.IsVisible(1, 1))
            Assert.False(p.Region.IsVisible(118, 58))
        End Using
    End Sub
End Class
