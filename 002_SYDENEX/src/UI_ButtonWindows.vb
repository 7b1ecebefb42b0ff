' A custom title-bar button built on a Panel that closes, maximizes or minimizes the form set as
' its ParentControl. StyleButton and TypeButton choose the picture set, the size and the fixed
' position; each setter applies them at once, and a one-shot timer applies them again shortly
' after construction. The mouse overrides swap pictures or grow the button, and OnResize keeps its
' size pinned. The paso field and the four saved bounds link the two clicks of a maximize button,
' so the second click restores what the first one saved. When the control is sited on a designer,
' the Site override fills ParentControl from the designed root.
Imports System.ComponentModel
Imports System.ComponentModel.Design

''' <summary>
''' A Panel is used rather than a Button so the picture, drawn with Zoom layout over a background
''' colour that can be transparent, is the whole face of the control, with no button border.
''' </summary>
Public Class UI_ButtonWindows
    Inherits System.Windows.Forms.Panel
    Private Col As Color
    ''' <summary>
    ''' Maximize toggle state. It is 0 until the first maximize click and flips on every later
    ''' click; OnMouseLeave also reads it to choose the picture that matches the current state.
    ''' </summary>
    Private paso As Integer = 0
    ''' <summary>
    ''' ConWidth, ConHeight, ConLocationX and ConLocationY are written only when paso goes from 0 to
    ''' 1 and read only when it goes back, so a restore always returns to the bounds saved by the
    ''' click before it.
    ''' </summary>
    Private ConWidth As Integer
    Private ConHeight As Integer
    Private ConLocationX As Integer
    Private ConLocationY As Integer
    ''' <summary>
    ''' Stored as Integer values, so Ady starts as Windows (0) when no value has been assigned yet.
    ''' </summary>
    Public Enum EstiloDeButton As Integer
        Windows = 0
        Mac = 1
    End Enum
    ''' <summary>
    ''' Null is handled like Close by the click and hover code: it uses the close pictures and
    ''' closes the parent. The setters give it a picture but no position.
    ''' </summary>
    Enum ModeButton As Integer
        Null = 0
        Close = 1
        Maximize = 2
        Minimize = 3
    End Enum
    ''' <summary>
    ''' Sets up the look of a default Windows-style close button and starts the timer whose first
    ''' tick applies the final style and type.
    ''' </summary>
    Sub New()
        ' In VB, field initializers run before the constructor body, so CloseRed and TIMER already
        ' exist here even though they are declared further down.
        Me.BackgroundImage = CloseRed
        Me.BackgroundImageLayout = ImageLayout.Zoom
        Me.Cursor = Cursors.Hand
        ' TIMER is a Windows Forms Timer, so its Tick handler runs on the UI thread. It can only
        ' fire once the message loop runs, at least 200 ms later, which is after any property
        ' assignments made right after construction.
        TIMER.Interval = 200
        ' The handler takes no parameters; VB's relaxed delegate conversion lets it serve as a
        ' Tick handler.
        AddHandler TIMER.Tick, AddressOf Garlerio_Alvatra_Desing_Software
        ' At this point Ady has not been assigned yet and still holds its default, Windows, so the
        ' 40x24 top-right size is the one applied here.
        If Ady = EstiloDeButton.Windows Then
            Me.Anchor = AnchorStyles.Top Or AnchorStyles.Right
            Me.Size = New Size(40, 24)
        Else
            J = 1
            Me.Size = New Size(20, 20)
            Me.Anchor = AnchorStyles.Top Or AnchorStyles.Left
        End If
        TIMER.Start()
        DFG.InitialiceComponent()
        Helpers.InitialiceComponentt()
    End Sub
    Dim s As New Label()
#Region " Control Designer "


    ''' <summary>
    ''' The style picks the picture set and the geometry: Windows buttons are 40x24 and sit against
    ''' the parent's right edge, while Mac buttons are 20x20 and sit at fixed offsets from the
    ''' top-left corner.
    ''' </summary>
    <Category("Controls UI Properties"), _
    Description("Define the button style"), _
     DefaultValue(GetType(EstiloDeButton), "Windows")> Public Property StyleButton() As EstiloDeButton
        Get
            Return Ady
        End Get
        Set(ByVal value As EstiloDeButton)
            ' Stores the style first, because every branch below and the later OnResize call read
            ' Ady.
            Ady = value
            ' For the Close, Maximize and Minimize branches, Location is computed from
            ' parentContainer.Width, so ParentControl must already be set; with Null only the
            ' picture changes.
            If Ady = EstiloDeButton.Windows Then
                Me.Size = New Size(40, 24)
                ' Worked example with a parent 800 wide: Close goes to x 760, Maximize to 720 and
                ' Minimize to 680. Each button is 40 wide, so the three sit side by side with no
                ' gaps, ending at the right edge.
                If Adt = ModeButton.Close Then
                    Me.BackgroundImage = CloseRed
                    Me.Location = New System.Drawing.Point(parentContainer.Width - 40, 0)
                ElseIf Adt = ModeButton.Maximize Then
                    Me.BackgroundImage = MaxPrimer
                    Me.Location = New System.Drawing.Point(parentContainer.Width - 80, 0)
                ElseIf Adt = ModeButton.Minimize Then
                    Me.BackgroundImage = Minimiza
                    Me.Location = New System.Drawing.Point(parentContainer.Width - 120, 0)
                Else
                    Me.BackgroundImage = CloseRed
                End If
                ' The Top and Right anchor keeps the buttons pinned to the right edge when the
                ' form is resized later, since their x was only computed once.
                Me.Anchor = AnchorStyles.Top Or AnchorStyles.Right
            Else
                ' J = 1 marks the resting Mac size, so the OnResize call caused by the next line
                ' keeps 20x20 and the 3-pixel offsets instead of the 22x22 hover size.
                J = 1
                Me.Size = New Size(20, 20)
                If Adt = ModeButton.Close Then
                    Me.BackgroundImage = CloseMac
                    ' Mac positions step by 25: 3, 28 and 53. With a width of 20 this leaves a
                    ' 5-pixel gap between neighbouring buttons.
                    Me.Location = New System.Drawing.Point(3, 3)
                ElseIf Adt = ModeButton.Maximize Then
                    Me.BackgroundImage = MaximizarMac
                    Me.Location = New System.Drawing.Point(28, 3)
                ElseIf Adt = ModeButton.Minimize Then
                    Me.BackgroundImage = MinimizarMac
                    Me.Location = New System.Drawing.Point(53, 3)
                Else
                    Me.BackgroundImage = CloseMac
                End If
                Me.Anchor = AnchorStyles.Top Or AnchorStyles.Left
            End If
            ' Refresh repaints at once so the new picture shows in the designer without waiting
            ' for another invalidation.
            Me.Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Applies the same picture and position rules as StyleButton, but keyed on the new type
    ''' together with the style already stored in Ady.
    ''' </summary>
    <Category("Controls UI Properties"), _
    Description("Define the type of button"), _
     DefaultValue(GetType(ModeButton), "Null")> Public Property TypeButton() As ModeButton
        Get
            Return Adt
        End Get
        Set(ByVal value As ModeButton)
            ' The type is stored before the branches run, because they and OnResize read Adt
            ' rather than value.
            Adt = value
            If Ady = EstiloDeButton.Windows Then
                ' Setting Size here raises OnResize, which for the Windows style forces 40x24
                ' again, so the size stays fixed whatever it was before.
                Me.Size = New Size(40, 24)
                If Adt = ModeButton.Close Then
                    Me.BackgroundImage = CloseRed
                    Me.Location = New System.Drawing.Point(parentContainer.Width - 40, 0)
                ElseIf Adt = ModeButton.Maximize Then
                    Me.BackgroundImage = MaxPrimer
                    Me.Location = New System.Drawing.Point(parentContainer.Width - 80, 0)
                ElseIf Adt = ModeButton.Minimize Then
                    Me.BackgroundImage = Minimiza
                    Me.Location = New System.Drawing.Point(parentContainer.Width - 120, 0)
                Else
                    Me.BackgroundImage = CloseRed
                End If
            Else
                J = 1
                Me.Size = New Size(20, 20)
                If Adt = ModeButton.Close Then
                    Me.BackgroundImage = CloseMac
                    Me.Location = New System.Drawing.Point(3, 3)
                ElseIf Adt = ModeButton.Maximize Then
                    Me.BackgroundImage = MaximizarMac
                    Me.Location = New System.Drawing.Point(28, 3)
                ElseIf Adt = ModeButton.Minimize Then
                    Me.BackgroundImage = MinimizarMac
                    Me.Location = New System.Drawing.Point(53, 3)
                Else
                    Me.BackgroundImage = CloseMac
                End If
                ' The Mac style is anchored to the top-left corner because its positions are
                ' measured from that corner, not from the parent's width.
                Me.Anchor = AnchorStyles.Top Or AnchorStyles.Left
            End If
            Me.Refresh()
        End Set
    End Property
    ''' <summary>
    ''' The container whose Width places Windows-style buttons and whose size, location and state
    ''' the clicks change. Reading it while it is Nothing gives Nothing; the setter also runs when
    ''' the designer sites the control.
    ''' </summary>
    <Category("Controls UI Properties"), _
    Description("Define the Form")> Public Property ParentControl() As ContainerControl
        Get
            Return Me.parentContainer
        End Get
        Set(ByVal value As ContainerControl)
            Me.parentContainer = value
            ' Only a Form has a frame to remove. Another ContainerControl, such as a user control
            ' being designed, or Nothing leaves F empty, and the container is kept as it is.
            Dim F As Form = TryCast(Me.parentContainer, Form)
            If F IsNot Nothing Then F.FormBorderStyle = FormBorderStyle.None
        End Set
    End Property
    ''' <summary>
    ''' Shared by the setters, OnClick and the timer handler. Each of them uses it without checking
    ''' for Nothing in its Close, Maximize and Minimize paths.
    ''' </summary>
    Private parentContainer As ContainerControl
    Private _Text As String = ""
    ''' <summary>
    ''' Adt holds the button's action and Ady its visual style. Both are read by every override, so
    ''' changing them directly would bypass the repositioning done in the property setters.
    ''' </summary>
    Private Adt As ModeButton
    Private Ady As EstiloDeButton
#End Region


    ''' <summary>
    ''' Each picture is produced once per instance by Accion.ToImage from an embedded string. The
    ''' Windows set has a normal and a hover picture for close and for maximize; the Mac set has one
    ''' picture per action.
    ''' </summary>
    Dim CloseRed As Image = Accion.ToImage("iVBORw0KGgoAAAANSUhEUgAAABkAAAAZCAYAAADE6YVjAAAAAXNSR0IArs4c6QAAAARnQU1BAACxjwv8YQUAAADoSURBVEhL7ZRBDoIwEABXxcQDB0uiD7D8wA/wREUP+gLB13gm4eBJeEXdrVsjYERs9WCYpIFldzvAJoWengoXP5wpgAGHL6E6qufwPQpfzgshc1y7NhHlsW5P9Z1E1FiKxRYbFa4DxiNOVVAQeZTnuk3bCzVoiiKPUxprgYEaaQPe6C5iQcLPPxcYaqIEBRO6chxbCww10dm5wKBgOS6nMtOCQGYUc8oNPIP09gXhib8kNTOypiII5Bp/0RDvY2eiJwI9Az0jjK1F1FgKeWTBqj5ka1GbwPAoovpOop+cXcTXT+GefwfgCjYDuuPnM5yQAAAAAElFTkSuQmCC")
    Dim CloseWithe As Image = Accion.ToImage("iVBORw0KGgoAAAANSUhEUgAAABkAAAAZCAYAAADE6YVjAAAAAXNSR0IArs4c6QAAAARnQU1BAACxjwv8YQUAAADVSURBVEhL7ZRNCsIwEEajVvACem61LuwJbD2Na8GFZ2i6jt9XZiCtxVgSXEgehDCZn9c2UJPJDGjbduucW0j4EdaxXsLvQMOu67oH1jkkYh51FetniaTxhOWstRfEK0kNwHnBPOuwytADvTEhKiTVEy1QRFSORSKoowXKSFQj3niCY7RA8UVYz+QCBQPXeIM7BdwZSyoNGMg7aERwk73huZTEMRIcEC/5qZKJJgT9HXBnHC1iI4ZcZdBeBUq0KCRQfBHrZ4l+8u8ibAgJFNbNFmT+HWNeSbKVfDUFhYoAAAAASUVORK5CYII=")
    Dim MaxPrimer As Image = Accion.ToImage("iVBORw0KGgoAAAANSUhEUgAAABkAAAAZCAYAAADE6YVjAAAABGdBTUEAALGeYUxB9wAAACBjSFJNAACHEAAAjBIAAP1NAACBPgAAWesAARIPAAA85gAAGc66ySIyAAABK2lDQ1BQaG90b3Nob3AgSUNDIHByb2ZpbGUAACjPY2BgMnB0cXJlEmBgyM0rKQpyd1KIiIxSYD/PwMbAzAAGicnFBY4BAT4gdl5+XioDBvh2jYERRF/WBZnFQBrgSi4oKgHSf4DYKCW1OJmBgdEAyM4uLykAijPOAbJFkrLB7A0gdlFIkDOQfQTI5kuHsK+A2EkQ9hMQuwjoCSD7C0h9OpjNxAE2B8KWAbFLUitA9jI45xdUFmWmZ5QoGFpaWio4puQnpSoEVxaXpOYWK3jmJecXFeQXJZakpgDVQtwHBoIQhaAQ0wBqtNBkoDIAxQOE9TkQHL6MYmcQYgiQXFpUBmUyMhkT5iPMmCPBwOC/lIGB5Q9CzKSXgWGBDgMD/1SEmJohA4OAPgPDvjkAwMZP/eeaqagAAAAJcEhZcwAACxMAAAsTAQCanBgAAAB+SURBVEhL7dW7DYAwDEXRkCFAMFdmAcFgfKYzD4kiQQZMcDoXp8DSyy1xRFQce9TGHrUlHyEED42CKn73GumAFNTxu3eRBcYMG4gjfXyXwm469xZ5h51F5LCziBx2FpHD7lNkhiHDCuLIX4+R48/YKvDxu0mkFPaojT3qIrcDjR0srROPUswAAAAASUVORK5CYII=")
    Dim MaxSecu As Image = Accion.ToImage("iVBORw0KGgoAAAANSUhEUgAAABkAAAAZCAYAAADE6YVjAAAABGdBTUEAALGeYUxB9wAAACBjSFJNAACHEAAAjBIAAP1NAACBPgAAWesAARIPAAA85gAAGc66ySIyAAABK2lDQ1BQaG90b3Nob3AgSUNDIHByb2ZpbGUAACjPY2BgMnB0cXJlEmBgyM0rKQpyd1KIiIxSYD/PwMbAzAAGicnFBY4BAT4gdl5+XioDBvh2jYERRF/WBZnFQBrgSi4oKgHSf4DYKCW1OJmBgdEAyM4uLykAijPOAbJFkrLB7A0gdlFIkDOQfQTI5kuHsK+A2EkQ9hMQuwjoCSD7C0h9OpjNxAE2B8KWAbFLUitA9jI45xdUFmWmZ5QoGFpaWio4puQnpSoEVxaXpOYWK3jmJecXFeQXJZakpgDVQtwHBoIQhaAQ0wBqtNBkoDIAxQOE9TkQHL6MYmcQYgiQXFpUBmUyMhkT5iPMmCPBwOC/lIGB5Q9CzKSXgWGBDgMD/1SEmJohA4OAPgPDvjkAwMZP/eeaqagAAAAJcEhZcwAACxMAAAsTAQCanBgAAAFDSURBVEhL7ZXBTsJQEEXZyd8QBPYmEgNx252ujTHKHyh8hv6mikZJfJ5rOnFe+0pfk7JjcRadd2du3w1MByGEg5Ms9k2y2DfJYlEUQxjBGCYdkF59J35eNNwoGwJ8wxu8ZyCd9Oob+XnRcAPRtGx4ggu4zEC6Dahv7OdVh1tM17CFG6hGksJiWoBudOrnVk3UoOvu4Ac+IRWNx8d0X9b2mlhML/ABiisVjcfHtIJWkxm8wi3oDRf+vAl056U+28TEXUx0Iw0/mvyfN4HuaPL3Uz7z502gMxP76WeZPID+XI8wh2ULa9B2eIbW3eVNtCa+QDfSW+5DBlpDtl6atzCHMtFQrQr7lqjWxh1ooV6B+oZ+btXEdlduTEI6xVWLyYgeENkWzo1JSCd9LSYjekCk70mXmAz7pkQxGbXCIUgW+yUMfgF52ZXXXpLHDQAAAABJRU5ErkJggg==")
    Dim Minimiza As Image = Accion.ToImage("iVBORw0KGgoAAAANSUhEUgAAABkAAAAZCAYAAADE6YVjAAAABGdBTUEAALGeYUxB9wAAACBjSFJNAACHEAAAjBIAAP1NAACBPgAAWesAARIPAAA85gAAGc66ySIyAAABK2lDQ1BQaG90b3Nob3AgSUNDIHByb2ZpbGUAACjPY2BgMnB0cXJlEmBgyM0rKQpyd1KIiIxSYD/PwMbAzAAGicnFBY4BAT4gdl5+XioDBvh2jYERRF/WBZnFQBrgSi4oKgHSf4DYKCW1OJmBgdEAyM4uLykAijPOAbJFkrLB7A0gdlFIkDOQfQTI5kuHsK+A2EkQ9hMQuwjoCSD7C0h9OpjNxAE2B8KWAbFLUitA9jI45xdUFmWmZ5QoGFpaWio4puQnpSoEVxaXpOYWK3jmJecXFeQXJZakpgDVQtwHBoIQhaAQ0wBqtNBkoDIAxQOE9TkQHL6MYmcQYgiQXFpUBmUyMhkT5iPMmCPBwOC/lIGB5Q9CzKSXgWGBDgMD/1SEmJohA4OAPgPDvjkAwMZP/eeaqagAAAAJcEhZcwAACxMAAAsTAQCanBgAAABcSURBVEhLtcyxDYBAEANBivxWqP+AlJ8ILcEkK8vHzPyOscZYY6wx1hhrjDXGGmONscZYY6wx1hhrjDXGGmONca01X72/Hlt43OPzK/1t4Q+MNcYaY42xxtia4wL/WSXF6QI0DwAAAABJRU5ErkJggg==")
    Dim CloseMac As Image = Accion.ToImage("iVBORw0KGgoAAAANSUhEUgAAABYAAAAWCAYAAADEtGw7AAAABGdBTUEAALGOfPtRkwAAACBjSFJNAACHDgAAjBIAAQFUAACCKwAAfT4AAO+vAAA66wAAFJcIHNPHAAAMJGlDQ1BQaG90b3Nob3AgSUNDIHByb2ZpbGUAAFjDrZd3XFPJFsfnlhRCQgtEQEroTZBepfeOdLARkgChxBAIKnZkUcG1oGJBUdEVEAXXAshaEcW2CPa+UURlZV0sYEHlTRJA1/feH+/zefP5zJ1vzj1z5nfmzr2ZAUDRniUQZKNKAOTw84XRgT7MxKRkJkkMMKAMFIEdILLYeQLvqKgwAMtY+88ydAsgkva6pSQW+N+KMoebxwYAiYKcyslj50A+AgCuyRYI8wEgdEG7wZx8gYTfQVYVQoEAEMkSTpexloRTZWwt9YmN9oXsBwCZymIJ0wFQkMRnFrDTYRwFAWRrPofHh7wTsgc7g8WBLIY8KSdnNmRFKmTT1O/ipP8jZup4TBYrfZxluUgL2Y+XJ8hmzQP/75KTLRobQx9WaoYwKFqSM5y32qzZoRKG2pHj/NSISMgqkC/wOFJ/Cd/LEAXFjfr3s/N84ZwBBgAo4LD8QiHDuUQZoqw471G2ZQmlfaE/GsHLD44d5VTh7OjR+GgBPzsibDTOigxu8BhXcfP8Y8Z80ngBwZDhSkOPFGbEJsh0ou0FvPgIyAqQu/KyYkJH+z4qzPCNGPMRiqIlmg0hv0sTBkTLfDD1nLyxvDArNks6ljpkr/yM2CBZXyyRm5cYNqaBw/Xzl2nAOFx+3Kg2DK4un+jRviWC7KhRf6yKmx0YLZtn7GBeQcxY32v5cIHJ5gF7kskKiZLpx4YE+VGxMm04DsKAL/ADTCCCNRXMBpmA19nf3A9/ye4EABYQgnTABZajlrEeCdI7fHiNAYXgL0hckDfez0d6lwsKoP3LuFV2tQRp0rsF0h5Z4BnkHFwT98Dd8DB49YLVFnfGXcb6MRXHRiX6E/2IQcQAotm4DjZUnQ2rEPD+gy0UtlyYnUQLfyyHb/EIzwjdhCeEmwQx4S6IB0+lUUa9ZvGKhD8oZ4JwIIbRAkazS4Ux+8Z8cGOo2gH3wd2hfqgdZ+CawBK3h5l4454wNwdo/V6haFzbt7n8cTyJ6u/zGbUrmCs4jKpIHX8yvuNeP0bx/W6OOLAN/dETW4EdxjqwM9hF7DjWDJjYKawFu4KdkPD4SngqXQljo0VLtWXBOLwxH+t66z7rz/82OmtUgVD6vEE+d26+5IXwnS2YJ+SlZ+QzveEXmcsM5rOtJjFtrW0cAZB832Wfj7cM6XcbYVz6Zss9DYBLKTSmf7OxDAA49gwA+tA3m8Eb+HqtBeBEF1skLJDZcMmFACjwf0MVaAAdYABMYU62wBG4AS/gD0JAJIgFSWAmnPUMkANVzwELwFJQAsrAWrARbAU7wG5QCw6AQ6AZHAdnwHlwGXSBm+A+XBu94CUYAENgGEEQEkJD6IgGoosYIRaILeKMeCD+SBgSjSQhKUg6wkdEyAJkGVKGlCNbkV1IHfIrcgw5g1xEupG7yGOkD3mDfEIxlIqqotqoMToZdUa90VA0Fp2BpqO5aCFajK5GN6PV6H60CT2DXkZvomL0JTqIAUweY2B6mCXmjPlikVgyloYJsUVYKVaBVWMNWCt81tcxMdaPfcSJOB1n4pZwfQbhcTgbz8UX4avwrXgt3oS349fxx/gA/pVAI2gRLAiuhGBCIiGdMIdQQqgg7CUcJZyD704vYYhIJDKIJkQn+G4mETOJ84mriNuJjcTTxG5iD3GQRCJpkCxI7qRIEouUTyohbSHtJ50iXSP1kj6Q5cm6ZFtyADmZzCcXkSvI+8gnydfIz8nDckpyRnKucpFyHLl5cmvk9si1yl2V65UbpihTTCjulFhKJmUpZTOlgXKO8oDyVl5eXl/eRX6qPE9+ifxm+YPyF+Qfy3+kqlDNqb7U6VQRdTW1hnqaepf6lkajGdO8aMm0fNpqWh3tLO0R7YMCXcFKIViBo7BYoVKhSeGawitFOUUjRW/FmYqFihWKhxWvKvYrySkZK/kqsZQWKVUqHVO6rTSoTFe2UY5UzlFepbxP+aLyCxWSirGKvwpHpVhlt8pZlR46Rjeg+9LZ9GX0PfRz9F5VoqqJarBqpmqZ6gHVTtUBNRU1e7V4tblqlWon1MQMjGHMCGZkM9YwDjFuMT5N0J7gPYE7YeWEhgnXJrxXn6jupc5VL1VvVL+p/kmDqeGvkaWxTqNZ46EmrmmuOVVzjmaV5jnN/omqE90msieWTjw08Z4WqmWuFa01X2u31hWtQW0d7UBtgfYW7bPa/ToMHS+dTJ0NOid1+nTpuh66PN0Nuqd0/2SqMb2Z2czNzHbmgJ6WXpCeSG+XXqfesL6Jfpx+kX6j/kMDioGzQZrBBoM2gwFDXcNwwwWG9Yb3jOSMnI0yjDYZdRi9NzYxTjBebtxs/MJE3STYpNCk3uSBKc3U0zTXtNr0hhnRzNksy2y7WZc5au5gnmFeaX7VArVwtOBZbLfonkSY5DKJP6l60m1LqqW3ZYFlveVjK4ZVmFWRVbPVq8mGk5Mnr5vcMfmrtYN1tvUe6/s2KjYhNkU2rTZvbM1t2baVtjfsaHYBdovtWuxe21vYc+2r7O840B3CHZY7tDl8cXRyFDo2OPY5GTqlOG1zuu2s6hzlvMr5ggvBxcdlsctxl4+ujq75rodc/3azdMty2+f2YorJFO6UPVN63PXdWe673MUeTI8Uj50eYk89T5ZntecTLwMvjtder+feZt6Z3vu9X/lY+wh9jvq893X1Xeh72g/zC/Qr9ev0V/GP89/q/yhAPyA9oD5gINAhcH7g6SBCUGjQuqDbwdrB7OC64IEQp5CFIe2h1NCY0K2hT8LMw4RhreFoeEj4+vAHEUYR/IjmSBAZHLk+8mGUSVRu1G9TiVOjplZOfRZtE70guiOGHjMrZl/MUKxP7JrY+3GmcaK4tnjF+OnxdfHvE/wSyhPEiZMTFyZeTtJM4iW1JJOS45P3Jg9O85+2cVrvdIfpJdNvzTCZMXfGxZmaM7NnnpilOIs163AKISUhZV/KZ1Ykq5o1mBqcui11gO3L3sR+yfHibOD0cd255dznae5p5Wkv0t3T16f3ZXhmVGT083x5W3mvM4Myd2S+z4rMqskayU7Ibswh56TkHOOr8LP47bN1Zs+d3S2wEJQIxLmuuRtzB4Shwr15SN6MvJZ8VbjVuSIyFf0kelzgUVBZ8GFO/JzDc5Xn8udemWc+b+W854UBhb/Mx+ez57ct0FuwdMHjhd4Ldy1CFqUualtssLh4ce+SwCW1SylLs5b+XmRdVF70blnCstZi7eIlxT0/Bf5UX6JQIiy5vdxt+Y4V+Areis6Vdiu3rPxayim9VGZdVlH2eRV71aWfbX7e/PPI6rTVnWsc11StJa7lr721znNdbblyeWF5z/rw9U0bmBtKN7zbOGvjxQr7ih2bKJtEm8Sbwza3bDHcsnbL560ZW29W+lQ2btPatnLb++2c7deqvKoadmjvKNvxaSdv551dgbuaqo2rK3YTdxfsfrYnfk/HL86/1O3V3Fu290sNv0ZcG13bXudUV7dPa9+aerReVN+3f/r+rgN+B1oaLBt2NTIayw6Cg6KDf/6a8uutQ6GH2g47H244YnRk21H60dImpGle00BzRrO4Jaml+1jIsbZWt9ajv1n9VnNc73jlCbUTa05SThafHDlVeGrwtOB0/5n0Mz1ts9run008e6N9anvnudBzF84HnD/b4d1x6oL7heMXXS8eu+R8qfmy4+WmKw5Xjv7u8PvRTsfOpqtOV1u6XLpau6d0n7zmee3Mdb/r528E37h8M+Jm9624W3duT78tvsO58+Ju9t3X9wruDd9f8oDwoPSh0sOKR1qPqv8w+6NR7Cg+8djv8ZUnMU/u97B7Xj7Ne/q5t/gZ7VnFc93ndS9sXxzvC+jr+nPan70vBS+H+0v+Uv5r2yvTV0f+9vr7ykDiQO9r4euRN6vearyteWf/rm0wavDRUM7Q8PvSDxofaj86f+z4lPDp+fCcz6TPm7+YfWn9Gvr1wUjOyIiAJWRJtwIYrGhaGgBvagCgJcG9AzzHURRk5y9pQWRnRimB/8ayM5q0wJ1LjRcAcUsACIN7lCpYjSBTYSvZfsd6AdTObryOlrw0O1tZLCo8xRA+jIy81QaA1ArAF+HIyPD2kZEve6DYuwCczpWd+ySFCPf4O60k1NX74IfTFwD/Alz0bVy0V+78AAAACXBIWXMAAA7EAAAOxAGVKw4bAAACzUlEQVRIS7WUW08TURDH+QI+GF9MfOTRxJCYGCONLC2w7fZGaUFqoRd6xyuiRo0x0VQEBIFASNCEiBJITUPC58FLd8tDaZsgjcqG7O4459AuC91Kovjw303OnvnNzNn/nAYA+C+ij/zpxrrKpT+dEsZGm7OPHrqzw/e8/LOnVmF29oLe3qr+CBZmppty3V2pHSe3KNrN8IvroBJtLIhObqVgM8/zg8mYXmxdcC4UGC6zxrTkdYMc8oES9oMSDYISC4ESCYAy0A+Svxf2PI7lAscuCFNTF7XxuuCt3u6U5LBkIBYEGWESgiQE1wjXZUwEmOBHhzGz+Wq0uS6YVCo5LRklGdEAsTpS4VGRdfKdwANe+M4YMt/evmusAQvT00077a1piIeOh1ZVqV5ODIDkskHeYXtTA970uEYkrwck0r4eNKSRCibCvRE/AHZZbrmy/nV8rFkFC6urZ8oObpH8qP1qNcFHoXXgciIMUhdWHQsPqWB+5CUj2i3079MKjoNWpcJJ1QGAoA9KnfY5FZx9cL9n18pSSx0CayHBvgPVgFEEjPEFE7N0AB666zsRcHwACoxh5QD85LFLtJmp+f8JjCqybYsqmJ+cvETGlE7U354xdgv9vVDqcU+oYGK3os28IKPR/9YVymAUdi1GyN25jd7TgPlY9Maex7ks4yjTCqg0AD1V90XJMfhh29iS/vLh49lDYKItc/sCBK7TMT0WXqmUni3uF9uZdT6ZoLddDZgff335J14oxI/U8OHqaFcSqKqskXNFqNxpzRTdnXScdcFEuecvTDuthjXZ48AxDe8nIDYkZ4/t0jcBDkZo+yJrXCu6XRNahi6YaGN27nzewc2UMYHktuPt5UPz4y0WD1NLQd812OVMsN3Wks4m4smj8XXBVX1OpZh8JDRcclrni8arK0XGkC6xpqVST9eEcOtmaOP90jm9OBV88oKG34kZlWaMZrEUAAAAAElFTkSuQmCC")
    Dim MaximizarMac As Image = Accion.ToImage("iVBORw0KGgoAAAANSUhEUgAAABYAAAAWCAYAAADEtGw7AAAC/UlEQVQ4y7WUSWgUURCG/3qvl8wkM5NFnagoSEANuMSFqHjQg4InQSK5ePKgFw8SBdGLggjizYsL8SAeRA2KoIggCOpJBLeIiAlxC0IcdWJmkp6enu4qDz2ZZDY8qAVFv1dd9dVPUTwSEfwPMwDg26XWugmFjRdj4n5cxV66HexbZEYzZCZHrRfHB+vVJPelQ3At89ae6KKJJ7vjU1cW2CbvZZMBAEoRAH0ts2zDr5wseWUPXe+vVU8iUqW4sHTn4YQ12h2NtfSSbgBBA6QAECAMgMFcAPvO1V/j+Sm3aUe/9fLk89mKVVWnzm2n5idSm2Kti3tJxyBigAVgZjAHYBGwEEA2tNW2Z26yZX9r4e4xf/WRzbM5qlJpW2xyuYos7AkCgRTVQaTawRAJECCCxpZkT1P+Xl9uzZmOKrC35kRX3PjSrSPtPRwUAEjo9ZZmOi4BmCJoijf3RLJ3DlSBVfZxb2O8rTfwpTZ0VriSLuxDR9oRNdMdzsqjm0tgb8P5tngk306GXR9aUy1KucyCaLx1Z1SGuktgyX1YaRmyl6D/DK0JL6o2EzD8VMcMuDA+T4SLK1UPWnMW5YlkggvZ2MyMxTfxL4wUgJAVglXEIaLiGv2FSQBSDW4JTOacryB1DeAKBZUXqgyW/+M8yEykS2D79aln2SnOivhhAtWD14gXv0qbcJ0UcrJwcGYUABxeNBh4zlVSxe5E5cWVDoQ5xVxCHq4TDHgN6x+Uge3hm+fGx50pJR5Aeob4J8UgaKWQn/hyJyOdDxtfHhwrAwOAG91+2ZkYu6XhgZQJSIX6kk8fFLRWYDd1K+s1j9hDN0pPaBnYHjz9NI0tFzI/P99G4Tu0aYQNoEInKp21aUFrRj7z+XY6Y30K3j0+NJtV9dCbb84+TK04OZZL3x+NGu8XRWMtu7QRB5RVhPsA5+BmfsDN+QMT/vJHDcMDF6omVeuhn7bJzsNbm9TIOoNTHeJnmyGsSdsujMR3J1jwNm+vfxB73fe1si65Lx2C/4f9Bud8V6+w5waRAAAAAElFTkSuQmCC")
    Dim MinimizarMac As Image = Accion.ToImage("iVBORw0KGgoAAAANSUhEUgAAABYAAAAWCAYAAADEtGw7AAAABGdBTUEAALGOfPtRkwAAACBjSFJNAACHDgAAjBIAAQFUAACCKwAAfT4AAO+vAAA66wAAFJcIHNPHAAAMJGlDQ1BQaG90b3Nob3AgSUNDIHByb2ZpbGUAAFjDrZd3XFPJFsfnlhRCQgtEQEroTZBepfeOdLARkgChxBAIKnZkUcG1oGJBUdEVEAXXAshaEcW2CPa+UURlZV0sYEHlTRJA1/feH+/zefP5zJ1vzj1z5nfmzr2ZAUDRniUQZKNKAOTw84XRgT7MxKRkJkkMMKAMFIEdILLYeQLvqKgwAMtY+88ydAsgkva6pSQW+N+KMoebxwYAiYKcyslj50A+AgCuyRYI8wEgdEG7wZx8gYTfQVYVQoEAEMkSTpexloRTZWwt9YmN9oXsBwCZymIJ0wFQkMRnFrDTYRwFAWRrPofHh7wTsgc7g8WBLIY8KSdnNmRFKmTT1O/ipP8jZup4TBYrfZxluUgL2Y+XJ8hmzQP/75KTLRobQx9WaoYwKFqSM5y32qzZoRKG2pHj/NSISMgqkC/wOFJ/Cd/LEAXFjfr3s/N84ZwBBgAo4LD8QiHDuUQZoqw471G2ZQmlfaE/GsHLD44d5VTh7OjR+GgBPzsibDTOigxu8BhXcfP8Y8Z80ngBwZDhSkOPFGbEJsh0ou0FvPgIyAqQu/KyYkJH+z4qzPCNGPMRiqIlmg0hv0sTBkTLfDD1nLyxvDArNks6ljpkr/yM2CBZXyyRm5cYNqaBw/Xzl2nAOFx+3Kg2DK4un+jRviWC7KhRf6yKmx0YLZtn7GBeQcxY32v5cIHJ5gF7kskKiZLpx4YE+VGxMm04DsKAL/ADTCCCNRXMBpmA19nf3A9/ye4EABYQgnTABZajlrEeCdI7fHiNAYXgL0hckDfez0d6lwsKoP3LuFV2tQRp0rsF0h5Z4BnkHFwT98Dd8DB49YLVFnfGXcb6MRXHRiX6E/2IQcQAotm4DjZUnQ2rEPD+gy0UtlyYnUQLfyyHb/EIzwjdhCeEmwQx4S6IB0+lUUa9ZvGKhD8oZ4JwIIbRAkazS4Ux+8Z8cGOo2gH3wd2hfqgdZ+CawBK3h5l4454wNwdo/V6haFzbt7n8cTyJ6u/zGbUrmCs4jKpIHX8yvuNeP0bx/W6OOLAN/dETW4EdxjqwM9hF7DjWDJjYKawFu4KdkPD4SngqXQljo0VLtWXBOLwxH+t66z7rz/82OmtUgVD6vEE+d26+5IXwnS2YJ+SlZ+QzveEXmcsM5rOtJjFtrW0cAZB832Wfj7cM6XcbYVz6Zss9DYBLKTSmf7OxDAA49gwA+tA3m8Eb+HqtBeBEF1skLJDZcMmFACjwf0MVaAAdYABMYU62wBG4AS/gD0JAJIgFSWAmnPUMkANVzwELwFJQAsrAWrARbAU7wG5QCw6AQ6AZHAdnwHlwGXSBm+A+XBu94CUYAENgGEEQEkJD6IgGoosYIRaILeKMeCD+SBgSjSQhKUg6wkdEyAJkGVKGlCNbkV1IHfIrcgw5g1xEupG7yGOkD3mDfEIxlIqqotqoMToZdUa90VA0Fp2BpqO5aCFajK5GN6PV6H60CT2DXkZvomL0JTqIAUweY2B6mCXmjPlikVgyloYJsUVYKVaBVWMNWCt81tcxMdaPfcSJOB1n4pZwfQbhcTgbz8UX4avwrXgt3oS349fxx/gA/pVAI2gRLAiuhGBCIiGdMIdQQqgg7CUcJZyD704vYYhIJDKIJkQn+G4mETOJ84mriNuJjcTTxG5iD3GQRCJpkCxI7qRIEouUTyohbSHtJ50iXSP1kj6Q5cm6ZFtyADmZzCcXkSvI+8gnydfIz8nDckpyRnKucpFyHLl5cmvk9si1yl2V65UbpihTTCjulFhKJmUpZTOlgXKO8oDyVl5eXl/eRX6qPE9+ifxm+YPyF+Qfy3+kqlDNqb7U6VQRdTW1hnqaepf6lkajGdO8aMm0fNpqWh3tLO0R7YMCXcFKIViBo7BYoVKhSeGawitFOUUjRW/FmYqFihWKhxWvKvYrySkZK/kqsZQWKVUqHVO6rTSoTFe2UY5UzlFepbxP+aLyCxWSirGKvwpHpVhlt8pZlR46Rjeg+9LZ9GX0PfRz9F5VoqqJarBqpmqZ6gHVTtUBNRU1e7V4tblqlWon1MQMjGHMCGZkM9YwDjFuMT5N0J7gPYE7YeWEhgnXJrxXn6jupc5VL1VvVL+p/kmDqeGvkaWxTqNZ46EmrmmuOVVzjmaV5jnN/omqE90msieWTjw08Z4WqmWuFa01X2u31hWtQW0d7UBtgfYW7bPa/ToMHS+dTJ0NOid1+nTpuh66PN0Nuqd0/2SqMb2Z2czNzHbmgJ6WXpCeSG+XXqfesL6Jfpx+kX6j/kMDioGzQZrBBoM2gwFDXcNwwwWG9Yb3jOSMnI0yjDYZdRi9NzYxTjBebtxs/MJE3STYpNCk3uSBKc3U0zTXtNr0hhnRzNksy2y7WZc5au5gnmFeaX7VArVwtOBZbLfonkSY5DKJP6l60m1LqqW3ZYFlveVjK4ZVmFWRVbPVq8mGk5Mnr5vcMfmrtYN1tvUe6/s2KjYhNkU2rTZvbM1t2baVtjfsaHYBdovtWuxe21vYc+2r7O840B3CHZY7tDl8cXRyFDo2OPY5GTqlOG1zuu2s6hzlvMr5ggvBxcdlsctxl4+ujq75rodc/3azdMty2+f2YorJFO6UPVN63PXdWe673MUeTI8Uj50eYk89T5ZntecTLwMvjtder+feZt6Z3vu9X/lY+wh9jvq893X1Xeh72g/zC/Qr9ev0V/GP89/q/yhAPyA9oD5gINAhcH7g6SBCUGjQuqDbwdrB7OC64IEQp5CFIe2h1NCY0K2hT8LMw4RhreFoeEj4+vAHEUYR/IjmSBAZHLk+8mGUSVRu1G9TiVOjplZOfRZtE70guiOGHjMrZl/MUKxP7JrY+3GmcaK4tnjF+OnxdfHvE/wSyhPEiZMTFyZeTtJM4iW1JJOS45P3Jg9O85+2cVrvdIfpJdNvzTCZMXfGxZmaM7NnnpilOIs163AKISUhZV/KZ1Ykq5o1mBqcui11gO3L3sR+yfHibOD0cd255dznae5p5Wkv0t3T16f3ZXhmVGT083x5W3mvM4Myd2S+z4rMqskayU7Ibswh56TkHOOr8LP47bN1Zs+d3S2wEJQIxLmuuRtzB4Shwr15SN6MvJZ8VbjVuSIyFf0kelzgUVBZ8GFO/JzDc5Xn8udemWc+b+W854UBhb/Mx+ez57ct0FuwdMHjhd4Ldy1CFqUualtssLh4ce+SwCW1SylLs5b+XmRdVF70blnCstZi7eIlxT0/Bf5UX6JQIiy5vdxt+Y4V+Areis6Vdiu3rPxayim9VGZdVlH2eRV71aWfbX7e/PPI6rTVnWsc11StJa7lr721znNdbblyeWF5z/rw9U0bmBtKN7zbOGvjxQr7ih2bKJtEm8Sbwza3bDHcsnbL560ZW29W+lQ2btPatnLb++2c7deqvKoadmjvKNvxaSdv551dgbuaqo2rK3YTdxfsfrYnfk/HL86/1O3V3Fu290sNv0ZcG13bXudUV7dPa9+aerReVN+3f/r+rgN+B1oaLBt2NTIayw6Cg6KDf/6a8uutQ6GH2g47H244YnRk21H60dImpGle00BzRrO4Jaml+1jIsbZWt9ajv1n9VnNc73jlCbUTa05SThafHDlVeGrwtOB0/5n0Mz1ts9run008e6N9anvnudBzF84HnD/b4d1x6oL7heMXXS8eu+R8qfmy4+WmKw5Xjv7u8PvRTsfOpqtOV1u6XLpau6d0n7zmee3Mdb/r528E37h8M+Jm9624W3duT78tvsO58+Ju9t3X9wruDd9f8oDwoPSh0sOKR1qPqv8w+6NR7Cg+8djv8ZUnMU/u97B7Xj7Ne/q5t/gZ7VnFc93ndS9sXxzvC+jr+nPan70vBS+H+0v+Uv5r2yvTV0f+9vr7ykDiQO9r4euRN6vearyteWf/rm0wavDRUM7Q8PvSDxofaj86f+z4lPDp+fCcz6TPm7+YfWn9Gvr1wUjOyIiAJWRJtwIYrGhaGgBvagCgJcG9AzzHURRk5y9pQWRnRimB/8ayM5q0wJ1LjRcAcUsACIN7lCpYjSBTYSvZfsd6AdTObryOlrw0O1tZLCo8xRA+jIy81QaA1ArAF+HIyPD2kZEve6DYuwCczpWd+ySFCPf4O60k1NX74IfTFwD/Alz0bVy0V+78AAAACXBIWXMAAA7EAAAOxAGVKw4bAAADIElEQVRIS7WU3U9SYRjAvXHrpgvT5VeJE0tMSI5wOKA1PzAZoijqdNVymhdlbW5mm1nTmdqq1U033tjcaq0t51hwQAFxHAwkUziANtd/0H/x9L7gORwOqBeuix9s73mf3/s8z/uRAwD/hcTP3zzpsbzaft/0aHNiZNDzcOL+xuOxSf9M73Lkc1m2uRwnivtdQzNVDq23wqcJXGZUUOonoJQhoNynhiserY+061enAwumbLFZxfPBd/oqO+WtDOj8inAr1EWNQEY7gIp2ggahjppAGTFA9W4jlLhr2Wba/FEYj8kQvwjOm4tc8phiTw9UDIkiHUCGTRngcbwQniMJkCHC2WQ9VrwYWpIV0LJDRaQVtFFzUrKH2D36zwJeoOHAApIgGWp2dPKZp4mV9iZbWZCE+rglJcX8agdyR4RgMSzXxrugyC2PPd+aM6eJ55g3+jzn1T+6392gCaPyRVL1zxQkBo8L5LgtNXstQNgaEy3hxV2eu2/LgxTKtjslxYEiKS/HWQvkOJk61ghSD+Vf3F2S8eJaZ6OtNtKW3KxTpBxpctw61gQVDAVjvslBXlxmV+6Q8Y50sVAUMqYQjCfkR2J8FCVbJNxxjUzx4hK7nKXi5rOLf6ihb33wJS+W0qRfFWs/kxhfovItDQx5Rsd5MbVu+IZ3lWI7U2LUP6FEjLjHarYdpIwWnvlnLbwYPzCFPgXcOOhJijlQ8KlSNA+fCiJqAKlD7V+JWs/z4k87X0qLaTlbFzemssYcZZ44u0KOhBz4aleFboLR0fch4+YNrA/PFGxcO+Q3EfeNk4vhpGgOvv4EawCJnQh9Da/kZ4gxqrWW1UsBFWji6IERZp4NVL4u1gVK1ILCDXnsKTPdz3kyxN9jdC6x1my9uCk/wG2p37ckFkhWkDznGjYpxNe/cqcBLqCn4AEzPso5soo5etfuLZQ4FWwhcx1qwi2gjqOS91GLUCVKVHZFSAf5btmhzK71zjKv28Txx4oxS9vL0gH38IzKpV+V0ESokK6OFdM1rMyp9d5y9yw+8U7dzhaHOVEsxhq2nbOF6dxs38QAQM4/DJb1b6UjlwoAAAAASUVORK5CYII=")
    ''' <summary>
    ''' Fires once: the Tick handler stops the timer at its end, so the 200 ms interval only delays
    ''' that single pass.
    ''' </summary>
    Dim TIMER As New Timer
    ''' <summary>
    ''' Declared without a type, so it is an Object. It holds 1 while a Mac button is at rest and 0
    ''' while it is grown by hover, and OnResize reads it to decide which size to enforce.
    ''' </summary>
    Dim J = 0
    ''' <summary>
    ''' Overrides every size change, including ones from anchoring, the designer or code, so the
    ''' button keeps its style's fixed size. Assigning Width or Height here raises OnResize again,
    ''' but with the same values, so nothing changes the second time.
    ''' </summary>
    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        If Ady = EstiloDeButton.Windows Then
            Me.Width = 40
            Me.Height = 24
        Else
            ' The Mac position is set together with the size so the button grows around its
            ' centre. The resting close button spans 3 to 23 with centre 13; the hover one spans 2
            ' to 24, whose centre is also 13.
            If J = 1 Then
                Me.Width = 20
                Me.Height = 20
                If Adt = ModeButton.Close Then
                    Me.Location = New Point(3, 3)
                ElseIf Adt = ModeButton.Maximize Then
                    Me.Location = New Point(28, 3)
                ElseIf Adt = ModeButton.Minimize Then
                    Me.Location = New Point(53, 3)
                End If
            Else
                ' Hover size: each dimension grows by 2 and each offset shrinks by 1, keeping the
                ' 25-pixel step between buttons (2, 27, 52).
                Me.Width = 22
                Me.Height = 22
                If Adt = ModeButton.Close Then
                    Me.Location = New Point(2, 2)
                ElseIf Adt = ModeButton.Maximize Then
                    Me.Location = New Point(27, 2)
                ElseIf Adt = ModeButton.Minimize Then
                    Me.Location = New Point(52, 2)
                End If
            End If
        End If
        ' The base call is made last so Resize listeners see the corrected size and location.
        MyBase.OnResize(e)
    End Sub

    ''' <summary>
    ''' OnMouseHover fires after the system hover delay, not on entry, so the change shows only
    ''' after the pointer rests on the button.
    ''' </summary>
    Protected Overrides Sub OnMouseHover(ByVal e As EventArgs)
        If Ady = EstiloDeButton.Windows Then
            ' For Windows close buttons the picture and the background colour both change;
            ' maximize swaps to MaxSecu and minimize keeps the same Minimiza picture.
            If Adt = ModeButton.Close Or Adt = ModeButton.Null Then
                Me.BackgroundImage = CloseWithe
                Me.BackColor = Color.FromArgb(232, 17, 35)
            ElseIf Adt = ModeButton.Maximize Then
                Me.BackgroundImage = MaxSecu
            Else
                Me.BackgroundImage = Minimiza
            End If
        Else
            ' J must be cleared before the size changes, because the resize raised by the next
            ' line reads J to choose the 22x22 geometry.
            J = 0
            Me.Size = New Size(22, 22)
        End If
        MyBase.OnMouseHover(e)
    End Sub

    ''' <summary>
    ''' Reverses the hover change, using the same checks on style and type.
    ''' </summary>
    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        If Ady = EstiloDeButton.Windows Then
            If Adt = ModeButton.Close Or Adt = ModeButton.Null Then
                Me.BackgroundImage = CloseRed
                Me.BackColor = Color.Transparent
            ElseIf Adt = ModeButton.Maximize Then
                ' The maximize picture depends on paso, so after leaving, a maximized form still
                ' shows MaxSecu and a normal one shows MaxPrimer.
                If paso = 1 Then
                    Me.BackgroundImage = MaxSecu
                Else
                    Me.BackgroundImage = MaxPrimer
                End If
            End If
        Else
            ' J is set back to 1 before the resize so OnResize restores 20x20 at the resting
            ' offsets.
            J = 1
            Me.Size = New Size(20, 20)
        End If
        MyBase.OnMouseLeave(e)
    End Sub

    ''' <summary>
    ''' Runs the action for Adt on the parent container. The Windows and Mac branches do the same
    ''' work; only the picture handling and the Mac size reset differ.
    ''' </summary>
    Protected Overrides Sub OnClick(ByVal e As EventArgs)
        If Ady = EstiloDeButton.Windows Then
            If Adt = ModeButton.Close Or Adt = ModeButton.Null Then
                ' C is typed Object, so Close is found at run time on the actual parent; a Form
                ' closes, while a parent without a Close method raises an error.
                Dim C As Object = Me.parentContainer
                C.close()
            ElseIf Adt = ModeButton.Maximize Then
                ' paso 0 means the form is at its own size and the saved bounds are not in use.
                ' paso 1 means it fills the screen, and ConWidth, ConHeight, ConLocationX and
                ' ConLocationY hold the size and place to return to.
                If paso = 0 Then
                    ' The current bounds are saved before the resize, since the values are
                    ' overwritten by the next two assignments.
                    ConWidth = Me.parentContainer.Width
                    ConHeight = Me.parentContainer.Height
                    ConLocationX = Me.parentContainer.Location.X
                    ConLocationY = Me.parentContainer.Location.Y
                    ' My.Computer.Screen is the primary screen and Bounds covers all of it,
                    ' taskbar included. Example: a 800x600 form at (100, 50) becomes 1920x1080 at
                    ' (0, 0) on a 1920x1080 screen, and the next click puts it back to 800x600 at
                    ' (100, 50).
                    Me.parentContainer.Size = New System.Drawing.Size(My.Computer.Screen.Bounds.Width, My.Computer.Screen.Bounds.Height)
                    Me.parentContainer.Location = New System.Drawing.Point(0, 0)
                    ' The picture is changed along with paso so the button shows the maximized
                    ' state even before the pointer leaves.
                    Me.BackgroundImage = MaxSecu
                    paso = 1
                Else
                    ' Restore branch: uses the bounds saved when paso was set to 1.
                    Me.BackgroundImage = MaxPrimer
                    Me.parentContainer.Size = New System.Drawing.Size(ConWidth, ConHeight)
                    Me.parentContainer.Location = New System.Drawing.Point(ConLocationX, ConLocationY)
                    paso = 0
                End If
            ElseIf Adt = ModeButton.Minimize Then
                Me.BackgroundImage = Minimiza
                Dim F As Form
                ' CType requires the parent to be a Form; with any other container the cast
                ' throws. Minimizing goes through WindowState rather than the size, so paso and
                ' the saved bounds are left untouched.
                F = CType(Me.parentContainer, Form)
                F.WindowState = System.Windows.Forms.FormWindowState.Minimized
            End If
        Else
            ' Mac style: each branch also sets the size to 20x20, which raises OnResize with the
            ' current value of J.
            If Adt = ModeButton.Close Or Adt = ModeButton.Null Then
                Me.Size = New Size(20, 20)
                Dim C As Object = Me.parentContainer
                C.close()
            ElseIf Adt = ModeButton.Maximize Then
                ' Same maximize and restore toggle as the Windows branch, sharing paso and the
                ' saved bounds, but without a picture change since the Mac set has one picture per
                ' action.
                Me.Size = New Size(20, 20)
                If paso = 0 Then
                    ConWidth = Me.parentContainer.Width
                    ConHeight = Me.parentContainer.Height
                    ConLocationX = Me.parentContainer.Location.X
                    ConLocationY = Me.parentContainer.Location.Y
                    Me.parentContainer.Size = New System.Drawing.Size(My.Computer.Screen.Bounds.Width, My.Computer.Screen.Bounds.Height)
                    Me.parentContainer.Location = New System.Drawing.Point(0, 0)
                    paso = 1
                Else
                    Me.parentContainer.Size = New System.Drawing.Size(ConWidth, ConHeight)
                    Me.parentContainer.Location = New System.Drawing.Point(ConLocationX, ConLocationY)
                    paso = 0
                End If
            Else
                Me.Size = New Size(20, 20)
                Dim F As Form
                F = CType(Me.parentContainer, Form)
                F.WindowState = System.Windows.Forms.FormWindowState.Minimized
            End If
        End If
        MyBase.OnClick(e)
    End Sub

    ''' <summary>
    ''' Tick handler that re-applies picture and position for the final Ady and Adt. Unlike the
    ''' setters it sets no size or anchor. It runs only once, because it stops the timer itself.
    ''' </summary>
    Sub Garlerio_Alvatra_Desing_Software()
        If Ady = EstiloDeButton.Windows Then
            If Adt = ModeButton.Close Then
                Me.BackgroundImage = CloseRed
                ' Same worked positions as the setters: with a parent 800 wide, x is 760, 720 or
                ' 680.
                Me.Location = New Point(parentContainer.Width - 40, 0)
            ElseIf Adt = ModeButton.Maximize Then
                Me.BackgroundImage = MaxPrimer
                Me.Location = New Point(parentContainer.Width - 80, 0)
            ElseIf Adt = ModeButton.Minimize Then
                Me.BackgroundImage = Minimiza
                Me.Location = New Point(parentContainer.Width - 120, 0)
            Else
                Me.BackgroundImage = CloseRed
            End If
        Else
            ' Mac positions are fixed, so this branch does not read parentContainer.
            If Adt = ModeButton.Close Then
                Me.BackgroundImage = CloseMac
                Me.Location = New Point(3, 3)
            ElseIf Adt = ModeButton.Maximize Then
                Me.BackgroundImage = MaximizarMac
                Me.Location = New Point(28, 3)
            ElseIf Adt = ModeButton.Minimize Then
                Me.BackgroundImage = MinimizarMac
                Me.Location = New Point(53, 3)
            Else
                Me.BackgroundImage = CloseMac
            End If
        End If
        ' Stopping here, after the layout is applied, is what limits the timer to a single pass.
        TIMER.Stop()
    End Sub

    ''' <summary>
    ''' When the control is placed on a designer surface, it takes the designed root component as
    ''' its ParentControl. Only a Form root loses its frame.
    ''' </summary>
    Public Overrides Property Site() As ISite
        Get
            Return MyBase.Site
        End Get
        Set(ByVal value As ISite)
            ' The base site is stored first so the control is sited before the parent is looked
            ' up.
            MyBase.Site = value

            ' Nothing is passed when the control leaves its site; there is no designer host to ask
            ' then, so the method returns early and keeps the current ParentControl.
            If value Is Nothing Then
                Return
            End If

            ' GetService returns Nothing outside a designer, and TryCast keeps a non-host result
            ' from throwing, so the parent is only set while designing.
            Dim designerHost As IDesignerHost = _
                TryCast(value.GetService(GetType(IDesignerHost)), _
                      IDesignerHost)

            If designerHost IsNot Nothing Then
                Dim rootComponent As System.ComponentModel.IComponent = designerHost.RootComponent
                ' The TypeOf check stops a root component that is not a ContainerControl from
                ' being assigned, so ParentControl keeps its old value in that case.
                If TypeOf rootComponent Is ContainerControl Then
                    ' Going through the property rather than the field also runs the frame removal
                    ' on a Form root.
                    Me.ParentControl = TryCast(rootComponent, ContainerControl)
                End If
            End If
            ' Repaints so the control reflects the new site at once.
            Me.Refresh()
        End Set
    End Property

End Class
