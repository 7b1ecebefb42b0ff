Public Class TecladoBasicoTests
    ' The key the user sees with this text, in the part of the window that is showing.
    Private Shared Function Tecla(padre As Control, texto As String) As Button
        For Each c As Control In padre.Controls
            If TypeOf c Is Button AndAlso c.Text = texto AndAlso c.Visible Then Return c
            Dim b = Tecla(c, texto)
            If b IsNot Nothing Then Return b
        Next
        Return Nothing
    End Function

    Private Shared Sub Pulsar(f As Form, ParamArray textos() As String)
        For Each t In textos
            Tecla(f, t).PerformClick()
        Next
    End Sub

    Private Shared Function Parte(f As Form, nombre As String) As Control
        Return f.Controls.Find(nombre, True)(0)
    End Function

    ' The launcher button a program puts on its form; its click opens the keyboard window.
    Private Shared Function Abrir(objetivo As Control, tipo As SYDENEX.UI_TecladoBasico.Tec,
                                  Optional modo As SYDENEX.UI_TecladoBasico.SEE = SYDENEX.UI_TecladoBasico.SEE.Claro,
                                  Optional activo As SYDENEX.UI_TecladoBasico.ColourActive = SYDENEX.UI_TecladoBasico.ColourActive.None,
                                  Optional foco As SYDENEX.UI_TecladoBasico._Focused = SYDENEX.UI_TecladoBasico._Focused.Inactive) As SYDENEX.TecladoBasico
        Using boton As New SYDENEX.UI_TecladoBasico With {.AddControl = objetivo, .TypeKeyBoard = tipo, .Mode = modo, .ModeActive = activo, .FocusedActive = foco}
            boton.BotonClic()
        End Using
        Return Application.OpenForms.OfType(Of SYDENEX.TecladoBasico)().Single()
    End Function

    <Fact>
    Public Sub Letters_type_into_the_target_with_capitals_and_backspace_and_enter_hides_the_window()
        Using host As New Form, tb As New TextBox
            host.Controls.Add(tb)
            Using f = Abrir(tb, SYDENEX.UI_TecladoBasico.Tec.KeyBoard)
                Assert.True(Parte(f, "FlowLayoutPanel1").Visible)
                Assert.False(Parte(f, "Panel4").Visible)
                Pulsar(f, "Mayús", "H", "Mayús", "o", "l", "a", "x", "←")
                Assert.Equal("Hola", tb.Text)
                Pulsar(f, "Enter")
                Raton.Esperar(Function() Not f.Visible)
                Assert.False(f.Visible)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Numeric_mode_calculates_and_sends_the_result_to_the_target()
        Using tb As New TextBox, f = Abrir(tb, SYDENEX.UI_TecladoBasico.Tec.Numeric)
            Assert.True(Parte(f, "Panel4").Visible)
            Assert.False(Parte(f, "FlowLayoutPanel1").Visible)
            Pulsar(f, "1", "2", "+", "3", "0", "=")
            Assert.Equal("42", tb.Text)
            Assert.Equal("42", Parte(f, "TXTResultado").Text)
            Assert.Equal("12 + 30 =", Parte(f, "PantallaSecundaria").Text)
        End Using
    End Sub

    <Fact>
    Public Sub Calculator_divides_by_zero_as_Double_chains_operations_and_Borrar_clears_it()
        Using tb As New TextBox, f = Abrir(tb, SYDENEX.UI_TecladoBasico.Tec.Numeric)
            ' Double arithmetic: no error, the display and the target show infinity.
            Pulsar(f, "5", "÷", "0", "=")
            Assert.Equal(Double.PositiveInfinity.ToString(), Parte(f, "TXTResultado").Text)
            Assert.Equal(Double.PositiveInfinity.ToString(), tb.Text)
            ' A second operator first works out the pending one.
            Pulsar(f, "1", "2", "+", "3", "0", "-", "2", "=")
            Assert.Equal("40", tb.Text)
            Assert.Equal("42 - 2 =", Parte(f, "PantallaSecundaria").Text)
            Pulsar(f, "Borrar")
            Assert.Equal("0", Parte(f, "TXTResultado").Text)
            Assert.Equal("", Parte(f, "PantallaSecundaria").Text)
        End Using
    End Sub

    ' The window's background as drawn, next to the keys of the right column.
    Private Shared Function Fondo(f As Form) As Color
        Dim columna = Parte(f, "Panel1")
        Using bmp As New Bitmap(columna.Width, columna.Height)
            columna.DrawToBitmap(bmp, New Rectangle(0, 0, columna.Width, columna.Height))
            Return bmp.GetPixel(1, 1)
        End Using
    End Function

    <Fact>
    Public Sub Colour_picks_dark_and_the_timer_follows_the_system_mode()
        Const CLAVE = "HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Themes\Personalize"
        Using f = Abrir(Nothing, SYDENEX.UI_TecladoBasico.Tec.KeyBoard, SYDENEX.UI_TecladoBasico.SEE.Oscuro)
            Assert.Equal(Color.FromArgb(32, 32, 32).ToArgb(), Fondo(f).ToArgb())
        End Using
        Try
            Microsoft.Win32.Registry.SetValue(CLAVE, "AppsUseLightTheme", 0)
            Using f = Abrir(Nothing, SYDENEX.UI_TecladoBasico.Tec.KeyBoard, activo:=SYDENEX.UI_TecladoBasico.ColourActive.Automatic)
                Assert.Equal(Color.FromArgb(32, 32, 32).ToArgb(), Fondo(f).ToArgb())
                Microsoft.Win32.Registry.SetValue(CLAVE, "AppsUseLightTheme", 1)
                Raton.Esperar(Function() f.BackColor <> Color.FromArgb(32, 32, 32))
                Assert.Equal(Color.FromArgb(230, 230, 230).ToArgb(), Fondo(f).ToArgb())
            End Using
        Finally
            Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Themes\Personalize", True).DeleteValue("AppsUseLightTheme", False)
        End Try
    End Sub

    <Fact>
    Public Sub With_Focus_the_window_closes_when_it_loses_focus()
        Using tb As New TextBox, f = Abrir(tb, SYDENEX.UI_TecladoBasico.Tec.KeyBoard, foco:=SYDENEX.UI_TecladoBasico._Focused.Active)
            ' Xvfb has no window manager to move the focus, so the form is told as Windows would tell it.
            GetType(Form).GetMethod("OnDeactivate", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {EventArgs.Empty})
            Assert.True(f.IsDisposed)
        End Using
    End Sub
End Class
