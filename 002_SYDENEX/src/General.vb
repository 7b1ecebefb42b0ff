''' <summary>
''' The library's own version, which DFG.NewVersion compares with the one on the update page.
''' </summary>
Module General
    Public ReadOnly Property Version As String
        Get
            Return GetType(General).Assembly.GetName().Version.ToString()
        End Get
    End Property
End Module
