''' <summary>
''' Moves an Integer property of a control, found by name, from one value to another along an easing
''' curve. A UI-thread timer drives it, so the control is only touched on its own thread.
''' </summary>
Public Class UI_Animation

    Public Enum TypeTransition
        easeInOutElastic
    End Enum

    Private WithEvents Reloj As New Timer With {.Interval = 15}
    Private ReadOnly Tiempo As New Stopwatch
    Private Objetivo As Control
    Private Propiedad As Reflection.PropertyInfo
    Private Desde, Hasta, Duracion As Integer

    ''' <summary>
    ''' Starts at fromValue at once and ends exactly at toValue after durationMs milliseconds.
    ''' </summary>
    Public Sub Transition(ByVal target As Control, ByVal propertyName As String, ByVal type As TypeTransition, ByVal fromValue As Integer, ByVal toValue As Integer, ByVal durationMs As Integer)
        Reloj.Stop()
        Objetivo = target
        Propiedad = target.GetType().GetProperty(propertyName)
        Desde = fromValue
        Hasta = toValue
        Duracion = durationMs
        Propiedad.SetValue(Objetivo, fromValue, Nothing)
        Tiempo.Restart()
        Reloj.Start()
    End Sub

    Private Sub Reloj_Tick(sender As Object, e As EventArgs) Handles Reloj.Tick
        If Objetivo.IsDisposed Then
            Reloj.Stop()
            Return
        End If
        Dim t As Double = Tiempo.ElapsedMilliseconds
        If t >= Duracion Then
            Reloj.Stop()
            Propiedad.SetValue(Objetivo, Hasta, Nothing)
        Else
            Propiedad.SetValue(Objetivo, CInt(Math.Round(Valor(t))), Nothing)
        End If
    End Sub

    ''' <summary>
    ''' The value at t ms on the easeInOutElastic curve (the only type): it swings around the start,
    ''' crosses over at half time and swings around Hasta before settling there.
    ''' </summary>
    Private Function Valor(ByVal t As Double) As Double
        Dim b As Double = Desde, c As Double = Hasta - Desde, d As Double = Duracion
        Dim p As Double = d * (0.3 * 1.5)
        Dim s As Double = p / 4
        t = t / (d / 2) - 1
        If t < 0 Then
            Return -0.5 * (c * Math.Pow(2, 10 * t) * Math.Sin((t * d - s) * (2 * Math.PI) / p)) + b
        End If
        Return c * Math.Pow(2, -10 * t) * Math.Sin((t * d - s) * (2 * Math.PI) / p) * 0.5 + c + b
    End Function
End Class
