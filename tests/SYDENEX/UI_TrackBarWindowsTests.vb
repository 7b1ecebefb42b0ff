Public Class UI_TrackBarWindowsTests
    Private Shared Function Burbuja() As SYDENEX.NumeroTraackBar
        Return Application.OpenForms.OfType(Of SYDENEX.NumeroTraackBar)().FirstOrDefault()
    End Function

    <Fact>
    Public Sub Dragging_the_thumb_shows_the_value_in_the_bubble_and_letting_go_closes_it()
        Using f As New Form, tb As New SYDENEX.UI_TrackBarWindows
            f.Controls.Add(tb)
            f.Show()
            ' 280 wide, value 5 of 10: the thumb is around x 140.
            Raton.Llamar(tb, "OnMouseDown", Raton.Izquierdo(140, 12))
            Raton.Llamar(tb, "OnMouseMove", Raton.Izquierdo(217, 12))
            Assert.Equal(8, tb.Value)
            Dim b = Burbuja()
            Assert.NotNull(b)
            Assert.True(b.Visible)
            Assert.Equal("8", b.Label1.Text)
            Assert.Equal(New Size(20, 30), b.Size)
            ' Two digits widen the bubble.
            Raton.Llamar(tb, "OnMouseMove", Raton.Izquierdo(300, 12))
            Assert.Equal("10", b.Label1.Text)
            Assert.Equal(New Size(30, 30), b.Size)
            Raton.Llamar(tb, "OnMouseUp", Raton.Izquierdo(300, 12))
            Raton.Llamar(tb, "OnMouseMove", Raton.Izquierdo(250, 12))
            Assert.Null(Burbuja())
            Assert.Equal(10, tb.Value)
        End Using
    End Sub
End Class
