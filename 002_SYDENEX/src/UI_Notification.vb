' Shows a desktop notification popup on request, using a polling timer that the constructor
' starts. Setting EnabledNoti to True only raises a flag. The next timer tick builds a new Noti
' form, copies the stored colours, fonts, texts and image onto its controls, and can play a system
' sound. It then shows the form, starts the form's own Timer1 with the millisecond close interval,
' and clears the flag. The browsable properties only store values in fields, which are read at
' show time.
Imports System.ComponentModel

Public Class UI_Notification
    Inherits System.ComponentModel.Component


    'POSIBLES VALORES Y ATRIBUTOS CONSTRUTOR
    Dim Inicio As Boolean = False
    ''' <summary>
    ''' These fields are the defaults applied to every new notification until the matching
    ''' properties change them.
    ''' </summary>
    Dim EnabledSound As Boolean = True
    Dim VisibleImage As Boolean = True
    Dim ColorBack As Color = Color.FromArgb(226, 226, 226)
    Dim ImageColorBack As Color = Color.FromArgb(64, 64, 64)
    Dim TitleColor As Color = Color.FromArgb(243, 124, 1)
    Dim TextColor As Color = Color.FromArgb(40, 40, 40)
    Dim Texto As String = "Notification title"
    Dim Texto2 As String = "Notification text (Place text)"
    Dim Imagen As Image = Elipse.ImagenUI
    ''' <summary>
    ''' GraphicsUnit.Pixel makes 20 and 14 pixel heights rather than point sizes.
    ''' </summary>
    Dim FontTitle As New Font("Microsoft Sans Serif", 20, FontStyle.Regular, GraphicsUnit.Pixel)
    Dim FontText As New Font("Microsoft Sans Serif", 14, FontStyle.Regular, GraphicsUnit.Pixel)

    'POSIBLES VALORES Y ATRIBUTOS CONSTRUTOR


    Dim Time As New Timer

    Dim TimeInterval As Integer = 1
    Dim IntervalClose As Integer = 5
    ''' <summary>
    ''' Holds the last notification form created; each show replaces this reference with a fresh
    ''' Noti.
    ''' </summary>
    Dim Noti As Noti
    Sub New()
        ' Attaching the handler and starting the timer here keeps polling for the component's
        ' whole lifetime, so a request is picked up within one tick.
        AddHandler Time.Tick, AddressOf Time_Tick
        Time.Start()
    End Sub

    Private Sub Time_Tick()

        ' Inicio works as a one-shot request: it is reset at the end of this block, so one True
        ' assignment shows exactly one notification.
        If Inicio = True Then
            Noti = New Noti()

            Noti.BackColor = ColorBack

            ' With the image hidden, only the panel is hidden and the image, Elipse and image
            ' colour settings are skipped.
            If VisibleImage = False Then
                Noti.Panel1.Visible = VisibleImage
            Else
                Noti.UI_CustomPictureBox1.Image = Imagen
                ' Passes the ImageElipse setting straight to the picture box's Elipse property.
                Noti.UI_CustomPictureBox1.Elipse = eli

                Noti.UI_CustomPictureBox1.BackColor = ImageColorBack
            End If


            Noti.Label1.Font = FontTitle
            Noti.Label2.Font = FontText

            Noti.Label1.ForeColor = TitleColor
            Noti.Label1.Text = Texto

            Noti.Label2.ForeColor = TextColor
            Noti.Label2.Text = Texto2
            ' The CloseInterval setter computes it from the seconds given.
            Noti.Timer1.Interval = IntervalCloseMs

            ' Each sun value plays the SystemSounds member of the same name, and nothing plays
            ' when the sound is disabled.
            If EnabledSound = True Then
                If Sound = sun.Asterisk Then
                    My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Asterisk)
                ElseIf Sound = sun.Beep Then
                    My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Beep)
                ElseIf Sound = sun.Exclamation Then
                    My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Exclamation)
                ElseIf Sound = sun.Hand Then
                    My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Hand)
                End If

            End If

            Noti.Show()

            ' The close timer starts only after Show, and its interval was set above from
            ' IntervalCloseMs.
            Noti.Timer1.Start()

            ' Clearing the flag stops later ticks from opening duplicate notifications until
            ' EnabledNoti is set True again.
            Inicio = False
        End If


    End Sub

    ''' <summary>
    ''' Like the other properties below, this only stores the value, so a notification already on
    ''' screen keeps the font it was built with.
    ''' </summary>
    <Browsable(True),
    Category("Controls UI Properties"),
    Description("Change the font type")>
        Property TitleFont() As Font
        Get
            Return FontTitle
        End Get
        Set(ByVal value As Font)
            FontTitle = value
        End Set
    End Property

    <Browsable(True),
    Category("Controls UI Properties"),
    Description("Change the font type")>
        Property TextFont() As Font
        Get
            Return FontText
        End Get
        Set(ByVal value As Font)
            FontText = value
        End Set
    End Property

    <Browsable(True),
    Category("Controls UI Properties"),
Description("Title color")>
    Property TitleForeColor() As Color
        Get
            Return TitleColor
        End Get
        Set(ByVal value As Color)
            TitleColor = value
        End Set
    End Property

    <Browsable(True),
    Category("Controls UI Properties"),
Description("Text color")>
    Property TextForeColor() As Color
        Get
            Return TextColor
        End Get
        Set(ByVal value As Color)
            TextColor = value
        End Set
    End Property

    <Browsable(True),
       Category("Controls UI Properties"),
   Description("True the image is visible")>
    Property ImageVisible() As Boolean
        Get
            Return VisibleImage
        End Get
        Set(ByVal value As Boolean)
            VisibleImage = value
        End Set
    End Property
    ''' <summary>
    ''' Backs ImageElipse and defaults to True.
    ''' </summary>
    Dim eli As Boolean = True
    <Browsable(True),
         Category("Controls UI Properties"),
     Description("Elipse")>
    Property ImageElipse() As Boolean
        Get
            Return eli
        End Get
        Set(ByVal value As Boolean)
            eli = value
        End Set
    End Property

    ''' <summary>
    ''' Selects which system sound accompanies a notification when SoundEnabled is True.
    ''' </summary>
    Public Enum sun
        Asterisk

        Beep

        Exclamation

        Hand
    End Enum
    ''' <summary>
    ''' Asterisk is the default sound until TypeSound is set.
    ''' </summary>
    Dim Sound As sun = sun.Asterisk

    <Browsable(True),
Category("Controls UI Properties"),
Description("kind of sound")>
    Property TypeSound() As sun
        Get
            Return Sound
        End Get
        Set(ByVal value As sun)
            Sound = value
        End Set
    End Property

    <Browsable(True),
Category("Controls UI Properties"),
Description("Notification title")>
    Property TitleText() As String
        Get
            Return Texto
        End Get
        Set(ByVal value As String)
            Texto = value
        End Set
    End Property

    <Browsable(True),
Category("Controls UI Properties"),
Description("Notification text")>
    Property Text() As String
        Get
            Return Texto2
        End Get
        Set(ByVal value As String)
            Texto2 = value
        End Set
    End Property

    <Browsable(True),
Category("Controls UI Properties"),
Description("Interval at which the notification is closed, the value cannot be greater than 100")>
    Property CloseInterval() As Integer
        Get
            Return IntervalClose
        End Get
        Set(ByVal value As Integer)
            ' Larger values are capped at 100 after the warning, and values below 1 become 1, as
            ' the close timer takes only a positive interval. This gives 1 to 100 seconds.
            If value > 100 Then
                MsgBox("The value cannot be greater than 100")
                value = 100
            ElseIf value < 1 Then
                value = 1
            End If
            Me.IntervalClose = value

            ' Converts seconds to milliseconds for Noti.Timer1. For example, 7 stores 7000, and
            ' 250 is capped to 100 and stores 100000.
            IntervalCloseMs = value * 1000
        End Set
    End Property
    ''' <summary>
    ''' Holds the close interval in milliseconds: 5 seconds until CloseInterval is set.
    ''' </summary>
    Dim IntervalCloseMs As Integer = 5000
    <Browsable(True),
    Category("Controls UI Properties"),
Description("Changes the image")>
    Property Image() As Image
        Get
            Return Imagen
        End Get
        Set(ByVal value As Image)
            Imagen = value
        End Set
    End Property


    <Browsable(True),
      Category("Controls UI Properties"),
  Description("Background color of the imag")>
    Property ImageBackColor() As Color
        Get
            Return ImageColorBack
        End Get
        Set(ByVal value As Color)
            ImageColorBack = value
        End Set
    End Property


    <Browsable(True),
    Category("Controls UI Properties"),
Description("Background color of the notification")>
    Property BackColor() As Color
        Get
            Return ColorBack
        End Get
        Set(ByVal value As Color)
            ColorBack = value
        End Set
    End Property

    <Browsable(True),
    Category("Controls UI Properties"),
Description("Sound for notification")>
    Property SoundEnabled() As Boolean
        Get
            Return EnabledSound
        End Get
        Set(ByVal value As Boolean)
            EnabledSound = value
        End Set
    End Property

    <Browsable(True),
    Category("Controls UI Properties"),
Description("The value true initiates the notification")>
    Property EnabledNoti() As Boolean
        Get
            Return Inicio
        End Get
        Set(ByVal value As Boolean)
            ' Setting True queues a show for the next tick. Reading it afterwards returns False
            ' once Time_Tick has displayed the notification.
            Inicio = value
        End Set
    End Property

End Class

''' <summary>
''' The Byte base type keeps these four states at one byte each.
''' </summary>
Friend Enum MouseState As Byte
    None = 0
    Over = 1
    Down = 2
    Block = 3
End Enum
