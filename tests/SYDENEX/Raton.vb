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

    ''' <summary>
    ''' The user presses the left button at desde (a screen point), moves dx, dy in two steps and lets go.
    ''' </summary>
    Friend Sub Arrastrar(ByVal desde As Point, ByVal dx As Integer, ByVal dy As Integer)
        Usuario($"mousemove {desde.X} {desde.Y} mousedown 1 sleep 0.3 mousemove {desde.X + dx \ 2} {desde.Y + dy \ 2} sleep 0.3 mousemove {desde.X + dx} {desde.Y + dy} sleep 0.3 mouseup 1")
    End Sub

    ''' <summary>
    ''' Runs the user's pointer steps with xdotool on the X display; the form's messages are handled
    ''' meanwhile and for 300 ms after.
    ''' </summary>
    Friend Sub Usuario(ByVal pasos As String)
        Using usuario = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("xdotool", pasos) With {.UseShellExecute = False})
            Esperar(Function() usuario.HasExited)
        End Using
        Esperar(300)
    End Sub

    ''' <summary>Handles the forms' messages for ms milliseconds, as a running program does.</summary>
    Friend Sub Esperar(ByVal ms As Integer)
        Dim fin = Now.AddMilliseconds(ms)
        Esperar(Function() Now >= fin)
    End Sub

    ''' <summary>Handles the forms' messages until hasta() holds, for 5 seconds at most.</summary>
    Friend Sub Esperar(ByVal hasta As Func(Of Boolean))
        Dim fin = Now.AddSeconds(5)
        Do While Not hasta() AndAlso Now < fin
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop
    End Sub

    Friend Sub Igual(ByVal esperado As Color, ByVal visto As Color)
        Assert.Equal(esperado.ToArgb(), visto.ToArgb())
    End Sub
End Module
