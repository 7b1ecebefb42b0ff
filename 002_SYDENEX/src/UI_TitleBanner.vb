' Draws a custom title bar as a Button docked to the top of a borderless form, with a menu button,
' minimize, maximize and close controls, in four looks chosen by TypeWindows. Assigning a Form to
' ParentControl makes the bar work: it removes the form's frame, wires dragging and double-click
' maximizing to the bar's surfaces, adds the bottom strip panel to the form and starts TIMER,
' whose 200 ms ticks copy the form's title and colours into the bar. Every icon is a bitmap drawn
' in code, and TypeWindows, ForeColor, ButtonsVisible and the mouse enter and leave handlers
' redraw or move them using the shared fields _TypeWindows, _ButtonsVisible, _BackColor,
' _ButonForeColor and paso. Clicking ButtonMenu starts Tim, which steps the menu icon between
' three bars and a cross, one frame per tick.
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.ComponentModel.Design

''' <summary>
''' Inheriting Button gives the bar its title drawing, Padding, FlatStyle and Click event; the
''' window buttons, menu button, drag panel and bottom strip are child controls laid over that face.
''' </summary>
Public Class UI_TitleBanner
    Inherits Button

#Region " Motion Diferent "
    ''' <summary>
    ''' Menu is declared without a type, so it is Object. It holds 0 while the icon rests as three
    ''' bars and 1 once it has turned into a cross; timtik reads it to choose the direction of the
    ''' next run and flips it after the last frame.
    ''' </summary>
    Private Menu = 0
    ''' <summary>
    ''' Tim calls timtik every 10 ms. ButtonMenuClick starts it and timtik stops it on the final
    ''' frame of a run, so one click plays one complete transition.
    ''' </summary>
    Dim Tim As New System.Windows.Forms.Timer
    ''' <summary>
    ''' ani is the frame key within a run. As an untyped field it is Object, so it keeps the
    ''' fractional keys 1.1 to 1.4; frames follow 0, 1.1, 1.2, 1.3, 1.4, 1, 2, 3, 4, 5 and back to
    ''' 0, ten ticks per run.
    ''' </summary>
    Private ani = 0

    ''' <summary>
    ''' Draws one frame of the menu icon per tick into a new bitmap and swaps it into
    ''' ButtonMenu.Image. With Animate set to AnimateOFF nothing is drawn and Menu and ani stay as
    ''' they are. Because ani returns to 0 at the end of every run, the next click begins the
    ''' opposite run at its first frame.
    ''' </summary>
    Public Sub timtik()
        If Anime = Anim.AnimateON Then
            ' The bitmap takes ButtonMenu's size, 60 by 60 as set by Inicial, so the frame covers
            ' the whole button.
            Dim bmp As New Bitmap(ButtonMenu.Width, ButtonMenu.Height)
            Dim gp As Graphics = Graphics.FromImage(bmp)
            gp.SmoothingMode = SmoothingMode.AntiAlias
            ' The fill has alpha 20, so ButtonMenu's own background shows through, slightly
            ' darkened, behind the strokes.
            gp.FillRectangle(New SolidBrush(Color.FromArgb(20, 0, 0, 0)), New Rectangle(0, 0, ButtonMenu.Width, ButtonMenu.Height))
            ' CM5 is the vertical centre of the button. With the 60-pixel height from Inicial it
            ' is 30, so the three bars of the first frame run from x 15 to 40 at y 20, 40 and 30.
            Dim CM5 As Integer = Val(ButtonMenu.Height / 2)
            If Menu = 0 Then
                If ani = 0 Then
                    ' Frame 0 repeats the resting three-bar icon drawn by Inicial, so the first
                    ' tick shows no jump.
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5 - 10, 40, CM5 - 10)
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5 + 10, 40, CM5 + 10)
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5, 40, CM5)
                    'Changes
                    ani = 1.1
                ElseIf ani = 1.1 Then
                    ' Frames 1.1 to 1.4 shorten the middle bar by 5 pixels each (right end at 35,
                    ' 30, 25, 20) while the right ends of the outer bars move 2 pixels toward the
                    ' centre; at 1.4 both meet at y 30, giving an arrow shape.
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5 - 10, 40, CM5 - 8)
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5 + 10, 40, CM5 + 8)
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5, 35, CM5)
                    'Changes
                    ani = 1.2
                ElseIf ani = 1.2 Then
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5 - 10, 40, CM5 - 6)
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5 + 10, 40, CM5 + 6)
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5, 30, CM5)
                    'Changes
                    ani = 1.3
                ElseIf ani = 1.3 Then
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5 - 10, 40, CM5 - 4)
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5 + 10, 40, CM5 + 4)
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5, 25, CM5)
                    'Changes
                    ani = 1.4
                ElseIf ani = 1.4 Then
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5 - 10, 40, CM5 - 0)
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5 + 10, 40, CM5 + 0)
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5, 20, CM5)
                    'Changes
                    ani = 1
                ElseIf ani = 1 Then
                    ' From frame 1 on only two strokes are drawn. Each starts 12 pixels above or
                    ' below the centre on the left and ends on the opposite side on the right, 4,
                    ' 6, 8, 10 and then 12 pixels past the centre as frames 1 to 5 go by.
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5 - 12, 40, CM5 + 4)
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5 + 12, 40, CM5 - 4)
                    'Changes
                    ani = 2
                ElseIf ani = 2 Then
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5 - 12, 40, CM5 + 6)
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5 + 12, 40, CM5 - 6)
                    'Changes
                    ani = 3
                ElseIf ani = 3 Then
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5 - 12, 40, CM5 + 8)
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5 + 12, 40, CM5 - 8)
                    'Changes
                    ani = 4
                ElseIf ani = 4 Then
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5 - 12, 40, CM5 + 10)
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5 + 12, 40, CM5 - 10)
                    'Changes
                    ani = 5
                ElseIf ani = 5 Then
                    ' With CM5 at 30, frame 5 is a symmetric cross from (15,18) to (40,42) and
                    ' from (15,42) to (40,18). Setting Menu to 1 and stopping Tim leaves the cross
                    ' in place until the next click.
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5 - 12, 40, CM5 + 12)
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5 + 12, 40, CM5 - 12)
                    'Changes
                    ani = 0
                    Menu = 1
                    Tim.Stop()
                End If
            Else
                ' The closing run plays the opening frames backwards: the cross narrows over
                ' frames 0 to 1.4, then the arrow widens back into three bars over frames 1 to 5.
                If ani = 0 Then
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5 - 12, 40, CM5 + 12)
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5 + 12, 40, CM5 - 12)
                    'Changes
                    ani = 1.1
                ElseIf ani = 1.1 Then
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5 - 12, 40, CM5 + 10)
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5 + 12, 40, CM5 - 10)
                    'Changes
                    ani = 1.2
                ElseIf ani = 1.2 Then
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5 - 12, 40, CM5 + 8)
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5 + 12, 40, CM5 - 8)
                    'Changes
                    ani = 1.3
                ElseIf ani = 1.3 Then
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5 - 12, 40, CM5 + 6)
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5 + 12, 40, CM5 - 6)
                    'Changes
                    ani = 1.4
                ElseIf ani = 1.4 Then
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5 - 12, 40, CM5 + 4)
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5 + 12, 40, CM5 - 4)
                    'Changes
                    ani = 1
                ElseIf ani = 1 Then
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5 - 10, 40, CM5 - 0)
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5 + 10, 40, CM5 + 0)
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5, 20, CM5)
                    'Changes
                    ani = 2
                ElseIf ani = 2 Then
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5 - 10, 40, CM5 - 4)
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5 + 10, 40, CM5 + 4)
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5, 25, CM5)
                    'Changes
                    ani = 3
                ElseIf ani = 3 Then
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5 - 10, 40, CM5 - 6)
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5 + 10, 40, CM5 + 6)
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5, 30, CM5)
                    'Changes
                    ani = 4
                ElseIf ani = 4 Then
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5 - 10, 40, CM5 - 8)
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5 + 10, 40, CM5 + 8)
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5, 35, CM5)
                    'Changes
                    ani = 5
                ElseIf ani = 5 Then
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5 - 10, 40, CM5 - 10)
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5 + 10, 40, CM5 + 10)
                    gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5, 40, CM5)
                    'Changes
                    ani = 0
                    ' With Menu back at 0 and Tim stopped, the three-bar icon rests until the next
                    ' click starts the opening run.
                    Menu = 0
                    Tim.Stop()
                End If
            End If
            ' The bitmap is rebuilt on every tick because each frame has different line positions.
            ' The frame's Graphics and the bitmap of the frame before are freed once it is shown.
            gp.Dispose()
            ' The old image is read before the new bitmap is assigned, so it can be freed once
            ' ButtonMenu no longer points at it.
            Dim anterior As Image = ButtonMenu.Image
            ButtonMenu.Image = bmp
            If anterior IsNot Nothing Then anterior.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Calling Start on a timer that is already running changes nothing, so extra clicks during a
    ''' run do not restart it. The constructor also sends ButtonMenu clicks on to PerformClick, so
    ''' the bar's own Click fires as well.
    ''' </summary>
    Private Sub ButtonMenuClick(sender As Object, e As EventArgs) Handles ButtonMenu.Click
        Tim.Start()
    End Sub
#End Region

#Region " Title Bar "
    ''' <summary>
    ''' Form is the same object as parentContainer, typed as Form. It stays Nothing until
    ''' ParentControl accepts a form, and the window commands, the drag handler and the TIMER tick
    ''' all read it.
    ''' </summary>
    Dim Form As Form
    ''' <summary>
    ''' dragPanel is created in the constructor and fills the bar beneath the icons.
    ''' </summary>
    Dim dragPanel As Panel

    ''' <summary>
    ''' Both user32 imports are used only by the drag handler below.
    ''' </summary>
    <DllImport("user32.DLL", EntryPoint:="ReleaseCapture")>
    Private Shared Sub ReleaseCapture()
    End Sub

    <DllImport("user32.DLL", EntryPoint:="SendMessage")>
    Private Shared Sub SendMessage(ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer)
    End Sub

    ''' <summary>
    ''' Wired to MouseMove of the bar, the form, pic and dragPanel in ParentControl. It does nothing while
    ''' MoveActive is False, nor while the left button is up, when the move is only a hover. Form
    ''' must already be set, which ParentControl guarantees before it attaches this handler.
    ''' </summary>
    Private Sub Wellera_Alvatra_UI_Desing(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If _Active = True And e.Button = MouseButtons.Left Then
            ' Capture is released before the message goes to Form.Handle, so the form handles the
            ' rest of the drag instead of the control that received the mouse-down.
            ReleaseCapture()
            SendMessage(Form.Handle, &H112&, &HF012&, 0)
            ' Once the window move returns, pic's bottom, left and right anchoring is applied
            ' again.
            pic.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        End If
    End Sub
    Dim timerWindows As New System.Windows.Forms.Timer

    ''' <summary>
    ''' The three window buttons are PictureBoxes. Their faces are bitmaps that are replaced whole
    ''' on every redraw, and Handles binds their Click events to Minimize, Maximize and Close.
    ''' </summary>
    Dim WithEvents MinimizeButton As New PictureBox With {.Image = Nothing}
    Dim WithEvents MeximizeButton As New PictureBox With {.Image = Nothing}
    Dim WithEvents CloseButton As New PictureBox With {.Image = Nothing}

    ''' <summary>
    ''' panel sits on the form, not on the bar. ParentControl adds it to Form.Controls, Inicial
    ''' docks it to the bottom with MacBanner tiled across it, and only the Mac theme makes it
    ''' visible.
    ''' </summary>
    Dim panel As New Panel
    ''' <summary>
    ''' pic is the 10-pixel strip along the bottom of the bar, tiled with BottomImage. OnPaint
    ''' stretches it to the bar's width on each paint, and each TIMER tick sets its BackColor to the
    ''' form's.
    ''' </summary>
    Dim pic As New PictureBox

#End Region

#Region " Startup "

    ''' <summary>
    ''' Started by ParentControl. It drives Wellera_Alvatra_Desing_Software.
    ''' </summary>
    Dim TIMER As New Timer
    ''' <summary>
    ''' paso starts at 0, which matches a form that opens in the normal state.
    ''' </summary>
    Dim paso As Integer = 0

    ''' <summary>
    ''' ButtonMenu is public and WithEvents. Its Click is handled twice, by ButtonMenuClick, which
    ''' starts the animation, and by the constructor's handler, which raises the bar's Click.
    ''' </summary>
    Public WithEvents ButtonMenu As New Button

    ''' <summary>
    ''' fonts supplies the fonts for the Material, Windows and Mac themes; the Ubuntu theme builds
    ''' an Arial font of its own.
    ''' </summary>
    Dim fonts As New FontManager

    Private ConWITH, ConHETH, ConLocationX, ConLocationY As Integer

    ''' <summary>
    ''' AwaitingForm gates two things: ParentControl accepts only the first form while it is True,
    ''' and the TIMER tick returns at once until it is False.
    ''' </summary>
    Private AwaitingForm As Boolean = True
    Private parentContainer As ContainerControl

    ''' <summary>
    ''' BottomImage tiles pic along the bottom of the bar. MacBanner backs the Mac theme and panel,
    ''' and UbuntuBanner backs the Ubuntu theme.
    ''' </summary>
    Dim BottomImage As Image = Accion.ToImage("iVBORw0KGgoAAAANSUhEUgAAAAoAAAALCAYAAABGbhwYAAAABGdBTUEAALGeYUxB9wAAACBjSFJNAACHEAAAjBIAAP1NAACBPgAAWesAARIPAAA85gAAGc66ySIyAAABK2lDQ1BQaG90b3Nob3AgSUNDIHByb2ZpbGUAACjPY2BgMnB0cXJlEmBgyM0rKQpyd1KIiIxSYD/PwMbAzAAGicnFBY4BAT4gdl5+XioDBvh2jYERRF/WBZnFQBrgSi4oKgHSf4DYKCW1OJmBgdEAyM4uLykAijPOAbJFkrLB7A0gdlFIkDOQfQTI5kuHsK+A2EkQ9hMQuwjoCSD7C0h9OpjNxAE2B8KWAbFLUitA9jI45xdUFmWmZ5QoGFpaWio4puQnpSoEVxaXpOYWK3jmJecXFeQXJZakpgDVQtwHBoIQhaAQ0wBqtNBkoDIAxQOE9TkQHL6MYmcQYgiQXFpUBmUyMhkT5iPMmCPBwOC/lIGB5Q9CzKSXgWGBDgMD/1SEmJohA4OAPgPDvjkAwMZP/eeaqagAAAAJcEhZcwAAa6cAAGunAcIJIQIAAAA3SURBVChTYwCCECIxgz2RmEGXSMwgRyRmECISM3ASiRmYicL///8nCmMVxIaxCmLDWAUx8X8GAKu3gWHvMJ9UAAAAAElFTkSuQmCC")
    Dim MacBanner As Image = Accion.ToImage("iVBORw0KGgoAAAANSUhEUgAAAAEAAAAoCAYAAAA/tpB3AAAABGdBTUEAALGOfPtRkwAAACBjSFJNAACHDgAAjBIAAQFUAACCKwAAfT4AAO+vAAA66wAAFJcIHNPHAAAMJGlDQ1BQaG90b3Nob3AgSUNDIHByb2ZpbGUAAFjDrZd3XFPJFsfnlhRCQgtEQEroTZBepfeOdLARkgChxBAIKnZkUcG1oGJBUdEVEAXXAshaEcW2CPa+UURlZV0sYEHlTRJA1/feH+/zefP5zJ1vzj1z5nfmzr2ZAUDRniUQZKNKAOTw84XRgT7MxKRkJkkMMKAMFIEdILLYeQLvqKgwAMtY+88ydAsgkva6pSQW+N+KMoebxwYAiYKcyslj50A+AgCuyRYI8wEgdEG7wZx8gYTfQVYVQoEAEMkSTpexloRTZWwt9YmN9oXsBwCZymIJ0wFQkMRnFrDTYRwFAWRrPofHh7wTsgc7g8WBLIY8KSdnNmRFKmTT1O/ipP8jZup4TBYrfZxluUgL2Y+XJ8hmzQP/75KTLRobQx9WaoYwKFqSM5y32qzZoRKG2pHj/NSISMgqkC/wOFJ/Cd/LEAXFjfr3s/N84ZwBBgAo4LD8QiHDuUQZoqw471G2ZQmlfaE/GsHLD44d5VTh7OjR+GgBPzsibDTOigxu8BhXcfP8Y8Z80ngBwZDhSkOPFGbEJsh0ou0FvPgIyAqQu/KyYkJH+z4qzPCNGPMRiqIlmg0hv0sTBkTLfDD1nLyxvDArNks6ljpkr/yM2CBZXyyRm5cYNqaBw/Xzl2nAOFx+3Kg2DK4un+jRviWC7KhRf6yKmx0YLZtn7GBeQcxY32v5cIHJ5gF7kskKiZLpx4YE+VGxMm04DsKAL/ADTCCCNRXMBpmA19nf3A9/ye4EABYQgnTABZajlrEeCdI7fHiNAYXgL0hckDfez0d6lwsKoP3LuFV2tQRp0rsF0h5Z4BnkHFwT98Dd8DB49YLVFnfGXcb6MRXHRiX6E/2IQcQAotm4DjZUnQ2rEPD+gy0UtlyYnUQLfyyHb/EIzwjdhCeEmwQx4S6IB0+lUUa9ZvGKhD8oZ4JwIIbRAkazS4Ux+8Z8cGOo2gH3wd2hfqgdZ+CawBK3h5l4454wNwdo/V6haFzbt7n8cTyJ6u/zGbUrmCs4jKpIHX8yvuNeP0bx/W6OOLAN/dETW4EdxjqwM9hF7DjWDJjYKawFu4KdkPD4SngqXQljo0VLtWXBOLwxH+t66z7rz/82OmtUgVD6vEE+d26+5IXwnS2YJ+SlZ+QzveEXmcsM5rOtJjFtrW0cAZB832Wfj7cM6XcbYVz6Zss9DYBLKTSmf7OxDAA49gwA+tA3m8Eb+HqtBeBEF1skLJDZcMmFACjwf0MVaAAdYABMYU62wBG4AS/gD0JAJIgFSWAmnPUMkANVzwELwFJQAsrAWrARbAU7wG5QCw6AQ6AZHAdnwHlwGXSBm+A+XBu94CUYAENgGEEQEkJD6IgGoosYIRaILeKMeCD+SBgSjSQhKUg6wkdEyAJkGVKGlCNbkV1IHfIrcgw5g1xEupG7yGOkD3mDfEIxlIqqotqoMToZdUa90VA0Fp2BpqO5aCFajK5GN6PV6H60CT2DXkZvomL0JTqIAUweY2B6mCXmjPlikVgyloYJsUVYKVaBVWMNWCt81tcxMdaPfcSJOB1n4pZwfQbhcTgbz8UX4avwrXgt3oS349fxx/gA/pVAI2gRLAiuhGBCIiGdMIdQQqgg7CUcJZyD704vYYhIJDKIJkQn+G4mETOJ84mriNuJjcTTxG5iD3GQRCJpkCxI7qRIEouUTyohbSHtJ50iXSP1kj6Q5cm6ZFtyADmZzCcXkSvI+8gnydfIz8nDckpyRnKucpFyHLl5cmvk9si1yl2V65UbpihTTCjulFhKJmUpZTOlgXKO8oDyVl5eXl/eRX6qPE9+ifxm+YPyF+Qfy3+kqlDNqb7U6VQRdTW1hnqaepf6lkajGdO8aMm0fNpqWh3tLO0R7YMCXcFKIViBo7BYoVKhSeGawitFOUUjRW/FmYqFihWKhxWvKvYrySkZK/kqsZQWKVUqHVO6rTSoTFe2UY5UzlFepbxP+aLyCxWSirGKvwpHpVhlt8pZlR46Rjeg+9LZ9GX0PfRz9F5VoqqJarBqpmqZ6gHVTtUBNRU1e7V4tblqlWon1MQMjGHMCGZkM9YwDjFuMT5N0J7gPYE7YeWEhgnXJrxXn6jupc5VL1VvVL+p/kmDqeGvkaWxTqNZ46EmrmmuOVVzjmaV5jnN/omqE90msieWTjw08Z4WqmWuFa01X2u31hWtQW0d7UBtgfYW7bPa/ToMHS+dTJ0NOid1+nTpuh66PN0Nuqd0/2SqMb2Z2czNzHbmgJ6WXpCeSG+XXqfesL6Jfpx+kX6j/kMDioGzQZrBBoM2gwFDXcNwwwWG9Yb3jOSMnI0yjDYZdRi9NzYxTjBebtxs/MJE3STYpNCk3uSBKc3U0zTXtNr0hhnRzNksy2y7WZc5au5gnmFeaX7VArVwtOBZbLfonkSY5DKJP6l60m1LqqW3ZYFlveVjK4ZVmFWRVbPVq8mGk5Mnr5vcMfmrtYN1tvUe6/s2KjYhNkU2rTZvbM1t2baVtjfsaHYBdovtWuxe21vYc+2r7O840B3CHZY7tDl8cXRyFDo2OPY5GTqlOG1zuu2s6hzlvMr5ggvBxcdlsctxl4+ujq75rodc/3azdMty2+f2YorJFO6UPVN63PXdWe673MUeTI8Uj50eYk89T5ZntecTLwMvjtder+feZt6Z3vu9X/lY+wh9jvq893X1Xeh72g/zC/Qr9ev0V/GP89/q/yhAPyA9oD5gINAhcH7g6SBCUGjQuqDbwdrB7OC64IEQp5CFIe2h1NCY0K2hT8LMw4RhreFoeEj4+vAHEUYR/IjmSBAZHLk+8mGUSVRu1G9TiVOjplZOfRZtE70guiOGHjMrZl/MUKxP7JrY+3GmcaK4tnjF+OnxdfHvE/wSyhPEiZMTFyZeTtJM4iW1JJOS45P3Jg9O85+2cVrvdIfpJdNvzTCZMXfGxZmaM7NnnpilOIs163AKISUhZV/KZ1Ykq5o1mBqcui11gO3L3sR+yfHibOD0cd255dznae5p5Wkv0t3T16f3ZXhmVGT083x5W3mvM4Myd2S+z4rMqskayU7Ibswh56TkHOOr8LP47bN1Zs+d3S2wEJQIxLmuuRtzB4Shwr15SN6MvJZ8VbjVuSIyFf0kelzgUVBZ8GFO/JzDc5Xn8udemWc+b+W854UBhb/Mx+ez57ct0FuwdMHjhd4Ldy1CFqUualtssLh4ce+SwCW1SylLs5b+XmRdVF70blnCstZi7eIlxT0/Bf5UX6JQIiy5vdxt+Y4V+Areis6Vdiu3rPxayim9VGZdVlH2eRV71aWfbX7e/PPI6rTVnWsc11StJa7lr721znNdbblyeWF5z/rw9U0bmBtKN7zbOGvjxQr7ih2bKJtEm8Sbwza3bDHcsnbL560ZW29W+lQ2btPatnLb++2c7deqvKoadmjvKNvxaSdv551dgbuaqo2rK3YTdxfsfrYnfk/HL86/1O3V3Fu290sNv0ZcG13bXudUV7dPa9+aerReVN+3f/r+rgN+B1oaLBt2NTIayw6Cg6KDf/6a8uutQ6GH2g47H244YnRk21H60dImpGle00BzRrO4Jaml+1jIsbZWt9ajv1n9VnNc73jlCbUTa05SThafHDlVeGrwtOB0/5n0Mz1ts9run008e6N9anvnudBzF84HnD/b4d1x6oL7heMXXS8eu+R8qfmy4+WmKw5Xjv7u8PvRTsfOpqtOV1u6XLpau6d0n7zmee3Mdb/r528E37h8M+Jm9624W3duT78tvsO58+Ju9t3X9wruDd9f8oDwoPSh0sOKR1qPqv8w+6NR7Cg+8djv8ZUnMU/u97B7Xj7Ne/q5t/gZ7VnFc93ndS9sXxzvC+jr+nPan70vBS+H+0v+Uv5r2yvTV0f+9vr7ykDiQO9r4euRN6vearyteWf/rm0wavDRUM7Q8PvSDxofaj86f+z4lPDp+fCcz6TPm7+YfWn9Gvr1wUjOyIiAJWRJtwIYrGhaGgBvagCgJcG9AzzHURRk5y9pQWRnRimB/8ayM5q0wJ1LjRcAcUsACIN7lCpYjSBTYSvZfsd6AdTObryOlrw0O1tZLCo8xRA+jIy81QaA1ArAF+HIyPD2kZEve6DYuwCczpWd+ySFCPf4O60k1NX74IfTFwD/Alz0bVy0V+78AAAACXBIWXMAAA7DAAAOwwHHb6hkAAAAd0lEQVQYV03HOxKDMBAE0bn/ecwpXAS2QB+QYBFIQMoFxpS9gZNX3RCRC0c9iLOe/NVedqJu9Z+yFmXLG7Euq5IlE8u8KDIJMaeZmOKkpDERcYjEGEZlCAMRfLhxN956xfWOsJ1VetMT3btTzMso322fLdE8musDnc6Ot1X6TysAAAAASUVORK5CYII=")
    Dim UbuntuBanner As Image = Accion.ToImage("iVBORw0KGgoAAAANSUhEUgAAAAgAAAAeCAYAAAARgF8NAAAABGdBTUEAALGPC/xhBQAAAAlwSFlzAAAOwwAADsMBx2+oZAAAAIRJREFUOE+FyskBgyAARNEpzCyCoICCa5b+C5nQQIbD+6eP77VSwecsVNrD+8hU8NoXKri2mUp7ONdEBUeJVLDXKNhyoNIe1mWigjKPVJCTp4KlRsEcHRWkGgUxDFQQJ0sFYTRUMNUoGH1PBd49qbQHNzyoYKhRYO2dCqy5UYHpO/7X8QfeIr/4RHST1QAAAABJRU5ErkJggg==")

    ''' <summary>
    ''' The default is Material, and the constructor lays the bar out through Inicial, which builds
    ''' that Material layout.
    ''' </summary>
    Dim _TypeWindows As TypeTheme = TypeTheme.Material

    ''' <summary>
    ''' Each value selects a complete layout in the TypeWindows setter: size, font, text alignment,
    ''' padding, icon drawings and button positions.
    ''' </summary>
    Enum TypeTheme
        Material
        Windows
        Mac
        Ubuntu
    End Enum

    ''' <summary>
    ''' The default shows all three window buttons. Inicial, ButtonsVisible and every theme branch
    ''' read this field to set visibility and positions.
    ''' </summary>
    Dim _ButtonsVisible As ButtonVisible = ButtonVisible.Close_Maximize_Minimize

    ''' <summary>
    ''' Every value except Null shows Close; minimize and maximize are shown only where the value
    ''' names them, and Null hides all three.
    ''' </summary>
    Enum ButtonVisible
        Close_Maximize_Minimize
        Close_Minimize
        Close_Maximize
        Close
        Null
    End Enum

    ''' <summary>
    ''' _BackColor is the bar colour. The Material icons use it as their fill, and each TIMER tick
    ''' copies it into the FlatAppearance hover and press colours.
    ''' </summary>
    Dim _BackColor As Color = Color.FromArgb(80, 142, 245)
    ''' <summary>
    ''' _ButonForeColor is the stroke colour of the icons and of the menu animation; the ForeColor
    ''' setter keeps it equal to MyBase.ForeColor.
    ''' </summary>
    Dim _ButonForeColor As Color = Color.White

    ''' <summary>
    ''' This property stands in for the Button's BackColor when the bar is used through this type.
    ''' Setting it repaints the bar face, but the icon bitmaps keep the fill they were drawn with
    ''' until ForeColor, TypeWindows or a hover event draws them again.
    ''' </summary>
    <Category("Controls UI Properties")>
    Public Property BackColor() As Color
        Get
            Return _BackColor
        End Get
        Set(v As Color)
            _BackColor = v
            MyBase.BackColor = _BackColor
            Refresh()
        End Set
    End Property

    <Category("Controls UI Properties")>
    <Description("Define the Form")>
    Public Property ParentControl() As ContainerControl
        Get
            Return parentContainer
        End Get
        Set(Value As ContainerControl)

            ' AwaitingForm is True only until the first Form is assigned. After that this setter ignores
            ' every later value, including Nothing, and parentContainer keeps that form. Any other
            ' value, such as a user control being designed or Nothing, has no frame to replace and
            ' is ignored.
            If AwaitingForm = True And TypeOf Value Is Form Then
                parentContainer = Value
                ' The conversion to Form cannot fail here, because the TypeOf test above has
                ' already passed.
                Form = parentContainer
                ' With the native frame removed the form has no caption or border of its own, so
                ' this bar supplies the title, the drag area and the window buttons.
                Form.FormBorderStyle = FormBorderStyle.None
                ' The same drag handler is attached to the bar, the form's own surface, the bottom
                ' strip and dragPanel, so pressing and dragging on any of them moves the window.
                AddHandler MouseMove, AddressOf Wellera_Alvatra_UI_Desing
                AddHandler Form.MouseMove, AddressOf Wellera_Alvatra_UI_Desing
                AddHandler pic.MouseMove, AddressOf Wellera_Alvatra_UI_Desing
                AddHandler dragPanel.MouseMove, AddressOf Wellera_Alvatra_UI_Desing
                ' Double-clicking the bar area (dragPanel covers it) toggles between Maximized and
                ' Normal. It respects MoveActive in the same way as dragging.
                AddHandler dragPanel.MouseDoubleClick, Sub(sender As Object, e As MouseEventArgs)
                                                     If _Active = True Then
                                                         If Form.WindowState = FormWindowState.Maximized Then
                                                             Form.WindowState = FormWindowState.Normal
                                                             ' paso is kept in step here as in Maximize, so the
                                                             ' Windows-theme maximize icon matches the new window
                                                             ' state.
                                                             paso = 0
                                                         Else
                                                             Form.WindowState = FormWindowState.Maximized
                                                             paso = 1
                                                         End If
                                                     End If
                                                 End Sub
                AddHandler dragPanel.MouseUp, Sub(sender As Object, e As MouseEventArgs)
                                            timerWindows.Stop()
                                        End Sub
                ' Cleared before the timer starts. Wellera_Alvatra_Desing_Software returns
                ' immediately while this is still True.
                AwaitingForm = False
                ' Because Inicial docked panel to the bottom, adding it here puts it along the
                ' form's bottom edge; it stays hidden outside the Mac theme.
                Form.Controls.Add(panel)

                ' pic gets a 10-pixel-high slot at the bar's bottom. Inicial has already docked it
                ' there, and OnPaint later sets its width to the bar's.
                pic.Location = New Point(0, Height - 10)
                pic.Size = New Size(10, 10)
                pic.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
                ' TIMER starts only now, after Form is set, so its first tick can read Form.Text
                ' and the form's BackColor.
                TIMER.Start()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Anime, _Active and _ActiveButton hold the values behind Animate, MoveActive and
    ''' ButtonMenuActive.
    ''' </summary>
    Private Anime As Anim = Anim.AnimateON
    ''' <summary>
    ''' _Active is read by the drag handler and by the double-click handler. False keeps the window
    ''' where it is while the window buttons still work.
    ''' </summary>
    Private _Active As Boolean = True
    Private _ActiveButton As Active = Active.ActiveOn

    <Category("Controls UI Properties")>
    Public Property Animate As Anim
        Get
            Return Anime
        End Get
        Set(value As Anim)
            ' Switching to AnimateOFF during a run leaves the icon at its current frame and ani
            ' where it stopped; switching back resumes from that frame on the next tick.
            Anime = value
        End Set
    End Property

    <Category("Controls UI Properties")>
    Public Property MoveActive As Boolean
        Get
            Return _Active
        End Get
        Set(value As Boolean)
            ' The value is read when each event arrives, so a change takes effect on the next
            ' mouse move or double-click.
            _Active = value
        End Set
    End Property

    <Category("Controls UI Properties")>
    Public Property ButtonMenuActive As Active
        Get
            Return _ActiveButton
        End Get
        Set(value As Active)
            ' The left padding keeps the title clear of the menu button: 65 leaves 5 pixels past
            ' the 60-pixel button, and 15 is the gap used when it is hidden. Inicial applies the
            ' same rule, so switching back to Material restores it.
            _ActiveButton = value
            If _ActiveButton = Active.ActiveOn Then
                ButtonMenu.Visible = True
                Padding = New Padding(65, 12, 0, 0)
            Else
                ButtonMenu.Visible = False
                Padding = New Padding(15, 12, 0, 0)
            End If
            Refresh()
        End Set
    End Property

    Enum Active
        ActiveOn
        ActiveOff
    End Enum

    Enum Anim
        AnimateON
        AnimateOFF
    End Enum

    ''' <summary>
    ''' Order matters here. MyBase.BackColor is set first because Inicial fills every icon bitmap
    ''' with it. Inicial also runs before Dock is set to Top, while Width is still the 100 it
    ''' assigns, so the icons land at 100 minus 75, 50 and 25, that is at x 25, 50 and 75, and right
    ''' anchoring then carries them along as the bar stretches.
    ''' </summary>
    Public Sub New()

        MyBase.BackColor = _BackColor
        ' Inicial runs before dragPanel exists and does not touch it.
        Inicial()

        ' dragPanel fills the whole bar and is added first. The buttons and pic are brought in front of
        ' it below. Mouse events on the empty bar area reach dragPanel, which is why double-click and
        ' drag are wired to it.
        dragPanel = New Panel
        dragPanel.Dock = DockStyle.Fill
        dragPanel.BackColor = Color.Transparent
        MyBase.Controls.Add(dragPanel)

        ' Font and TextAlign repeat what Inicial set. Dock Top makes the bar span the top edge of
        ' whatever control holds it.
        Font = fonts.Roboto_Medium15
        Dock = DockStyle.Top
        FlatStyle = FlatStyle.Flat
        FlatAppearance.BorderSize = 0
        TextAlign = ContentAlignment.TopLeft

        MyBase.Controls.Add(MinimizeButton)
        ' Each BringToFront puts the control above dragPanel so it stays clickable.
        MinimizeButton.BringToFront()
        MyBase.Controls.Add(MeximizeButton)
        MeximizeButton.BringToFront()
        MyBase.Controls.Add(CloseButton)
        CloseButton.BringToFront()
        MyBase.Controls.Add(ButtonMenu)
        ButtonMenu.BringToFront()
        MyBase.Controls.Add(pic)
        pic.BringToFront()
        MyBase.ForeColor = _ButonForeColor
        _BackColor = Color.FromArgb(80, 142, 245)
        ' TIMER ticks every 200 ms to mirror the form; Tim, set just below, ticks every 10 ms for
        ' the menu animation.
        TIMER.Interval = 200
        AddHandler TIMER.Tick, Sub()
                                   Wellera_Alvatra_Desing_Software()
                               End Sub
        Tim.Interval = 10
        AddHandler Tim.Tick, Sub()
                                 timtik()
                             End Sub
        ' Forwarding to PerformClick raises the bar's own Click when the menu button is pressed,
        ' so code subscribed to the bar reacts to the menu.
        AddHandler ButtonMenu.Click, Sub()
                                         PerformClick()
                                     End Sub
        BringToFront()
    End Sub

    ''' <summary>
    ''' Builds the Material layout from scratch: a 100 by 70 bar, the menu button on the left, three
    ''' 25-pixel icon squares on the right, the bottom strip and the hidden Mac panel. The
    ''' TypeWindows setter calls it again for Material, so everything it sets is the Material
    ''' default and overrides values left by another theme.
    ''' </summary>
    Public Sub Inicial()

        Size = New Size(100, 70)
        Font = fonts.Roboto_Medium15
        BackgroundImage = Nothing
        TextAlign = ContentAlignment.TopLeft

        If _ActiveButton = Active.ActiveOn Then
            ButtonMenu.Visible = True
            Padding = New Padding(65, 12, 0, 0)
        Else
            ButtonMenu.Visible = False
            Padding = New Padding(15, 12, 0, 0)
        End If

        ' panel starts hidden; only the Mac branch of TypeWindows shows it.
        panel.Visible = False
        panel.Dock = DockStyle.Bottom

        panel.Size = New Size(30, 20)
        panel.BackgroundImage = MacBanner

        panel.BackgroundImageLayout = ImageLayout.Tile

        ' timtik derives CM5 from this 60 by 60 size, so changing it moves the centre of every
        ' animation frame.
        ButtonMenu.Size = New Size(60, 60)
        ButtonMenu.Location = New Point(0, 0)
        ButtonMenu.FlatStyle = FlatStyle.Flat
        ButtonMenu.FlatAppearance.BorderSize = 0
        ButtonMenu.Cursor = Cursors.Hand
        ButtonMenu.Text = ""

        Dim bmp As New Bitmap(ButtonMenu.Width, ButtonMenu.Height)
        Dim gp As Graphics = Graphics.FromImage(bmp)
        gp.SmoothingMode = SmoothingMode.AntiAlias
        ' The resting icon uses a darker fill (alpha 40) than the animation frames (alpha 20), and
        ' its three bars sit where frame 0 of timtik draws them.
        gp.FillRectangle(New SolidBrush(Color.FromArgb(40, 0, 0, 0)), New Rectangle(0, 0, ButtonMenu.Width, ButtonMenu.Height))
        Dim CM5 As Integer = Val(ButtonMenu.Height / 2)
        gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5 - 10, 40, CM5 - 10)
        gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5 + 10, 40, CM5 + 10)
        gp.DrawLine(New Pen(_ButonForeColor, 3), CM5 - 15, CM5, 40, CM5)
        ButtonMenu.Image = bmp


        MinimizeButton.Cursor = Cursors.Hand
        MinimizeButton.Size = New Size(25, 25)
        ' Right-anchored positions are counted from the current Width: 25-pixel squares at Width
        ' minus 75, 50 and 25 end flush with the right edge.
        MinimizeButton.Location = New Point(Width - 75, 0)
        MinimizeButton.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        MinimizeButton.BringToFront()
        Dim VV As New Bitmap(MinimizeButton.Width, MinimizeButton.Height)
        Dim FG As Graphics = Graphics.FromImage(VV)
        FG.SmoothingMode = SmoothingMode.AntiAlias
        ' Each icon is filled with the bar's colour rather than left transparent, so it blends
        ' with the bar only until BackColor changes.
        FG.FillRectangle(New SolidBrush(MyBase.BackColor), New Rectangle(0, 0, MinimizeButton.Width, MinimizeButton.Height))
        ' Val(25 / 2) gives 12.5, which rounds to the even value 12 when stored in an Integer, so
        ' the minimize stroke runs from x 8 to 16 at y 12.
        Dim CM As Integer = Val(MinimizeButton.Height / 2)
        FG.DrawLine(New Pen(_ButonForeColor, 1), 8, CM, 16, CM)
        MinimizeButton.Image = VV

        MeximizeButton.Cursor = Cursors.Hand
        MeximizeButton.Size = New Size(25, 25)
        MeximizeButton.Location = New Point(Width - 50, 0)
        MeximizeButton.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        MeximizeButton.BringToFront()
        Dim GG As New Bitmap(MeximizeButton.Width, MeximizeButton.Height)
        Dim GN As Graphics = Graphics.FromImage(GG)
        GN.SmoothingMode = SmoothingMode.AntiAlias
        GN.FillRectangle(New SolidBrush(MyBase.BackColor), New Rectangle(0, 0, MeximizeButton.Width, MeximizeButton.Height))
        ' This outline is the 10 by 10 square from (7,7) to (17,17).
        GN.DrawRectangle(New Pen(_ButonForeColor, 1), New Rectangle(7, 7, 10, 10))
        ' C comes from Val(12.5 - 2) = 10.5, which rounds to 10. The fill below then covers x 10
        ' to 13 of the top edge and the inside, leaving a gap in the top of the square.
        Dim C As Integer = Val((MinimizeButton.Height / 2) - 2)
        GN.FillRectangle(New SolidBrush(MyBase.BackColor), New Rectangle(C, 7, 4, 10))
        MeximizeButton.Image = GG

        CloseButton.Cursor = Cursors.Hand
        CloseButton.Size = New Size(25, 25)
        CloseButton.Location = New Point(Width - 25, 0)
        CloseButton.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        CloseButton.BringToFront()
        Dim WW As New Bitmap(CloseButton.Width, CloseButton.Height)
        Dim GH As Graphics = Graphics.FromImage(WW)
        GH.SmoothingMode = SmoothingMode.AntiAlias
        GH.FillRectangle(New SolidBrush(MyBase.BackColor), New Rectangle(0, 0, CloseButton.Width, CloseButton.Height))
        ' CMM is 25 - 9 = 16, so the two strokes form a cross between (7,7) and (16,16).
        Dim CMM As Integer = Val(MinimizeButton.Height - 9)
        GH.DrawLine(New Pen(_ButonForeColor, 1.6), 7, CMM, 16, 7)
        GH.DrawLine(New Pen(_ButonForeColor, 1.6), 7, 7, 16, CMM)

        CloseButton.Image = WW

        ' Only the two cases that show minimize move it: it takes maximize's slot at Width - 50
        ' when maximize is hidden, and goes back to Width - 75 when all three show.
        If _ButtonsVisible = ButtonVisible.Null Then
            CloseButton.Visible = False
            MeximizeButton.Visible = False
            MinimizeButton.Visible = False
        ElseIf _ButtonsVisible = ButtonVisible.Close Then
            CloseButton.Visible = True
            MeximizeButton.Visible = False
            MinimizeButton.Visible = False
        ElseIf _ButtonsVisible = ButtonVisible.Close_Maximize Then
            CloseButton.Visible = True
            MeximizeButton.Visible = True
            MinimizeButton.Visible = False
        ElseIf _ButtonsVisible = ButtonVisible.Close_Minimize Then
            CloseButton.Visible = True
            MeximizeButton.Visible = False
            MinimizeButton.Visible = True
            MinimizeButton.Location = New Point(Width - 50, 0)
        ElseIf _ButtonsVisible = ButtonVisible.Close_Maximize_Minimize Then
            CloseButton.Visible = True
            MeximizeButton.Visible = True
            MinimizeButton.Visible = True
            MinimizeButton.Location = New Point(Width - 75, 0)
        End If

        ' Showing the tiled strip here undoes the Windows, Mac and Ubuntu themes, which hide pic.
        pic.BackgroundImage = BottomImage
        pic.BackgroundImageLayout = ImageLayout.Tile
        pic.Dock = DockStyle.Bottom
        pic.Visible = True
    End Sub

    ''' <summary>
    ''' Normal goes to Maximized, and any other state, Minimized included, goes back to Normal. Form
    ''' must already be set, and only ParentControl sets it.
    ''' </summary>
    Public Sub Maximize() Handles MeximizeButton.Click
        If Form.WindowState = FormWindowState.Normal Then
            Form.WindowState = FormWindowState.Maximized
            ' paso is set here and by the double-click on the bar. It is 1 after the form was
            ' maximized and 0 after it was restored. The Windows-theme hover icons read it to
            ' choose between one square (normal) and two (maximized).
            paso = 1
        Else
            Form.WindowState = FormWindowState.Normal
            paso = 0
        End If
    End Sub

    ''' <summary>
    ''' As with Maximize and Close, Form must have been set by ParentControl first.
    ''' </summary>
    Public Sub Minimize() Handles MinimizeButton.Click
        Form.WindowState = FormWindowState.Minimized
    End Sub

    Public Sub Close() Handles CloseButton.Click
        Form.Close()
    End Sub

    ''' <summary>
    ''' TIMER tick handler. Copying Form.Text into the bar makes a title set on the form directly
    ''' appear within 200 ms. pic takes the form's BackColor, and the FlatAppearance hover and press
    ''' colours are set to _BackColor, so hovering or pressing the bar does not change its colour.
    ''' </summary>
    Public Sub Wellera_Alvatra_Desing_Software()
        If AwaitingForm = True Then Exit Sub
        MyBase.Text = Form.Text
        pic.BackColor = parentContainer.BackColor
        FlatAppearance.MouseDownBackColor = _BackColor
        FlatAppearance.MouseOverBackColor = _BackColor

        ' In the Mac theme the icons are circles centred in larger boxes, so transparent backs let
        ' the stretched MacBanner show around them.
        If TypeWindows = TypeTheme.Mac Then
            MinimizeButton.BackColor = Color.Transparent
            MeximizeButton.BackColor = Color.Transparent
            CloseButton.BackColor = Color.Transparent
        ElseIf TypeWindows = TypeTheme.Windows Then

        End If
    End Sub

    ''' <summary>
    ''' MyBase.Dispose looks after the bar's own child controls, but panel is in the form's
    ''' collection, so it is taken out of the form below.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' The sync and animation timers stop with the bar, so no tick reaches it once disposed.
        If disposing Then
            TIMER.Dispose()
            Tim.Dispose()
        End If
        If disposing AndAlso Form IsNot Nothing Then
            Form.Controls.Remove(panel)
        End If
    End Sub

    ''' <summary>
    ''' Before the base paint, pic is stretched to the bar's full width at 10 pixels high and Dock
    ''' is forced back to Top, so any other Dock set on the bar is undone at the next paint.
    ''' </summary>
    Protected Overrides Sub OnPaint(pe As PaintEventArgs)
        pic.Size = New Size(Width, 10)
        MyBase.Dock = DockStyle.Top
        MyBase.OnPaint(pe)
    End Sub

    ''' <summary>
    ''' The designer assigns Site when the bar is placed on a design surface. The surface's root
    ''' component is passed to ParentControl, so the bar attaches itself to the form being designed;
    ''' a root that is a UserControl passes the ContainerControl test here but is then ignored by
    ''' ParentControl.
    ''' </summary>
    Public Overrides Property Site() As ISite
        Get
            Return MyBase.Site
        End Get
        Set(ByVal value As ISite)
            MyBase.Site = value
            ' With no site there is no designer host to ask, so only the base Site is stored.
            If value Is Nothing Then
                Return
            End If
            Dim service As IDesignerHost = TryCast(value.GetService(GetType(IDesignerHost)), IDesignerHost)
            If service IsNot Nothing Then
                Dim Root As IComponent = service.RootComponent

                If TypeOf Root Is ContainerControl Then
                    ParentControl = TryCast(Root, ContainerControl)

                End If
            End If
            ' Refresh repaints the bar once the designer has given it its form.
            Refresh()
        End Set
    End Property

    <Category("Controls UI Properties")>
    Public Overloads Property ForeColor() As Color
        Get
            Return MyBase.ForeColor
        End Get
        Set(v As Color)
            MyBase.ForeColor = v
            _ButonForeColor = v

            If TypeWindows = TypeTheme.Windows Then
                Dim WW As New Bitmap(CloseButton.Width, CloseButton.Height)
                Dim GH As Graphics = Graphics.FromImage(WW)
                GH.SmoothingMode = SmoothingMode.AntiAlias
                GH.FillRectangle(New SolidBrush(MyBase.BackColor), New Rectangle(0, 0, CloseButton.Width, CloseButton.Height))
                ' This branch uses the Windows geometry from TypeWindows. On a 30-pixel-high
                ' button CMM is 18, giving a cross between (15,8) and (25,18).
                Dim CMM As Integer = Val(MinimizeButton.Height - 12)
                GH.DrawLine(New Pen(_ButonForeColor, 1.6), 15, CMM, 25, 8)
                GH.DrawLine(New Pen(_ButonForeColor, 1.6), 15, 8, 25, CMM)

                CloseButton.Image = WW

                Dim GG As New Bitmap(MeximizeButton.Width, MeximizeButton.Height)
                Dim GN As Graphics = Graphics.FromImage(GG)
                GN.SmoothingMode = SmoothingMode.AntiAlias
                GN.FillRectangle(New SolidBrush(MyBase.BackColor), New Rectangle(0, 0, MeximizeButton.Width, MeximizeButton.Height))
                ' Windows-theme maximize icon of a form in its normal state: one 12-pixel square.
                GN.DrawRectangle(New Pen(_ButonForeColor, 1), New Rectangle(14, 7, 12, 12))
                MeximizeButton.Image = GG

                Dim VV As New Bitmap(MinimizeButton.Width, MinimizeButton.Height)
                Dim FG As Graphics = Graphics.FromImage(VV)
                FG.SmoothingMode = SmoothingMode.AntiAlias
                FG.FillRectangle(New SolidBrush(MyBase.BackColor), New Rectangle(0, 0, MinimizeButton.Width, MinimizeButton.Height))
                Dim CM As Integer = Val(MinimizeButton.Height / 2)
                ' The minimize bar runs from x 15 to 25 at mid-height, which is y 15 on a 30-pixel
                ' button.
                FG.DrawLine(New Pen(_ButonForeColor, 1), 15, CM, 25, CM)
                MinimizeButton.Image = VV
            ElseIf TypeWindows = TypeTheme.Material Then

                Dim WW As New Bitmap(CloseButton.Width, CloseButton.Height)
                Dim GH As Graphics = Graphics.FromImage(WW)
                GH.SmoothingMode = SmoothingMode.AntiAlias
                GH.FillRectangle(New SolidBrush(MyBase.BackColor), New Rectangle(0, 0, CloseButton.Width, CloseButton.Height))
                Dim CMM As Integer = Val(MinimizeButton.Height - 9)
                GH.DrawLine(New Pen(_ButonForeColor, 1.6), 7, CMM, 16, 7)
                GH.DrawLine(New Pen(_ButonForeColor, 1.6), 7, 7, 16, CMM)

                CloseButton.Image = WW

                Dim GG As New Bitmap(MeximizeButton.Width, MeximizeButton.Height)
                Dim GN As Graphics = Graphics.FromImage(GG)
                GN.SmoothingMode = SmoothingMode.AntiAlias
                ' These fills use _BackColor while the others use MyBase.BackColor; BackColor and
                ' the constructor set both together.
                GN.FillRectangle(New SolidBrush(_BackColor), New Rectangle(0, 0, MeximizeButton.Width, MeximizeButton.Height))
                GN.DrawRectangle(New Pen(_ButonForeColor, 1), New Rectangle(7, 7, 10, 10))
                Dim C As Integer = Val((MinimizeButton.Height / 2) - 2)
                GN.FillRectangle(New SolidBrush(_BackColor), New Rectangle(C, 7, 4, 10))
                GN.FillRectangle(New SolidBrush(_BackColor), New Rectangle(C, 7, 4, 10))
                MeximizeButton.Image = GG

                Dim VV As New Bitmap(MinimizeButton.Width, MinimizeButton.Height)
                Dim FG As Graphics = Graphics.FromImage(VV)
                FG.SmoothingMode = SmoothingMode.AntiAlias
                FG.FillRectangle(New SolidBrush(MyBase.BackColor), New Rectangle(0, 0, MinimizeButton.Width, MinimizeButton.Height))
                Dim CM As Integer = Val(MinimizeButton.Height / 2)
                FG.DrawLine(New Pen(_ButonForeColor, 1), 8, CM, 16, CM)
                MinimizeButton.Image = VV

            End If
            Refresh()

        End Set
    End Property

    <Category("Controls UI Properties")>
    Public Overloads Property Text As String
        Get
            Return MyBase.Text
        End Get
        Set(value As String)
            MyBase.Text = value
            ' Until ParentControl is given a form, Form is Nothing and only the bar's text is
            ' set. TIMER later copies Form.Text back into the bar.
            If Form IsNot Nothing Then Form.Text = MyBase.Text
            Refresh()
        End Set
    End Property

    <Category("Controls UI Properties")>
    Public Property ButtonsVisible As ButtonVisible
        Get
            Return _ButtonsVisible
        End Get
        Set(value As ButtonVisible)
            _ButtonsVisible = value

            If _ButtonsVisible = ButtonVisible.Null Then
                CloseButton.Visible = False
                MeximizeButton.Visible = False
                MinimizeButton.Visible = False
            ElseIf _ButtonsVisible = ButtonVisible.Close Then
                CloseButton.Visible = True
                MeximizeButton.Visible = False
                MinimizeButton.Visible = False
            ElseIf _ButtonsVisible = ButtonVisible.Close_Maximize Then
                CloseButton.Visible = True
                MeximizeButton.Visible = True
                MinimizeButton.Visible = False
                ' Ubuntu lines its buttons up from the left, so with minimize hidden, maximize
                ' moves to x 25, next to close at 0.
                If TypeWindows = TypeTheme.Ubuntu Then
                    MeximizeButton.Location = New Point(25, 0)
                End If
            ElseIf _ButtonsVisible = ButtonVisible.Close_Minimize Then
                CloseButton.Visible = True
                MeximizeButton.Visible = False
                MinimizeButton.Visible = True

                ' Minimize takes maximize's place: Width - 50 for Material, Width - 80 for
                ' Windows, (26,3) for Mac; the Else case is Ubuntu, at (25,0).
                If TypeWindows = TypeTheme.Material Then
                    MinimizeButton.Location = New Point(Width - 50, 0)
                ElseIf TypeWindows = TypeTheme.Windows Then
                    MinimizeButton.Location = New Point(Width - 80, 0)
                ElseIf TypeWindows = TypeTheme.Mac Then
                    MinimizeButton.Location = New Point(26, 3)
                Else
                    MinimizeButton.Location = New Point(25, 0)
                End If

            ElseIf _ButtonsVisible = ButtonVisible.Close_Maximize_Minimize Then
                CloseButton.Visible = True
                MeximizeButton.Visible = True
                MinimizeButton.Visible = True
                ' This restores the full row: Width - 75 for Material, Width - 120 for Windows,
                ' (49,3) for Mac; the Else case is Ubuntu, where maximize also goes back to x 50.
                If TypeWindows = TypeTheme.Material Then
                    MinimizeButton.Location = New Point(Width - 75, 0)
                ElseIf TypeWindows = TypeTheme.Windows Then
                    MinimizeButton.Location = New Point(Width - 120, 0)
                ElseIf TypeWindows = TypeTheme.Mac Then
                    MinimizeButton.Location = New Point(49, 3)
                Else
                    MinimizeButton.Location = New Point(25, 0)
                    MeximizeButton.Location = New Point(50, 0)
                End If


            End If
            Refresh()
        End Set
    End Property

    <Category("Controls UI Properties")>
    Public Property TypeWindows As TypeTheme
        Get
            Return _TypeWindows
        End Get
        Set(v As TypeTheme)
            ' Each theme sets the bar's size, font, alignment, padding, icon bitmaps and button
            ' positions, then applies _ButtonsVisible again with its own positions. Values left by
            ' the previous theme change only where the new branch sets them.
            _TypeWindows = v

            ' The menu button belongs to Material alone; for Material, Inicial shows or hides it
            ' again according to ButtonMenuActive.
            If _TypeWindows <> TypeTheme.Material Then
                ButtonMenu.Visible = False
            End If

            If _TypeWindows = TypeTheme.Material Then
                ' Inicial restores the whole Material layout, icons and button positions included.
                Inicial()
                BackgroundImage = Nothing
                panel.Visible = False
                Refresh()
                BringToFront()
            ElseIf _TypeWindows = TypeTheme.Windows Then
                panel.Visible = False
                pic.Visible = False

                ' The Windows bar is 30 pixels high and its buttons are 40 pixels wide and full
                ' height, with right edges at Width - 80, - 40 and Width. On an 800-pixel-wide bar
                ' they sit at x 680, 720 and 760.
                Size = New Size(100, 30)
                Font = fonts.Roboto_Regular10
                BackgroundImage = Nothing
                TextAlign = ContentAlignment.TopLeft

                ' The menu is hidden, so only 5 pixels of padding sit left of the title.
                Padding = New Padding(5, 0, 0, 0)

                MinimizeButton.Cursor = Cursors.Hand
                MinimizeButton.Size = New Size(40, Height)
                MinimizeButton.Location = New Point(Width - 120, 0)
                MinimizeButton.Anchor = AnchorStyles.Top Or AnchorStyles.Right
                Dim VV As New Bitmap(MinimizeButton.Width, MinimizeButton.Height)
                Dim FG As Graphics = Graphics.FromImage(VV)
                FG.SmoothingMode = SmoothingMode.AntiAlias
                FG.FillRectangle(New SolidBrush(MyBase.BackColor), New Rectangle(0, 0, MinimizeButton.Width, MinimizeButton.Height))
                Dim CM As Integer = Val(MinimizeButton.Height / 2)
                FG.DrawLine(New Pen(_ButonForeColor, 1), 15, CM, 25, CM)
                MinimizeButton.Image = VV


                MeximizeButton.Cursor = Cursors.Hand
                MeximizeButton.Size = New Size(40, Height)
                MeximizeButton.Location = New Point(Width - 80, 0)
                MeximizeButton.Anchor = AnchorStyles.Top Or AnchorStyles.Right
                Dim GG As New Bitmap(MeximizeButton.Width, MeximizeButton.Height)
                Dim GN As Graphics = Graphics.FromImage(GG)
                GN.SmoothingMode = SmoothingMode.AntiAlias
                GN.FillRectangle(New SolidBrush(MyBase.BackColor), New Rectangle(0, 0, MeximizeButton.Width, MeximizeButton.Height))
                ' This is the normal-state maximize icon, matching paso 0; the hover handlers
                ' change to two squares once paso is 1.
                GN.DrawRectangle(New Pen(_ButonForeColor, 1), New Rectangle(14, 7, 12, 12))
                MeximizeButton.Image = GG

                CloseButton.Cursor = Cursors.Hand
                CloseButton.Size = New Size(40, Height)
                CloseButton.Location = New Point(Width - 40, 0)
                CloseButton.Anchor = AnchorStyles.Top Or AnchorStyles.Right
                Dim WW As New Bitmap(CloseButton.Width, CloseButton.Height)
                Dim GH As Graphics = Graphics.FromImage(WW)
                GH.SmoothingMode = SmoothingMode.AntiAlias
                GH.FillRectangle(New SolidBrush(MyBase.BackColor), New Rectangle(0, 0, CloseButton.Width, CloseButton.Height))
                Dim CMM As Integer = Val(MinimizeButton.Height - 12)
                GH.DrawLine(New Pen(_ButonForeColor, 1.6), 15, CMM, 25, 8)
                GH.DrawLine(New Pen(_ButonForeColor, 1.6), 15, 8, 25, CMM)

                CloseButton.Image = WW

                If _ButtonsVisible = ButtonVisible.Null Then
                    CloseButton.Visible = False
                    MeximizeButton.Visible = False
                    MinimizeButton.Visible = False
                ElseIf _ButtonsVisible = ButtonVisible.Close Then
                    CloseButton.Visible = True
                    MeximizeButton.Visible = False
                    MinimizeButton.Visible = False
                ElseIf _ButtonsVisible = ButtonVisible.Close_Maximize Then
                    CloseButton.Visible = True
                    MeximizeButton.Visible = True
                    MinimizeButton.Visible = False
                ElseIf _ButtonsVisible = ButtonVisible.Close_Minimize Then
                    CloseButton.Visible = True
                    MeximizeButton.Visible = False
                    MinimizeButton.Visible = True
                    MinimizeButton.Location = New Point(Width - 80, 0)
                ElseIf _ButtonsVisible = ButtonVisible.Close_Maximize_Minimize Then
                    CloseButton.Visible = True
                    MeximizeButton.Visible = True
                    MinimizeButton.Visible = True
                    MinimizeButton.Location = New Point(Width - 120, 0)
                End If


                Refresh()
                BringToFront()
            ElseIf _TypeWindows = TypeTheme.Mac Then

                pic.Visible = False

                ' The Mac bar is 50 pixels high with the title centred at the top, and its
                ' background is MacBanner stretched to fill it.
                Size = New Size(100, 50)
                Font = fonts.Roboto_Medium10
                BackgroundImage = MacBanner
                BackgroundImageLayout = ImageLayout.Stretch
                TextAlign = ContentAlignment.TopCenter

                Padding = New Padding(0, 2, 0, 0)

                ' Mac buttons keep the default cursor and are left-anchored at x 3, 26 and 49, 23
                ' pixels apart. Each shows a 15-pixel circle on a 17-pixel bitmap centred in a
                ' 20-pixel box.
                MinimizeButton.Cursor = Cursors.Default
                MinimizeButton.Size = New Size(20, 20)
                MinimizeButton.Anchor = AnchorStyles.Top Or AnchorStyles.Left
                Dim VV As New Bitmap(17, 17)
                Dim FG As Graphics = Graphics.FromImage(VV)
                FG.SmoothingMode = SmoothingMode.AntiAlias
                FG.FillEllipse(New SolidBrush(Color.FromArgb(44, 201, 67)), New Rectangle(1, 1, 15, 15))
                MinimizeButton.Image = VV
                MinimizeButton.SizeMode = PictureBoxSizeMode.CenterImage

                MeximizeButton.Cursor = Cursors.Default
                MeximizeButton.Size = New Size(20, 20)
                MeximizeButton.Location = New Point(26, 3)
                MeximizeButton.Anchor = AnchorStyles.Top Or AnchorStyles.Left
                Dim GG As New Bitmap(17, 17)
                Dim GN As Graphics = Graphics.FromImage(GG)
                GN.SmoothingMode = SmoothingMode.AntiAlias
                GN.FillEllipse(New SolidBrush(Color.FromArgb(255, 190, 51)), New Rectangle(1, 1, 15, 15))
                MeximizeButton.Image = GG
                MeximizeButton.SizeMode = PictureBoxSizeMode.CenterImage

                CloseButton.Cursor = Cursors.Default
                CloseButton.Size = New Size(20, 20)
                CloseButton.Location = New Point(3, 3)
                CloseButton.Anchor = AnchorStyles.Top Or AnchorStyles.Left
                Dim WW As New Bitmap(17, 17)
                Dim GH As Graphics = Graphics.FromImage(WW)
                GH.SmoothingMode = SmoothingMode.AntiAlias
                GH.FillEllipse(New SolidBrush(Color.FromArgb(254, 96, 88)), New Rectangle(0, 0, 15, 15))

                CloseButton.Image = WW
                CloseButton.SizeMode = PictureBoxSizeMode.CenterImage

                If _ButtonsVisible = ButtonVisible.Null Then
                    CloseButton.Visible = False
                    MeximizeButton.Visible = False
                    MinimizeButton.Visible = False
                ElseIf _ButtonsVisible = ButtonVisible.Close Then
                    CloseButton.Visible = True
                    MeximizeButton.Visible = False
                    MinimizeButton.Visible = False
                ElseIf _ButtonsVisible = ButtonVisible.Close_Maximize Then
                    CloseButton.Visible = True
                    MeximizeButton.Visible = True
                    MinimizeButton.Visible = False
                ElseIf _ButtonsVisible = ButtonVisible.Close_Minimize Then
                    CloseButton.Visible = True
                    MeximizeButton.Visible = False
                    MinimizeButton.Visible = True
                    MinimizeButton.Location = New Point(26, 3)
                ElseIf _ButtonsVisible = ButtonVisible.Close_Maximize_Minimize Then
                    CloseButton.Visible = True
                    MeximizeButton.Visible = True
                    MinimizeButton.Visible = True
                    MinimizeButton.Location = New Point(49, 3)
                End If
                ' panel is already on the form; showing it and bringing it in front of the form's
                ' other controls gives the form a bottom strip that matches the Mac bar.
                panel.Visible = True
                panel.BringToFront()
                Refresh()
                BringToFront()
            ElseIf _TypeWindows = TypeTheme.Ubuntu Then
                ' Ubuntu places the buttons on the left (close at 0, minimize at 25, maximize at
                ' 50) and pads the title 75 pixels to clear them.
                Size = New Size(100, 30)
                ' A new Font object is created each time the Ubuntu theme is chosen.
                Font = New Font("Arial", 10, FontStyle.Bold)
                BackgroundImage = UbuntuBanner
                BackgroundImageLayout = ImageLayout.Stretch
                TextAlign = ContentAlignment.MiddleLeft


                Padding = New Padding(75, 0, 0, 0)
                panel.Visible = False
                pic.Visible = False

                ' Transparent backs let UbuntuBanner show around the circles.
                MeximizeButton.BackColor = Color.Transparent
                MeximizeButton.Anchor = AnchorStyles.Top Or AnchorStyles.Left
                MeximizeButton.Size = New Size(25, 30)
                MeximizeButton.Location = New Point(50, 0)
                Dim GG As New Bitmap(17, 17)
                Dim GN As Graphics = Graphics.FromImage(GG)
                GN.SmoothingMode = SmoothingMode.AntiAlias
                GN.FillEllipse(New SolidBrush(Color.FromArgb(120, 120, 110)), New Rectangle(1, 1, 15, 15))
                GN.DrawEllipse(New Pen(Color.FromArgb(60, 60, 55), 1), New Rectangle(1, 1, 15, 15))
                GN.DrawRectangle(New Pen(Color.FromArgb(60, 60, 55), 1), New Rectangle(6, 6, 5, 5))
                MeximizeButton.Image = GG
                MeximizeButton.SizeMode = PictureBoxSizeMode.CenterImage

                MinimizeButton.BackColor = Color.Transparent
                MinimizeButton.Anchor = AnchorStyles.Top Or AnchorStyles.Left
                MinimizeButton.Size = New Size(25, 30)
                Dim VV As New Bitmap(17, 17)
                Dim FG As Graphics = Graphics.FromImage(VV)
                FG.SmoothingMode = SmoothingMode.AntiAlias
                FG.FillEllipse(New SolidBrush(Color.FromArgb(120, 120, 110)), New Rectangle(1, 1, 15, 15))
                FG.DrawEllipse(New Pen(Color.FromArgb(60, 60, 55), 1), New Rectangle(1, 1, 15, 15))
                FG.DrawLine(New Pen(Color.FromArgb(60, 60, 55), 1), 6, 9, 11, 9)
                MinimizeButton.Image = VV
                AddHandler MinimizeButton.Click, Sub()
                                                     Minimize()
                                                 End Sub
                MinimizeButton.SizeMode = PictureBoxSizeMode.CenterImage

                CloseButton.BackColor = Color.Transparent
                CloseButton.Anchor = AnchorStyles.Top Or AnchorStyles.Left
                CloseButton.Size = New Size(25, 30)
                CloseButton.Location = New Point(0, 0)
                Dim WW As New Bitmap(17, 17)
                Dim GH As Graphics = Graphics.FromImage(WW)
                GH.SmoothingMode = SmoothingMode.AntiAlias
                GH.FillEllipse(New SolidBrush(Color.FromArgb(230, 95, 50)), New Rectangle(1, 1, 15, 15))
                GH.DrawEllipse(New Pen(Color.FromArgb(60, 60, 55), 1), New Rectangle(1, 1, 15, 15))
                GH.DrawLine(New Pen(Color.FromArgb(60, 60, 55), 1), 6, 6, 11, 11)
                GH.DrawLine(New Pen(Color.FromArgb(60, 60, 55), 1), 6, 11, 11, 6)
                CloseButton.Image = WW

                CloseButton.SizeMode = PictureBoxSizeMode.CenterImage

                If _ButtonsVisible = ButtonVisible.Null Then
                    CloseButton.Visible = False
                    MeximizeButton.Visible = False
                    MinimizeButton.Visible = False
                ElseIf _ButtonsVisible = ButtonVisible.Close Then
                    CloseButton.Visible = True
                    MeximizeButton.Visible = False
                    MinimizeButton.Visible = False
                ElseIf _ButtonsVisible = ButtonVisible.Close_Maximize Then
                    CloseButton.Visible = True
                    MeximizeButton.Visible = True
                    MinimizeButton.Visible = False
                    MeximizeButton.Location = New Point(25, 0)

                ElseIf _ButtonsVisible = ButtonVisible.Close_Minimize Then
                    CloseButton.Visible = True
                    MeximizeButton.Visible = False
                    MinimizeButton.Visible = True
                    MinimizeButton.Location = New Point(25, 0)
                ElseIf _ButtonsVisible = ButtonVisible.Close_Maximize_Minimize Then
                    CloseButton.Visible = True
                    MeximizeButton.Visible = True
                    MinimizeButton.Visible = True
                    MinimizeButton.Location = New Point(25, 0)
                    MeximizeButton.Location = New Point(50, 0)

                End If


                Refresh()
                BringToFront()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Hover-in face for close. Windows fills the whole 40 by 30 button with a solid colour under
    ''' the cross, Material lays a translucent dark fill under it, and Mac enlarges the circle from
    ''' 15 to 16 pixels. Ubuntu has no branch, so its icon does not react.
    ''' </summary>
    Private Sub Exit_MouseEnter(sender As Object, e As EventArgs) Handles CloseButton.MouseEnter

        If TypeWindows = TypeTheme.Windows Then
            Dim WW As New Bitmap(CloseButton.Width, CloseButton.Height)
            Dim GH As Graphics = Graphics.FromImage(WW)
            GH.SmoothingMode = SmoothingMode.AntiAlias
            GH.FillRectangle(New SolidBrush(Color.FromArgb(232, 17, 35)), New Rectangle(0, 0, CloseButton.Width, CloseButton.Height))
            Dim CMM As Integer = Val(MinimizeButton.Height - 12)
            GH.DrawLine(New Pen(ForeColor, 1.6), 15, CMM, 25, 8)
            GH.DrawLine(New Pen(ForeColor, 1.6), 15, 8, 25, CMM)

            CloseButton.Image = WW

        ElseIf TypeWindows = TypeTheme.Material Then

            Dim WW As New Bitmap(CloseButton.Width, CloseButton.Height)
            Dim GH As Graphics = Graphics.FromImage(WW)
            GH.SmoothingMode = SmoothingMode.AntiAlias
            ' The alpha-20 fill darkens the PictureBox's own background slightly instead of
            ' covering it.
            GH.FillRectangle(New SolidBrush(Color.FromArgb(20, 0, 0, 0)), New Rectangle(0, 0, CloseButton.Width, CloseButton.Height))
            Dim CMM As Integer = Val(MinimizeButton.Height - 9)
            GH.DrawLine(New Pen(ForeColor, 1.6), 7, CMM, 16, 7)
            GH.DrawLine(New Pen(ForeColor, 1.6), 7, 7, 16, CMM)

            CloseButton.Image = WW
        ElseIf TypeWindows = TypeTheme.Mac Then
            Dim WW As New Bitmap(17, 17)
            Dim GH As Graphics = Graphics.FromImage(WW)
            GH.SmoothingMode = SmoothingMode.AntiAlias
            ' The hover circle is 16 pixels at (0,0); the leave handler goes back to 15.
            GH.FillEllipse(New SolidBrush(Color.FromArgb(254, 96, 88)), New Rectangle(0, 0, 16, 16))

            CloseButton.Image = WW

            CloseButton.SizeMode = PictureBoxSizeMode.CenterImage
        End If
    End Sub

    ''' <summary>
    ''' Redraws the theme's resting close face. Windows and Material repaint with the current
    ''' MyBase.BackColor, so a BackColor changed since the theme was applied is picked up here.
    ''' </summary>
    Private Sub Exit_MouseLeave(sender As Object, e As EventArgs) Handles CloseButton.MouseLeave
        If TypeWindows = TypeTheme.Windows Then
            Dim WW As New Bitmap(CloseButton.Width, CloseButton.Height)
            Dim GH As Graphics = Graphics.FromImage(WW)
            GH.SmoothingMode = SmoothingMode.AntiAlias
            GH.FillRectangle(New SolidBrush(MyBase.BackColor), New Rectangle(0, 0, CloseButton.Width, CloseButton.Height))
            Dim CMM As Integer = Val(MinimizeButton.Height - 12)
            GH.DrawLine(New Pen(ForeColor, 1.6), 15, CMM, 25, 8)
            GH.DrawLine(New Pen(ForeColor, 1.6), 15, 8, 25, CMM)

            CloseButton.Image = WW
        ElseIf TypeWindows = TypeTheme.Material Then
            Dim WW As New Bitmap(CloseButton.Width, CloseButton.Height)
            Dim GH As Graphics = Graphics.FromImage(WW)
            GH.SmoothingMode = SmoothingMode.AntiAlias
            GH.FillRectangle(New SolidBrush(MyBase.BackColor), New Rectangle(0, 0, CloseButton.Width, CloseButton.Height))
            Dim CMM As Integer = Val(MinimizeButton.Height - 9)
            GH.DrawLine(New Pen(ForeColor, 1.6), 7, CMM, 16, 7)
            GH.DrawLine(New Pen(ForeColor, 1.6), 7, 7, 16, CMM)

            CloseButton.Image = WW
        ElseIf TypeWindows = TypeTheme.Mac Then
            Dim WW As New Bitmap(17, 17)
            Dim GH As Graphics = Graphics.FromImage(WW)
            GH.SmoothingMode = SmoothingMode.AntiAlias
            GH.FillEllipse(New SolidBrush(Color.FromArgb(254, 96, 88)), New Rectangle(0, 0, 15, 15))

            CloseButton.Image = WW

            CloseButton.SizeMode = PictureBoxSizeMode.CenterImage
        End If
    End Sub

    ''' <summary>
    ''' In Material, the translucent fill goes over the whole button; the gap in the square's top
    ''' edge is first painted with _BackColor and then given the same translucent fill, so it
    ''' matches the hovered shade.
    ''' </summary>
    Private Sub Maximize_MouseEnter(sender As Object, e As EventArgs) Handles MeximizeButton.MouseEnter
        If TypeWindows = TypeTheme.Windows Then
            ' When paso is 0 (normal), the hover shows one 12-pixel square; when it is 1
            ' (maximized), it shows the two overlapping squares. The leave handler follows the same
            ' rule.
            If paso = 0 Then
                Dim GG As New Bitmap(MeximizeButton.Width, MeximizeButton.Height)
                Dim GN As Graphics = Graphics.FromImage(GG)
                GN.SmoothingMode = SmoothingMode.AntiAlias
                GN.FillRectangle(New SolidBrush(Color.FromArgb(20, 0, 0, 0)), New Rectangle(0, 0, MeximizeButton.Width, MeximizeButton.Height))
                GN.DrawRectangle(New Pen(ForeColor, 1), New Rectangle(14, 7, 12, 12))
                MeximizeButton.Image = GG
            Else
                Dim GG As New Bitmap(MeximizeButton.Width, MeximizeButton.Height)
                Dim GN As Graphics = Graphics.FromImage(GG)
                GN.SmoothingMode = SmoothingMode.AntiAlias
                GN.FillRectangle(New SolidBrush(Color.FromArgb(20, 0, 0, 0)), New Rectangle(0, 0, MeximizeButton.Width, MeximizeButton.Height))
                ' In the maximized look the two 10-pixel squares are offset 3 pixels right and 4
                ' pixels up from each other.
                GN.DrawRectangle(New Pen(ForeColor, 1), New Rectangle(13, 6, 10, 10))
                GN.DrawRectangle(New Pen(ForeColor, 1), New Rectangle(10, 10, 10, 10))
                MeximizeButton.Image = GG
            End If
        ElseIf TypeWindows = TypeTheme.Material Then

            Dim GG As New Bitmap(MeximizeButton.Width, MeximizeButton.Height)
            Dim GN As Graphics = Graphics.FromImage(GG)
            GN.SmoothingMode = SmoothingMode.AntiAlias
            GN.FillRectangle(New SolidBrush(Color.FromArgb(20, 0, 0, 0)), New Rectangle(0, 0, MeximizeButton.Width, MeximizeButton.Height))
            GN.DrawRectangle(New Pen(ForeColor, 1), New Rectangle(7, 7, 10, 10))
            Dim C As Integer = Val((MinimizeButton.Height / 2) - 2)
            GN.FillRectangle(New SolidBrush(_BackColor), New Rectangle(C, 7, 4, 10))
            GN.FillRectangle(New SolidBrush(Color.FromArgb(20, 0, 0, 0)), New Rectangle(C, 7, 4, 10))
            MeximizeButton.Image = GG

        ElseIf TypeWindows = TypeTheme.Mac Then

            Dim GG As New Bitmap(17, 17)
            Dim GN As Graphics = Graphics.FromImage(GG)
            GN.SmoothingMode = SmoothingMode.AntiAlias
            GN.FillEllipse(New SolidBrush(Color.FromArgb(255, 190, 51)), New Rectangle(0, 0, 16, 16))


            MeximizeButton.Image = GG
            MeximizeButton.SizeMode = PictureBoxSizeMode.CenterImage
        End If
    End Sub

    ''' <summary>
    ''' This follows the same paso rule on the bar's colour. A click between enter and leave changes
    ''' paso, so leaving shows the icon for the new window state.
    ''' </summary>
    Private Sub Maximize_MouseLeave(sender As Object, e As EventArgs) Handles MeximizeButton.MouseLeave
        If TypeWindows = TypeTheme.Windows Then
            If paso = 0 Then
                Dim GG As New Bitmap(MeximizeButton.Width, MeximizeButton.Height)
                Dim GN As Graphics = Graphics.FromImage(GG)
                GN.SmoothingMode = SmoothingMode.AntiAlias
                GN.FillRectangle(New SolidBrush(MyBase.BackColor), New Rectangle(0, 0, MeximizeButton.Width, MeximizeButton.Height))
                GN.DrawRectangle(New Pen(ForeColor, 1), New Rectangle(14, 7, 12, 12))
                MeximizeButton.Image = GG
            Else
                Dim GG As New Bitmap(MeximizeButton.Width, MeximizeButton.Height)
                Dim GN As Graphics = Graphics.FromImage(GG)
                GN.SmoothingMode = SmoothingMode.AntiAlias
                GN.FillRectangle(New SolidBrush(MyBase.BackColor), New Rectangle(0, 0, MeximizeButton.Width, MeximizeButton.Height))
                GN.DrawRectangle(New Pen(ForeColor, 1), New Rectangle(13, 6, 10, 10))
                GN.DrawRectangle(New Pen(ForeColor, 1), New Rectangle(10, 10, 10, 10))
                MeximizeButton.Image = GG
            End If
        ElseIf TypeWindows = TypeTheme.Material Then
            Dim GG As New Bitmap(MeximizeButton.Width, MeximizeButton.Height)
            Dim GN As Graphics = Graphics.FromImage(GG)
            GN.SmoothingMode = SmoothingMode.AntiAlias
            GN.FillRectangle(New SolidBrush(_BackColor), New Rectangle(0, 0, MeximizeButton.Width, MeximizeButton.Height))
            GN.DrawRectangle(New Pen(ForeColor, 1), New Rectangle(7, 7, 10, 10))
            Dim C As Integer = Val((MinimizeButton.Height / 2) - 2)
            GN.FillRectangle(New SolidBrush(_BackColor), New Rectangle(C, 7, 4, 10))
            GN.FillRectangle(New SolidBrush(_BackColor), New Rectangle(C, 7, 4, 10))
            MeximizeButton.Image = GG
        ElseIf TypeWindows = TypeTheme.Mac Then
            Dim GG As New Bitmap(17, 17)
            Dim GN As Graphics = Graphics.FromImage(GG)
            GN.SmoothingMode = SmoothingMode.AntiAlias
            GN.FillEllipse(New SolidBrush(Color.FromArgb(255, 190, 51)), New Rectangle(0, 0, 15, 15))


            MeximizeButton.Image = GG

            MeximizeButton.SizeMode = PictureBoxSizeMode.CenterImage
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as close: a translucent fill under the stroke in Windows and Material, and a
    ''' circle one pixel larger in Mac.
    ''' </summary>
    Private Sub Minimize_MouseEnter(sender As Object, e As EventArgs) Handles MinimizeButton.MouseEnter
        If TypeWindows = TypeTheme.Windows Then
            Dim VV As New Bitmap(MinimizeButton.Width, MinimizeButton.Height)
            Dim FG As Graphics = Graphics.FromImage(VV)
            FG.SmoothingMode = SmoothingMode.AntiAlias
            FG.FillRectangle(New SolidBrush(Color.FromArgb(20, 0, 0, 0)), New Rectangle(0, 0, MinimizeButton.Width, MinimizeButton.Height))
            Dim CM As Integer = Val(MinimizeButton.Height / 2)
            FG.DrawLine(New Pen(ForeColor, 1), 15, CM, 25, CM)
            MinimizeButton.Image = VV

        ElseIf TypeWindows = TypeTheme.Material Then

            Dim VV As New Bitmap(MinimizeButton.Width, MinimizeButton.Height)
            Dim FG As Graphics = Graphics.FromImage(VV)
            FG.SmoothingMode = SmoothingMode.AntiAlias
            FG.FillRectangle(New SolidBrush(Color.FromArgb(20, 0, 0, 0)), New Rectangle(0, 0, MinimizeButton.Width, MinimizeButton.Height))
            Dim CM As Integer = Val(MinimizeButton.Height / 2)
            FG.DrawLine(New Pen(ForeColor, 1), 8, CM, 16, CM)
            MinimizeButton.Image = VV


        ElseIf TypeWindows = TypeTheme.Mac Then
            Dim VV As New Bitmap(17, 17)
            Dim FG As Graphics = Graphics.FromImage(VV)
            FG.SmoothingMode = SmoothingMode.AntiAlias
            FG.FillEllipse(New SolidBrush(Color.FromArgb(44, 201, 67)), New Rectangle(0, 0, 16, 16))

            MinimizeButton.Image = VV
            MinimizeButton.SizeMode = PictureBoxSizeMode.CenterImage
        End If
    End Sub

    ''' <summary>
    ''' Redraws the theme's resting minimize face in the current bar and fore colours, at the
    ''' position each theme's geometry gives the stroke.
    ''' </summary>
    Private Sub Minimize_MouseLeave(sender As Object, e As EventArgs) Handles MinimizeButton.MouseLeave

        If TypeWindows = TypeTheme.Windows Then
            Dim VV As New Bitmap(MinimizeButton.Width, MinimizeButton.Height)
            Dim FG As Graphics = Graphics.FromImage(VV)
            FG.SmoothingMode = SmoothingMode.AntiAlias
            FG.FillRectangle(New SolidBrush(MyBase.BackColor), New Rectangle(0, 0, MinimizeButton.Width, MinimizeButton.Height))
            Dim CM As Integer = Val(MinimizeButton.Height / 2)
            FG.DrawLine(New Pen(ForeColor, 1), 15, CM, 25, CM)
            MinimizeButton.Image = VV

        ElseIf TypeWindows = TypeTheme.Material Then

            Dim VV As New Bitmap(MinimizeButton.Width, MinimizeButton.Height)
            Dim FG As Graphics = Graphics.FromImage(VV)
            FG.SmoothingMode = SmoothingMode.AntiAlias
            FG.FillRectangle(New SolidBrush(MyBase.BackColor), New Rectangle(0, 0, MinimizeButton.Width, MinimizeButton.Height))
            Dim CM As Integer = Val(MinimizeButton.Height / 2)
            FG.DrawLine(New Pen(ForeColor, 1), 8, CM, 16, CM)
            MinimizeButton.Image = VV


        ElseIf TypeWindows = TypeTheme.Mac Then
            Dim VV As New Bitmap(17, 17)
            Dim FG As Graphics = Graphics.FromImage(VV)
            FG.SmoothingMode = SmoothingMode.AntiAlias
            FG.FillEllipse(New SolidBrush(Color.FromArgb(44, 201, 67)), New Rectangle(0, 0, 15, 15))


            MinimizeButton.Image = VV
            MinimizeButton.SizeMode = PictureBoxSizeMode.CenterImage
        End If
    End Sub

#End Region
End Class
