''' <summary>
''' The program's main window (see My Project\Application.Designer.vb): an MDI container that opens
''' Recepcion_Documentos as its child; Visor_PDF opens inside it too.
''' </summary>
Public Class Formulario_principal

    Private Sub Formulario_principal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim recepcion As New Recepcion_Documentos
        recepcion.MdiParent = Me
        recepcion.Show()
    End Sub

End Class
