''' <summary>
''' What each control of the example form does for a user, through the control's own handlers.
''' </summary>
Public Class ControlJobsTests
    <Fact>
    Public Sub ButtonWindows_maximize_restore_minimize_and_close_the_form()
        Dim f As New Form With {.StartPosition = FormStartPosition.Manual, .Bounds = New Rectangle(30, 40, 400, 300)}
        Dim botones = {SYDENEX.UI_ButtonWindows.ModeButton.Close, SYDENEX.UI_ButtonWindows.ModeButton.Maximize, SYDENEX.UI_ButtonWindows.ModeButton.Minimize}.Select(
            Function(m) New SYDENEX.UI_ButtonWindows With {.ParentControl = f, .TypeButton = m}).ToArray()
        f.Controls.AddRange(botones)
        Try
            Assert.Equal(FormBorderStyle.None, f.FormBorderStyle)
            ' Without a window manager (Xvfb) a shown window cannot be minimized, so this one is
            ' not shown yet.
            Raton.Llamar(botones(2), "OnClick", EventArgs.Empty)
            Assert.Equal(FormWindowState.Minimized, f.WindowState)
            f.WindowState = FormWindowState.Normal
            f.Show()
            Assert.Equal(New Point(400 - 80, 0), botones(1).Location)
            Raton.Llamar(botones(1), "OnClick", EventArgs.Empty)
            Assert.Equal(Screen.PrimaryScreen.Bounds, f.Bounds)
            Raton.Llamar(botones(1), "OnClick", EventArgs.Empty)
            Assert.Equal(New Rectangle(30, 40, 400, 300), f.Bounds)
            Raton.Llamar(botones(0), "OnClick", EventArgs.Empty)
            Assert.True(f.IsDisposed)
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ButtonWindows_takes_a_user_control_as_ParentControl_as_the_designer_gives_it()
        Using uc As New UserControl, b As New SYDENEX.UI_ButtonWindows
            b.ParentControl = uc
            Assert.Same(uc, b.ParentControl)
        End Using
    End Sub

    <Fact>
    Public Sub DragForm_pressing_on_its_control_and_moving_the_pointer_moves_the_form()
        Using f As New Form With {.FormBorderStyle = FormBorderStyle.None, .StartPosition = FormStartPosition.Manual, .Bounds = New Rectangle(100, 100, 300, 200)},
              barra As New Panel With {.Dock = DockStyle.Top, .Height = 40}, arrastre As New SYDENEX.UI_DragForm
            f.Controls.Add(barra)
            arrastre.ParentControl = f
            arrastre.TargetControl = barra
            f.Show()
            Raton.Esperar(300)
            ' The user presses on the bar, moves 60 right and 40 down and lets go.
            Raton.Arrastrar(barra.PointToScreen(New Point(150, 20)), 60, 40)
            Assert.Equal(New Point(160, 140), f.Location)
        End Using
    End Sub

    <Fact>
    Public Sub ResizeControl_dragging_the_grip_makes_the_form_larger_and_smaller_and_its_children_follow()
        Using f As New Form With {.FormBorderStyle = FormBorderStyle.None, .StartPosition = FormStartPosition.Manual, .Bounds = New Rectangle(100, 100, 300, 200)},
              grip As New SYDENEX.UI_ResizeControl With {.Location = New Point(280, 180)}
            f.Controls.Add(grip)
            grip.TargetControl = f
            Dim cambios = 0
            AddHandler f.Resize, Sub() cambios += 1
            f.Show()
            Raton.Esperar(300)
            Raton.Arrastrar(grip.PointToScreen(New Point(10, 10)), 60, 40)
            Assert.Equal(New Rectangle(100, 100, 360, 240), f.Bounds)
            Assert.Equal(New Point(340, 220), grip.Location)
            Assert.True(cambios > 0)
            Raton.Arrastrar(grip.PointToScreen(New Point(10, 10)), -160, -90)
            Assert.Equal(New Size(200, 150), f.Size)
        End Using
    End Sub

    <Fact>
    Public Sub CheckWindows_click_toggles_Checked_and_the_switch_it_draws_without_repainting_itself()
        Using f As New Form With {.BackColor = Color.White}, c As New SYDENEX.UI_CheckWindows
            f.Controls.Add(c)
            c.ParentControl = f
            f.Show()
            Raton.Llamar(c, "OnClick", EventArgs.Empty)
            Assert.True(c.Checked)
            Using bmp = Raton.Dibujar(c)
                Raton.Igual(c.ColorActivado, bmp.GetPixel(20, 10))     ' the filled track
                Raton.Igual(Color.White, bmp.GetPixel(48, 10))          ' the knob on the right
            End Using
            Assert.Equal("Activado", c.Text.Trim())
            Raton.Llamar(c, "OnClick", EventArgs.Empty)
            Assert.False(c.Checked)
            Using bmp = Raton.Dibujar(c)
                Raton.Igual(c.ColorDesactivado, bmp.GetPixel(26, 10))  ' the knob on the left
                Raton.Igual(Color.White, bmp.GetPixel(45, 10))          ' inside the outline
            End Using
            Assert.Equal("Desactivado", c.Text.Trim())
            ' Painting must not ask for another paint, or it paints without end and nothing else on
            ' the form gets painted.
            Dim pedidas = 0
            AddHandler c.Invalidated, Sub() pedidas += 1
            Raton.Dibujar(c).Dispose()
            Assert.Equal(0, pedidas)
        End Using
    End Sub

    <Fact>
    Public Sub RadioTextBox_typing_in_the_box_reaches_Text_and_Text_reaches_the_box()
        Using f As New Form, r As New SYDENEX.UI_RadioTextBox
            f.Controls.Add(r)
            f.Show()
            Dim caja = r.Controls.OfType(Of TextBox).Single()
            Dim cambios = 0
            AddHandler r.TextChanged, Sub() cambios += 1
            caja.AppendText("Radicado 42")
            Assert.Equal("Radicado 42", r.Text)
            Assert.True(cambios > 0)
            r.Text = "Otro"
            Assert.Equal("Otro", caja.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Range_a_click_on_a_star_sets_the_rating_and_half_steps_alternate()
        Using f As New Form, r As New SYDENEX.UI_Range
            f.Controls.Add(r)
            Dim estrellas = r.Controls.OfType(Of PictureBox).OrderBy(Function(p) p.Left).ToArray()
            Raton.Llamar(estrellas(2), "OnClick", EventArgs.Empty)
            Assert.Equal(3, r.Value)
            Assert.Same(estrellas(0).BackgroundImage, estrellas(2).BackgroundImage)
            Assert.NotSame(estrellas(2).BackgroundImage, estrellas(3).BackgroundImage)
            r.ValueDuble = True
            Raton.Llamar(estrellas(2), "OnClick", EventArgs.Empty)
            Assert.Equal(5, r.Value)
            ' The third star is half full: unlike the full second one and the empty fourth.
            Assert.NotSame(estrellas(1).BackgroundImage, estrellas(2).BackgroundImage)
            Assert.NotSame(estrellas(3).BackgroundImage, estrellas(2).BackgroundImage)
            Raton.Llamar(estrellas(2), "OnClick", EventArgs.Empty)
            Assert.Equal(6, r.Value)
            Assert.Same(estrellas(1).BackgroundImage, estrellas(2).BackgroundImage)
        End Using
    End Sub

    <Fact>
    Public Sub Range_in_half_steps_a_first_click_on_a_star_gives_its_half_whatever_star_came_before()
        Using f As New Form, r As New SYDENEX.UI_Range With {.ValueDuble = True}
            f.Controls.Add(r)
            Dim estrellas = r.Controls.OfType(Of PictureBox).OrderBy(Function(p) p.Left).ToArray()
            Raton.Llamar(estrellas(2), "OnClick", EventArgs.Empty)
            Assert.Equal(5, r.Value)
            Raton.Llamar(estrellas(1), "OnClick", EventArgs.Empty)
            Assert.Equal(3, r.Value)
            Assert.NotSame(estrellas(0).BackgroundImage, estrellas(1).BackgroundImage)
        End Using
    End Sub

    <Fact>
    Public Sub Rebote_moves_the_control_diagonally_and_turns_at_every_wall_of_its_container()
        ' It moves before it looks, so it may pass a wall by one 2 px step before turning.
        Using caja As New Panel With {.Size = New Size(100, 60)}, bola As New Panel With {.Size = New Size(20, 20)}
            caja.Controls.Add(bola)
            Using r As New SYDENEX.UI_Rebote With {.AddControl = caja, .AddControlAmimation = bola}
                Dim tick = GetType(Timer).GetMethod("OnTick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                Dim paredes As New HashSet(Of String)
                For i = 1 To 200
                    Dim antes = bola.Location
                    tick.Invoke(r, {EventArgs.Empty})
                    Assert.Equal(2, Math.Abs(bola.Left - antes.X))
                    Assert.Equal(2, Math.Abs(bola.Top - antes.Y))
                    Assert.InRange(bola.Left, -2, 82)
                    Assert.InRange(bola.Top, -2, 42)
                    If bola.Left <= 0 Then paredes.Add("izquierda")
                    If bola.Left >= 80 Then paredes.Add("derecha")
                    If bola.Top <= 0 Then paredes.Add("arriba")
                    If bola.Top >= 40 Then paredes.Add("abajo")
                Next
                Assert.Equal(4, paredes.Count)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Encrypt_and_Decrypt_with_the_same_password_give_the_text_back_and_another_does_not()
        Using cifra As New SYDENEX.UI_Encrypt
            Dim secreto = cifra.Encrypt("Recepción de documentos", "clave")
            Assert.NotEqual("Recepción de documentos", secreto)
            Convert.FromBase64String(secreto)
            Assert.Equal("Recepción de documentos", cifra.Decrypt(secreto, "clave"))
            Assert.NotEqual("Recepción de documentos", cifra.Decrypt(secreto, "otra clave"))
        End Using
    End Sub

    <Fact>
    Public Sub Styles_ZoomIn_grows_around_the_centre_once_and_ZoomOut_puts_it_back()
        Using p As New Panel With {.Bounds = New Rectangle(50, 50, 100, 50)}
            Dim zoom As New SYDENEX.Styles
            zoom.ZoomIn(p, 20)
            Assert.Equal(New Rectangle(40, 45, 120, 60), p.Bounds)
            zoom.ZoomIn(p, 20)
            Assert.Equal(New Rectangle(40, 45, 120, 60), p.Bounds)
            zoom.ZoomOut(p)
            Assert.Equal(New Rectangle(50, 50, 100, 50), p.Bounds)
        End Using
    End Sub

    <Fact>
    Public Sub CustomDateTimePicker_a_click_opens_the_inner_pickers_calendar_and_the_day_picked_there_shows()
        Using f As New Form With {.StartPosition = FormStartPosition.Manual, .Location = New Point(0, 0)}, d As New SYDENEX.UI_CustomDateTimePicker With {.Format = DateTimePickerFormat.Short}
            f.Controls.Add(d)
            f.Show()
            Dim picker = d.Controls.OfType(Of DateTimePicker).Single()
            Dim frente = d.Controls.Cast(Of Control).Single(Function(c) c IsNot picker)
            picker.Value = New Date(2026, 3, 9)
            Dim abierto = False
            AddHandler picker.DropDown, Sub() abierto = True
            Raton.Llamar(frente, "OnClick", EventArgs.Empty)
            Assert.True(abierto)
            ' The user clicks the fourth day (Wednesday) of the third week in the calendar under it.
            Dim calendario = picker.PointToScreen(New Point(0, picker.Height))
            Raton.Usuario($"mousemove {calendario.X + 12 + 24 * 3} {calendario.Y + 45 + 13 * 2} click 1")
            Assert.True(picker.Focused)   ' the calendar has closed and handed the focus back
            Assert.Equal(New Date(2026, 3, 18), d.Value)
            Assert.Equal(d.Value.ToShortDateString(), d.Text)
        End Using
    End Sub
End Class
