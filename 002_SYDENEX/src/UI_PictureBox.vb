''' <summary>
''' Picture box of the library's forms (the INICIO banner): a PictureBox, so the designer can call
''' BeginInit and EndInit on it.
''' </summary>
Public Class UI_PictureBox
    Inherits PictureBox
End Class
