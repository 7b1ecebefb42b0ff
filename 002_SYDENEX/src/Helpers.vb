Imports System.Drawing.Drawing2D
Imports System.Security.Cryptography
Imports System.Windows.Forms
Imports System.Text
Imports System.IO
Imports Microsoft.Win32
Module Helpers

    Friend G1 As Graphics
    Friend B1 As Bitmap

    Friend _FlatColor As Color = Color.FromArgb(35, 168, 109)
    Friend NearSF As New StringFormat With {.Alignment = StringAlignment.Near, .LineAlignment = StringAlignment.Near}
    Friend CenterSF As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}

    Public Function RoundRec(ByVal Rectangle As Rectangle, ByVal Curve As Integer) As GraphicsPath
        Dim path As New GraphicsPath()
        Dim diameter As Integer = Curve * 2
        path.AddArc(New Rectangle(Rectangle.X, Rectangle.Y, diameter, diameter), -180, 90)
        path.AddArc(New Rectangle(Rectangle.Width - diameter + Rectangle.X, Rectangle.Y, diameter, diameter), -90, 90)
        path.AddArc(New Rectangle(Rectangle.Width - diameter + Rectangle.X, Rectangle.Height - diameter + Rectangle.Y, diameter, diameter), 0, 90)
        path.AddArc(New Rectangle(Rectangle.X, Rectangle.Height - diameter + Rectangle.Y, diameter, diameter), 90, 90)
        path.AddLine(New Point(Rectangle.X, Rectangle.Height - diameter + Rectangle.Y), New Point(Rectangle.X, Curve + Rectangle.Y))
        Return path
    End Function

    Public Function RoundRect(ByVal x As Single, ByVal y As Single, ByVal w As Single, ByVal h As Single, Optional ByVal r As Single = 0.3, Optional ByVal TL As Boolean = True, Optional ByVal TR As Boolean = True, Optional ByVal BR As Boolean = True, Optional ByVal BL As Boolean = True) As GraphicsPath
        Dim CURVE As Single = Math.Min(w, h) * r
        Dim P As New GraphicsPath()
        Dim RX As Single = x + w
        Dim BY As Single = y + h
        With P
            If TL Then .AddArc(x, y, CURVE, CURVE, 180, 90) Else .AddLine(x, y, x, y)
            If TR Then .AddArc(RX - CURVE, y, CURVE, CURVE, 270, 90) Else .AddLine(RX, y, RX, y)
            If BR Then .AddArc(RX - CURVE, BY - CURVE, CURVE, CURVE, 0, 90) Else .AddLine(RX, BY, RX, BY)
            If BL Then .AddArc(x, BY - CURVE, CURVE, CURVE, 90, 90) Else .AddLine(x, BY, x, BY)
            .CloseFigure()
        End With
        Return P
    End Function


    Public Function DrawArrow(ByVal x As Integer, ByVal y As Integer, ByVal flip As Boolean) As GraphicsPath
        Dim gp As New GraphicsPath
        Dim side As Integer = 12
        Dim third As Integer = 6

        If flip = True Then
            gp.AddLine(x + 1, y, x + side + 1, y)
            gp.AddLine(x + side, y, x + third, y + third - 1)
        Else
            gp.AddLine(x, y + third, x + side, y + third)
            gp.AddLine(x + side, y + third, x + third, y)
        End If

        gp.CloseFigure()
        Return gp
    End Function
    Private Function TYU(clearData As Byte(), Key As Byte(), IV As Byte()) As Byte()
        Dim ms1 As New MemoryStream
        Dim Alg1 As Rijndael = Rijndael.Create
        Alg1.Key = Key
        Alg1.IV = IV
        Dim cs As New CryptoStream(ms1, Alg1.CreateEncryptor(), CryptoStreamMode.Write)
        cs.Write(clearData, 0, clearData.Length)
        cs.Close()
        Dim encryptedData As Byte() = ms1.ToArray()
        Return encryptedData
    End Function
    Public Function TYU(Data As String, Password As String, Bits As Integer) As String
        Dim Encrypted() As Byte
        Dim clearBytes As Byte()
        clearBytes = Encoding.Unicode.GetBytes(Data)
        Dim pdb As New PasswordDeriveBytes(Password, Encoding.UTF8.GetBytes("<SALT_PLACEHOLDER>"))
        Select Case Bits
            Case 128
                Encrypted = TYU(clearBytes, pdb.GetBytes(16), pdb.GetBytes(16))
                Return Convert.ToBase64String(Encrypted)

            Case 192
                Encrypted = TYU(clearBytes, pdb.GetBytes(24), pdb.GetBytes(16))
                Return Convert.ToBase64String(Encrypted)

            Case 256
                Encrypted = TYU(clearBytes, pdb.GetBytes(32), pdb.GetBytes(16))
                Return Convert.ToBase64String(Encrypted)

            Case Else
                Return Bits.ToString
        End Select
    End Function

    Function InitialiceComponentt() As Boolean
        Try
            If DFG.ActiveUnit = True Then Return False
            Dim Navg As New WebBrowser
            Navg.ScriptErrorsSuppressed = True
            Navg.Navigate("https://licenses.example/raw/list")
            AddHandler Navg.DocumentCompleted, Sub()
                                                   Try
                                                       If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\FontManager\CURRENT", "FontName", Nothing) = "Demo" Then Return
                                                       Dim page As String = Navg.DocumentText
                                                       Dim startIndex As Integer = page.IndexOf("LICENCIA") + 8
                                                       Dim endIndex As Integer = page.IndexOf("TERMINO")
                                                       Dim length As Integer = endIndex - startIndex
                                                       Dim list As String = page.Substring(startIndex, length)
                                                       My.Forms.INICIO.TextBox1.Text = list
                                                       Dim lines As String() = My.Forms.INICIO.TextBox1.Lines
                                                       DFG.om = DFG.ent.Decrypt(CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\FontManager\CURRENT", "Registry", Nothing)), DFG.pro)
                                                       For Each line As String In lines
                                                           Dim key As String = DFG.ent.Decrypt(line, DFG.pro)
                                                           If key = DFG.om And DFG.om <> Nothing And key <> Nothing Then
                                                               DFG.FactorL = True
                                                               My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\FontManager\CURRENT", "FontName", "Demo", RegistryValueKind.String)
                                                               My.Forms.ATZ.Close()
                                                               My.Forms.AVTW.Close()
                                                               My.Forms.INICIO.Close()
                                                               My.Forms.LicenciaAc.Show()
                                                               Exit For
                                                           End If
                                                           My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\FontManager\CURRENT", "FontName", "Deno", RegistryValueKind.String)
                                                       Next
                                                   Catch ex As Exception
                                                   End Try
                                               End Sub
        Catch ex As Exception
        End Try
        Return DFG.FactorL
    End Function
    Private Function TYUy(cipherData As Byte(), Key As Byte(), IV As Byte()) As Byte()
        On Error Resume Next
        Dim ms1 As New MemoryStream
        Dim Alg1 As Rijndael = Rijndael.Create
        Alg1.Key = Key
        Alg1.IV = IV
        Dim cs As New CryptoStream(ms1, Alg1.CreateDecryptor(), CryptoStreamMode.Write)
        cs.Write(cipherData, 0, cipherData.Length)
        cs.Close()
        Dim decryptedData As Byte() = ms1.ToArray()
        Return decryptedData
    End Function
    Public Function TYUy(Data As String, Password As String, Bits As Integer) As String
        Try
            If Bits <> 128 AndAlso Bits <> 192 AndAlso Bits <> 256 Then Return Bits.ToString
            Dim Decryted() As Byte
            Dim cipherBytes() As Byte = Convert.FromBase64String(Data)
            Dim pdb As New PasswordDeriveBytes(Password, Encoding.UTF8.GetBytes("<SALT_PLACEHOLDER>"))
            Select Case Bits
                Case 128
                    Decryted = TYUy(cipherBytes, pdb.GetBytes(16), pdb.GetBytes(16))
                    Return Encoding.Unicode.GetString(Decryted)

                Case 192
                    Decryted = TYUy(cipherBytes, pdb.GetBytes(24), pdb.GetBytes(16))
                    Return Encoding.Unicode.GetString(Decryted)

                Case 256
                    Decryted = TYUy(cipherBytes, pdb.GetBytes(32), pdb.GetBytes(16))
                    Return Encoding.Unicode.GetString(Decryted)
            End Select
        Catch
        End Try
    End Function
End Module
