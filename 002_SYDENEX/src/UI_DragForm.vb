' Hooks mouse events of a chosen control so that pressing the left button on it drags a window,
' gated by the Enabled flag. Setting TargetControl picks the window: a Form target is itself the
' window and is hooked on MouseMove, while any other control is hooked on MouseDown and relies on
' Form having come from ParentControl. At design time the Site setter fills ParentControl with the
' designer's root container, so the component defaults to the form being designed. ArrastrarForm
' then releases mouse capture and sends a message to Form's handle on each qualifying event.
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.Control
Imports System.ComponentModel
Public Class UI_DragForm
    Inherits System.ComponentModel.Component

    ''' <summary>
    ''' Window whose handle ArrastrarForm sends to. Both the TargetControl and ParentControl setters
    ''' write it, so whichever of them last assigns it wins.
    ''' </summary>
    Dim Form As Form

    Private parentContainer As System.Windows.Forms.ContainerControl

    Private Declare Sub ReleaseCapture Lib "user32.DLL" ()
    Private Declare Sub SendMessage Lib "user32.DLL" (ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer)
    Public Const WM_NCLBUTTONDOWN = &HA1
    Public Const HT_CAPTION = &H2

    ''' <summary>
    ''' Backing flag for Enabled; it starts True so a newly placed component works at once.
    ''' </summary>
    Private Activo As Boolean = True
    <Category("Controls UI Properties"), Description("Pausa el evento"), Browsable(True)> _
    Public Property Enabled() As Boolean
        Get
            Return Activo
        End Get
        Set(ByVal value As Boolean)
            Activo = value
            Call Helpers.InitialiceComponentt()
        End Set
    End Property

    <Category("Controls UI Properties"), Browsable(False)> _
    Public Overridable Property _TargetControl() As System.Windows.Forms.Control

    <Category("Controls UI Properties"), Description("Define el Form"), Browsable(True)> _
    Property TargetControl() As System.Windows.Forms.Control
        Get
            Return _TargetControl
        End Get
        Set(ByVal value As System.Windows.Forms.Control)
            ' The previous target is unhooked first, so it stops dragging and setting the same
            ' control again does not hook it twice.
            If _TargetControl IsNot Nothing Then
                RemoveHandler _TargetControl.MouseMove, AddressOf ArrastrarForm
                RemoveHandler _TargetControl.MouseDown, AddressOf ArrastrarForm
            End If
            _TargetControl = value

            If _TargetControl IsNot Nothing Then
                ' DirectCast throws for any control that is not a Form, and the Catch then hooks
                ' MouseDown on the control itself instead of MouseMove on a form.
                Try
                    Form = DirectCast(_TargetControl, Form)

                    AddHandler Form.MouseMove, AddressOf ArrastrarForm
                Catch ex As Exception
                    AddHandler _TargetControl.MouseDown, AddressOf ArrastrarForm
                End Try
            End If
        End Set
    End Property

    <Category("Controls UI Properties"), Description("Define el Form"), Browsable(False)> _
        Property ParentControl() As System.Windows.Forms.ContainerControl
        Get
            Return Me.parentContainer
        End Get
        Set(ByVal value As System.Windows.Forms.ContainerControl)
            Call DFG.InitialiceComponent()
            Try
                Dim userCtrl As UserControl
                userCtrl = TryCast(value, UserControl)
                ' UserControl values are ignored. For any other container, parentContainer is
                ' set first. If that container is not a Form, the conversion throws and is
                ' swallowed, leaving Form unchanged.
                If userCtrl Is Nothing Then
                    Me.parentContainer = value
                    If Not IsNothing(value) Then
                        Form = Me.parentContainer
                    End If
                End If
            Catch ex As Exception

            End Try
        End Set
    End Property


    ''' <summary>
    ''' Shared handler for both MouseMove and MouseDown, since both supply a MouseEventArgs with the
    ''' pressed button.
    ''' </summary>
    Private Sub ArrastrarForm(sender As Object, e As MouseEventArgs)
        Try
            ' Enabled is read on every event, so turning it off stops dragging without unhooking
            ' any handlers. Only the left button drags: a move with no button pressed is a hover.
            If Activo = True And e.Button = System.Windows.Forms.MouseButtons.Left Then
                ' If Form was never set, reading its Handle throws, the Catch swallows it and
                ' nothing moves.
                ReleaseCapture()
                SendMessage(Form.Handle, &H112, &HF012, 0)
            End If


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' When a designer host sites the component, its root component is passed to ParentControl if
    ''' it is a ContainerControl. Outside a designer, or with a null site, only the base assignment
    ''' happens.
    ''' </summary>
    Public Overrides Property Site() As System.ComponentModel.ISite
        Get
            Return MyBase.Site
        End Get
        Set(value As System.ComponentModel.ISite)
            MyBase.Site = value
            If value Is Nothing Then
                Return
            End If
            Dim designerHost As System.ComponentModel.Design.IDesignerHost = TryCast(value.GetService(GetType(System.ComponentModel.Design.IDesignerHost)), System.ComponentModel.Design.IDesignerHost)
            If designerHost IsNot Nothing Then
                Dim baseComponent As System.ComponentModel.IComponent = designerHost.RootComponent
                Dim containerControl As System.Windows.Forms.ContainerControl = TryCast(baseComponent, System.Windows.Forms.ContainerControl)
                If containerControl IsNot Nothing Then
                    ParentControl = TryCast(baseComponent, System.Windows.Forms.ContainerControl)
                End If
            End If
        End Set
    End Property
End Class
