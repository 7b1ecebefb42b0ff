' Draws a CheckBox as a sliding toggle switch: a rounded track with a round knob, on the left when
' unchecked and on the right when checked, followed by a fixed label. OnPaint does the normal
' drawing from Checked and the three color properties, and records in PintadoDesactivado which
' side it drew the knob on. The MouseDown handler reads that flag to repaint the track straight
' onto the screen in the pressed color. A timer keeps the base BackColor equal to ParentControl's
' back color; it starts only once ParentControl is assigned, by code or by the Site setter at
' design time. All geometry assumes the fixed 155 by 21 size forced in OnResize.
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Drawing.Text
Public Class UI_CheckWindows
    Inherits CheckBox
    Sub New()
        ' Actualizar reads _parentControl, so the timer is wired here but started only in the
        ' ParentControl setter, once that field holds a value.
        RelojFondo.Interval = 1
        AddHandler RelojFondo.Tick, AddressOf Actualizar
        ' This style has to be set before the transparent back color below, because a Control
        ' rejects Color.Transparent as BackColor without it.
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        MyBase.BackColor = Color.Transparent
        Me.Font = New Font("Microsoft Sans Serif", 10.5!)
        ' The pressed look is drawn through CreateGraphics rather than through Invalidate, so it
        ' appears at once and lasts only until the next OnPaint redraws the control. It clears
        ' with Parent.BackColor, so the control must already sit in a parent when the mouse is
        ' pressed.
        AddHandler MouseDown, New MouseEventHandler(Sub(sender, e)
                                                        Me.Font = New Font("Microsoft Sans Serif", 10.5!)
                                                        Using grap = Me.CreateGraphics
                                                            grap.CompositingQuality = CompositingQuality.HighQuality
                                                            grap.InterpolationMode = InterpolationMode.HighQualityBilinear
                                                            grap.SmoothingMode = SmoothingMode.HighQuality
                                                            grap.PixelOffsetMode = PixelOffsetMode.HighQuality
                                                            grap.TextRenderingHint = TextRenderingHint.ClearTypeGridFit
                                                            grap.Clear(Parent.BackColor)
                                                            '//Draw Background
                                                            Using pathGround As GraphicsPath = UI_DrawHelper.CreateRoundRect(15, Me.Height / 2 - 10.5, 44, 20, 10), regionGround = New Region(pathGround)
                                                                Using b As New SolidBrush(If(Enabled, DownColor, DownColor))
                                                                    grap.FillPath(b, pathGround)
                                                                End Using
                                                                Using b As New SolidBrush(MyBase.ForeColor)
                                                                    ' The label sits at x 70, right of the track; with
                                                                    ' the 10.5 point font, y is 10.5 - 5.25 - 3 = 2.25.
                                                                    grap.DrawString(MyBase.Text, MyBase.Font, b, New PointF(70, Me.Height / 2 - MyBase.Font.Size / 2 - 3))
                                                                End Using

                                                                ' PintadoDesactivado keeps the state last painted, so
                                                                ' the knob stays where OnPaint left it while the
                                                                ' button is held.
                                                                If Not PintadoDesactivado Then
                                                                    '//Draw Border
                                                                    Using pathBorderL As GraphicsPath = UI_DrawHelper.CreateRoundRect(43, Me.Height / 2 - 5.5, 10, 10, 5), regionBorderL = New Region(pathBorderL), b As New SolidBrush(If(Enabled, MyBase.BackColor, MyBase.BackColor))
                                                                        grap.FillPath(b, pathBorderL)

                                                                        grap.SetClip(regionBorderL, CombineMode.Union)
                                                                    End Using
                                                                Else
                                                                    ' Left-hand knob at x 21, the unchecked position.
                                                                    Using pathBorderL As GraphicsPath = UI_DrawHelper.CreateRoundRect(21, Me.Height / 2 - 5.5, 10, 10, 5), regionBorderL = New Region(pathBorderL), b As New SolidBrush(If(Enabled, MyBase.BackColor, MyBase.BackColor))
                                                                        grap.FillPath(b, pathBorderL)
                                                                        grap.SetClip(regionBorderL, CombineMode.Union)
                                                                    End Using
                                                                End If

                                                                grap.SetClip(regionGround, CombineMode.Union)
                                                            End Using
                                                        End Using
                                                    End Sub)

    End Sub
    ''' <summary>
    ''' Set to True after OnPaint draws the unchecked state and to False after it draws the checked
    ''' state; only the MouseDown handler reads it.
    ''' </summary>
    Private PintadoDesactivado As Boolean = False
    ''' <summary>
    ''' Container whose BackColor the timer copies into the base BackColor.
    ''' </summary>
    Private _parentControl As ContainerControl
    ''' <summary>
    ''' Each of the three color properties stores into its private field below and calls Refresh, so
    ''' the switch is redrawn synchronously in the new color.
    ''' </summary>
    <Category("Controls UI Properties")>
    Public Property ColorMouseDown As Color
        Get
            Return DownColor
        End Get

        Set(value As Color)
            DownColor = value
            Refresh()
        End Set
    End Property
    <Category("Controls UI Properties")>
    Public Property ColorActivado As Color
        Get
            Return ActivadoColor
        End Get

        Set(value As Color)
            ActivadoColor = value
            Refresh()
        End Set
    End Property
    <Category("Controls UI Properties")>
    Public Property ColorDesactivado As Color
        Get
            Return DesactivadoColor
        End Get

        Set(value As Color)
            DesactivadoColor = value
            Refresh()
        End Set
    End Property
    ''' <summary>
    ''' Its interval and Tick handler are set in the constructor.
    ''' </summary>
    Dim RelojFondo As Timer = New Timer
    ''' <summary>
    ''' ActivadoColor fills the track when checked, DesactivadoColor the track ring and knob when
    ''' unchecked, DownColor the track while the mouse button is down.
    ''' </summary>
    Private ActivadoColor As Color = Color.FromArgb(0, 122, 204)
    Private DesactivadoColor As Color = Color.Black
    Private DownColor As Color = Color.DimGray

    ''' <summary>
    ''' Overloads the inherited ForeColor only to add a Refresh; the value lives in the base
    ''' property, which the label drawing reads.
    ''' </summary>
    <Category("Controls UI Properties")>
    Public Overloads Property ForeColor As Color
        Get
            Return MyBase.ForeColor
        End Get
        Set(value As Color)
            MyBase.ForeColor = value
            Refresh()
        End Set
    End Property
    ''' <summary>
    ''' Shadows the base BackColor and stores into MyBase.BackColor, which colors the knob and the
    ''' inner track. Once the timer runs, Actualizar replaces any value that differs from
    ''' ParentControl's BackColor on its next tick.
    ''' </summary>
    <Category("Controls UI Properties"), Browsable(True)>
    Public Overridable Shadows Property BackColor As Color
        Get
            Return MyBase.BackColor
        End Get


        Set(value As Color)
            MyBase.BackColor = value
            Refresh()
            Invalidate()
        End Set
    End Property


    ''' <summary>
    ''' Assigning copies the container's BackColor at once and starts the sync timer. The value must
    ''' not be Nothing, because its BackColor is read right away.
    ''' </summary>
    <Category("Controls UI Properties"), Browsable(False),
     Description("Define the Form")>
    Public Property ParentControl As ContainerControl
        Get
            Return _parentControl
        End Get
        Set(ByVal value As ContainerControl)
            _parentControl = value
            MyBase.BackColor = _parentControl.BackColor
            RelojFondo.Start()
            Refresh()
        End Set
    End Property


    Public Overrides Property Site As ISite
        Get

            Return MyBase.Site

        End Get
        Set(ByVal value As ISite)
            MyBase.Site = value
            If value Is Nothing Then

                Exit Property

            End If
            ' At design time the designer host's root component is the form or user control being
            ' edited. When it is a ContainerControl it becomes ParentControl, which starts the
            ' color sync. Without a site or a designer host, nothing is assigned.
            Dim designerHost As IDesignerHost = TryCast(
                value.GetService(GetType(IDesignerHost)), IDesignerHost)
            If (Not designerHost Is Nothing) Then

                Dim control As IComponent = designerHost.RootComponent

                If TypeOf control Is ContainerControl Then

                    ParentControl = TryCast(control, ContainerControl)

                End If

            End If
            Refresh()
        End Set
    End Property
    Private Sub Actualizar()
        ' Runs on every tick and copies only when the two colors differ.
        If MyBase.BackColor <> _parentControl.BackColor Then
            MyBase.BackColor = _parentControl.BackColor
        End If
    End Sub
    Protected Overrides Sub OnResize(ByVal e As EventArgs)

        MyBase.OnResize(e)

        ' Any resize snaps back to 155 by 21, the size every coordinate in OnPaint and the
        ' MouseDown handler is laid out for. A height of 21 puts the vertical center at 10.5.
        Size = New Size(155, 21)

    End Sub
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim grap = e.Graphics
        grap.CompositingQuality = CompositingQuality.HighQuality
        grap.InterpolationMode = InterpolationMode.HighQualityBilinear
        grap.SmoothingMode = SmoothingMode.HighQuality
        grap.PixelOffsetMode = PixelOffsetMode.HighQuality
        grap.TextRenderingHint = TextRenderingHint.ClearTypeGridFit
        ' Clears the whole control to the parent's color before drawing, so Parent must not be
        ' Nothing here.
        grap.Clear(Parent.BackColor)
        '//Draw Background
        Dim pathGround As GraphicsPath = UI_DrawHelper.CreateRoundRect(15, Me.Height / 2 - 10.5, 44, 20, 10)
        Dim regionGround = New Region(pathGround)
        Dim innerTrack As GraphicsPath
        ' Rectangle takes integers, so 10.5 - 8 = 2.5 becomes 2 under banker's rounding. That
        ' gives an inner track from x 17 to 57 and y 2 to 18, two pixels inside the outer track on
        ' each side.
        Dim innerTrackRect As Rectangle = New Rectangle(17, Me.Height / 2 - 8, 40, 16)
        innerTrack = Helpers.RoundRec(innerTrackRect, 8)
        Dim regionBorderL1 = New Region(innerTrack)
        If Checked Then

            PintadoDesactivado = False
            ' Text is overwritten on each paint with one of two fixed labels, so a Text set
            ' elsewhere is replaced. The label is drawn before the track, and the two do not
            ' overlap because the label starts at x 70.
            Me.Text = "Activado              "

            Using b As New SolidBrush(MyBase.ForeColor)
                grap.DrawString(MyBase.Text, MyBase.Font, b, New PointF(70, Me.Height / 2 - MyBase.Font.Size / 2 - 3))
            End Using
            Dim pathBorderL As GraphicsPath = UI_DrawHelper.CreateRoundRect(43, Me.Height / 2 - 5.5, 10, 10, 5)
            Dim regionBorderL = New Region(pathBorderL)
            Using b As New SolidBrush(If(Enabled, ColorActivado, ColorActivado)), k As New SolidBrush(If(Enabled, MyBase.BackColor, MyBase.BackColor))
                ' Checked: the whole track is filled with ColorActivado, then the 10 by 10 knob at
                ' x 43 is filled with the base BackColor on top of it.
                grap.FillPath(b, pathGround)

                grap.FillPath(k, pathBorderL)
            End Using
            regionBorderL.Dispose()
            pathBorderL.Dispose()

        Else

            PintadoDesactivado = True
            Me.Text = "Desactivado           "

            Using b As New SolidBrush(MyBase.ForeColor)
                grap.DrawString(MyBase.Text, MyBase.Font, b, New PointF(70, Me.Height / 2 - MyBase.Font.Size / 2 - 3))
            End Using
            Dim pathBorderL As GraphicsPath = UI_DrawHelper.CreateRoundRect(21, Me.Height / 2 - 5.5, 10, 10, 5)
            Dim regionBorderL = New Region(pathBorderL)

            Using b As New SolidBrush(If(Enabled, ColorDesactivado, ColorDesactivado)), k As New SolidBrush(If(Enabled, MyBase.BackColor, MyBase.BackColor))
                ' Unchecked: filling the track and then the inner track in the base BackColor
                ' leaves a two-pixel ring of ColorDesactivado. The knob at x 21 is then filled in
                ' that same color inside the ring.
                grap.FillPath(b, pathGround)
                grap.FillPath(k, innerTrack)
                grap.FillPath(b, pathBorderL)
            End Using
            regionBorderL.Dispose()
            pathBorderL.Dispose()
        End If
        grap.SetClip(regionGround, CombineMode.Replace)
        ' These paths and regions were created without Using, so they are disposed explicitly
        ' here.
        regionBorderL1.Dispose()
        innerTrack.Dispose()
        regionGround.Dispose()
        pathGround.Dispose()
    End Sub
End Class
