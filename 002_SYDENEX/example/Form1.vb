''' <summary>
''' One of each SYDENEX control. The button sends the text box's text as a notification, the
''' keyboard button types into that text box, the card zooms while the pointer is on it and the
''' form keeps rounded corners.
''' </summary>
Public Class Form1
    Private zoom As New SYDENEX.Styles

    Private Sub Form1_Resize(sender As Object, e As EventArgs) Handles MyBase.Load, MyBase.Resize
        SYDENEX.Elipse.Apply(Me, 20)
    End Sub

    Private Sub UI_ButtonMaterial1_Click(sender As Object, e As EventArgs) Handles UI_ButtonMaterial1.Click
        UI_Notification1.Text = TextBox1.Text
        UI_Notification1.EnabledNoti = True
    End Sub

    Private Sub UI_GradiantCard1_MouseEnter(sender As Object, e As EventArgs) Handles UI_GradiantCard1.MouseEnter
        zoom.ZoomIn(UI_GradiantCard1, 6)
    End Sub

    Private Sub UI_GradiantCard1_MouseLeave(sender As Object, e As EventArgs) Handles UI_GradiantCard1.MouseLeave
        zoom.ZoomOut(UI_GradiantCard1)
    End Sub
End Class
