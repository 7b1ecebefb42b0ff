' Gives a form or control rounded corners by building a GDI rounded-rectangle region from its
' current size and assigning it as the window region. Any error is swallowed.
Imports System.Runtime.InteropServices
Imports System
Imports System.Drawing
Partial Public Module Elipse

    Private Declare Function CreateRoundRectRgn Lib "Gdi32.dll" (ByVal nLeftRect As Integer, ByVal nTopRect As Integer, ByVal nRightRect As Integer, ByVal nBottomRect As Integer, _
              ByVal nWidthEllipse As Integer, ByVal nHeightEllipse As Integer) As IntPtr
    ''' <summary>
    ''' Frees a raw GDI handle. Region.FromHrgn copies the region, so the raw one is deleted after it.
    ''' </summary>
    Private Declare Function DeleteObject Lib "Gdi32.dll" (ByVal hObject As IntPtr) As Boolean
    ''' <summary>
    ''' The border is removed first so the region clips the client shape and not a frame. The region
    ''' follows the size at call time, so call this again after a resize.
    ''' </summary>
    Public Sub Apply(Form As Form, _Elipse As Integer)
        Try
            Form.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            Dim hRgn As IntPtr = CreateRoundRectRgn(0, 0, Form.Width, Form.Height, _Elipse, _Elipse)
            Form.Region = Region.FromHrgn(hRgn)
            DeleteObject(hRgn)
        Catch ex As Exception
        End Try
    End Sub
    Public Sub Apply(ctrl As Control, Elipse As Integer)
        Try
            Dim hRgn As IntPtr = CreateRoundRectRgn(0, 0, ctrl.Width, ctrl.Height, Elipse, Elipse)
            ctrl.Region = Region.FromHrgn(hRgn)
            DeleteObject(hRgn)
        Catch ex As Exception
        End Try
    End Sub
End Module
