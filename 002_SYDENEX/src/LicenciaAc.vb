''' <summary>
''' Shown when the licence list holds this machine's serial: the licence is activated.
''' </summary>
Public Class LicenciaAc

End Class
