''' <summary>
''' Shown once per process when the update page offers a newer version than General.Version.
''' </summary>
Public Class ATZ

End Class
