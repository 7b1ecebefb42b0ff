''' <summary>
''' Shows archivo_PDF inside the main window. Closing it resets ver_archivo and deletes the file when
''' it was a temporary copy (borrar_archivo = 1 when it opened).
''' </summary>
Public Class Visor_PDF

    Private archivo As String
    Private temporal As Integer

    Private Sub Visor_PDF_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        archivo = archivo_PDF
        temporal = borrar_archivo
        Visor.LoadFile(archivo)
    End Sub

    Private Sub Visor_PDF_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ver_archivo = 0
        If temporal = 1 Then
            System.IO.File.Delete(archivo)
        End If
    End Sub

End Class
