Imports Recepcion_Documentos_QUALEFEN.Funcionesdb
Imports Bunifu

Partial Public Class Recepcion_Documentos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The signature matches EventHandler, so this method can be attached to the form's Load event.
    ''' </summary>
    Private Sub Crear_Actividades_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Conectardb()

        ' A Transparent BackColor shows the parent's background. Re-parenting the label onto
        ' logo_titulo makes it draw over the logo image instead of the form's background.
        Label1.Parent = logo_titulo
        ' This must come after the Parent change. Otherwise the transparency would show the form's
        ' background behind the label.
        Label1.BackColor = Color.Transparent

        ' Same re-parenting as Label1, so LabelRadicado also appears over the logo without an
        ' opaque box.
        LabelRadicado.Parent = logo_titulo
        LabelRadicado.BackColor = Color.Transparent

        ' This runs last, after the connection call and after the labels are placed.
        inicio()

    End Sub

End Class
