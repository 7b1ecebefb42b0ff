Namespace Recepcion

    ''' <summary>
    ''' While alive, closes every message box (MsgBox) the code under test opens, from a timer that
    ''' ticks inside the box's modal loop, and keeps the texts they showed in Mensajes.
    ''' </summary>
    Public NotInheritable Class Dialogos
        Implements IDisposable

        Public ReadOnly Mensajes As New List(Of String)
        Private WithEvents reloj As New Timer With {.Interval = 50, .Enabled = True}

        Private Sub reloj_Tick(sender As Object, e As EventArgs) Handles reloj.Tick
            For Each caja In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                Mensajes.Add(caja.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(caja))
                caja.Close()
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            reloj.Dispose()
        End Sub

    End Class

End Namespace
