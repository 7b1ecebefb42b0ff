' Runs a one-time startup check that lists installed programs from the machine's Uninstall
' registry key and stops at the first display name matching one of the listed names. A match
' starts an update check and a registry-based key and date check; no match, or no key, just marks
' the check as done. NewVersion fetches a remote page and, when it finds a higher version, shows
' ATZ and closes AVTW and INICIO. The module-level fields (pro, Serl, ActiveUnit, Factor, Fat,
' texto) carry state between calls. InitialiceComponent runs the check only until ActiveUnit
' becomes True.
Imports System
Imports Microsoft.Win32
Imports System.Resources
Imports System.Reflection
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Module DFG
    ''' <summary>
    ''' Alphabet of 36 upper-case letters and digits used to build the random part of Serl.
    ''' </summary>
    Private Const caracteres As String = _
    "ABCDEFGHIJKLMNOPQRSTUVWXYZ1234567890"
    Public om As String
    Public Declare Function LockWindowUpdate Lib "user32" (ByVal hWnd As Int32) As Int32
    Public CLAVES = New String() {"Condiciones de uso", _
                               "Extras", _
                               "Términos de la licencia de paga", _
                               "Términos de la licencia gratuita", _
                               "Agradecimientos", _
                               "Términos y condiciones", _
                               "UI Design Controls", _
                               "Diego Salas", _
                               "Gracias por descarga esta librería", _
                               "C# y vb.Net", _
                               "Versión:"}
    ''' <summary>
    ''' Starts with a header and gains one line per non-empty DisplayName read in
    ''' InitialiceComponent, up to and including the first matching entry.
    ''' </summary>
    Public texto As String = "Lista de programas"
    ''' <summary>
    ''' Set to True once InitialiceComponent has finished a pass, so later calls skip the registry
    ''' scan.
    ''' </summary>
    Public ActiveUnit As Boolean = False
    ''' <summary>
    ''' Caches HIU.PROCESSOR on first use; it is both the prefix of the generated serial and the key
    ''' passed to ent.Encrypt and ent.Decrypt.
    ''' </summary>
    Public pro As String = ""
    Private Serl As String = ""
    Private ACT As Boolean = False
    Public rn As New Random
    Private D As Object = 0
    Private Li As Boolean = True
    ''' <summary>
    ''' Set by NewVersion's page handler when the remote version is higher, and returned by
    ''' NewVersion.
    ''' </summary>
    Public Factor As Boolean = False
    Public FactorL As Boolean = False
    Public ent As New UI_Encrypt
    ''' <summary>
    ''' Counts how often the update forms were swapped, so ATZ is shown and the other forms closed
    ''' only once per run.
    ''' </summary>
    Private Fat As Integer = 0
    Private FatL As Integer = 0

    ''' <summary>
    ''' Factor is returned at once, before the page loads. The DocumentCompleted handler runs later
    ''' on the UI message loop, so a caller sees only what an earlier completed check set. Errors in
    ''' either part are swallowed.
    ''' </summary>
    Public Function NewVersion() As Boolean
        Try
            Dim wb As New WebBrowser
            wb.ScriptErrorsSuppressed = True
            wb.Navigate("https://updates.example/raw/version")
            AddHandler wb.DocumentCompleted, _
                Sub()
                    Try
                        If D = 0 Then
                            Dim str As String = wb.DocumentText
                            'String que guara la pagina web
                            '**********************************************************
                            Dim strInicio, tp, posInicio As Integer
                            ' The version text lies between the markers: for "xxNEW1.2TERMINO",
                            ' NEW is at 2, so posInicio is 5; TERMINO is at 8, so the length is 3
                            ' and the result is "1.2". If a marker is missing, Substring can
                            ' throw, and the empty Catch ignores it.
                            posInicio = str.IndexOf("NEW") + 3
                            tp = str.IndexOf("TERMINO")
                            strInicio = tp - posInicio
                            '**********************************************************
                            Dim strParseado As String = str.Substring(posInicio, strInicio)
                            If strParseado > General.Version Then
                                Factor = True
                                If Fat = 0 Then
                                    ATZ.Show()
                                    AVTW.Close()
                                    INICIO.Close()
                                    Fat = Fat + 1
                                End If
                            End If
                        End If
                    Catch
                    End Try
                End Sub
        Catch
        End Try
        Return Factor
    End Function
    Public Function InitialiceComponent() As String
        ' When the stored FontName is "Demo", nothing runs and the function returns Nothing. The
        ' String result is set to value only on the no-match and error paths.
        If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\FontManager\CURRENT", "FontName", Nothing) = "Demo" Then
        Else
            If pro = "" Then
                pro = HIU.PROCESSOR
            End If
            If ActiveUnit = False Then
                Dim value As String = ""
                Dim key As Microsoft.Win32.RegistryKey
                ' Each Uninstall subkey holds one installed program; its DisplayName value is the
                ' name read below.
                key = Registry.LocalMachine.OpenSubKey("SOFTWARE").OpenSubKey("Microsoft").OpenSubKey("Windows").OpenSubKey("CurrentVersion").OpenSubKey("Uninstall")
                If key IsNot Nothing Then
                    Dim Subkey As String
                    Dim currentKey As RegistryKey
                    Dim sCDp As Boolean = False
                    For Each Subkey In key.GetSubKeyNames()
                        currentKey = key.OpenSubKey(Subkey)
                        Dim obj = (currentKey.GetValue("DisplayName"))
                        ' A missing DisplayName becomes an empty string, so the Contains checks
                        ' below never see Nothing.
                        Dim sVal As String = If((obj Is Nothing), [String].Empty, obj.ToString())

                        If sVal = "" Then
                        Else
                            texto = texto + System.Environment.NewLine + sVal.ToString
                        End If

                        ' The loop stops at the first match, so texto lacks entries that come
                        ' after it.
                        If sVal.Contains("Microsoft Visual Studio 2010") Or sVal.Contains("Microsoft Visual Studio 2015") Or sVal.Contains("Microsoft Visual Studio 2017") Or sVal.Contains("Microsoft Visual Studio 2019") Or sVal.Contains("Microsoft Visual Studio Installer") Then
                            sCDp = True
                            Exit For
                        End If
                    Next
                    If sCDp = True Then
                        Helpers.InitialiceComponentt()
                        NewVersion()
                        Try
                            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\FontManager\CURRENT", "Registry", Nothing) Is Nothing Then
                                ' The loop runs 0 To 20, which is 21 random characters. With pro
                                ' "P" the stored plain text is "P|" plus those 21 characters,
                                ' encrypted with pro before it is written.
                                For i = 0 To 20
                                    Serl = Serl + caracteres(rn.Next(caracteres.Length))
                                Next
                                Serl = pro + "|" + Serl
                                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\FontManager\CURRENT", "Registry", ent.Encrypt(Serl, pro), RegistryValueKind.String)
                            End If
                            ' A missing "Manager" value is taken as a first run and shows INICIO.
                            ' Otherwise the stored "Font" date is checked.
                            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\FontManager\CURRENT", "Manager", Nothing) Is Nothing Then
                                Try
                                    INICIO.Show()
                                Catch
                                End Try
                            Else
                                Dim Readnuera As String = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\FontManager\CURRENT", "Font", Nothing)
                                Dim seri = ent.Decrypt(Readnuera, pro)
                                ' The decrypted date is written back in plain text for the
                                ' DateDiff read below. Every path after this, including the early
                                ' exit, writes it encrypted again.
                                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\FontManager\CURRENT", "Font", seri, RegistryValueKind.String)
                                If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\FontManager\CURRENT", "Manager", Nothing) = "False" Then
                                    ' DateDiff with "y" counts days from today to the stored date.
                                    ' A date 3 days ahead gives 3 and passes; today gives 0 and
                                    ' yesterday gives -1, and both show AVTW with its label and
                                    ' end the function.
                                    If Format((DateDiff("y", (Format((Now), "Long Date")), My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\FontManager\CURRENT", "Font", Nothing))), "#,##0") <= 0 Then
                                        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\FontManager\CURRENT", "Font", ent.Encrypt(seri, pro), RegistryValueKind.String)
                                        AVTW.UI_DoLabel1.Visible = True
                                        AVTW.Show()
                                        ActiveUnit = True
                                        Exit Function
                                    End If
                                End If
                                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\FontManager\CURRENT", "Font", ent.Encrypt(seri, pro), RegistryValueKind.String)
                                sCDp = False
                                ActiveUnit = True
                            End If
                        Catch
                            sCDp = False
                            Try

                                AVTW.UI_DoLabel1.Visible = True
                                AVTW.Show()

                            Catch
                            End Try
                            ActiveUnit = True
                            InitialiceComponent = value
                        End Try
                    Else
                        ActiveUnit = True
                        InitialiceComponent = value
                    End If
                End If
            End If
        End If
    End Function


End Module
