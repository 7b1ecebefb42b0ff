' Runs as a Windows Forms timer that, on every Tick, moves one control diagonally by 2 px on each
' axis and turns it when it reaches an edge of another control, giving a bouncing motion. The
' constructor wires Tick to Mover, so the timer's Interval sets the speed. Mover keeps its heading
' in estado between ticks and reads the bounds from Contenedor's current Width and Height each
' time, so resizing the container takes effect on the next tick. When sited in a designer, the
' root container is stored in ParentControl.
Imports System.ComponentModel

Public Class UI_Rebote
    Inherits System.Windows.Forms.Timer

    ''' <summary>
    ''' Supplies the bounds: Mover reads only its Width and Height, never its position.
    ''' </summary>
    Private Contenedor As System.Windows.Forms.Control
    ''' <summary>
    ''' Moved by Mover through its Left and Top on each tick.
    ''' </summary>
    Dim ObjetoRebote As System.Windows.Forms.Control
    Dim ControlPadre As System.Windows.Forms.ContainerControl

    <Browsable(True), Category("Controls UI Properties")> _
    Public Property AddControl() As System.Windows.Forms.Control
        Get
            Return Me.Contenedor
        End Get
        Set(ByVal value As System.Windows.Forms.Control)
            Me.Contenedor = value
        End Set
    End Property

    <Browsable(True), Category("Controls UI Properties")> _
    Public Property AddControlAmimation() As System.Windows.Forms.Control
        Get
            Return Me.ObjetoRebote
        End Get
        Set(ByVal value As System.Windows.Forms.Control)
            Me.ObjetoRebote = value
        End Set
    End Property

    ''' <summary>
    ''' Private, so only the Site setter fills it.
    ''' </summary>
    Private Property ParentControl() As System.Windows.Forms.ContainerControl
        Get
            Return Me.ControlPadre
        End Get
        Set(ByVal value As System.Windows.Forms.ContainerControl)
            Me.ControlPadre = value
        End Set
    End Property

    ''' <summary>
    ''' The handler is added once per instance. AddControl and AddControlAmimation must both be set
    ''' before the timer is enabled, since Mover uses them on every tick.
    ''' </summary>
    Sub New()
        AddHandler MyBase.Tick, AddressOf Mover
    End Sub

    Public Overrides Property Site() As System.ComponentModel.ISite
        Get
            Return MyBase.Site
        End Get
        Set(ByVal value As System.ComponentModel.ISite)
            MyBase.Site = value
            If value Is Nothing Then
                Return
            End If
            Dim designerHost As System.ComponentModel.Design.IDesignerHost = TryCast(value.GetService(GetType(System.ComponentModel.Design.IDesignerHost)), System.ComponentModel.Design.IDesignerHost)
            If designerHost IsNot Nothing Then
                Dim baseComponent As System.ComponentModel.IComponent = designerHost.RootComponent
                Dim containerControl As System.Windows.Forms.ContainerControl = TryCast(baseComponent, System.Windows.Forms.ContainerControl)
                If containerControl IsNot Nothing Then
                    Me.ParentControl = TryCast(baseComponent, System.Windows.Forms.ContainerControl)
                    Call DFG.InitialiceComponent()
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' estado selects the motion: 0 down-right, 1 up-right, 2 and 4 up-left, 3 down-left. direccion
    ''' always matches the estado it was set with, so each inner check runs.
    ''' </summary>
    Dim estado As Integer = 0
    Dim direccion As String = "↘"

    ''' <summary>
    ''' Each tick moves first and tests afterwards, so the control can pass an edge by up to 2 px
    ''' before turning. The edges are 0 and Contenedor's size, which bound the path only when the
    ''' moving control is a child of Contenedor.
    ''' </summary>
    Private Sub Mover()
        ' Down-right. The bottom edge is tested before the right edge, so reaching a corner turns
        ' to up-right first and the right edge is handled on a later tick. Example: with a 300 x
        ' 200 container and a 50 x 50 control starting at (0, 0), after 75 ticks it is at (150,
        ' 150), Top 150 reaches 200 - 50, and estado becomes 1.
        If estado = 0 Then
            ObjetoRebote.Left += 2
            ObjetoRebote.Top += 2
            If direccion = "↘" Then
                If ObjetoRebote.Top >= Contenedor.Height - ObjetoRebote.Height Then
                    estado = 1
                    direccion = "↗"
                Else
                    If ObjetoRebote.Left >= Contenedor.Width - ObjetoRebote.Width Then
                        estado = 3
                        direccion = "↙"
                    End If
                End If
            End If
        ElseIf estado = 1 Then
            ' Up-right. Continuing the example, 50 more ticks bring Left to 250 = 300 - 50 with
            ' Top at 50, so estado becomes 2.
            ObjetoRebote.Left += 2
            ObjetoRebote.Top -= 2
            If direccion = "↗" Then
                If ObjetoRebote.Left >= Contenedor.Width - ObjetoRebote.Width Then
                    estado = 2
                    direccion = "↖"
                Else
                    If ObjetoRebote.Top <= 0 Then
                        estado = 0
                        direccion = "↘"
                    End If
                End If
            End If
        ElseIf estado = 2 Then
            ' Up-left, entered from state 1; the top edge is checked before the left edge.
            ObjetoRebote.Left -= 2
            ObjetoRebote.Top -= 2
            If direccion = "↖" Then
                If ObjetoRebote.Top <= 0 Then
                    estado = 3
                    direccion = "↙"
                Else
                    If ObjetoRebote.Left <= 0 Then
                        estado = 1
                        direccion = "↗"
                    End If
                End If
            End If
        ElseIf estado = 3 Then
            ObjetoRebote.Left -= 2
            ObjetoRebote.Top += 2
            If direccion = "↙" Then
                If ObjetoRebote.Left <= 0 Then
                    estado = 0
                    direccion = "↘"
                Else
                    If ObjetoRebote.Top >= Contenedor.Height - ObjetoRebote.Height Then
                        estado = 4
                        direccion = "↖"
                    End If
                End If
            End If
        ElseIf estado = 4 Then
            ' Also up-left, but entered only from state 3 and checking the left edge first, so
            ' when both edges are reached on the same tick it leaves to state 1 where state 2
            ' would leave to 3.
            ObjetoRebote.Left -= 2
            ObjetoRebote.Top -= 2
            If direccion = "↖" Then
                If ObjetoRebote.Left <= 0 Then
                    estado = 1
                    direccion = "↗"
                Else
                    If ObjetoRebote.Top <= 0 Then
                        estado = 3
                        direccion = "↙"
                    End If
                End If
            End If
        End If
    End Sub

End Class
