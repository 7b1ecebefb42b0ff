' On load, calls Conectardb, overlays both labels on logo_titulo, then runs inicio.
Imports Recepcion_Documentos_QUALEFEN.Funcionesdb

Partial Public Class Recepcion_Documentos
    Inherits System.Windows.Forms.Form

    Private Sub Recepcion_Documentos_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Conectardb()

        ' WinForms transparency shows the parent's painting, so reparenting lets the logo show
        ' through.
        Label1.Parent = logo_titulo
        Label1.BackColor = Color.Transparent

        LabelRadicado.Parent = logo_titulo
        LabelRadicado.BackColor = Color.Transparent

        inicio()

    End Sub

End Class
