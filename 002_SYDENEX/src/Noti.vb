' Borderless notification form that slides in from the right edge of the working area and closes
' when Timer1 ticks. Accion's DWM helpers give it a shadow: a frame shadow when desktop
' composition is on, or the CS_DROPSHADOW class style when it is off.
Imports System.Drawing
Imports System.Windows.Forms
Public Class Noti
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            ' The getter runs during handle creation and sets the shared flag again, overriding
            ' the False set in the constructor before WndProc reads it.
            Accion.m_aeroEnabled = Accion.CheckAeroEnabled()

            Dim cp As CreateParams = MyBase.CreateParams
            If Not Accion.m_aeroEnabled Then
                cp.ClassStyle = cp.ClassStyle Or &H20000
            End If

            Return cp
        End Get
    End Property
    Protected Overrides Sub WndProc(ByRef m As Message)
        Select Case m.Msg
            ' WM_NCPAINT: with composition on, sets the non-client rendering policy (attribute 2)
            ' to enabled and extends the frame by one pixel so DWM draws a shadow around the
            ' borderless window.
            Case &H85
                If Accion.m_aeroEnabled Then
                    Dim v As Integer = 2
                    Accion.DwmSetWindowAttribute(Me.Handle, 2, v, 4)
                    Dim margins As New Accion.MARGINS() With { _
                        .bottomHeight = 0, _
                        .leftWidth = 0, _
                        .rightWidth = 1, _
                        .topHeight = 0 _
                    }
                    Accion.DwmExtendFrameIntoClientArea(Me.Handle, margins)

                End If
                Exit Select
        End Select
        MyBase.WndProc(m)
    End Sub
    Public Sub New()

        Accion.m_aeroEnabled = False 'Variable para almacenar si DWM est activado o no. 
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Private Sub Noti_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Starts just past the right edge of the working area, 15 pixels from the top. The
        ' animation brings Left back until all but 2 pixels of the width are on screen, over a
        ' duration of 1000.
        Me.Location = New Point(My.Computer.Screen.WorkingArea.Width, 15)
        Dim anim As New UI_Animation
        anim.Transition(Me, "Left", UI_Animation.TypeTransition.easeInOutElastic, My.Computer.Screen.WorkingArea.Width, My.Computer.Screen.WorkingArea.Width - (Me.Width - 2), 1000)


    End Sub
    
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Close()
    End Sub
End Class
