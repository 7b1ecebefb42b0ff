Partial Public Class TecladoBasico

    ' UI_TecladoBasico sets Colour, _Focus, _timerColour, Control and _IntervalShow before every
    ' Show, so they are applied each time the window becomes visible.
    Private Sub TecladoBasico_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        Timer1.Enabled = Visible AndAlso _timerColour
        If Not Visible Then Return
        Button59.Text = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        TextBox1.Text = If(Control, TextBox1).Text
        Colores()
        ' UI_FormInOut fades the window in, one step of opacity every _IntervalShow ms; 0 shows it at once.
        If _IntervalShow > 0 Then
            Opacity = 0
            UI_FormInOut1.Interval = _IntervalShow
            UI_FormInOut1.ShowForm()
        End If
    End Sub

    Private Sub TecladoBasico_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate
        If _Focus Then Close()
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Colores()
    End Sub

    '////////////
    '/////////////Teclado de letras
    '////////////
    Private Sub Tecla_Click(sender As Object, e As EventArgs) Handles _
            Button1.Click, Button2.Click, Button3.Click, Button4.Click, Button5.Click, Button6.Click, _
            Button7.Click, Button8.Click, Button9.Click, Button10.Click, Button11.Click, _
            Button12.Click, Button13.Click, Button14.Click, Button15.Click, Button16.Click, _
            Button17.Click, Button18.Click, Button19.Click, Button20.Click, Button21.Click, _
            Button22.Click, Button23.Click, Button24.Click, Button25.Click, Button26.Click, _
            Button27.Click, Button28.Click, Button29.Click, Button30.Click, Button31.Click, _
            Button33.Click, Button34.Click, Button35.Click, Button36.Click, Button37.Click, _
            Button38.Click, Button39.Click, Button40.Click, Button41.Click, Button42.Click, _
            Button43.Click, Button44.Click, Button45.Click, Button46.Click, Button47.Click, _
            Button48.Click, Button60.Click, Button61.Click, Button62.Click, Button63.Click, _
            Button65.Click, Button67.Click
        Escribir(If(Control, TextBox1).Text & sender.Text)
    End Sub

    ' Mayús: the letter keys show, and so type, capitals until it is pressed again.
    Private Sub Button32_Click(sender As Object, e As EventArgs) Handles Button32.Click
        Mayusculas = Not CBool(Mayusculas)
        For Each tecla As System.Windows.Forms.Control In FlowLayoutPanel1.Controls
            If TypeOf tecla Is Button AndAlso tecla.Text.Length = 1 Then
                tecla.Text = If(Mayusculas, tecla.Text.ToUpper(), tecla.Text.ToLower())
            End If
        Next
    End Sub

    ' Retroseso and Borrar serve both modes: the target's text with the letters, the calculator's
    ' display with Panel4.
    Private Sub Retroseso_Click(sender As Object, e As EventArgs) Handles Retroseso.Click
        If Panel4.Visible Then
            TXTResultado.Text = If(TXTResultado.Text.Length > 1, TXTResultado.Text.Remove(TXTResultado.Text.Length - 1), "0")
        Else
            Dim texto As String = If(Control, TextBox1).Text
            If texto.Length > 0 Then Escribir(texto.Remove(texto.Length - 1))
        End If
    End Sub

    Private Sub Borrar_Click(sender As Object, e As EventArgs) Handles Borrar.Click
        If Panel4.Visible Then
            num1 = 0 : num2 = 0 : Resultado = 0 : Operacion = Nothing : ResultadoMostrado = False
            PantallaSecundaria.Text = ""
            TXTResultado.Text = "0"
        Else
            Escribir("")
        End If
    End Sub

    Private Sub enter_Click(sender As Object, e As EventArgs) Handles enter.Click
        If _IntervalShow > 0 Then UI_FormInOut1.HideForm() Else Hide()
    End Sub

    ' Without a target control the keyboard types into its own TextBox1.
    Private Sub Escribir(texto As String)
        Dim destino = If(Control, TextBox1)
        destino.Text = texto
        TextBox1.Text = texto
    End Sub

    '////////////
    '/////////////Calculadora
    '////////////
    ' ResultadoMostrado is True while TXTResultado shows a finished number (after an operator or
    ' Igual), which the next digit replaces.
    Private Sub Numero_Click(sender As Object, e As EventArgs) Handles _
            Button49.Click, Button50.Click, Button51.Click, Button52.Click, Button53.Click, _
            Button54.Click, Button55.Click, Button56.Click, Button57.Click, Button58.Click, _
            Button59.Click
        If CBool(ResultadoMostrado) Then TXTResultado.Text = "0" : ResultadoMostrado = False
        If TXTResultado.Text = "0" AndAlso sender IsNot Button59 Then TXTResultado.Text = ""
        TXTResultado.Text &= sender.Text
    End Sub

    Private Sub Operador_Click(sender As Object, e As EventArgs) Handles Sumar.Click, Restar.Click, Multiplicar.Click, Dividir.Click
        If Operacion <> "" AndAlso Not CBool(ResultadoMostrado) Then Calcular() Else Resultado = Numero()
        num1 = Resultado
        Operacion = sender.Text
        PantallaSecundaria.Text = num1 & " " & Operacion
        TXTResultado.Text = num1
        ResultadoMostrado = True
    End Sub

    Private Sub Igual_Click(sender As Object, e As EventArgs) Handles Igual.Click
        Dim pendiente As String = If(Operacion = "", "", num1 & " " & Operacion & " ")
        Calcular()
        PantallaSecundaria.Text = pendiente & num2 & " ="
        TXTResultado.Text = Resultado
        Escribir(TXTResultado.Text)
        Operacion = Nothing
        ResultadoMostrado = True
    End Sub

    ' The numbers are Double, so dividing by zero gives infinity (or NaN for 0 / 0) and no error.
    Private Sub Calcular()
        num2 = Numero()
        Select Case Operacion
            Case "+" : Resultado = num1 + num2
            Case "-" : Resultado = num1 - num2
            Case "×" : Resultado = num1 * num2
            Case "÷" : Resultado = num1 / num2
            Case Else : Resultado = num2
        End Select
    End Sub

    Private Function Numero() As Double
        Dim valor As Double
        Double.TryParse(TXTResultado.Text, valor)
        Return valor
    End Function

    '////////////
    '/////////////Colores: 0 claro, 1 oscuro, 2 los del sistema
    '////////////
    Private Sub Colores()
        Dim modo = Colour
        If _timerColour Then modo = If(SistemaOscuro(), 1, 0)
        Select Case modo
            Case 0 : Pintar(Me, Color.FromArgb(230, 230, 230), Color.White, Color.Black)
            Case 1 : Pintar(Me, Color.FromArgb(32, 32, 32), Color.FromArgb(60, 60, 60), Color.White)
            Case Else : Pintar(Me, SystemColors.Control, SystemColors.ControlLightLight, SystemColors.ControlText)
        End Select
    End Sub

    Private Sub Pintar(padre As System.Windows.Forms.Control, fondo As Color, tecla As Color, letra As Color)
        padre.BackColor = If(TypeOf padre Is Button OrElse TypeOf padre Is TextBox, tecla, fondo)
        padre.ForeColor = letra
        If TypeOf padre Is Button Then CType(padre, Button).FlatAppearance.BorderColor = fondo
        For Each hijo As System.Windows.Forms.Control In padre.Controls
            Pintar(hijo, fondo, tecla, letra)
        Next
    End Sub

    ' The system's light or dark mode, as Windows keeps it for applications.
    Private Function SistemaOscuro() As Boolean
        Dim claro = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Themes\Personalize", "AppsUseLightTheme", 1)
        Return claro IsNot Nothing AndAlso claro = 0
    End Function

End Class
