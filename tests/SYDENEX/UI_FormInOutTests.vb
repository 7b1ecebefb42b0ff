Public Class UI_FormInOutTests
    <Fact>
    Public Sub ShowForm_fades_the_form_in_and_HideForm_fades_it_out_and_hides_it()
        Using f As New Form, inout As New SYDENEX.UI_FormInOut With {.Form = f, .Interval = 5}
            inout.ShowForm()
            Assert.True(f.Visible)
            Assert.True(f.Opacity < 1)
            Raton.Esperar(Function() f.Opacity >= 1)
            Assert.Equal(1.0, f.Opacity)
            inout.HideForm()
            Raton.Esperar(Function() Not f.Visible)
            Assert.False(f.Visible)
            ' Hidden with its opacity back, so a plain Show() later is not invisible.
            Assert.Equal(1.0, f.Opacity)
        End Using
    End Sub
End Class
