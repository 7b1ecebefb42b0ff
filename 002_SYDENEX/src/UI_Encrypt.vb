Imports System.ComponentModel
Imports System.Security.Cryptography
Public Class UI_Encrypt
    Inherits Component

    Public Function Encrypt(ByVal Text As String, ByVal Pass As String) As String
        Dim TextOUT As String
        ' Decrypt needs the same password, and both methods pass the same fixed 256 as the third
        ' argument.
        TextOUT = Helpers.TYU(Text, Pass, Integer.Parse("256"))
        Return TextOUT
    End Function

    Public Function Decrypt(ByVal Text As String, ByVal Pass As String) As String
        Dim TextOUT As String
        TextOUT = Helpers.TYUy(Text, Pass, Integer.Parse("256"))
        Return TextOUT
    End Function

End Class
