''' <summary>
''' Shows and hides a form with a fade.
'''   Form      the form it shows and hides.
'''   Interval  milliseconds between two steps of the fade (10 steps, each 0.1 of opacity).
'''   ShowForm  shows Form at opacity 0 and raises it to 1.
'''   HideForm  lowers Form to opacity 0, then hides it and puts its opacity back to 1.
''' </summary>
Public Class UI_FormInOut
    Inherits System.ComponentModel.Component

    Private WithEvents Reloj As New Timer With {.Interval = 5}
    Private _Form As Form
    Private Entrando As Boolean           'TRUE MIENTRAS APARECE, FALSE MIENTRAS DESAPARECE

    Public Sub New()
    End Sub

    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        container.Add(Me)
    End Sub

    <System.ComponentModel.Category("Controls UI Properties")>
    Public Property Form As Form
        Get
            Return _Form
        End Get
        Set(ByVal value As Form)
            _Form = value
        End Set
    End Property

    <System.ComponentModel.Category("Controls UI Properties")>
    Public Property Interval As Integer
        Get
            Return Reloj.Interval
        End Get
        Set(ByVal value As Integer)
            Reloj.Interval = value
        End Set
    End Property

    Public Sub ShowForm()
        If _Form Is Nothing Then Return
        Entrando = True
        If Not _Form.Visible Then _Form.Opacity = 0
        _Form.Show()
        Reloj.Start()
    End Sub

    Public Sub HideForm()
        If _Form Is Nothing OrElse Not _Form.Visible Then Return
        Entrando = False
        Reloj.Start()
    End Sub

    Private Sub Reloj_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Reloj.Tick
        If _Form Is Nothing OrElse _Form.IsDisposed Then
            Reloj.Stop()
            Return
        End If
        If Entrando Then
            _Form.Opacity = Math.Min(1, _Form.Opacity + 0.1)
            If _Form.Opacity >= 1 Then Reloj.Stop()
        Else
            _Form.Opacity = Math.Max(0, _Form.Opacity - 0.1)
            If _Form.Opacity <= 0 Then
                Reloj.Stop()
                _Form.Hide()
                _Form.Opacity = 1
            End If
        End If
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then Reloj.Dispose()
        MyBase.Dispose(disposing)
    End Sub
End Class
