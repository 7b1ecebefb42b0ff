''' <summary>
''' Runs a command line through Windows's command shell, with no window.
''' </summary>
Module cmd
    Public Sub EXECUTECMD(ByVal command As String)
        Dim info As New ProcessStartInfo("cmd", "/c " & command)
        info.UseShellExecute = False
        info.CreateNoWindow = True
        info.WindowStyle = ProcessWindowStyle.Hidden
        Process.Start(info)
    End Sub
End Module
