''' <summary>
''' Images kept inline as base64 PNG text, and the DWM calls that give the borderless Noti form its
''' shadow. Where dwmapi is absent (Windows before Vista, Mono) composition counts as off and the
''' DWM calls report failure instead of throwing, so Noti falls back to the class-style shadow.
''' </summary>
Module Accion

    ''' <summary>
    ''' Decodes base64 PNG (or any GDI+ image format) text into an Image.
    ''' </summary>
    Public Function ToImage(ByVal base64 As String) As Image
        Dim bytes As Byte() = Convert.FromBase64String(base64)
        ' GDI+ needs the stream open for the image's lifetime, so it is left to the image.
        Return Image.FromStream(New IO.MemoryStream(bytes))
    End Function

    ''' <summary>
    ''' Whether DWM composition was on at the last CheckAeroEnabled; Noti reads and writes it.
    ''' </summary>
    Public m_aeroEnabled As Boolean

    Public Structure MARGINS
        Public leftWidth As Integer
        Public rightWidth As Integer
        Public topHeight As Integer
        Public bottomHeight As Integer
    End Structure

    Private Declare Function NativeDwmIsCompositionEnabled Lib "dwmapi.dll" Alias "DwmIsCompositionEnabled" (ByRef pfEnabled As Integer) As Integer
    Private Declare Function NativeDwmSetWindowAttribute Lib "dwmapi.dll" Alias "DwmSetWindowAttribute" (ByVal hwnd As IntPtr, ByVal attr As Integer, ByRef attrValue As Integer, ByVal attrSize As Integer) As Integer
    Private Declare Function NativeDwmExtendFrameIntoClientArea Lib "dwmapi.dll" Alias "DwmExtendFrameIntoClientArea" (ByVal hWnd As IntPtr, ByRef pMarInset As MARGINS) As Integer

    Public Function CheckAeroEnabled() As Boolean
        Try
            Dim enabled As Integer = 0
            Return NativeDwmIsCompositionEnabled(enabled) = 0 AndAlso enabled = 1
        Catch ex As Exception When TypeOf ex Is DllNotFoundException OrElse TypeOf ex Is EntryPointNotFoundException
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the HRESULT of the call, or that of the failure when dwmapi is absent.
    ''' </summary>
    Public Function DwmSetWindowAttribute(ByVal hWnd As IntPtr, ByVal attr As Integer, ByRef value As Integer, ByVal size As Integer) As Integer
        Try
            Return NativeDwmSetWindowAttribute(hWnd, attr, value, size)
        Catch ex As Exception When TypeOf ex Is DllNotFoundException OrElse TypeOf ex Is EntryPointNotFoundException
            Return Runtime.InteropServices.Marshal.GetHRForException(ex)
        End Try
    End Function

    Public Function DwmExtendFrameIntoClientArea(ByVal hWnd As IntPtr, ByRef m As MARGINS) As Integer
        Try
            Return NativeDwmExtendFrameIntoClientArea(hWnd, m)
        Catch ex As Exception When TypeOf ex Is DllNotFoundException OrElse TypeOf ex Is EntryPointNotFoundException
            Return Runtime.InteropServices.Marshal.GetHRForException(ex)
        End Try
    End Function
End Module
