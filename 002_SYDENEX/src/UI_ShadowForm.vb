''' <summary>
''' Shadow for a borderless form: a separate borderless window, Profundidad pixels larger than the
''' form on every side and cut to the ring around it, that shades from dark at the form's edge to
''' light outside. It follows the form's position, size and visibility and closes with it.
''' </summary>
Public Class UI_ShadowForm
    Inherits Form

    Private WithEvents Destino As Form
    Private Const Profundidad As Integer = 10           'ANCHO DE LA SOMBRA
    Private Minimizada As Boolean                       'OCULTA PORQUE EL FORMULARIO SE MINIMIZO
    Private Mostrada As Boolean                         'YA SE LLAMO A SHOW

    Public Sub New(ByVal target As Form)
        Destino = target
        FormBorderStyle = FormBorderStyle.None
        ShowInTaskbar = False
        StartPosition = FormStartPosition.Manual
        BackColor = Color.Black
        Opacity = 0.5
        TopMost = target.TopMost
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw, True)
        Seguir()
    End Sub

    Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Places the window around the form and cuts the form's own rectangle out of it, so the
    ''' shadow never covers the form.
    ''' </summary>
    Private Sub Seguir()
        If Destino Is Nothing OrElse Destino.IsDisposed Then Return
        Bounds = Rectangle.Inflate(Destino.Bounds, Profundidad, Profundidad)
        Dim anillo As New Region(New Rectangle(0, 0, Width, Height))
        anillo.Exclude(New Rectangle(Profundidad, Profundidad, Destino.Width, Destino.Height))
        Region = anillo
        Invalidate()
    End Sub

    Private Sub Destino_Cambio(ByVal sender As Object, ByVal e As EventArgs) Handles Destino.Move, Destino.Resize
        ' A minimised form has no shadow; it comes back with the form.
        If Destino.WindowState = FormWindowState.Minimized Then
            If Visible Then Minimizada = True : Hide()
        Else
            Seguir()
            If Minimizada Then Minimizada = False : Show()
        End If
    End Sub

    ''' <summary>
    ''' Once shown, the shadow puts the form back above itself: where the window system ignores
    ''' the cut-out region, the form then still covers the middle of the shadow.
    ''' </summary>
    Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
        MyBase.OnVisibleChanged(e)
        If Visible Then
            Mostrada = True
            If Destino IsNot Nothing AndAlso Destino.Visible Then Destino.BringToFront()
        End If
    End Sub

    Private Sub Destino_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Destino.VisibleChanged
        If Not Mostrada Then Return
        If Destino.Visible Then
            Seguir()
            Show()
            Destino.BringToFront()
        Else
            Hide()
        End If
    End Sub

    Private Sub Destino_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Destino.Shown
        If Visible Then Destino.BringToFront()
    End Sub

    Private Sub Destino_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Destino.FormClosed
        Close()
    End Sub

    Private Sub Destino_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles Destino.Disposed
        If Not IsDisposed Then Close()
    End Sub

    ''' <summary>
    ''' Rings from the outside in, each darker than the last, so the shade deepens towards the form.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim g As Graphics = e.Graphics
        For i As Integer = 0 To Profundidad - 1
            Dim tono As Integer = 230 - CInt(200 * (i + 1) / Profundidad)
            Using p As New Pen(Color.FromArgb(tono, tono, tono))
                g.DrawRectangle(p, i, i, Width - 1 - 2 * i, Height - 1 - 2 * i)
            End Using
        Next
    End Sub
End Class
