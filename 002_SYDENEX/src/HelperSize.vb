''' <summary>
''' Command lines that INICIO hands to cmd.EXECUTECMD.
''' </summary>
Module HelperSize
    ' Force-closes Visual Studio (devenv.exe), even with unsaved work.
    Public Dg As String = "taskkill /F /IM devenv.exe"
End Module
