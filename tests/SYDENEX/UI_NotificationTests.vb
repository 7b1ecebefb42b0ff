Public Class UI_NotificationTests
    <Fact>
    Public Sub EnabledNoti_slides_Noti_in_with_its_title_text_and_picture()
        Using foto As New Bitmap(16, 16), n As New SYDENEX.UI_Notification With {
                .TitleText = "Radicado", .Text = "Documento recibido", .Image = foto, .SoundEnabled = False}
            n.EnabledNoti = True
            Dim noti As SYDENEX.Noti = Nothing
            For i = 1 To 200
                Raton.Esperar(10)
                noti = Application.OpenForms.OfType(Of SYDENEX.Noti)().SingleOrDefault()
                If noti IsNot Nothing Then Exit For
            Next
            Assert.NotNull(noti)
            Try
                Dim fin = Screen.PrimaryScreen.WorkingArea.Width - (noti.Width - 2)
                Assert.True(noti.Left > fin, "starts off to the right")
                Assert.Equal("Radicado", noti.Label1.Text)
                Assert.Equal("Documento recibido", noti.Label2.Text)
                Assert.Same(foto, noti.UI_CustomPictureBox1.Image)
                Raton.Esperar(1300)
                Assert.True(noti.Visible, "still shown after the slide")
                Assert.Equal(fin, noti.Left)
            Finally
                noti.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub CloseInterval_zero_still_shows_Noti_and_it_closes_itself()
        Using n As New SYDENEX.UI_Notification With {.SoundEnabled = False, .CloseInterval = 0}
            n.EnabledNoti = True
            Raton.Esperar(Function() Application.OpenForms.OfType(Of SYDENEX.Noti)().Any())
            Dim noti = Application.OpenForms.OfType(Of SYDENEX.Noti)().SingleOrDefault()
            Assert.NotNull(noti)
            Raton.Esperar(Function() noti.IsDisposed)
            Assert.True(noti.IsDisposed, "closed after a second")
        End Using
    End Sub
End Class
