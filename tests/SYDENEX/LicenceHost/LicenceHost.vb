''' <summary>
''' Runs one case of SYDENEX's licence and trial check in a process of its own, so that the
''' registry folders the test gives it (HOME holds HKCU, MONO_REGISTRY_PATH holds HKLM) and the
''' check's once-per-process state reach no other test. Message boxes are read and answered as a
''' user would; what was seen is printed as "= name=value" lines.
''' Cases: none (no Visual Studio), new (no trial yet: drives INICIO), left (trial within its
''' dates), ended (trial past its end), broken (stored date unreadable).
''' </summary>
Module LicenceHost
    Const Key As String = "HKEY_CURRENT_USER\Software\FontManager\CURRENT"
    ReadOnly Said As New List(Of String)
    ReadOnly Answered As New HashSet(Of Form)

    Sub Main(args As String())
        Console.OutputEncoding = Text.Encoding.UTF8
        Dim answer As New Timer With {.Interval = 50}
        AddHandler answer.Tick, AddressOf AnswerMessageBoxes
        answer.Start()
        Dim uninstall = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall")
        If args(0) <> "none" Then uninstall.CreateSubKey("VisualStudio").SetValue("DisplayName", "Microsoft Visual Studio Installer")
        If args(0) = "left" Then StoreTrial(Format(DateAdd("y", 5, Now), "Long Date"))
        If args(0) = "ended" Then StoreTrial(Format(DateAdd("y", -1, Now), "Long Date"))
        If args(0) = "broken" Then StoreTrial(Nothing)

        Dim label As New SYDENEX.UI_DoLabel   ' its constructor runs the check
        Pump(1000)
        Say("active", SYDENEX.DFG.ActiveUnit)
        Say("shown", String.Join(",", From f In Application.OpenForms.Cast(Of Form)() Where f.Visible Select f.Name))
        Dim avtw = Application.OpenForms.OfType(Of SYDENEX.AVTW)().FirstOrDefault()
        If avtw IsNot Nothing Then Say("avtw.dolabel", avtw.UI_DoLabel1.Visible)
        Say("font", Microsoft.Win32.Registry.GetValue(Key, "Font", ""))
        If args(0) = "new" Then DriveInicio(Application.OpenForms.OfType(Of SYDENEX.INICIO)().First())
        Say("said", String.Join("|", Said))
        Environment.Exit(0)
    End Sub

    ''' <summary>The trial as INICIO's Accept stores it, ending on the given date.</summary>
    Sub StoreTrial(ending As String)
        Microsoft.Win32.Registry.SetValue(Key, "Manager", "False")
        Microsoft.Win32.Registry.SetValue(Key, "Font", If(ending Is Nothing, "???", New SYDENEX.UI_Encrypt().Encrypt(ending, SYDENEX.HIU.PROCESSOR)))
    End Sub

    Sub DriveInicio(ini As SYDENEX.INICIO)
        ClickOn(ini.Label4)
        Say("terms.shown", ini.RichTextBox1.Visible)
        ClickOn(ini.Label4)
        Say("terms.hidden", Not ini.RichTextBox1.Visible)

        ClickOn(ini.UI_ButtonMaterial1)
        Say("unticked.said", Said.LastOrDefault())
        Say("unticked.open", ini.Visible)
        Say("unticked.manager", Microsoft.Win32.Registry.GetValue(Key, "Manager", "none"))

        ClickOn(ini.UI_ButtonFlat1)
        Say("decline.said", Said.LastOrDefault())
        Dim log = Environment.GetEnvironmentVariable("CMD_STUB_LOG")
        For i = 1 To 100
            If IO.File.Exists(log) AndAlso IO.File.ReadAllText(log).EndsWith(vbLf) Then Exit For
            Pump(50)
        Next
        Say("decline.cmd", If(IO.File.Exists(log), IO.File.ReadAllText(log), ""))

        ini.UI_CheckBox1.Checked = True
        ClickOn(ini.UI_ButtonMaterial1)
        Say("accept.said", Said.LastOrDefault())
        Say("accept.closed", ini.IsDisposed)
        Say("accept.manager", Microsoft.Win32.Registry.GetValue(Key, "Manager", "none"))
        Dim font = CStr(Microsoft.Win32.Registry.GetValue(Key, "Font", ""))
        Say("accept.font", font)
        Say("accept.date", New SYDENEX.UI_Encrypt().Decrypt(font, SYDENEX.HIU.PROCESSOR))

        Dim buy As New SYDENEX.INICIO
        buy.Show()
        Pump(300)
        ClickOn(buy.UI_CustomButton2)
        Pump(300)
        Dim page = Microsoft.VisualBasic.FileIO.SpecialDirectories.Temp & "\GH.html"
        Say("buy.page", IO.File.Exists(page) AndAlso IO.File.ReadAllText(page) = New SYDENEX.AVTW().Label6.Text)
        Say("buy.closed", buy.IsDisposed)
    End Sub

    Sub ClickOn(c As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
        Pump(200)
    End Sub

    Sub AnswerMessageBoxes(sender As Object, e As EventArgs)
        For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
            If Answered.Add(box) Then
                Said.Add(CStr(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box)))
                box.Close()
            End If
        Next
    End Sub

    Sub Pump(ms As Integer)
        Dim until = Now.AddMilliseconds(ms)
        Do While Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    Sub Say(name As String, value As Object)
        Console.WriteLine("= " & name & "=" & CStr(value).Replace(vbCr, "").Replace(vbLf, "\n"))
    End Sub
End Module
