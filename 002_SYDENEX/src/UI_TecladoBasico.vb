' Provides a button that opens the shared TecladoBasico keyboard, configured from the button's own
' properties. The button's icon is a child Label covering the whole button, drawn in Wingdings at
' IconSize pixels. Clicks on either the button or the label go to BotonClic. BotonClic copies the
' keyboard type, colour mode, focus behaviour, automatic colour switching, target control and
' interval into TecladoBasico, then shows it. Most property setters only store their value, and
' the keyboard receives the values on the next click. At design time, the Site setter records the
' designer's root container.
Imports System.ComponentModel
Imports System.ComponentModel.Design

Public Class UI_TecladoBasico : Inherits Button

#Region "Core UI Properties"
    ''' <summary>
    ''' This field is assigned only from the Site setter, and only when the designer's root
    ''' component is a ContainerControl.
    ''' </summary>
    Private ParentContainer As ContainerControl
    Private _Focus As _Focused = _Focused.Inactive
    Private TargetControl As Control
    Private ColorForm As SEE = SEE.Claro
    Private LAB As Label
    ''' <summary>
    ''' The initializer reads the button's ForeColor at construction time.
    ''' </summary>
    Private IconColor As Color = ForeColor
    Private KeyBoardType As Tec = Tec.KeyBoard
    Private IconSize As Integer = 20
    ''' <summary>
    ''' This value is passed unchanged to TecladoBasico._IntervalShow on each click.
    ''' </summary>
    Private _IntervalShow As Integer = 5
    Private ActiveMode As ColourActive = ColourActive.None

#End Region

    <Browsable(True)>
    <[Category]("Controls UI Properties")>
    Public Property IconKeyBoardColor() As Color
        Get
            Return IconColor
        End Get
        Set(ByVal value As Color)
            IconColor = value
            ' The label draws the icon, so its text colour follows this property. LAB always
            ' exists by now because the constructor creates it.
            LAB.ForeColor = value
            DFG.InitialiceComponent()
            Refresh()
        End Set
    End Property

    <Browsable(True)>
    <[Category]("Controls UI Properties")>
    Public Property IntervalShow As Integer
        Get
            Return _IntervalShow
        End Get
        Set(ByVal value As Integer)
            _IntervalShow = value
            Refresh()
        End Set
    End Property

    <Browsable(True)>
    <[Category]("Controls UI Properties")>
    Public Property IconKeyBoardSize() As Integer
        Get
            Return IconSize
        End Get
        Set(ByVal value As Integer)
            IconSize = value
            ' The font is rebuilt in pixel units, so a value of 20 gives a glyph 20 pixels high.
            LAB.Font = New Drawing.Font("Wingdings", value, FontStyle.Bold, GraphicsUnit.Pixel)
            Refresh()
        End Set
    End Property

    <Browsable(True)>
    <[Category]("Controls UI Properties")>
    Public Property TypeKeyBoard() As Tec
        Get
            Return KeyBoardType
        End Get
        Set(ByVal value As Tec)
            KeyBoardType = value
        End Set
    End Property

    <Browsable(True)>
    <[Category]("Controls UI Properties")>
    <Description("En su propiedad Active deja que el control se cierre si pierde el foco.")>
    Public Property FocusedActive As _Focused
        Get
            Return _Focus
        End Get
        Set(ByVal Value As _Focused)
            ' On click, Inactive becomes TecladoBasico._Focus = False and Active becomes True.
            _Focus = Value
        End Set
    End Property

    <Browsable(True)>
    <[Category]("Controls UI Properties")>
    Public Property Mode As SEE
        Get
            Return ColorForm
        End Get
        Set(ByVal Value As SEE)
            ' On click, Claro maps to Colour 0, Oscuro to 1 and Predeterminado to 2.
            ColorForm = Value
        End Set
    End Property

    <Browsable(True)>
    <[Category]("Controls UI Properties")>
    <Description("Determina si el color del teclado cambia en automático cuando el sistema pasa de modo claro a oscuro o viceversa.")>
     Public Property ModeActive As ColourActive
        Get
            Return ActiveMode
        End Get
        Set(ByVal Value As ColourActive)
            ActiveMode = Value
        End Set
    End Property

    <Browsable(True)>
    <[Category]("Controls UI Properties")>
    Public Property AddControl() As Control
        Get
            Return TargetControl
        End Get
        Set(ByVal value As Control)
            ' This control is handed to TecladoBasico.Control on each click and may be Nothing.
            TargetControl = value
        End Set
    End Property

    Private Property ParentControl() As ContainerControl
        Get
            Return ParentContainer
        End Get
        Set(ByVal value As ContainerControl)
            ParentContainer = value
        End Set
    End Property

#Region "Core Contructor"
    Sub New()
        MyBase.New()
        ' LAB must be created before Size is assigned, because that assignment raises OnResize,
        ' which dereferences LAB.
        LAB = New Label
        Size = New Size(120, 40)
        Text = ""
        LAB.Size = New Size(Width, Height)
        LAB.Location = New Point(0, 0)
        LAB.Font = New Drawing.Font("Wingdings", IconSize, FontStyle.Bold, GraphicsUnit.Pixel)
        LAB.Text = "7"
        ' With AutoSize off, the label keeps the button's full size and becomes the surface that
        ' receives most clicks.
        LAB.AutoSize = False
        ' A transparent label background lets the button's own background show behind the icon.
        LAB.BackColor = Color.Transparent
        LAB.ForeColor = ForeColor
        LAB.TextAlign = ContentAlignment.MiddleLeft
        Controls.Add(LAB)
        Cursor = Cursors.Hand
        DFG.InitialiceComponent()
        ' Both handlers discard sender and args and call the same method. The label covers the
        ' button, so without the second handler most clicks would not open the keyboard.
        AddHandler Click, New EventHandler(Sub(sender, e) BotonClic())
        AddHandler LAB.Click, New EventHandler(Sub(sender, e) BotonClic())

    End Sub
#End Region

    Public Sub BotonClic()
        ' Tec.KeyBoard shows FlowLayoutPanel1 and hides Panel4, while Numeric does the reverse.
        If KeyBoardType = Tec.KeyBoard Then
            TecladoBasico.Panel4.Visible = False
            TecladoBasico.FlowLayoutPanel1.Visible = True
        Else
            TecladoBasico.Panel4.Visible = True
            TecladoBasico.FlowLayoutPanel1.Visible = False
        End If

        If ColorForm = SEE.Claro Then
            TecladoBasico.Colour = 0
        Else
            If ColorForm = SEE.Oscuro Then
                TecladoBasico.Colour = 1
            Else : TecladoBasico.Colour = 2
            End If
        End If

        If _Focus = _Focused.Inactive Then
            TecladoBasico._Focus = False
        Else
            TecladoBasico._Focus = True
        End If

        If ActiveMode = ColourActive.None Then
            TecladoBasico._timerColour = False
        Else
            TecladoBasico._timerColour = True
        End If

        ' Every click rewrites all of these settings, so several buttons sharing TecladoBasico
        ' each apply their own configuration when clicked.
        TecladoBasico.Control = AddControl
        TecladoBasico._IntervalShow = _IntervalShow
        ' Show comes last, after every setting has been written.
        TecladoBasico.Show()
    End Sub

    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)
        ' The label is stretched to cover the new button area so it keeps catching clicks.
        LAB.Size = New Size(Width, Height)
        LAB.Location = New Point(0, 0)
        Dim OldFont As Font = LAB.Font
        LAB.Font = New Drawing.Font("Wingdings", IconSize, FontStyle.Bold, GraphicsUnit.Pixel)
        ' The old font is freed once replaced, except the shared default font LAB shows before the
        ' constructor gives it one of its own (the constructor's resize comes first).
        If OldFont IsNot DefaultFont Then OldFont.Dispose()
    End Sub

    Public Overrides Property Site As System.ComponentModel.ISite
        Set(value As System.ComponentModel.ISite)
            MyBase.Site = value
            ' The base Site is set first. A Nothing site leaves ParentControl as it was and skips
            ' the Refresh.
            If value Is Nothing Then
                Return
            End If

            Dim designer As IDesignerHost = TryCast(value.GetService(GetType(IDesignerHost)), IDesignerHost)

            If designer IsNot Nothing Then
                Dim baseComponent As IComponent = designer.RootComponent
                ' The TypeOf check means only a ContainerControl root updates ParentControl. Any
                ' other root leaves it unchanged.
                If TypeOf baseComponent Is ContainerControl Then
                    ParentControl = TryCast(baseComponent, ContainerControl)
                    DFG.InitialiceComponent()
                End If
            End If
            Refresh()
        End Set
        Get
            Return MyBase.Site
        End Get
    End Property


    ''' <summary>
    ''' FocusedActive defaults to Inactive.
    ''' </summary>
    Public Enum _Focused
        Active
        Inactive
    End Enum

    Public Enum SEE
        Claro
        Oscuro
        Predeterminado
    End Enum

    Public Enum Tec
        KeyBoard
        Numeric
    End Enum

    ''' <summary>
    ''' None turns TecladoBasico._timerColour off on click, and Automatic turns it on.
    ''' </summary>
    Public Enum ColourActive
        None
        Automatic
    End Enum


End Class
