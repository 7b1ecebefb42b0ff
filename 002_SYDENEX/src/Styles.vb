' Zooms a control about its center and restores it, keeping the original size and offsets in
' instance fields between ZoomIn and ZoomOut. One instance holds one saved state, so each zoomed
' control needs its own Styles.
Imports System
Imports System.Runtime.InteropServices
<DebuggerStepThrough()> _
Public Class Styles


    Private inith As Integer

    Private initw As Integer
    Private movedt As Integer
    Private movedl As Integer

    Private notzoomed As Boolean = True

    ''' <summary>
    ''' The growth per side is by% of the size, rounded and then halved. With height 100 and by 20
    ''' it is 10, giving height 120 with Top up by 10. The notzoomed guard stops repeat calls from
    ''' compounding.
    ''' </summary>
    Public Sub ZoomIn(pic As Control, by As Integer)
        If notzoomed Then
            inith = pic.Height
            initw = pic.Width

            Dim movedby As Integer = Convert.ToInt32(Math.Round(Convert.ToDouble(CType(by, Decimal)) * 0.01 * Convert.ToDouble(CType(inith, Decimal))) * 0.5)
            Dim movedbyw As Integer = Convert.ToInt32(Math.Round(Convert.ToDouble(CType(by, Decimal)) * 0.01 * Convert.ToDouble(CType(initw, Decimal))) * 0.5)

            Dim newh As Integer = inith + movedby * 2
            Dim neww As Integer = initw + movedbyw * 2

            movedt = movedby
            movedl = movedbyw

            pic.Width = neww
            pic.Height = newh
            pic.Top -= movedt
            pic.Left -= movedl

            notzoomed = False
        End If
    End Sub

    ''' <summary>
    ''' Restores the size and position saved by ZoomIn, with layout suspended so the control is laid
    ''' out once and not after each change.
    ''' </summary>
    Public Sub ZoomOut(pic As Control)
        If Not notzoomed Then
            pic.SuspendLayout()
            pic.Width = initw
            pic.Left += movedl
            pic.Height = inith
            pic.Top += movedt
            pic.ResumeLayout()
            notzoomed = True

        End If
    End Sub

    Public Sub onclick(pic As Control)
        ZoomOut(pic)
    End Sub

    Public Sub unclick(pic As Control)

    End Sub
End Class
