''' <summary>
''' The licence and trial check that the controls run from their constructors. Each case runs in
''' LicenceHost, a process of its own with its own registry folders (HOME holds HKCU,
''' MONO_REGISTRY_PATH holds HKLM) and temp folder, so the registry that every other test uses is
''' never touched and the check's once-per-process state starts afresh.
''' </summary>
Public Class LicenceCheckTests
    Private Shared Function Run(which As String) As Dictionary(Of String, String)
        Dim dir = IO.Path.Combine(IO.Path.GetTempPath(), "licence-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(IO.Path.Combine(dir, "tmp"))
        Try
            Dim host = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "LicenceHost.exe")
            Dim start As New Diagnostics.ProcessStartInfo("mono", """" & host & """ " & which) With {
                .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True, .StandardOutputEncoding = Text.Encoding.UTF8}
            start.EnvironmentVariables("HOME") = dir
            start.EnvironmentVariables("MONO_REGISTRY_PATH") = IO.Path.Combine(dir, "registry")
            start.EnvironmentVariables("TMPDIR") = IO.Path.Combine(dir, "tmp")
            start.EnvironmentVariables("CMD_STUB_LOG") = IO.Path.Combine(dir, "cmd.log")
            Using p = Diagnostics.Process.Start(start)
                Dim output = p.StandardOutput.ReadToEndAsync(), errors = p.StandardError.ReadToEndAsync()
                If Not p.WaitForExit(90000) Then p.Kill()
                Assert.True(p.ExitCode = 0, output.Result & errors.Result)
                Return (From line In output.Result.Split(ChrW(10)) Where line.StartsWith("= ") Let i = line.IndexOf("="c, 2)
                        Select k = line.Substring(2, i - 2), v = line.Substring(i + 1)).ToDictionary(Function(x) x.k, Function(x) x.v)
            End Using
        Finally
            IO.Directory.Delete(dir, True)
        End Try
    End Function

    <Fact>
    Public Sub Without_Visual_Studio_the_check_marks_the_unit_active_and_shows_nothing()
        Dim r = Run("none")
        Assert.Equal("True", r("active"))
        Assert.Equal("", r("shown"))
        Assert.Equal("", r("said"))
    End Sub

    <Fact>
    Public Sub First_use_with_Visual_Studio_shows_INICIO_whose_buttons_store_the_trial_decline_and_buy()
        Dim r = Run("new")
        Assert.Contains("INICIO", r("shown").Split(","c))
        Assert.Equal("False", r("active"))
        Assert.Equal("True", r("terms.shown"))
        Assert.Equal("True", r("terms.hidden"))
        ' Accept without the box ticked only says so.
        Assert.Equal("Acepte los términos y condiciones para comenzar su prueba de 15 días", r("unticked.said"))
        Assert.Equal("True", r("unticked.open"))
        Assert.Equal("none", r("unticked.manager"))
        ' Decline asks the shell to close Visual Studio.
        Assert.Equal("De acuerdo cerraremos visual studio ", r("decline.said"))
        Assert.Equal("/c taskkill /F /IM devenv.exe\n", r("decline.cmd"))
        ' Accept with the box ticked stores the 15-day trial, encrypted, and closes.
        Assert.Equal("Bienvenido.\n\nSe activo su licencia de prueba por 15 días.", r("accept.said"))
        Assert.Equal("True", r("accept.closed"))
        Assert.Equal("False", r("accept.manager"))
        Assert.Equal(Format(DateAdd("y", 15, Now), "Long Date"), r("accept.date"))
        Assert.NotEqual(r("accept.date"), r("accept.font"))
        ' Purchase writes AVTW's page to GH.html and closes.
        Assert.Equal("True", r("buy.page"))
        Assert.Equal("True", r("buy.closed"))
    End Sub

    <Fact>
    Public Sub A_trial_within_its_dates_lets_the_control_be_and_stays_encrypted()
        Dim r = Run("left")
        Assert.Equal("True", r("active"))
        Assert.Equal("", r("shown"))
        Convert.FromBase64String(r("font"))
    End Sub

    <Theory>
    <InlineData("ended")>
    <InlineData("broken")>
    Public Sub A_trial_past_its_end_or_unreadable_shows_AVTW(which As String)
        Dim r = Run(which)
        Assert.Equal("AVTW", r("shown"))
        Assert.Equal("True", r("avtw.dolabel"))
        Assert.Equal("True", r("active"))
    End Sub
End Class
