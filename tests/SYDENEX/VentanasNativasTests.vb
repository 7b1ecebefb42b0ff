''' <summary>
''' The controls whose Windows DLL calls go to the native stand-in, used as a user would.
''' </summary>
Public Class VentanasNativasTests

    <Fact>
    Public Sub Calendar_shows_this_month_between_the_end_of_the_last_and_the_start_of_the_next()
        Using f As New Form With {.Size = New Size(400, 560)}, c As New SYDENEX.UI_Calendar
            f.Controls.Add(c)
            f.Show()
            Raton.Esperar(1300)   ' the header is filled on the first one-second tick
            Dim hoy = Date.Today, es = Globalization.CultureInfo.GetCultureInfo("es-CO").DateTimeFormat
            Dim mes = es.GetMonthName(hoy.Month), dia = es.GetDayName(hoy.DayOfWeek)
            Dim etiquetas = c.Controls.OfType(Of Panel)().SelectMany(Function(p) p.Controls.OfType(Of Label)()).Select(Function(l) l.Text).ToList()
            Assert.Contains(Char.ToUpper(mes(0)) & mes.Substring(1), etiquetas)
            Assert.Contains(Char.ToUpper(dia(0)) & dia.Substring(1), etiquetas)
            Assert.Contains(hoy.Day.ToString(), etiquetas)
            ' Monday first; a month that starts on a Monday leaves a whole row to the one before.
            Dim primero = New Date(hoy.Year, hoy.Month, 1), antes = (CInt(primero.DayOfWeek) + 6) Mod 7
            If antes = 0 Then antes = 7
            Dim fin = Date.DaysInMonth(primero.AddMonths(-1).Year, primero.AddMonths(-1).Month)
            Dim esperado = Enumerable.Range(fin - antes + 1, antes).Concat(Enumerable.Range(1, Date.DaysInMonth(hoy.Year, hoy.Month))).Concat(Enumerable.Range(1, 14)).Take(42)
            Dim celdas = c.Controls.OfType(Of FlowLayoutPanel)().Single().Controls.OfType(Of Button)().ToList()
            Assert.Equal(esperado, celdas.Take(42).Select(Function(b) CInt(b.Text)))   ' this month's days are written "01", "02", ...
            Assert.Equal(c.DayMonthPassedForeColor, celdas(0).ForeColor)
            Assert.Equal(c.DayMonthForeColor, celdas(antes).ForeColor)
            Assert.Equal(c.DayMonthFollowForeColor, celdas(41).ForeColor)
            ' With MoveCalendar on, dragging its title bar moves the calendar within the form.
            c.MoveCalendar = True
            Dim donde = c.Location, forma = f.Location
            Raton.Arrastrar(c.PointToScreen(New Point(100, 20)), 40, 30)
            Assert.Equal(donde + New Size(40, 30), c.Location)
            Assert.Equal(forma, f.Location)
        End Using
    End Sub

    <Fact>
    Public Sub Calendar_disposes_the_day_buttons_it_replaces()
        Using f As New Form With {.Size = New Size(400, 560)}, c As New SYDENEX.UI_Calendar
            f.Controls.Add(c)
            f.Show()
            Dim rejilla = c.Controls.OfType(Of FlowLayoutPanel)().Single()
            Dim viejas = rejilla.Controls.Cast(Of Control)().ToList()
            c.Width += 20   ' a resize rebuilds the grid
            Assert.All(viejas, Sub(b) Assert.True(b.IsDisposed))
            viejas = rejilla.Controls.Cast(Of Control)().ToList()
            c.ButtonTextFormat = False   ' and so does a grid property
            Assert.All(viejas, Sub(b) Assert.True(b.IsDisposed))
            Assert.NotEmpty(rejilla.Controls)
        End Using
    End Sub

    <Fact>
    Public Sub TitleBanner_takes_mouse_moves_and_its_buttons_act_on_the_form()
        ' The form is not shown: with no window manager under Xvfb, a shown form's state would not change.
        Dim f As New Form With {.Size = New Size(400, 300)}, t As New SYDENEX.UI_TitleBanner
        f.Controls.Add(t)
        t.ParentControl = f
        Dim boton = Function(desdeLaDerecha As Integer) t.GetChildAtPoint(New Point(t.Width - desdeLaDerecha, 12))
        Raton.Llamar(boton(37), "OnClick", EventArgs.Empty)
        Assert.Equal(FormWindowState.Maximized, f.WindowState)
        Raton.Llamar(boton(37), "OnClick", EventArgs.Empty)
        Assert.Equal(FormWindowState.Normal, f.WindowState)
        Raton.Llamar(boton(62), "OnClick", EventArgs.Empty)
        Assert.Equal(FormWindowState.Minimized, f.WindowState)
        ' Moves over the bar, everything on it and the form start the window drag.
        Raton.Llamar(t, "OnMouseMove", Raton.Izquierdo(150, 20))
        For Each c As Control In t.Controls
            Raton.Llamar(c, "OnMouseMove", Raton.Izquierdo(5, 5))
        Next
        Raton.Llamar(f, "OnMouseMove", Raton.Izquierdo(150, 150))
        Raton.Llamar(boton(12), "OnClick", EventArgs.Empty)
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub TitleBanner_once_disposed_no_longer_copies_the_forms_title()
        Using f As New Form
            Dim t As New SYDENEX.UI_TitleBanner
            f.Controls.Add(t)
            t.ParentControl = f
            t.Dispose()
            f.Text = "Radicado"
            Raton.Esperar(500)
            Assert.NotEqual("Radicado", t.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Inicio_loads_without_a_message_and_styles_its_headings()
        Dim dichos As New List(Of String)
        Using respuesta As New Timer With {.Interval = 50}
            AddHandler respuesta.Tick, Sub()
                                           For Each caja In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType().Name = "MessageBoxForm").ToList()
                                               dichos.Add(caja.Text)
                                               caja.Close()
                                           Next
                                       End Sub
            respuesta.Start()
            Using ini As New SYDENEX.INICIO
                ini.Show()
                Raton.Esperar(300)
                Assert.Empty(dichos)
                Dim bienvenida = CType(ini.Controls.Find("RichTextBox2", True).Single(), RichTextBox)
                Dim terminos = CType(ini.Controls.Find("RichTextBox1", True).Single(), RichTextBox)
                ' Mono's RichTextBox.Find does not select what it finds, so each style lands on the whole
                ' text, the last one winning; here it only shows that the styling ran.
                Assert.True(bienvenida.SelectionFont.Bold)
                terminos.Select(0, 10)
                Assert.True(terminos.SelectionFont.Bold)
            End Using
        End Using
        For Each sombra In Application.OpenForms.Cast(Of Form)().ToList()
            sombra.Close()
        Next
    End Sub
End Class
