Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

''' <summary>
''' Corner grip that resizes TargetControl. It draws a stepped triangle of dots. On a left press
''' it passes the drag to the system's own resize handling for the target window.
''' </summary>
Public Class UI_ResizeControl
    Inherits Control

    Private _targetControl As Control

    Private Declare Sub ReleaseCapture Lib "user32.DLL" ()
    Private Declare Sub SendMessage Lib "user32.DLL" (ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer)

    <Browsable(False)>
    <EditorBrowsable(EditorBrowsableState.Never)>
    Public Shadows Property Font As Font

    <Browsable(False)>
    <EditorBrowsable(EditorBrowsableState.Never)>
    Public Shadows Property Text As String

    Public Property TargetControl As Control
        Get
            Return _targetControl
        End Get
        Set(ByVal value As Control)
            _targetControl = value

            Helpers.InitialiceComponentt()
        End Set
    End Property
    Private _useTransparentBackground As Boolean = False

    <DefaultValue(False)>
    Public Property UseTransfarantBackground As Boolean
        Get
            Return _useTransparentBackground
        End Get
        Set(ByVal value As Boolean)
            _useTransparentBackground = value
            Invalidate()
        End Set
    End Property

    Private _foreColorDepth As Int32 = 255

    Public Property ForeColorDepth As Int32
        Get
            Return _foreColorDepth
        End Get
        Set(value As Int32)
            ' Used as the alpha of the dot brush. Values above 255 are stored as 255, and
            ' lower values are kept as given.
            Do Until False
                If value > 255 Then value = 255 Else Exit Do
            Loop
            _foreColorDepth = value
            Invalidate()
        End Set
    End Property

    Public Sub New()
        ' SupportsTransparentBackColor must be set before BackColor can be Color.Transparent
        ' in OnPaintBackground. UserPaint routes the drawing through OnPaint.
        SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.UserPaint, True)
        DoubleBuffered = True
        Size = New Size(20, 20)
        ForeColor = Color.Black
        Cursor = Cursors.SizeNWSE
        ' Anchoring to the right and bottom keeps the grip in the parent's lower-right corner
        ' while the parent resizes.
        Anchor = AnchorStyles.Right Or AnchorStyles.Bottom
    End Sub

    Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
        Dim canvas As Graphics
        Dim buffer As Bitmap
        MyBase.OnPaintBackground(e)
        If _useTransparentBackground Then
            With e.Graphics
                .SmoothingMode = SmoothingMode.AntiAlias
                .PixelOffsetMode = PixelOffsetMode.HighQuality
                .CompositingQuality = CompositingQuality.GammaCorrected
            End With
            If Parent IsNot Nothing Then
                BackColor = Color.Transparent
                Dim index As Int32 = Parent.Controls.GetChildIndex(Me)
                Dim startIndex As Int32 = Parent.Controls.Count - 1
                Dim pindex As Int32 = index + 1
                If _useTransparentBackground Then
                    If Parent IsNot Nothing Then
                        Try
                            Using bmp As New Bitmap(Parent.Width, Parent.Height)
                                ' Child index 0 is frontmost, so the siblings picked here are
                                ' the ones behind the grip that overlap it. These are siblings
                                ' with a higher index and intersecting bounds. Ordering by
                                ' descending index draws the farthest back first, so nearer
                                ' ones end up on top.
                                Parent.Controls.Cast(Of Control).Where(Function(child) Parent.Controls.GetChildIndex(child) > Parent.Controls.GetChildIndex(Me)).Where(Function(child) child.Bounds.IntersectsWith(Bounds)).OrderByDescending(Function(child) Parent.Controls.GetChildIndex(child)).ToList().ForEach(Sub(child) child.DrawToBitmap(bmp, child.Bounds))
                                ' The bitmap is in parent coordinates, and the -Left, -Top
                                ' offset maps it to client space. With Left=100 and Top=50,
                                ' parent point (100,50) lands at client (0,0).
                                e.Graphics.DrawImage(bmp, -Left, -Top)
                                Using brush = New SolidBrush(Color.FromArgb(0, BackColor))
                                    e.Graphics.FillRectangle(brush, ClientRectangle)
                                End Using
                                e.Graphics.TextRenderingHint = TextRenderingHint.ClearTypeGridFit
                                TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, ForeColor, Color.Transparent)
                            End Using
                        Catch ex As Exception
                        End Try
                    End If
                End If
                For i As Int32 = startIndex To pindex Step -1
                    Dim c As Control = Parent.Controls(i)
                    If c.Bounds.IntersectsWith(Bounds) Then
                        If (Not c.Width) = 0 Then
                            If _useTransparentBackground Then
                                If Parent IsNot Nothing Then
                                    Try
                                        Using bmp As New Bitmap(Parent.Width, Parent.Height)
                                            Parent.Controls.Cast(Of Control).Where(Function(child) Parent.Controls.GetChildIndex(child) > Parent.Controls.GetChildIndex(Me)).Where(Function(child) child.Bounds.IntersectsWith(Bounds)).OrderByDescending(Function(child) Parent.Controls.GetChildIndex(child)).ToList().ForEach(Sub(child) child.DrawToBitmap(bmp, child.Bounds))
                                            e.Graphics.DrawImage(bmp, -Left, -Top)
                                            Using brush = New SolidBrush(Color.FromArgb(0, BackColor))
                                                e.Graphics.FillRectangle(brush, ClientRectangle)
                                            End Using
                                            e.Graphics.TextRenderingHint = TextRenderingHint.ClearTypeGridFit
                                            TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, ForeColor, Color.Transparent)
                                        End Using
                                    Catch ex As Exception
                                    End Try
                                End If
                                canvas.DrawImageUnscaled(buffer, Point.Empty)
                                canvas.TranslateTransform(Left - c.Left, Top - c.Top)
                            Else
                                Exit For
                            End If
                        End If
                    End If
                Next i
            End If
        End If
    End Sub

    Protected Overrides Sub OnForeColorChanged(e As EventArgs)
        Invalidate()
        MyBase.OnForeColorChanged(e)
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        ' Raising the grip on every paint keeps siblings added later from covering it.
        BringToFront()
        Using foreBrush As New SolidBrush(Color.FromArgb(ForeColorDepth, ForeColor))
            Dim sz As New Size(2, 2)
            ' Six 2x2 squares sit 6, 10 and 14 pixels in from the right and bottom edges,
            ' forming the triangle. At the default 20x20 size they are at (14,14), (10,10),
            ' (10,14), (14,10), (6,14) and (14,6).
            e.Graphics.FillRectangles(foreBrush, New Rectangle() {New Rectangle(New Point(ClientRectangle.Width - 6, ClientRectangle.Height - 6), sz), New Rectangle(New Point(ClientRectangle.Width - 10, ClientRectangle.Height - 10), sz), New Rectangle(New Point(ClientRectangle.Width - 10, ClientRectangle.Height - 6), sz), New Rectangle(New Point(ClientRectangle.Width - 6, ClientRectangle.Height - 10), sz), New Rectangle(New Point(ClientRectangle.Width - 14, ClientRectangle.Height - 6), sz), New Rectangle(New Point(ClientRectangle.Width - 6, ClientRectangle.Height - 14), sz)})
        End Using
        MyBase.OnPaint(e)
    End Sub

    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        If _targetControl IsNot Nothing Then
            If e.Button = System.Windows.Forms.MouseButtons.Left Then
                ' Capture is released first so the system's drag loop receives the mouse moves
                ' instead of this control.
                ReleaseCapture()
                ' The message (WM_NCLBUTTONDOWN, HTBOTTOMRIGHT) is sent to the target's handle, so
                ' the target window is resized rather than the grip. Reading Handle creates the
                ' target's window if it does not exist yet.
                SendMessage(_targetControl.Handle, &HA1, 17, 0)
            End If
            ' With no target set, the press is swallowed and MouseDown is never raised.
            MyBase.OnMouseDown(e)
        End If
    End Sub

End Class
