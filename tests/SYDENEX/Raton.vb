''' <summary>
''' Raises a control's protected mouse and click handlers, as the window system does when the user
''' moves, presses and clicks.
''' </summary>
Friend Module Raton
    Friend Sub Llamar(ByVal c As Control, ByVal metodo As String, ByVal e As EventArgs)
        Dim m = c.GetType().GetMethod(metodo, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {e.GetType()}, Nothing)
        m.Invoke(c, {e})
    End Sub

    Friend Function Izquierdo(ByVal x As Integer, ByVal y As Integer) As MouseEventArgs
        Return New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)
    End Function

    Friend Function Dibujar(ByVal c As Control) As Bitmap
        Dim bmp As New Bitmap(c.Width, c.Height)
        c.DrawToBitmap(bmp, New Rectangle(0, 0, c.Width, c.Height))
        Return bmp
    End Function

    ''' <summary>
    ''' Draws the control and, over it, its visible children from the back one to the front one,
    ''' as the screen shows them (Mono's DrawToBitmap draws the control alone).
    ''' </summary>
    Friend Function DibujarConHijos(ByVal c As Control) As Bitmap
        Dim bmp = Dibujar(c)
        Using g = Graphics.FromImage(bmp)
            For i = c.Controls.Count - 1 To 0 Step -1
                Dim h = c.Controls(i)
                If h.Visible AndAlso h.Width > 0 AndAlso h.Height > 0 Then
                    Using hb = DibujarConHijos(h)
                        g.DrawImageUnscaled(hb, h.Location)
                    End Using
                End If
            Next
        End Using
        Return bmp
    End Function

    Friend Sub Igual(ByVal esperado As Color, ByVal visto As Color)
        Assert.Equal(esperado.ToArgb(), visto.ToArgb())
    End Sub
End Module
