' Builds a month calendar control out of child WinForms controls: a title bar with a collapse
' button, a header with day, month and year, a row of weekday names, a 42-cell grid of day
' buttons, and a footer with the weekday and a clock. Most public properties store a backing field
' and push it to one child, and the ones that change the grid dispose the day buttons and call
' ConstructorDiasBotones to build them again. A one-second timer refreshes the labels and rebuilds
' the grid when the month changes. A 30 ms timer animates the collapse chevron and shrinks or
' restores the control.
Imports System.Drawing
Imports System.ComponentModel
Imports System.Drawing.Text
Imports System.Drawing.Drawing2D
Public Class UI_Calendar
    Inherits Control

    Dim _BackColor As Color = Color.White
    ''' <summary>
    ''' These two Win32 imports are used together only by the title bar's MouseDown handler, which
    ''' passes its message values inline.
    ''' </summary>
    Private Declare Sub ReleaseCapture Lib "user32.DLL" Alias "ReleaseCapture" ()
    Private Declare Sub SendMessage Lib "user32.DLL" Alias "SendMessage" (ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer)
    ''' <summary>
    ''' Takes left, top, right and bottom edges plus the corner ellipse width and height. Every
    ''' caller turns the handle into a Region and then frees it with DeleteObject.
    ''' </summary>
    Private Declare Function CreateRoundRectRgn Lib "Gdi32.dll" (ByVal lr As Integer, ByVal tr As Integer, ByVal rr As Integer, ByVal br As Integer, ByVal we As Integer, ByVal he As Integer) As IntPtr
    Private Declare Function DeleteObject Lib "Gdi32.dll" (ByVal hObject As IntPtr) As Boolean
    ''' <summary>
    ''' The title bar is a flat button that spans the top of the control. It also hosts
    ''' ButtonCollapce as a child, so that button's location is relative to the bar.
    ''' </summary>
    Public BarraMovimiento As Button
    Dim ButtonCollapce As Button
    ''' <summary>
    ''' The panels stack under the title bar in the order PanelFecha, PanelDias, PanelBotones and
    ''' PanelInferior. By default they sit at 40, 140, 170 and 450 pixels, which fills the 490
    ''' height set in New.
    ''' </summary>
    Dim PanelFecha As Panel
    Dim PanelBotones As FlowLayoutPanel
    Dim PanelInferior As Panel
    Dim PanelDias As Panel
    Dim LabelDia As Label
    Dim LabelMes As Label
    Dim LabelAno As Label
    Dim LabelDias As Label
    Dim DiaDeLaSemana As Label
    Dim Hora As Label
    ''' <summary>
    ''' This holds only the most recently created day button. Each grid build overwrites it once per
    ''' cell, so it never refers to the whole grid.
    ''' </summary>
    Dim BotonDia As Button
    ''' <summary>
    ''' These are the seven weekday header labels in Monday-first order, matching the column order
    ''' of the day grid.
    ''' </summary>
    Dim Lu, Ma, Mi, Ju, Vi, Sa, Dom As Label
    ''' <summary>
    ''' Tim drives the collapse animation, which finishes on its seventh tick. TimHora ticks once a
    ''' second to refresh the date labels and the clock.
    ''' </summary>
    Dim Tim As New Timer
    Dim TimHora As New Timer
    ''' <summary>
    ''' This is the month the grid was last built for. UsoTimHora compares it with Now.Month to
    ''' detect a month change.
    ''' </summary>
    Dim mesInicio As Integer = Now.Month
    Dim MesActual As Integer = Now.Month
    ''' <summary>
    ''' SaberMes fills these fields and ConstructorDiasBotones reads them. MesPasado is the highest
    ''' number shown in the leading cells, and DiasDelMes is how many current-month cells are made.
    ''' </summary>
    Dim MesPasado, MesSiguiente, DiasDelMes As Integer
    ''' <summary>
    ''' The three grid text colours are copied into each button when it is created. That is why
    ''' their setters rebuild the grid instead of only refreshing it.
    ''' </summary>
    Private _DiaMes As Color = Color.FromArgb(255, 106, 106)
    Private _DiaMesPasado As Color = Color.Gray
    Private _DiaMesSiguiente As Color = Color.Gray
    Private _Hora As Color = Color.FromArgb(255, 106, 106)
    Private _DiaSemana As Color = Color.FromArgb(255, 106, 106)
    ''' <summary>
    ''' Formatted with the current culture and read again from the clock by DIAS and
    ''' CALCULARDIAQUECOMIENZAELMES on each call, which only match the lowercase Spanish names.
    ''' </summary>
    Private DIA_TEXTO As String = Format(Now, "dddd").ToLower
    Dim Barratitulovisible As Boolean = True
    ''' <summary>
    ''' This default height of 40 matches the fixed bar height that BarraContructor uses in New.
    ''' </summary>
    Dim BarraMovimientoAlto As Integer = 40
    ''' <summary>
    ''' Changing the header height moves every panel below the header, and PanelBotones absorbs the
    ''' difference. The grid is rebuilt because button sizes are taken from PanelBotones when the
    ''' buttons are made.
    ''' </summary>
    <Category("Appearance Calendar")> Public Property PanelDateHeight() As Integer
        Get
            Return PanelFechaAlto
        End Get
        Set(ByVal Value As Integer)
            PanelFechaAlto = Value
            PanelFecha.Size = New Size(Me.Width, Value)
            LabelDia.Height = PanelFecha.Height
            ' In Visual Basic, "/" returns a Double, and assigning it to the Integer height rounds
            ' half to even. A height of 101 therefore gives 50.5, which becomes 50.
            LabelMes.Height = PanelFecha.Height / 2
            LabelAno.Location = New Point(LabelDia.Width, LabelMes.Height)
            LabelAno.Height = PanelFecha.Height / 2
            PanelDias.Location = New Point(0, PanelFecha.Height + BarraMovimiento.Height)
            PanelBotones.Location = New Point(0, PanelFecha.Height + BarraMovimiento.Height + PanelDias.Height)
            ' PanelBotones takes whatever height remains. With the defaults this is 490 - 40 - 30
            ' - 100 - 40 = 280 pixels.
            PanelBotones.Size = New Size(Me.Width, Me.Height - BarraMovimiento.Height - PanelDias.Height - PanelFecha.Height - PanelInferior.Height)
            ' The list copy is needed because disposing a child control also removes it from its
            ' parent's collection while that collection is being walked. Clear then empties
            ' anything that is left.
            PanelBotones.Controls.Cast(Of Control).ToList.ForEach(Sub(b) b.Dispose())
            PanelBotones.Controls.Clear()
            ConstructorDiasBotones()
            Me.Refresh()
        End Set
    End Property
    ''' <summary>
    ''' The bar height setter repositions the panels beneath the bar. For example, a height of 50
    ''' with the other defaults leaves PanelBotones 490 - 50 - 30 - 100 - 40 = 270 pixels tall.
    ''' </summary>
    <Category("Appearance Calendar")> Public Property TitleHeight() As Integer
        Get
            Return BarraMovimientoAlto
        End Get
        Set(ByVal Value As Integer)
            BarraMovimientoAlto = Value
            PanelBotones.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
            BarraMovimiento.Size = New Size(Width, Value)
            PanelFecha.Location = New Point(0, BarraMovimiento.Height)
            PanelDias.Location = New Point(0, PanelFecha.Height + BarraMovimiento.Height)
            PanelBotones.Location = New Point(0, PanelFecha.Height + BarraMovimiento.Height + PanelDias.Height)
            PanelBotones.Size = New Size(Me.Width, Me.Height - BarraMovimiento.Height - PanelDias.Height - PanelFecha.Height - PanelInferior.Height)
            PanelBotones.Controls.Cast(Of Control).ToList.ForEach(Sub(b) b.Dispose())
            PanelBotones.Controls.Clear()
            ConstructorDiasBotones()
            Me.Refresh()
        End Set
    End Property
    ''' <summary>
    ''' This only shows or hides the bar, and the panels below keep their positions. UsoTim reads
    ''' the stored flag to choose the collapsed height.
    ''' </summary>
    <Category("Appearance Calendar")> Public Property TitleVisible() As Boolean
        Get
            Return Barratitulovisible
        End Get
        Set(ByVal Value As Boolean)
            Barratitulovisible = Value
            BarraMovimiento.Visible = Value
            Refresh()
        End Set
    End Property
    ''' <summary>
    ''' GraphicsUnit.Pixel makes each font size a pixel height rather than a point size.
    ''' </summary>
    Private FontTitulo As New Font("Arial Rounded MT Bold", 17, FontStyle.Bold, GraphicsUnit.Pixel)
    Dim FontHora As New Font("Arial", 20, FontStyle.Bold, GraphicsUnit.Pixel)
    ''' <summary>
    ''' These font properties store the font and assign it to one child. Only ButtonDayFont and
    ''' DaySemanaFont go further, because the grid buttons and the weekday labels are given their
    ''' font by the builders that create or lay them out.
    ''' </summary>
    <Category("Appearance Calendar")> Public Property HourFont() As Font
        Get
            Return FontHora
        End Get
        Set(ByVal Value As System.Drawing.Font)
            FontHora = Value
            Hora.Font = FontHora
            Refresh()
        End Set
    End Property
    Dim FontSemana As New Font("Arial", 20, FontStyle.Bold, GraphicsUnit.Pixel)
    <Category("Appearance Calendar")> Public Property SemanaFont() As Font
        Get
            Return FontSemana
        End Get
        Set(ByVal Value As System.Drawing.Font)
            FontSemana = Value
            DiaDeLaSemana.Font = FontSemana
            Refresh()
        End Set
    End Property
    Dim FontBotones As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
    ''' <summary>
    ''' The grid is rebuilt because each new button is assigned FontBotones when it is created.
    ''' </summary>
    <Category("Appearance Calendar")> Public Property ButtonDayFont() As Font
        Get
            Return FontBotones
        End Get
        Set(ByVal Value As System.Drawing.Font)
            FontBotones = Value
            BotonDia.Font = FontBotones
            PanelBotones.Controls.Cast(Of Control).ToList.ForEach(Sub(b) b.Dispose())
            PanelBotones.Controls.Clear()
            ConstructorDiasBotones()
            Refresh()
        End Set
    End Property
    Dim FontDiasSemana As New Font("Arial", 15, FontStyle.Regular, GraphicsUnit.Pixel)
    ''' <summary>
    ''' The weekday labels are laid out again by LabelDiasConstructor, which also re-applies
    ''' FontDiasSemana to all seven labels.
    ''' </summary>
    <Category("Appearance Calendar")> Public Property DaySemanaFont() As Font
        Get
            Return FontDiasSemana
        End Get
        Set(ByVal Value As System.Drawing.Font)
            FontDiasSemana = Value
            Lu.Font = FontDiasSemana
            Ma.Font = FontDiasSemana
            Mi.Font = FontDiasSemana
            Ju.Font = FontDiasSemana
            Vi.Font = FontDiasSemana
            Sa.Font = FontDiasSemana
            Dom.Font = FontDiasSemana
            LabelDiasConstructor()
            Refresh()
        End Set
    End Property
    Dim FontAno As New Font("Arial Rounded MT Bold", 35, FontStyle.Bold, GraphicsUnit.Pixel)
    <Category("Appearance Calendar")> Public Property YearFont() As Font
        Get
            Return FontAno
        End Get
        Set(ByVal Value As System.Drawing.Font)
            FontAno = Value
            LabelAno.Font = FontAno
            Refresh()
        End Set
    End Property
    Dim FontMes As New Font("Arial Rounded MT Bold", 30, FontStyle.Bold, GraphicsUnit.Pixel)
    <Category("Appearance Calendar")> Public Property MonthFont() As Font
        Get
            Return FontMes
        End Get
        Set(ByVal Value As System.Drawing.Font)
            FontMes = Value
            LabelMes.Font = FontMes
            Refresh()
        End Set
    End Property
    <Category("Appearance Calendar")> Public Property TitleFont() As Font
        Get
            Return FontTitulo
        End Get
        Set(ByVal Value As System.Drawing.Font)
            FontTitulo = Value
            BarraMovimiento.Font = FontTitulo
            Refresh()
        End Set
    End Property
    Dim FontDia As New Font("Arial Rounded MT Bold", 65, FontStyle.Bold, GraphicsUnit.Pixel)
    <Category("Appearance Calendar")> Public Property DayFont() As Font
        Get
            Return FontDia
        End Get
        Set(ByVal Value As Font)
            FontDia = Value
            LabelDia.Font = FontDia
            Refresh()
        End Set
    End Property
    Dim _ButtonTextFormat As Boolean = True
    ''' <summary>
    ''' When True, single-digit current-month and next-month numbers get a leading zero, so 7 shows
    ''' as "07". Previous-month cells are never padded.
    ''' </summary>
    <Category("Appearance Calendar"), Description("")> Public Property ButtonTextFormat() As Boolean
        Get
            Return _ButtonTextFormat
        End Get
        Set(ByVal Value As Boolean)
            _ButtonTextFormat = Value
            PanelBotones.Controls.Cast(Of Control).ToList.ForEach(Sub(b) b.Dispose())
            PanelBotones.Controls.Clear()
            ConstructorDiasBotones()
            Refresh()
        End Set
    End Property
    <Category("Appearance Calendar")> Public Property TimeForeColor() As Color
        Get
            Return _Hora
        End Get
        Set(ByVal Value As Color)
            _Hora = Value
            Hora.ForeColor = _Hora
            Refresh()
        End Set
    End Property
    <Category("Appearance Calendar")> Public Property DayWeekForeColor() As Color
        Get
            Return _DiaSemana
        End Get
        Set(ByVal Value As Color)
            _DiaSemana = Value
            DiaDeLaSemana.ForeColor = _DiaSemana
            Refresh()
        End Set
    End Property
    ''' <summary>
    ''' Each of these colour setters rebuilds the grid so that every cell picks up the new colour.
    ''' </summary>
    <Category("Appearance Calendar")> Public Property DayMonthForeColor() As Color
        Get
            Return _DiaMes
        End Get
        Set(ByVal Value As Color)
            _DiaMes = Value
            PanelBotones.Controls.Cast(Of Control).ToList.ForEach(Sub(b) b.Dispose())
            PanelBotones.Controls.Clear()
            ConstructorDiasBotones()
            Refresh()
        End Set
    End Property
    <Category("Appearance Calendar")> Public Property DayMonthPassedForeColor() As Color
        Get
            Return _DiaMesPasado
        End Get
        Set(ByVal Value As Color)
            _DiaMesPasado = Value
            PanelBotones.Controls.Cast(Of Control).ToList.ForEach(Sub(b) b.Dispose())
            PanelBotones.Controls.Clear()
            ConstructorDiasBotones()
            Refresh()
        End Set
    End Property
    <Category("Appearance Calendar")> Public Property DayMonthFollowForeColor() As Color
        Get
            Return _DiaMesSiguiente
        End Get
        Set(ByVal Value As Color)
            _DiaMesSiguiente = Value
            PanelBotones.Controls.Cast(Of Control).ToList.ForEach(Sub(b) b.Dispose())
            PanelBotones.Controls.Clear()
            ConstructorDiasBotones()
            Refresh()
        End Set
    End Property
    Private _BarraMovimientoColor As Color = Color.FromArgb(255, 106, 106)
    ''' <summary>
    ''' The hover and pressed colours are set to the same colour as the background, so the bar shows
    ''' no visual change when it is pointed at or clicked.
    ''' </summary>
    <Category("Appearance Calendar")> Public Property TitleBackColor() As Color
        Get
            Return _BarraMovimientoColor
        End Get
        Set(ByVal Value As Color)
            _BarraMovimientoColor = Value
            BarraMovimiento.BackColor = _BarraMovimientoColor
            BarraMovimiento.FlatAppearance.MouseOverBackColor = _BarraMovimientoColor
            BarraMovimiento.FlatAppearance.MouseDownBackColor = _BarraMovimientoColor
            ButtonCollapce.BackColor = _BarraMovimientoColor
            Me.Refresh()
        End Set
    End Property
    Private _ButtonOverColor As Color = Color.WhiteSmoke
    ''' <summary>
    ''' This is the background colour of the cell whose number equals today's day. Its backing field
    ''' is declared further down with a default of black at alpha 50.
    ''' </summary>
    <Category("Appearance Calendar")> Public Property ButtonDay() As Color
        Get
            Return _ButtonDay
        End Get
        Set(ByVal Value As Color)
            _ButtonDay = Value
            Me.Refresh()
            PanelBotones.Controls.Cast(Of Control).ToList.ForEach(Sub(b) b.Dispose())
            PanelBotones.Controls.Clear()
            ConstructorDiasBotones()
        End Set
    End Property
    ''' <summary>
    ''' Hover and pressed colours are copied into each button when it is created, so both setters
    ''' rebuild the grid.
    ''' </summary>
    <Category("Appearance Calendar")> Public Property ButtonOverColor() As Color
        Get
            Return _ButtonOverColor
        End Get
        Set(ByVal Value As Color)
            _ButtonOverColor = Value
            Me.Refresh()
            PanelBotones.Controls.Cast(Of Control).ToList.ForEach(Sub(b) b.Dispose())
            PanelBotones.Controls.Clear()
            ConstructorDiasBotones()
        End Set
    End Property
    Private _ButtonDownColor As Color = Color.WhiteSmoke
    <Category("Appearance Calendar")> Public Property ButtonDownColor() As Color
        Get
            Return _ButtonDownColor
        End Get
        Set(ByVal Value As Color)
            _ButtonDownColor = Value
            Me.Refresh()
            PanelBotones.Controls.Cast(Of Control).ToList.ForEach(Sub(b) b.Dispose())
            PanelBotones.Controls.Clear()
            ConstructorDiasBotones()
        End Set
    End Property
    Private _ButtonDay As Color = Color.FromArgb(50, 0, 0, 0)
    ''' <summary>
    ''' This is the corner ellipse size used for every day cell's rounded region. No property
    ''' changes it.
    ''' </summary>
    Private _ButtonRadius As Integer = 5
    Private _BarraMovimientoTextColor As Color = Color.White
    ''' <summary>
    ''' Besides the bar text, this redraws the collapse icon as the upward chevron in the new
    ''' colour. The drawing uses the same geometry as BarraContructor.
    ''' </summary>
    <Category("Appearance Calendar")> Public Property TitleForeColor() As Color
        Get
            Return _BarraMovimientoTextColor
        End Get
        Set(ByVal Value As Color)
            _BarraMovimientoTextColor = Value
            BarraMovimiento.ForeColor = _BarraMovimientoTextColor
            ButtonCollapce.ForeColor = _BarraMovimientoTextColor
            Dim myIcon As Bitmap, g As Graphics
            myIcon = New Bitmap(ButtonCollapce.Width, ButtonCollapce.Height)
            g = Graphics.FromImage(myIcon)
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            g.FillRectangle(New SolidBrush(Color.FromArgb(20, 0, 0, 0)), New Rectangle(0, 0, ButtonCollapce.Width, ButtonCollapce.Height))
            ' Val(41 / 2) gives 20.5, and converting it to Integer rounds to even, giving 20. The
            ' second line therefore starts at x = 32, and both lines meet at the apex (21, 10).
            Dim ancho As Integer = Val(ButtonCollapce.Height / 2)
            g.DrawLine(New Pen(_BarraMovimientoTextColor, 3), 10, 22, 21, 10)
            g.DrawLine(New Pen(_BarraMovimientoTextColor, 3), ancho + 12, 22, 21, 10)
            ButtonCollapce.Image = myIcon
            Me.Refresh()
        End Set
    End Property
    Dim _ButtonCollapse As Boolean = True
    ''' <summary>
    ''' This only shows or hides the button; the animation state in UsoTim is left unchanged.
    ''' </summary>
    <Category("Appearance Calendar")> Public Property ButtonCollapse() As Boolean
        Get
            Return _ButtonCollapse
        End Get
        Set(ByVal Value As Boolean)
            _ButtonCollapse = Value
            If Value = True Then
                ButtonCollapce.Visible = True
            Else
                ButtonCollapce.Visible = False
            End If
        End Set
    End Property
    Private _PanelFechaBackColor As Color = Color.White
    <Category("Appearance Calendar")> Public Property PanelDateBackColor() As Color
        Get
            Return _PanelFechaBackColor
        End Get
        Set(ByVal Value As Color)
            _PanelFechaBackColor = Value
            PanelFecha.BackColor = _PanelFechaBackColor
            Refresh()
        End Set
    End Property
    Private _diaColor As Color = Color.FromArgb(235, 98, 98)
    <Category("Appearance Calendar")> Public Property DayForeColor() As Color
        Get
            Return _diaColor
        End Get
        Set(ByVal Value As Color)
            _diaColor = Value
            LabelDia.ForeColor = _diaColor
            Refresh()
        End Set
    End Property
    Private _mesColor As Color = Color.FromArgb(235, 98, 98)
    <Category("Appearance Calendar")> Public Property MonthForeColor() As Color
        Get
            Return _mesColor
        End Get
        Set(ByVal Value As Color)
            _mesColor = Value
            LabelMes.ForeColor = _mesColor
            Refresh()
        End Set
    End Property
    Private _anoColor As Color = Color.FromArgb(235, 98, 98)
    <Category("Appearance Calendar")> Public Property YearForeColor() As Color
        Get
            Return _anoColor
        End Get
        Set(ByVal Value As Color)
            _anoColor = Value
            LabelAno.ForeColor = _anoColor
            Refresh()
        End Set
    End Property
    Private _PanelDiasColor As Color = Color.White
    <Category("Appearance Calendar")> Public Property PanelDayBackColor() As Color
        Get
            Return _PanelDiasColor
        End Get
        Set(ByVal Value As Color)
            _PanelDiasColor = Value
            PanelDias.BackColor = _PanelDiasColor
            Refresh()
        End Set
    End Property
    Private _DiasForeColor As Color = Color.FromArgb(64, 64, 64)
    <Category("Appearance Calendar")> Public Property DaysForeColor() As Color
        Get
            Return _DiasForeColor
        End Get
        Set(ByVal Value As Color)
            _DiasForeColor = Value
            LabelDiasConstructor()
            Refresh()
        End Set
    End Property
    Private _PanelBotones As Color = Color.White
    <Category("Appearance Calendar")> Public Property PanelBottonBackColor() As Color
        Get
            Return _PanelBotones
        End Get
        Set(ByVal Value As Color)
            _PanelBotones = Value
            PanelBotones.BackColor = _PanelBotones
            Refresh()
        End Set
    End Property
    Private _PanelInferior As Color = Color.White
    <Category("Appearance Calendar")> Public Property PanelLowerBackColor() As Color
        Get
            Return _PanelInferior
        End Get
        Set(ByVal Value As Color)
            _PanelInferior = Value
            PanelInferior.BackColor = _PanelInferior
            Refresh()
        End Set
    End Property
    Dim PanelFechaAlto As Integer = 100
    Private _elipce As Integer = 5
    ''' <summary>
    ''' The control's window region is rebuilt with the new corner size. The previous Region is
    ''' disposed only after Me.Region no longer refers to it.
    ''' </summary>
    <Category("Appearance Calendar")> Public Property ElipceSize() As Integer
        Get
            Return _elipce
        End Get
        Set(ByVal value As Integer)
            _elipce = value
            Dim regionVieja As Region = Me.Region
            ' The right and bottom edges are set 2 pixels inside the control size. On a 350 × 490
            ' control the region spans 0 to 348 and 0 to 488.
            Dim hRgn As IntPtr = CreateRoundRectRgn(0, 0, Width - 2, Height - 2, _elipce, _elipce)
            Me.Region = Region.FromHrgn(hRgn)
            DeleteObject(hRgn)
            If regionVieja IsNot Nothing Then regionVieja.Dispose()
            Me.Refresh()
        End Set
    End Property
    ''' <summary>
    ''' Selects how LabelDiasConstructor writes the headers. With Letter, Tuesday and Wednesday both
    ''' show "M".
    ''' </summary>
    Enum DiaLetra
        Abbreviation = 0
        Letter = 1
        Text = 2
    End Enum
    Private _Letra As DiaLetra = DiaLetra.Abbreviation
    <Category("Appearance Calendar")> Public Property DayFormat As DiaLetra
        Get
            Return _Letra
        End Get
        Set(ByVal value As DiaLetra)
            _Letra = value
            LabelDiasConstructor()
            Refresh()
        End Set
    End Property
    ''' <summary>
    ''' With Text the title bar shows TitleText, and with Hour it shows the clock each second.
    ''' UsoTim switches this value when collapsing and expanding.
    ''' </summary>
    Enum TextHora
        Text = 0
        Hour = 1
    End Enum
    Private _TitleFormat As TextHora = TextHora.Text
    <Category("Appearance Calendar")> Public Property TitleFormat As TextHora
        Get
            Return _TitleFormat
        End Get
        Set(ByVal value As TextHora)
            _TitleFormat = value
            Refresh()
        End Set
    End Property
    Private _MoveCalendar As Boolean = True
    ''' <summary>
    ''' This is read by the title bar's MouseDown handler each time the mouse is pressed.
    ''' </summary>
    <Category("Appearance Calendar")> Public Property MoveCalendar As Boolean
        Get
            Return _MoveCalendar
        End Get
        Set(ByVal value As Boolean)
            _MoveCalendar = value
            Refresh()
        End Set
    End Property
    Private _text As String = "Calendario"
    ''' <summary>
    ''' UsoTimHora writes _text back into the bar every second while TitleFormat is Text, so text
    ''' set directly on BarraMovimiento is replaced within a second.
    ''' </summary>
    <Category("Appearance Calendar")> Public Property TitleText As String
        Get
            Return _text
        End Get
        Set(ByVal value As String)
            _text = value
            BarraMovimiento.Text = value
            Refresh()
        End Set
    End Property
    ''' <summary>
    ''' Configures the title bar and the collapse button. New must create both buttons before
    ''' calling this, because nothing here creates them.
    ''' </summary>
    Private Sub BarraContructor()
        BarraMovimiento.Size = New Size(Me.Width, 40)
        BarraMovimiento.Location = New Point(0, 0)
        BarraMovimiento.BackColor = _BarraMovimientoColor
        BarraMovimiento.ForeColor = _BarraMovimientoTextColor
        ' The 44-pixel right padding keeps the title text clear of the 41-pixel collapse button
        ' placed at Width - 44.
        BarraMovimiento.Padding = New Padding(0, 0, 44, 0)
        BarraMovimiento.FlatStyle = Windows.Forms.FlatStyle.Flat
        BarraMovimiento.FlatAppearance.BorderSize = 0
        BarraMovimiento.FlatAppearance.MouseDownBackColor = _BarraMovimientoColor
        BarraMovimiento.FlatAppearance.MouseOverBackColor = _BarraMovimientoColor
        BarraMovimiento.Text = _text
        BarraMovimiento.TextAlign = ContentAlignment.MiddleLeft
        BarraMovimiento.Font = FontTitulo
        ' Runs when the left button is pressed on the bar, and only while MoveCalendar is True.
        ' Handle is this control's own window handle.
        AddHandler BarraMovimiento.MouseDown, Sub(sender As Object, e As MouseEventArgs)
                                                  If _MoveCalendar = True And e.Button = MouseButtons.Left Then
                                                      ' Capture is released first so the button no longer
                                                      ' holds the mouse when the message is sent.
                                                      ReleaseCapture()
                                                      SendMessage(Handle, 274, 61458, 0)
                                                  End If
                                              End Sub
        ' At 41 × 41 and y = -1 inside the 40-pixel bar, the button covers the bar's full height
        ' and ends 3 pixels short of the right edge.
        ButtonCollapce.Size = New Size(41, 41)
        ButtonCollapce.Location = New Point(Me.Width - 44, -1)
        ButtonCollapce.BackColor = _BarraMovimientoColor
        ButtonCollapce.ForeColor = _BarraMovimientoColor
        ButtonCollapce.FlatStyle = Windows.Forms.FlatStyle.Flat
        ButtonCollapce.FlatAppearance.BorderSize = 0
        ButtonCollapce.Text = ""
        ' The initial icon is the upward chevron that matches frame 0 of the collapse animation in
        ' UsoTim.
        Dim myIcon As Bitmap, g As Graphics
        myIcon = New Bitmap(ButtonCollapce.Width, ButtonCollapce.Height)
        g = Graphics.FromImage(myIcon)
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        g.FillRectangle(New SolidBrush(Color.FromArgb(20, 0, 0, 0)), New Rectangle(0, 0, ButtonCollapce.Width, ButtonCollapce.Height))
        Dim ancho As Integer = Val(ButtonCollapce.Height / 2)
        g.DrawLine(New Pen(_BarraMovimientoTextColor, 3), 10, 22, 21, 10)
        g.DrawLine(New Pen(_BarraMovimientoTextColor, 3), ancho + 12, 22, 21, 10)
        ButtonCollapce.Image = myIcon
        ' A click only starts Tim. All the collapse and expand work happens in UsoTim.
        AddHandler ButtonCollapce.Click, AddressOf ButtonMenuClick
    End Sub
    ''' <summary>
    ''' Lays the seven weekday labels side by side at equal widths and writes their text according
    ''' to DayFormat. It is called again after any change to the panel width, the font, the colour
    ''' or the format.
    ''' </summary>
    Private Sub LabelDiasConstructor()
        ' The division rounds to an Integer. A width of 350 gives 50, with labels at 0, 50, and so
        ' on up to 300. A width of 240 gives 34, so the last label ends at 238.
        Dim Valor As Integer = (PanelDias.Width / 7)
        Lu.Size = New Size(Valor, PanelDias.Height)
        Lu.BackColor = Color.Transparent
        Lu.Location = New Point(0, 0)
        If _Letra = DiaLetra.Abbreviation Then
            Lu.Text = "Lu."
        ElseIf _Letra = DiaLetra.Letter Then
            Lu.Text = "L"
        ElseIf _Letra = DiaLetra.Text Then
            Lu.Text = "Lunes"
        End If
        Lu.Font = FontDiasSemana
        Lu.TextAlign = ContentAlignment.MiddleCenter
        Lu.ForeColor = _DiasForeColor
        Ma.Size = New Size(Valor, PanelDias.Height)
        Ma.BackColor = Color.Transparent
        Ma.Location = New Point(Valor * 1, 0)
        If _Letra = DiaLetra.Abbreviation Then
            Ma.Text = "Ma."
        ElseIf _Letra = DiaLetra.Letter Then
            Ma.Text = "M"
        ElseIf _Letra = DiaLetra.Text Then
            Ma.Text = "Martes"
        End If
        Ma.Font = FontDiasSemana
        Ma.TextAlign = ContentAlignment.MiddleCenter
        Ma.ForeColor = _DiasForeColor
        Mi.Size = New Size(Valor, PanelDias.Height)
        Mi.BackColor = Color.Transparent
        Mi.Location = New Point(Valor * 2, 0)
        If _Letra = DiaLetra.Abbreviation Then
            Mi.Text = "Mi."
        ElseIf _Letra = DiaLetra.Letter Then
            Mi.Text = "M"
        ElseIf _Letra = DiaLetra.Text Then
            Mi.Text = "Miércoles"
        End If
        Mi.Font = FontDiasSemana
        Mi.TextAlign = ContentAlignment.MiddleCenter
        Mi.ForeColor = _DiasForeColor
        Ju.Size = New Size(Valor, PanelDias.Height)
        Ju.BackColor = Color.Transparent
        Ju.Location = New Point(Valor * 3, 0)
        If _Letra = DiaLetra.Abbreviation Then
            Ju.Text = "ju."
        ElseIf _Letra = DiaLetra.Letter Then
            Ju.Text = "J"
        ElseIf _Letra = DiaLetra.Text Then
            Ju.Text = "Jueves"
        End If
        Ju.Font = FontDiasSemana
        Ju.TextAlign = ContentAlignment.MiddleCenter
        Ju.ForeColor = _DiasForeColor
        Vi.Size = New Size(Valor, PanelDias.Height)
        Vi.BackColor = Color.Transparent
        Vi.Location = New Point(Valor * 4, 0)
        If _Letra = DiaLetra.Abbreviation Then
            Vi.Text = "Vi."
        ElseIf _Letra = DiaLetra.Letter Then
            Vi.Text = "V"
        ElseIf _Letra = DiaLetra.Text Then
            Vi.Text = "Viernes"
        End If
        Vi.Font = FontDiasSemana
        Vi.TextAlign = ContentAlignment.MiddleCenter
        Vi.ForeColor = _DiasForeColor
        Sa.Size = New Size(Valor, PanelDias.Height)
        Sa.BackColor = Color.Transparent
        Sa.Location = New Point(Valor * 5, 0)
        If _Letra = DiaLetra.Abbreviation Then
            Sa.Text = "Sa."
        ElseIf _Letra = DiaLetra.Letter Then
            Sa.Text = "S"
        ElseIf _Letra = DiaLetra.Text Then
            Sa.Text = "Sabado"
        End If
        Sa.Font = FontDiasSemana
        Sa.TextAlign = ContentAlignment.MiddleCenter
        Sa.ForeColor = _DiasForeColor
        Dom.Size = New Size(Valor, PanelDias.Height)
        Dom.BackColor = Color.Transparent
        Dom.Location = New Point(Valor * 6, 0)
        If _Letra = DiaLetra.Abbreviation Then
            Dom.Text = "Do."
        ElseIf _Letra = DiaLetra.Letter Then
            Dom.Text = "D"
        ElseIf _Letra = DiaLetra.Text Then
            Dom.Text = "Domingo"
        End If
        Dom.Font = FontDiasSemana
        Dom.TextAlign = ContentAlignment.MiddleCenter
        Dom.ForeColor = _DiasForeColor
    End Sub
    ''' <summary>
    ''' Adds buttons to PanelBotones without removing any, so every caller disposes the old buttons
    ''' and clears PanelBotones.Controls first. Skipping that would append a second set of days. The
    ''' FlowLayoutPanel places the cells in reading order, sized for seven columns and six rows.
    ''' </summary>
    Private Sub ConstructorDiasBotones()
        SaberMes()
        ' The grid always has 42 cells: seven columns by six rows.
        Dim CantidadDias As Integer = 42
        Dim Numero As Integer = 0
        ' CALCULARDIAQUECOMIENZAELMES returns the weekday of the previous month's last day, and
        ' Numero becomes its Monday-based column. For example, "Mi." gives 2. An empty result
        ' matches no branch, so Numero stays 0.
        If CALCULARDIAQUECOMIENZAELMES() = "Lu." Then
            Numero = 0
        ElseIf CALCULARDIAQUECOMIENZAELMES() = "Ma." Then
            Numero = 1
        ElseIf CALCULARDIAQUECOMIENZAELMES() = "Mi." Then
            Numero = 2
        ElseIf CALCULARDIAQUECOMIENZAELMES() = "Ju." Then
            Numero = 3
        ElseIf CALCULARDIAQUECOMIENZAELMES() = "Vi." Then
            Numero = 4
        ElseIf CALCULARDIAQUECOMIENZAELMES() = "Sa." Then
            Numero = 5
        ElseIf CALCULARDIAQUECOMIENZAELMES() = "Do." Then
            Numero = 6
        End If
        ' The leading cells count up to MesPasado. For example, MesPasado 30 with Numero 2 shows
        ' 28, 29 and 30, which puts day 1 in the Thursday column.
        Dim MesAnteriorInicio As Integer = MesPasado - Numero
        Dim DiaMesActualTexto As String
        Dim DiaMesSiguienteTexto As String
        ' The loop runs from 0 to Numero, so it makes Numero + 1 cells and the last one is the
        ' previous month's final day. When Numero is 6, these cells fill the first row.
        For i As Integer = 0 To Numero
            BotonDia = New Button
            BotonDia.Cursor = Cursors.Hand
            ' With PanelBotones at 350 × 280, each cell is 44 × 40. The default 3-pixel button
            ' margin on each side widens it to 50 × 46, so seven fit per row and six rows take 276
            ' pixels.
            BotonDia.Size = New Size((PanelBotones.Width / 7) - 6, (PanelBotones.Height / 6) - 6.5)
            ' Each cell is clipped to a rounded rectangle using _ButtonRadius, and the GDI handle
            ' is freed once the Region has been built from it.
            Dim hRgn As IntPtr = CreateRoundRectRgn(0, 0, BotonDia.Width - 2, BotonDia.Height - 2, _ButtonRadius, _ButtonRadius)
            BotonDia.Region = Region.FromHrgn(hRgn)
            DeleteObject(hRgn)
            BotonDia.FlatStyle = Windows.Forms.FlatStyle.Flat
            BotonDia.Anchor = AnchorStyles.Left Or AnchorStyles.Right
            BotonDia.FlatAppearance.BorderSize = 0
            ' The transparent background lets PanelBotones' colour show behind every cell except
            ' today's.
            BotonDia.BackColor = Color.Transparent
            BotonDia.ForeColor = _DiaMesPasado
            BotonDia.FlatAppearance.MouseDownBackColor = _ButtonDownColor
            BotonDia.FlatAppearance.MouseOverBackColor = _ButtonOverColor
            ' The number is assigned as is, so ButtonTextFormat has no effect on previous-month
            ' cells.
            BotonDia.Text = MesAnteriorInicio
            BotonDia.Font = FontBotones
            PanelBotones.Controls.Add(BotonDia)
            MesAnteriorInicio += 1
        Next
        ' This String holds the day number. The "+ 1" at the end of the loop is numeric addition
        ' under Visual Basic's String-to-number conversion, so "9" becomes "10", not "91".
        DiaMesActualTexto = 1
        For i As Integer = 0 To DiasDelMes - 1
            BotonDia = New Button
            BotonDia.Cursor = Cursors.Hand
            BotonDia.Size = New Size((PanelBotones.Width / 7) - 6, (PanelBotones.Height / 6) - 6.5)
            Dim hRgn As IntPtr = CreateRoundRectRgn(0, 0, BotonDia.Width - 2, BotonDia.Height - 2, _ButtonRadius, _ButtonRadius)
            BotonDia.Region = Region.FromHrgn(hRgn)
            DeleteObject(hRgn)
            BotonDia.FlatStyle = Windows.Forms.FlatStyle.Flat
            BotonDia.Anchor = AnchorStyles.Left Or AnchorStyles.Right
            BotonDia.FlatAppearance.BorderSize = 0
            BotonDia.BackColor = Color.Transparent
            BotonDia.ForeColor = _DiaMes
            ' Only the day number is compared with today, so any current-month cell showing
            ' Now.Day gets the _ButtonDay background.
            If DiaMesActualTexto = Now.Day Then
                BotonDia.BackColor = _ButtonDay
            End If
            BotonDia.FlatAppearance.MouseDownBackColor = _ButtonDownColor
            BotonDia.FlatAppearance.MouseOverBackColor = _ButtonOverColor
            If _ButtonTextFormat = True Then
                ' A one-character number gets a leading zero, so "7" becomes "07". Two-character
                ' numbers are used unchanged.
                If DiaMesActualTexto.Length = 2 Then
                    BotonDia.Text = DiaMesActualTexto
                Else
                    BotonDia.Text = "0" + DiaMesActualTexto
                End If
            Else
                BotonDia.Text = DiaMesActualTexto
            End If
            BotonDia.Font = FontBotones
            PanelBotones.Controls.Add(BotonDia)
            DiaMesActualTexto = DiaMesActualTexto + 1
        Next
        ' The next-month cells count up from 1, with the same padding rule as the current month.
        DiaMesSiguienteTexto = 1
        ' The previous-month loop made Numero + 1 cells, so these fill the grid up to CantidadDias.
        For i As Integer = 0 To CantidadDias - DiasDelMes - Numero - 2
            BotonDia = New Button
            BotonDia.Cursor = Cursors.Hand
            BotonDia.Size = New Size((PanelBotones.Width / 7) - 6, (PanelBotones.Height / 6) - 6.5)
            Dim hRgn As IntPtr = CreateRoundRectRgn(0, 0, BotonDia.Width - 2, BotonDia.Height - 2, _ButtonRadius, _ButtonRadius)
            BotonDia.Region = Region.FromHrgn(hRgn)
            DeleteObject(hRgn)
            BotonDia.FlatStyle = Windows.Forms.FlatStyle.Flat
            BotonDia.Anchor = AnchorStyles.Left Or AnchorStyles.Right
            BotonDia.FlatAppearance.BorderSize = 0
            BotonDia.BackColor = Color.Transparent
            BotonDia.ForeColor = _DiaMesSiguiente
            BotonDia.FlatAppearance.MouseDownBackColor = _ButtonDownColor
            BotonDia.FlatAppearance.MouseOverBackColor = _ButtonOverColor
            If _ButtonTextFormat = True Then
                If DiaMesSiguienteTexto.Length = 2 Then
                    BotonDia.Text = DiaMesSiguienteTexto
                Else
                    BotonDia.Text = "0" + DiaMesSiguienteTexto
                End If
            Else
                BotonDia.Text = DiaMesSiguienteTexto
            End If
            BotonDia.Font = FontBotones
            PanelBotones.Controls.Add(BotonDia)
            DiaMesSiguienteTexto = DiaMesSiguienteTexto + 1
        Next
    End Sub
    ''' <summary>
    ''' Builds the children in dependency order: the controls first, then the bar, the header, the
    ''' weekday row, the grid sized from its panel, and the footer. The Resize handler is attached
    ''' last.
    ''' </summary>
    Sub New()
        ' The size is set before Calendar_Resize is attached, because that handler touches
        ' children that do not exist yet at this point.
        Me.Size = New Size(350, 490)
        MyBase.BackColor = Color.White
        Dim hRgn As IntPtr = CreateRoundRectRgn(0, 0, Width - 2, Height - 2, _elipce, _elipce)
        Region = Region.FromHrgn(hRgn)
        DeleteObject(hRgn)
        BarraMovimiento = New Button
        PanelBotones = New FlowLayoutPanel
        ButtonCollapce = New Button
        PanelFecha = New Panel
        PanelInferior = New Panel
        PanelDias = New Panel
        LabelDia = New Label
        LabelMes = New Label
        LabelAno = New Label
        Hora = New Label
        DiaDeLaSemana = New Label
        DFG.InitialiceComponent()
        BarraContructor()
        PanelFecha.Size = New Size(Me.Width, 100)
        PanelFecha.Location = New Point(0, 40)
        PanelFecha.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        PanelFecha.BackColor = MyBase.BackColor
        ' 350 / 3 + 20 is 136.67, which rounds to 137. The month and year labels sit at x = 137,
        ' each 222 pixels wide (Width - 128) and 50 pixels high, one above the other.
        LabelDia.Size = New Size((Me.Width / 3) + 20, 100)
        LabelDia.Location = New Point(0, 0)
        LabelDia.Font = FontDia
        LabelDia.TextAlign = ContentAlignment.MiddleCenter
        LabelDia.AutoSize = False
        LabelDia.ForeColor = _diaColor
        LabelDia.BackColor = Color.Transparent
        PanelFecha.Controls.Add(LabelDia)
        LabelMes.Size = New Size(Me.Width - 128, 50)
        LabelMes.Location = New Point(LabelDia.Width, 0)
        LabelMes.Font = FontMes
        LabelMes.TextAlign = ContentAlignment.MiddleCenter
        LabelMes.AutoSize = False
        LabelMes.ForeColor = _mesColor
        LabelMes.BackColor = Color.Transparent
        PanelFecha.Controls.Add(LabelMes)
        LabelAno.Size = New Size(Me.Width - 128, 50)
        LabelAno.Location = New Point(LabelDia.Width, 50)
        LabelAno.Font = FontAno
        LabelAno.TextAlign = ContentAlignment.MiddleCenter
        LabelAno.AutoSize = False
        LabelAno.ForeColor = _anoColor
        LabelAno.BackColor = Color.Transparent
        PanelFecha.Controls.Add(LabelAno)
        PanelDias.Size = New Size(Me.Width, 30)
        PanelDias.BackColor = MyBase.BackColor
        PanelDias.Location = New Point(0, 140)
        Lu = New Label
        Ma = New Label
        Mi = New Label
        Ju = New Label
        Vi = New Label
        Sa = New Label
        Dom = New Label
        ' This must come after the seven labels are created and PanelDias is sized, because every
        ' label width is derived from PanelDias.Width.
        LabelDiasConstructor()
        PanelDias.Controls.Add(Lu)
        PanelDias.Controls.Add(Ma)
        PanelDias.Controls.Add(Mi)
        PanelDias.Controls.Add(Ju)
        PanelDias.Controls.Add(Vi)
        PanelDias.Controls.Add(Sa)
        PanelDias.Controls.Add(Dom)
        ' PanelBotones is sized before ConstructorDiasBotones runs, because each button's size is
        ' computed from this panel's width and height.
        PanelBotones.Size = New Size(Me.Width, 280)
        PanelBotones.Location = New Point(0, 170)
        PanelBotones.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        PanelBotones.BackColor = MyBase.BackColor
        ConstructorDiasBotones()
        PanelInferior.Size = New Size(Me.Width, 40)
        PanelInferior.Location = New Point(0, 450)
        PanelInferior.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        PanelInferior.BackColor = MyBase.BackColor
        DiaDeLaSemana.Size = New Size(PanelInferior.Width / 2, PanelInferior.Height)
        DiaDeLaSemana.Location = New Point(0, 0)
        DiaDeLaSemana.AutoSize = False
        DiaDeLaSemana.BackColor = Color.Transparent
        DiaDeLaSemana.ForeColor = _diaColor
        DiaDeLaSemana.Font = FontSemana
        ' The day, month, year and clock labels stay empty until the first TimHora tick, one
        ' second after construction. Only the weekday is filled here.
        DiaDeLaSemana.Text = DIAS()
        DiaDeLaSemana.TextAlign = ContentAlignment.MiddleCenter
        PanelInferior.Controls.Add(DiaDeLaSemana)
        Hora.Size = New Size(PanelInferior.Width / 2, PanelInferior.Height)
        Hora.Location = New Point(DiaDeLaSemana.Width, 0)
        Hora.AutoSize = False
        Hora.BackColor = Color.Transparent
        Hora.ForeColor = _diaColor
        Hora.Font = FontHora
        Hora.TextAlign = ContentAlignment.MiddleCenter
        PanelInferior.Controls.Add(Hora)
        TimHora.Interval = 1000
        AddHandler TimHora.Tick, AddressOf UsoTimHora
        TimHora.Start()
        ' Tim is configured but not started here. ButtonMenuClick starts it, and UsoTim stops it
        ' on the final frame.
        Tim.Interval = 30
        AddHandler Tim.Tick, AddressOf UsoTim
        Controls.Add(BarraMovimiento)
        Controls.Add(PanelFecha)
        Controls.Add(PanelDias)
        Controls.Add(PanelBotones)
        Controls.Add(PanelInferior)
        BarraMovimiento.Controls.Add(ButtonCollapce)
        AddHandler Me.Resize, AddressOf Calendar_Resize
    End Sub
    ''' <summary>
    ''' 0 means expanded, so the next animation collapses, and 1 means collapsed. UsoTim flips it on
    ''' the last frame of each run.
    ''' </summary>
    Dim Menu As Object = 0
    Private Sub ButtonMenuClick(ByVal sender As Object, ByVal e As EventArgs)
        Tim.Start()
    End Sub
    ''' <summary>
    ''' Fills MesPasado, MesSiguiente and DiasDelMes from MesActual, read from the clock on each call.
    ''' ConstructorDiasBotones calls it first so the counts are set before any cell is drawn.
    ''' </summary>
    Sub SaberMes()
        ' In this table, February comes from Date.DaysInMonth, so it gives 29 in leap years and 28
        ' otherwise. March takes its MesPasado from the same call.
        MesActual = Now.Month
        If MesActual = 1 Then
            MesPasado = 31
            MesSiguiente = 28
            DiasDelMes = 31
        ElseIf MesActual = 2 Then
            MesPasado = 31
            MesSiguiente = 31
            DiasDelMes = Date.DaysInMonth(Now.Year, 2)
        ElseIf MesActual = 3 Then
            MesPasado = Date.DaysInMonth(Now.Year, 2)
            MesSiguiente = 30
            DiasDelMes = 31
        ElseIf MesActual = 4 Then
            MesPasado = 31
            MesSiguiente = 31
            DiasDelMes = 30
        ElseIf MesActual = 5 Then
            MesPasado = 30
            MesSiguiente = 30
            DiasDelMes = 31
        ElseIf MesActual = 6 Then
            MesPasado = 31
            MesSiguiente = 31
            DiasDelMes = 30
        ElseIf MesActual = 7 Then
            MesPasado = 30
            MesSiguiente = 31
            DiasDelMes = 31
        ElseIf MesActual = 8 Then
            MesPasado = 31
            MesSiguiente = 30
            DiasDelMes = 31
        ElseIf MesActual = 9 Then
            MesPasado = 31
            MesSiguiente = 31
            DiasDelMes = 30
        ElseIf MesActual = 10 Then
            MesPasado = 30
            MesSiguiente = 30
            DiasDelMes = 31
        ElseIf MesActual = 11 Then
            MesPasado = 31
            MesSiguiente = 31
            DiasDelMes = 30
        ElseIf MesActual = 12 Then
            MesPasado = 30
            MesSiguiente = 31
            DiasDelMes = 31
        End If
    End Sub
    ''' <summary>
    ''' Walks the weekday backwards one step per pass, starting from today's weekday, read into
    ''' DIA_TEXTO. Returns an empty string when DIA_TEXTO is not one of the seven Spanish
    ''' names, for example under a non-Spanish culture.
    ''' </summary>
    Public Function CALCULARDIAQUECOMIENZAELMES() As String
        ' The day of the month sets how many single steps backward the loop below takes.
        Dim diaactual As Integer = System.DateTime.Now.Day
        Dim Dialetra As String = ""
        ' The weekday name is formatted under the current culture and lowercased before it is
        ' compared with the Spanish names.
        DIA_TEXTO = Format(Now, "dddd").ToLower
        If DIA_TEXTO = "lunes" Then
            Dialetra = "Lu."
        ElseIf DIA_TEXTO = "martes" Then
            Dialetra = "Ma."
        ElseIf DIA_TEXTO = "miércoles" Then
            Dialetra = "Mi."
        ElseIf DIA_TEXTO = "jueves" Then
            Dialetra = "Ju."
        ElseIf DIA_TEXTO = "viernes" Then
            Dialetra = "Vi."
        ElseIf DIA_TEXTO = "sábado" Then
            Dialetra = "Sa."
        ElseIf DIA_TEXTO = "domingo" Then
            Dialetra = "Do."
        End If
        ' The loop runs diaactual times, which steps back from today to day 0, the previous
        ' month's last day. Wednesday the 10th takes 10 steps, and 10 mod 7 = 3, so Wednesday
        ' moves back to Sunday and "Do." is returned.
        For contandormes As Integer = 0 To diaactual - 1
            If Dialetra = "Lu." Then
                Dialetra = "Do."
            ElseIf Dialetra = "Ma." Then
                Dialetra = "Lu."
            ElseIf Dialetra = "Mi." Then
                Dialetra = "Ma."
            ElseIf Dialetra = "Ju." Then
                Dialetra = "Mi."
            ElseIf Dialetra = "Vi." Then
                Dialetra = "Ju."
            ElseIf Dialetra = "Sa." Then
                Dialetra = "Vi."
            ElseIf Dialetra = "Do." Then
                Dialetra = "Sa."
            End If
        Next
        Return Dialetra
    End Function
    ''' <summary>
    ''' Capitalises today's Spanish weekday name by upper-casing the one letter it replaces, which
    ''' occurs once in each name: "miércoles" becomes "Miércoles". When no name matches, Diatext is
    ''' never assigned and Nothing is returned.
    ''' </summary>
    Public Function DIAS() As String
        Dim Diatext As String
        DIA_TEXTO = Format(Now, "dddd").ToLower
        If DIA_TEXTO = "lunes" Then
            Diatext = DIA_TEXTO.ToLower.Replace("l", "L")
        ElseIf DIA_TEXTO = "martes" Then
            Diatext = DIA_TEXTO.ToLower.Replace("m", "M")
        ElseIf DIA_TEXTO = "miércoles" Then
            Diatext = DIA_TEXTO.ToLower.Replace("m", "M")
        ElseIf DIA_TEXTO = "jueves" Then
            Diatext = DIA_TEXTO.ToLower.Replace("j", "J")
        ElseIf DIA_TEXTO = "viernes" Then
            Diatext = DIA_TEXTO.ToLower.Replace("v", "V")
        ElseIf DIA_TEXTO = "sábado" Then
            Diatext = DIA_TEXTO.ToLower.Replace("s", "S")
        ElseIf DIA_TEXTO = "domingo" Then
            Diatext = DIA_TEXTO.ToLower.Replace("d", "D")
        End If
        Return Diatext
    End Function
    ''' <summary>
    ''' The Integer month is compared with string literals. Visual Basic converts them for a numeric
    ''' comparison, so 10 matches "10".
    ''' </summary>
    Function MESTEXT() As String
        Dim NumeroMes As Integer = System.DateTime.Now.Month
        Dim Mes As String
        If NumeroMes = "1" Then
            Mes = "Enero"
        ElseIf NumeroMes = "2" Then
            Mes = "Febrero"
        ElseIf NumeroMes = "3" Then
            Mes = "Marzo"
        ElseIf NumeroMes = "4" Then
            Mes = "Abril"
        ElseIf NumeroMes = "5" Then
            Mes = "Mayo"
        ElseIf NumeroMes = "6" Then
            Mes = "Junio"
        ElseIf NumeroMes = "7" Then
            Mes = "Julio"
        ElseIf NumeroMes = "8" Then
            Mes = "Agosto"
        ElseIf NumeroMes = "9" Then
            Mes = "Septiembre"
        ElseIf NumeroMes = "10" Then
            Mes = "Octubre"
        ElseIf NumeroMes = "11" Then
            Mes = "Noviembre"
        ElseIf NumeroMes = "12" Then
            Mes = "Diciembre"
        End If
        Return Mes
    End Function
    ''' <summary>
    ''' Runs every second and rewrites the day, month, year, weekday, clock and title. Then it
    ''' rebuilds the grid if the month has changed since the last build.
    ''' </summary>
    Private Sub UsoTimHora(ByVal Sender As Object, ByVal e As EventArgs)
        Dim am As String = "a.m."
        ' The period comes from the 24-hour Now.Hour, while "hh" prints a 12-hour value. So
        ' 15:05:09 shows "03:05:09 p.m." and 00:30:00 shows "12:30:00 a.m.".
        If Now.Hour >= 12 Then
            am = "p.m."
        End If
        Hora.Text = Format(Now, "hh:mm:ss") & " " & am
        LabelDia.Text = System.DateTime.Now.Day
        LabelMes.Text = MESTEXT()
        LabelAno.Text = System.DateTime.Now.Year
        DiaDeLaSemana.Text = DIAS()
        ' TitleFormat is switched to Hour by a collapse and back to Text by an expand, so the
        ' collapsed control shows a running clock in its bar.
        If TitleFormat = TextHora.Hour Then
            BarraMovimiento.Text = Format(Now, "hh:mm:ss") & " " & am
        Else
            BarraMovimiento.Text = _text
        End If
        ' mesInicio is updated after the rebuild, so a month change triggers only one rebuild. The
        ' next rebuild happens at the following month change.
        If mesInicio <> Now.Month Then
            PanelBotones.Controls.Cast(Of Control).ToList.ForEach(Sub(b) b.Dispose())
            PanelBotones.Controls.Clear()
            ConstructorDiasBotones()
            mesInicio = Now.Month
        End If
    End Sub
    ''' <summary>
    ''' ani is the animation frame, 0 to 6, and AnchoExpandido and AltoExpandido keep the expanded
    ''' size. Expandido is False while collapsed, which turns off the minimum size in Calendar_Resize.
    ''' </summary>
    Dim ani As Object = 0
    Dim AnchoExpandido As Object = 0
    Dim AltoExpandido As Object = 0
    Dim Expandido As Boolean = True
    ''' <summary>
    ''' Each tick draws one frame of the chevron and advances ani. Menu picks the direction, and the
    ''' seventh tick resizes the control, resets ani to 0 and stops the timer, about 210 ms after
    ''' the click.
    ''' </summary>
    Private Sub UsoTim(ByVal Sender As Object, ByVal e As EventArgs)
        Dim am As String = "a.m."
        If Now.Hour >= 12 Then
            am = "p.m."
        End If
        Dim myIcon As Bitmap, g As Graphics
        ' A new bitmap is drawn every tick. It replaces the button image at the end of this
        ' method, and the previous image is disposed there.
        myIcon = New Bitmap(ButtonCollapce.Width, ButtonCollapce.Height)
        g = Graphics.FromImage(myIcon)
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Using fondo As New SolidBrush(Color.FromArgb(20, 0, 0, 0))
            g.FillRectangle(fondo, New Rectangle(0, 0, ButtonCollapce.Width, ButtonCollapce.Height))
        End Using
        ' As in BarraContructor, 41 / 2 rounds to 20, so the right-hand line starts at x = 32.
        Dim ancho As Integer = Val(ButtonCollapce.Height / 2)
        ' For a collapse, both line ends move up 2 pixels per frame from y = 22 to 10 while the
        ' apex moves down from 10 to 22. This turns the upward chevron into a downward one.
        If Menu = 0 Then
            If ani = 0 Then
                ' The expanded size is recorded on the first frame of a collapse. The last
                ' frame of an expand restores exactly this size.
                AnchoExpandido = Me.Width
                AltoExpandido = Me.Height
                g.DrawLine(New Pen(_BarraMovimientoTextColor, 3), 10, 22, 21, 10)
                g.DrawLine(New Pen(_BarraMovimientoTextColor, 3), ancho + 12, 22, 21, 10)
                ani = 1
            ElseIf ani = 1 Then
                g.DrawLine(New Pen(_BarraMovimientoTextColor, 3), 10, 20, 21, 12)
                g.DrawLine(New Pen(_BarraMovimientoTextColor, 3), ancho + 12, 20, 21, 12)
                ani = 2
            ElseIf ani = 2 Then
                g.DrawLine(New Pen(_BarraMovimientoTextColor, 3), 10, 18, 21, 14)
                g.DrawLine(New Pen(_BarraMovimientoTextColor, 3), ancho + 12, 18, 21, 14)
                ani = 3
            ElseIf ani = 3 Then
                g.DrawLine(New Pen(_BarraMovimientoTextColor, 3), 10, 16, 21, 16)
                g.DrawLine(New Pen(_BarraMovimientoTextColor, 3), ancho + 12, 16, 21, 16)
                ani = 4
            ElseIf ani = 4 Then
                g.DrawLine(New Pen(_BarraMovimientoTextColor, 3), 10, 14, 21, 18)
                g.DrawLine(New Pen(_BarraMovimientoTextColor, 3), ancho + 12, 14, 21, 18)
                ani = 5
            ElseIf ani = 5 Then
                g.DrawLine(New Pen(_BarraMovimientoTextColor, 3), 10, 12, 21, 20)
                g.DrawLine(New Pen(_BarraMovimientoTextColor, 3), ancho + 12, 12, 21, 20)
                ani = 6
            ElseIf ani = 6 Then
                g.DrawLine(New Pen(_BarraMovimientoTextColor, 3), 10, 10, 21, 22)
                g.DrawLine(New Pen(_BarraMovimientoTextColor, 3), ancho + 12, 10, 21, 22)
                ani = 0
                Menu = 1
                ' Expandido goes False before the height drops below 320. Otherwise Calendar_Resize
                ' would clamp the collapsed size straight back to its 240 × 320 minimum.
                Expandido = False
                ' Right-aligned text keeps the clock away from the left edge of the shortened bar.
                ' UsoTimHora refreshes it every second from now on.
                BarraMovimiento.Text = Format(Now, "hh:mm:ss") & " " & am
                BarraMovimiento.TextAlign = ContentAlignment.MiddleRight
                TitleFormat = TextHora.Hour
                If Barratitulovisible = True Then
                    ' With the defaults, the collapsed height is 40 + 100 = 140 and the width is
                    ' unchanged. Because of the grid's rebuild in Calendar_Resize, the hidden grid
                    ' is rebuilt at the panel's new size.
                    Dim y As Integer = Val(BarraMovimiento.Height + PanelFecha.Height)
                    Me.Size = New Size(Me.Width, y)
                Else
                    Me.Size = New Size(Me.Width, PanelFecha.Height)
                End If
                Tim.Stop()
            End If
        Else
            ' For an expand, the frames run in reverse, from the downward chevron back to the
            ' upward one at 2 pixels per frame.
            If ani = 0 Then
                g.DrawLine(New Pen(_BarraMovimientoTextColor, 3), 10, 10, 21, 22)
                g.DrawLine(New Pen(_BarraMovimientoTextColor, 3), ancho + 12, 10, 21, 22)
                ani = 1
            ElseIf ani = 1 Then
                g.DrawLine(New Pen(_BarraMovimientoTextColor, 3), 10, 12, 21, 20)
                g.DrawLine(New Pen(_BarraMovimientoTextColor, 3), ancho + 12, 12, 21, 20)
                ani = 2
            ElseIf ani = 2 Then
                g.DrawLine(New Pen(_BarraMovimientoTextColor, 3), 10, 14, 21, 18)
                g.DrawLine(New Pen(_BarraMovimientoTextColor, 3), ancho + 12, 14, 21, 18)
                ani = 3
            ElseIf ani = 3 Then
                g.DrawLine(New Pen(_BarraMovimientoTextColor, 3), 10, 16, 21, 16)
                g.DrawLine(New Pen(_BarraMovimientoTextColor, 3), ancho + 12, 16, 21, 16)
                ani = 4
            ElseIf ani = 4 Then
                g.DrawLine(New Pen(_BarraMovimientoTextColor, 3), 10, 18, 21, 14)
                g.DrawLine(New Pen(_BarraMovimientoTextColor, 3), ancho + 12, 18, 21, 14)
                ani = 5
            ElseIf ani = 5 Then
                g.DrawLine(New Pen(_BarraMovimientoTextColor, 3), 10, 20, 21, 12)
                g.DrawLine(New Pen(_BarraMovimientoTextColor, 3), ancho + 12, 20, 21, 12)
                ani = 6
            ElseIf ani = 6 Then
                g.DrawLine(New Pen(_BarraMovimientoTextColor, 3), 10, 22, 21, 10)
                g.DrawLine(New Pen(_BarraMovimientoTextColor, 3), ancho + 12, 22, 21, 10)
                ani = 0
                Menu = 0
                ' Expandido returns to True before the stored size is restored, so the minimum clamp
                ' applies again from this resize on.
                Expandido = True
                BarraMovimiento.Text = _text
                BarraMovimiento.TextAlign = ContentAlignment.MiddleLeft
                TitleFormat = TextHora.Text
                ' This resize runs with Expandido already True, so Calendar_Resize clamps it and
                ' rebuilds the grid for the restored size.
                Me.Size = New Size(AnchoExpandido, AltoExpandido)
                Tim.Stop()
            End If
        End If
        ' The Graphics is released before its bitmap becomes the button image.
        g.Dispose()
        Dim iconoViejo As Image = ButtonCollapce.Image
        ButtonCollapce.Image = myIcon
        ' The old icon is disposed only after the button has switched to the new one, so the
        ' button never holds a disposed image.
        If iconoViejo IsNot Nothing Then iconoViejo.Dispose()
    End Sub
    ''' <summary>
    ''' Keeps the layout in step with the control's size. It clamps the size while expanded,
    ''' rebuilds the rounded window region, and re-derives the widths of the header, footer and
    ''' weekday row before rebuilding the grid.
    ''' </summary>
    Private Sub Calendar_Resize(ByVal sender As Object, ByVal e As System.EventArgs)
        If Expandido = True Then
            ' Setting Width or Height here raises Resize again, and the nested call sees the
            ' clamped value. A drag to 200 wide settles at 240.
            If Me.Width <= 240 Then
                Me.Width = 240
            End If
            If Me.Height <= 320 Then
                Me.Height = 320
            End If
        End If
        Dim regionVieja As Region = Me.Region
        Dim hRgn As IntPtr = CreateRoundRectRgn(0, 0, Width - 2, Height - 2, _elipce, _elipce)
        Me.Region = Region.FromHrgn(hRgn)
        DeleteObject(hRgn)
        If regionVieja IsNot Nothing Then regionVieja.Dispose()
        ButtonCollapce.Location = New Point(Me.Width - 44, -1)
        BarraMovimiento.Width = Me.Width
        ' A 240-wide control gives 240 / 3 + 20 = 100 for the day label, which leaves 140 for the
        ' month and year labels.
        LabelDia.Width = (Me.Width / 3) + 20
        LabelMes.Width = Me.Width - LabelDia.Width
        LabelMes.Location = New Point(LabelDia.Width, 0)
        LabelAno.Width = Me.Width - LabelDia.Width
        LabelAno.Location = New Point(LabelDia.Width, LabelMes.Height)
        ' PanelInferior is anchored left and right, so its width already follows the control. The
        ' weekday and clock labels each take half of it.
        DiaDeLaSemana.Size = New Size(PanelInferior.Width / 2, PanelInferior.Height)
        DiaDeLaSemana.Location = New Point(0, 0)
        Hora.Size = New Size(PanelInferior.Width / 2, PanelInferior.Height)
        Hora.Location = New Point(DiaDeLaSemana.Width, 0)
        ' PanelDias has no anchor, so its width is set here before the weekday labels are laid out
        ' again from it.
        PanelDias.Width = Me.Width
        LabelDiasConstructor()
        ' Day buttons take their size from PanelBotones when they are created, so the old buttons
        ' are disposed and the grid rebuilt rather than resized.
        PanelBotones.Controls.Cast(Of Control).ToList.ForEach(Sub(b) b.Dispose())
        PanelBotones.Controls.Clear()
        ConstructorDiasBotones()
    End Sub
End Class
