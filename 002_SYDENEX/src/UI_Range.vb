' Implements a five-star rating control. A transparent PictureBox host holds five child
' PictureBoxes laid side by side, and each child shows one of three embedded images. Clicks on a
' child run one of the Star handlers, which set the rating, and the Value and ValueDuble
' properties set it directly. Every rating change ends by calling Evalue, which redraws the
' children from the current rating and mode, and then Refresh. In single mode the rating runs 0 to
' 5, one unit per star; in double mode it runs 0 to 10, two units per star, and repeated clicks on
' one star step through that star's values using its own toggle.
Imports System.Drawing
Imports System.Windows.Forms
Imports System.ComponentModel
Imports SYDENEX.My

''' <summary>
''' Inherits PictureBox only to act as a container; the rating is drawn by the five child boxes, not
''' by this control's own image.
''' </summary>
Public Class UI_Range : Inherits PictureBox

#Region " Class Stuff "

    ''' <summary>
    ''' Child boxes for stars one to five, left to right; each is placed at x = index * _Size and
    ''' wired to the matching Star handler.
    ''' </summary>
    Dim Pic_0 As New PictureBox
    Dim Pic_1 As New PictureBox
    Dim Pic_2 As New PictureBox
    Dim Pic_3 As New PictureBox
    Dim Pic_4 As New PictureBox
    Dim Tim As New Timer

    ''' <summary>
    ''' Ima is shown on every star above the rating, including all five at value 0, and is the
    ''' starting image of each child.
    ''' </summary>
    Dim Ima As Image = Accion.ToImage("iVBORw0KGgoAAAANSUhEUgAAADAAAAAwCAYAAABXAvmHAAAAAXNSR0IArs4c6QAAAARnQU1BAACxjwv8YQUAAAP3SURBVGhD7VhJiBNBFI0IKiIuKKgHYRBJV8+MKLjvuye9KXpQT+rRq3hxA7fbiONhDupJcWNU3HfcMOlE1IOieFAQUfHgjrgw5fvVz0x3dY+TmLQkkAePSer//97vmuqqmknVUUcdyUHnnGnaU1P5tfagc+oaHuAqv9YWtOfORPPapzuTw7UDNH658wHUJQ7XBnS2cUageZ/59HSGqx9Y+xcjD+CpCwxXN7jz2M37RIxp1Qu8sOdimxdmnbNMq07oXHpibONBIofp1QcskRNWw7fBO9ZYO9OrC9pLT7AalSUzV3uN8yLjyGVZ9QCNnbIavcEQYs7NUCzrnmSoOoCZHh9qUJhzFzCc0hm10Ip3SA3D/xc67w5HA7Mwi6ux5ndx3b8MNAe6WaYXgHEvnIMaqRUN0RJNaDO9POhbowf5O4qzAtwKHobBPfATzf/OrFpEqQIwvjiSF0/xgJd4Gu8Vphf0RKmugcLt4DsK/SsfaJ3qQckCZAwn9MOY/FL4DpOzjZJR6Py4vki6ZBWVQhg4SykXgcRMTnxt95QrCnqkXDz09YY+SDwTK+DzNXgD63Yffm7AGl6ivaax+lFTP0p0C8k1NaYWGkbL7FSiHecpPC29UeLvgEEvFLRbAsI32NebmFZxYOdq9j0ivu3SE9OKgz6a6onCA5YQ6LzX+cZJTKsYRNNoR/zUfumFaaXBvHiearUEhR90xp3MtLKBF3OK0Yz6tMZtCCXBfwi3JUb8C96V2Uz7Z+iMM8doRfThWW7zf+A/hLM3aoJZw+wxrWQkOvNxgPAWy0j4FS/ffKYUDblqmFpbL6s2MyUZwGRHxNRT5xkuGlJjaQi3M5wsMEuHyjVGjT0RBxlKHjA7HjZ3lzFUNLCEloc0suoYQ8kDhk9D5pmmRoaKhhyIIQ1PPWEoWZirhqd+BYx/dHVK6ruqQcivIfC0/xnQ+amfjerNcHIwd5hOU+EjhgpAzjAsiT2IfTeUz5nmoQwXgGX0OKCDZZQew1BywMVrVcjUc48whEOpeSjG2kBpPJBjKGNtwQfBAxwN5eTclQwlB/MXVNDUUxt1fuQAjO/ETH+2YlFKjuSaGrUpFMM4bZJDzFVbbq2vrLFiKDX2jfc0bZIDZvCFZdoV3+L6sc6nfI7NsfmcNslA3x87ECYdlqnNN/gtrQ3uTGbHkbH4u36QHTozqj/LKg8YTLUMg8TFzl2PZrv8y0xiJsdTH63aTpZxOewWnEXb9Btf4MFM6xY6nx5iaqQ2qreGaZUHxHcHjOQQwpbZPILhkiG1vkbwQHNbGK48YHAV7DD7dz6tOFw2RItnAt4v5wqHKw8YHEzyH7P8B/H/u5XWUUfNI5X6DeWJUlZ33j8jAAAAAElFTkSuQmCC")
    ''' <summary>
    ''' Ima2 marks a fully reached star in both modes.
    ''' </summary>
    Dim Ima2 As Image = Accion.ToImage("iVBORw0KGgoAAAANSUhEUgAAADAAAAAwCAYAAABXAvmHAAAAAXNSR0IArs4c6QAAAARnQU1BAACxjwv8YQUAAASkSURBVGhD7VlNaCRFFB5FEVbRgyKioCLTXT1GApKLNxG9CoLsQdCrN8GTexU8KAgKelHE0wq6k2w2m+z2JJmE2d2sJplEXUFEWBFBQRB/EWWnunvK71Ve91ZX18wkbrdOYD74YNL1qut7r96rft2pTTDBBNVBbYnHZFh/kf88XFCqdr3qBpfkSe9v1andwJcPD9R28AwcUL2PPBWH/lt8+XBAXa7fBPHfpg7IOT9SnalbeHj8gei/QOJTB4hRKJo8PN5QW/VbIfwn24Fe00vUkn8Pm40vEP2XU/E5B2gXzngdNhtPqO7UXXDgz0EOYBf6vTONh9h8/ADxb5viCw6A0ZJ/ic3HC+rTqToEy1EO9E7AiVX/cZ42PoDYD23xxIIDoFzwv+Np4wG1FcxAbN8WT3Q5QIxb9Wd5+v8PCG3bwlO6xBOjBf9nnv7fQHX8O+KWOBq1xOsoxFCe9r6Wp7zf5KwXJ+vCKZ7oEk+MQp/GfwA7qiveU9uNY2oneBoN4LTanTnCyx4Msv3gw9GyeCk+K45D5Cai9D2asb96szj+HCIyojCTjtsJlz3urXBiOe0z7gS/grtqp9FUO+I1/H4ev59Qn4m7WW4RyXnxftz2VXTa16Jciw9k01P9i0UnbDsU8GjxNmGfXBCoG3BFLLJcN2C89ySlSecxYVkoeRIOWUKcJCc+zi9ujmM3FQo+Nz6IFIx4NR/MaFGcY5nDkTlh3hDCkjWht3/Y7pDI/ubVedn12aJzOVLAkIZUG3QP857EfYtP4XIi44jdQXFnkdbXaGc2rHuArii7eGDxKYY6YdC1O9GiPmX07+Qc18aIKLv4r8Wn2K8TGY3doeM1bvn7irKL1yw+xYGdQA3EbYjHiRav7jmBo9gpchCxgxd5+XIw0gmKPNJILkAAIi3nqA4E8t9X/U/2xvsXAp0+o3aitMjbcDlB+e06mdK814KQPrl5aS2gTsw52rYq8SnICX16IC0oyrYALeLsVcHptUHtBu0OpZucR51ULZ6g1hv3mWJtyjmINx5W2Zh+yLmdyLj7wG28THWIl/3nTME2Kc9NUeYY1Yc5ViDacl6mOkSh96YpyiSllS2qYIN0sW0yboujvEx1iJa8ZVsUUc4juihOW1TBFsXuavo00VLzMtVBLvpfOUVtuEUVbEF5CjvlcBbX3uFlqkM07/9iC4pXiqmT0rZNOWDOKi9THXDKSFOIbtyKQjKatjaLDV7jG16mGqilmSM5ETqfbRF55uwt6veDfCpFeJ28kZcrH1FYf9QUMPRE6QZfgk9GLe8VtNxXzHkmqenLzdsM7uflykcUimPpwro9cBfiZToOlapdx9P0PzvwdH5DzubTTxO7SN1rNh/vvTytfMSh+EAvSk9VatBM4d3gR/3iPSQFKAXpg4FseonphG780mDgHmxePuhLBS1o9TW/608iX0zfzGYjoVam78S9QgQi+9ph9E+vsln5oM8s6ZsWeEV/7tgObufhA0OtBX4aFB0Y3cE2TvBw+YADfyB1Eoh/V+1O3cuXrxmyXX+EHpB77xCNz/ly+YjX/TUUWWXf9/Fwewqvnxv85wQTTDAStdo/kHzV8TxIO0YAAAAASUVORK5CYII=")
    ''' <summary>
    ''' Ima3 appears only in double mode, on the highest reached star when the rating is odd; for
    ''' example, value 5 gives stars one and two Ima2 and star three Ima3.
    ''' </summary>
    Dim Ima3 As Image = Accion.ToImage("iVBORw0KGgoAAAANSUhEUgAAADAAAAAwCAYAAABXAvmHAAAABGdBTUEAALGeYUxB9wAAACBjSFJNAACHEAAAjBIAAP1NAACBPgAAWesAARIPAAA85gAAGc66ySIyAAABK2lDQ1BQaG90b3Nob3AgSUNDIHByb2ZpbGUAACjPY2BgMnB0cXJlEmBgyM0rKQpyd1KIiIxSYD/PwMbAzAAGicnFBY4BAT4gdl5+XioDBvh2jYERRF/WBZnFQBrgSi4oKgHSf4DYKCW1OJmBgdEAyM4uLykAijPOAbJFkrLB7A0gdlFIkDOQfQTI5kuHsK+A2EkQ9hMQuwjoCSD7C0h9OpjNxAE2B8KWAbFLUitA9jI45xdUFmWmZ5QoGFpaWio4puQnpSoEVxaXpOYWK3jmJecXFeQXJZakpgDVQtwHBoIQhaAQ0wBqtNBkoDIAxQOE9TkQHL6MYmcQYgiQXFpUBmUyMhkT5iPMmCPBwOC/lIGB5Q9CzKSXgWGBDgMD/1SEmJohA4OAPgPDvjkAwMZP/eeaqagAAAAJcEhZcwAACxMAAAsTAQCanBgAAAV0SURBVGhD1VhbaBxVGE4VVIooQkF9KBbJ3JJ4I17wgqWIvvlmoQ/2TX3TR8Unq+DtyYAiRNA3oU2apLqmSZqGxKbVndkt3lCLJfogEkXES+olM7t7/M7Zfzfnnzkzs5d52Q8+ku/8/znn+3fOnDkzQ0KIgaaxcZBobBwkGhsHiVwUDOE7T4vAvY9kYWCemSgQGO4ymN8CV6ipMDDPTBQI4bsvwrxo0nuQmgsB88xEQRAXh6+E8X92CnBPUagQMM9MFAT8+hOa+Sar9gMU7hvMMxMFQJSHr4Hh7UQBgbtIKX2DeWaiAODXf9dgvsmKcz+l9QXmmYk+IYLRG1BAzWhe0nfmKbUvMM9M9AmYnzIa11mx76b0nsE8M9EHxPnRYRisJwwH7rmYnqUuPYN5ZqIPwNhSzChx5KFkm30XdesJzDMTPUKU3fGkySZVPHDOsHbfO6E69gjmmYkeAVM+M6hRxcvuI7H2Bm7oO1XnHsA8M5EBsWrvqS04B6Ml5+1o3i6HJWszPGH9F05bjfqKo5tjpO6yyCAW+xHb6hz4Oq7IE9D7RdW7kdIzwTzrIlweuSNadJ6tzTvHoo/sr6IP7N/CWSvcnrbE9tEMHrNEfdVcBM0pC3g0HkvhX+B5LLuj4Evg43LnEuu3XEdDMc9M1Nedz2vLtoBxZcpoNo1TlmicTRZBc2L8oV2i4n4Rj3fJX7FVv6x7bv+jWB3fjYQNley7ov6xI2qLjghnUJDJdJyyiHN8UvKvgHV/UJnQ4l2xgp1OetQ8swLUJKv7rkLyd/HO0lj9tCOiUvbVCWdQxKc7/dSgMYivR6/GU/t2rP/HkPM87gEcP9ROtdnqZ2BJelP9dc9MEDDBFbgC3xoGaTLn6oRzlsDOo3JpyI4gKt4Y+vzM5mpyVnqiNO6ZCQ1iauhyGP3MMFiCpqsTfWirGA2XC1EduQdX4ff42OB70gulKTDPTMSApl0oIr79ZVO7OnJ7paEygT73ou8fibEC9y3pgdLaYJ6ZMADNsoiyYfB04h6oLaMI7Gg0TCpE2TmAPpcSYwTehJyb0hiYZyZSgFD+lZC/PJYRHm5qGYXH5X2QfQW6/eVbYJ6ZyAEmXItPVl8z70yyXcapawK4YR9G/G99LEXfPUIpqWCemegAmGBdPrBqC7b6lXXTLeKo0TZE3RJAbKFteoevUDgTzDMTHUCseDeZTLcYHod52kIlqVsCiL3ayiG+T6FcMM9MdIDaon3YZLzFxhlmKr2AindIz8OVnaZQLphnJjpAdNJ6w2RcUi4rZgqkbgngRWc0lnuBQrlgnpnoAFHJOmUyj1Or2olipuSWuo+6MqinfeBGWm4kP4hROBPMMxMdICzZ3ycKwA7UWE99J9hGYW+K8tj1NEQbWEbfsFzfvo1CmWCemegA0Zx9KV5AbSm5dAyUH7sm9UJQAP+KUfEOUygTzDMTHQC7TF03rw5uuok8+u4WTqGvierN1+J4/AKLoZ2myQTzzEQORGl8t25eLZ2zmoHu+BM4G2sr0VSZYJ6ZyEF0cni/XoA878QM6JQ36Ds4YT6Dv79o7Vn8gabKBPPMRA6iRfdIy7x87TTuOurTojMpLlrtHUXtOBX3KcRNZ32dDflxmLqlgnlmIgc4Ii+pAuSr4yeGyQN3Rny58/Idh3oT873nkPen1o8TBzxKTwXzzEQOcMbZkAUYPqOs4YVkL6XlQlTtPepGDtx/Y+NIPklpqWCemcgB3rK2Wm9aihUHb2wjt1K4a4hgbC/GmQS1B5o3QeFUMM9M5ADrPqKlsyGq7gFq7hu4Ii49E7AMndPUnArmmYkc1FftTdyMh0gWDvnRF0XknkqZZ10MIo2Ng0Rj4yDR2Dg4FEP/A3aZ+QVgqA2FAAAAAElFTkSuQmCC")

    ''' <summary>
    ''' Current rating. The Value and ValueDuble setters keep it within 0 to 5 in single mode and 0
    ''' to 10 in double mode, and the Star handlers write it directly with values already inside
    ''' those ranges.
    ''' </summary>
    Private _Value As Integer = 0
    ''' <summary>
    ''' False means single mode; True means double mode, where each star stands for two rating
    ''' units.
    ''' </summary>
    Private _ValueDuble As Boolean = False

    ''' <summary>
    ''' One toggle per star: _val1 for the first star up to _val5 for the fifth, so what a click
    ''' yields depends only on the earlier clicks on that same star.
    ''' </summary>
    Private _val1 = 0
    Private _val2 = 0
    Private _val3 = 0
    Private _val4 = 0
    Private _val5 = 0

    ''' <summary>
    ''' Side length in pixels of each square star, and the host is five of these wide. The default
    ''' of 25 gives a 125 by 25 control.
    ''' </summary>
    Private _Size As Integer = 25

    ''' <summary>
    ''' The children are created and added first, then the host size is set; that assignment goes
    ''' through OnResize, which applies the same 5 * _Size by _Size rule.
    ''' </summary>
    Sub New()
        MyBase.New()

        InitializeComponent()

        ' Init
        Me.Size = New Size(_Size * 5, _Size)
        ' Transparent so the parent shows through around the children, which are transparent as
        ' well.
        Me.BackColor = Color.Transparent

    End Sub

    Private Sub InitializeComponent()

        Pic_0.Size = New System.Drawing.Size(_Size, _Size)
        Pic_0.BackgroundImage = Ima
        Pic_0.BackgroundImageLayout = ImageLayout.Stretch
        Pic_0.Location = New System.Drawing.Point(0, 0)
        Pic_0.BackColor = Color.Transparent
        AddHandler Pic_0.Click, AddressOf Star1

        Pic_1.Size = New Size(_Size, _Size)
        Pic_1.BackgroundImage = Ima
        Pic_1.BackgroundImageLayout = ImageLayout.Stretch
        Pic_1.Location = New System.Drawing.Point(_Size, 0)
        Pic_1.BackColor = Color.Transparent
        AddHandler Pic_1.Click, AddressOf Star2

        Pic_2.Size = New Size(_Size, _Size)
        Pic_2.BackgroundImage = Ima
        Pic_2.BackgroundImageLayout = ImageLayout.Stretch
        Pic_2.Location = New System.Drawing.Point(_Size * 2, 0)
        Pic_2.BackColor = Color.Transparent
        AddHandler Pic_2.Click, AddressOf Star3

        Pic_3.Size = New Size(_Size, _Size)
        Pic_3.BackgroundImage = Ima
        Pic_3.BackgroundImageLayout = ImageLayout.Stretch
        Pic_3.Location = New System.Drawing.Point(_Size * 3, 0)
        Pic_3.BackColor = Color.Transparent
        AddHandler Pic_3.Click, AddressOf Star4

        Pic_4.Size = New Size(_Size, _Size)
        Pic_4.BackgroundImage = Ima
        Pic_4.BackgroundImageLayout = ImageLayout.Stretch
        Pic_4.Location = New System.Drawing.Point(_Size * 4, 0)
        Pic_4.BackColor = Color.Transparent
        AddHandler Pic_4.Click, AddressOf Star5

        Me.Controls.Add(Pic_0)
        Me.Controls.Add(Pic_1)
        Me.Controls.Add(Pic_2)
        Me.Controls.Add(Pic_3)
        Me.Controls.Add(Pic_4)

    End Sub

#End Region

#Region " Stars "

    ''' <summary>
    ''' Click handler for the first star. In single mode it sets rating 1. In double mode it is the
    ''' only star with a three-step cycle: from a fresh toggle, successive clicks give 0, 1, 2, 0,
    ''' 1, 2, so the first star can also clear the rating.
    ''' </summary>
    Sub Star1()

        ' In single mode the toggle is neither read nor changed, so switching to double mode
        ' resumes each star's cycle where it was left.
        If Not _ValueDuble Then
            _Value = 1
        Else
            ' _val1 holds which step comes next: 0 gives rating 0, 1 gives rating 1, and 2 gives
            ' rating 2 and wraps back to 0.
            If _val1 = 0 Then
                _val1 = 1
                _Value = 0
            ElseIf _val1 = 1 Then
                _val1 = 2
                _Value = 1
            ElseIf _val1 = 2 Then
                _val1 = 0
                _Value = 2
            End If
        End If
        ' Evalue redraws the children for the new rating before Refresh repaints the host.
        Evalue()
        Me.Refresh()

    End Sub

    ''' <summary>
    ''' Same pattern for the second star: rating 2 in single mode, and in double mode 3 then 4,
    ''' alternating.
    ''' </summary>
    Sub Star2()

        If Not _ValueDuble Then
            _Value = 2
        Else
            ' Reads this star's own toggle, so the first click here gives 3 whatever was clicked
            ' on the other stars.
            If _val2 = 0 Then
                _val2 = 1
                _Value = 3
            Else
                _val2 = 0
                _Value = 4
            End If
        End If
        Evalue()
        Me.Refresh()

    End Sub

    ''' <summary>
    ''' Third star: rating 3 in single mode, and 5 then 6 in double mode. Neither the other stars
    ''' nor the Value setter reset the toggles, so clicking star three (5), then star two (3), then
    ''' star three again yields 6, not 5.
    ''' </summary>
    Sub Star3()

        If Not _ValueDuble Then
            _Value = 3
        Else
            If _val3 = 0 Then
                _val3 = 1
                _Value = 5
            Else
                _val3 = 0
                _Value = 6
            End If
        End If
        Evalue()
        Me.Refresh()

    End Sub

    ''' <summary>
    ''' Fourth star: 4 in single mode, and 7 then 8 in double mode.
    ''' </summary>
    Sub Star4()

        If Not _ValueDuble Then
            _Value = 4
        Else
            If _val4 = 0 Then
                _val4 = 1
                _Value = 7
            Else
                _val4 = 0
                _Value = 8
            End If
        End If
        Evalue()
        Me.Refresh()

    End Sub

    ''' <summary>
    ''' Fifth star: 5 in single mode, and 9 then 10 in double mode, which reaches the top of the
    ''' double range.
    ''' </summary>
    Sub Star5()

        If Not _ValueDuble Then
            _Value = 5
        Else
            If _val5 = 0 Then
                _val5 = 1
                _Value = 9
            Else
                _val5 = 0
                _Value = 10
            End If
        End If
        Evalue()
        Me.Refresh()

    End Sub

#End Region

#Region " Properties "

    <Category("Controls UI Properties")> _
    Property Value() As Integer
        Get
            Return _Value
        End Get
        Set(ByVal v As Integer)
            ' Stores first, then clamps. Out-of-range input shows a message box and is replaced by
            ' the nearest limit: setting 7 in single mode leaves 5 and fills all five stars, and
            ' setting -2 in either mode leaves 0.
            _Value = v

            If Not _ValueDuble Then
                If _Value > 5 Then
                    MsgBox("El valor no puede ser mayor a 5 ")
                    _Value = 5
                ElseIf _Value < 0 Then
                    MsgBox("El valor no puede ser mayor a 0 ")
                    _Value = 0
                Else
                    If _Value > 5 Then _Value = 5
                End If
            Else
                ' Double mode allows up to 10; a value such as 6 passes unchanged and draws three
                ' full stars.
                If _Value > 10 Then
                    MsgBox("El valor no puede ser mayor a 10 ")
                    _Value = 10
                ElseIf _Value < 0 Then
                    MsgBox("El valor no puede ser mayor a 0 ")
                    _Value = 0
                Else

                End If
            End If

            ' The redraw runs even when the value was clamped, so the stars match the stored
            ' rating, not the requested one.
            Evalue()
            Me.Refresh()
        End Set
    End Property

    <Category("Controls UI Properties")> _
    Property ValueDuble() As Boolean
        Get
            Return _ValueDuble
        End Get
        Set(ByVal v As Boolean)
            ' Turning double mode off clamps any rating above 5 to 5 without a message, so 8
            ' becomes 5 and shows five full stars. Turning it on keeps the number, so a rating of
            ' 4 that filled four stars now fills two.
            _ValueDuble = v

            If Not _ValueDuble Then
                If _Value > 5 Then _Value = 5
            End If

            ' The redraw is needed here because the same rating maps to different images in the
            ' two modes.
            Evalue()
            Me.Refresh()
        End Set
    End Property

    <Category("Controls UI Properties")> _
    Property RangeSize() As Integer
        Get
            Return _Size
        End Get
        Set(ByVal v As Integer)
            ' Lays out each child again at x = index * new size and resizes the host. For example,
            ' 40 puts the children at 0, 40, 80, 120 and 160 in a 200 by 40 host, and the images
            ' stretch to fit through ImageLayout.Stretch.
            _Size = v
            Pic_0.Size = New Size(_Size, _Size)
            Pic_0.Location = New System.Drawing.Point(0, 0)

            Pic_1.Size = New Size(_Size, _Size)
            Pic_1.Location = New System.Drawing.Point(_Size, 0)

            Pic_2.Size = New Size(_Size, _Size)
            Pic_2.Location = New System.Drawing.Point(_Size * 2, 0)

            Pic_3.Size = New Size(_Size, _Size)
            Pic_3.Location = New System.Drawing.Point(_Size * 3, 0)

            Pic_4.Size = New Size(_Size, _Size)
            Pic_4.Location = New System.Drawing.Point(_Size * 4, 0)

            ' This size change passes through OnResize, which computes the same value from the
            ' updated _Size.
            Me.Size = New Size(_Size * 5, _Size)
            Me.Refresh()
        End Set
    End Property

#End Region

#Region " Evento "

    ''' <summary>
    ''' Maps the rating to images by filling stars from the left. In double mode, star k (1 to 5)
    ''' gets Ima2 when the rating is at least 2k, Ima3 when it equals 2k-1, and Ima otherwise; for
    ''' example, 7 gives three Ima2, one Ima3 and one Ima. In single mode, star k gets Ima2 when the
    ''' rating is at least k. A rating outside the current mode's range matches no branch and leaves
    ''' the images as they were.
    ''' </summary>
    Sub Evalue()

        If _ValueDuble = True Then
            If _Value = 0 Then
                Pic_0.BackgroundImage = Ima
                Pic_1.BackgroundImage = Ima
                Pic_2.BackgroundImage = Ima
                Pic_3.BackgroundImage = Ima
                Pic_4.BackgroundImage = Ima
            ElseIf _Value = 1 Then
                Pic_0.BackgroundImage = Ima3
                Pic_1.BackgroundImage = Ima
                Pic_2.BackgroundImage = Ima
                Pic_3.BackgroundImage = Ima
                Pic_4.BackgroundImage = Ima
            ElseIf _Value = 2 Then
                Pic_0.BackgroundImage = Ima3
                ' Only the last assignment to a child's BackgroundImage takes effect, so star one
                ' ends as Ima2 here and in every higher branch.
                Pic_0.BackgroundImage = Ima2
                Pic_1.BackgroundImage = Ima
                Pic_2.BackgroundImage = Ima
                Pic_3.BackgroundImage = Ima
                Pic_4.BackgroundImage = Ima
            ElseIf _Value = 3 Then
                Pic_0.BackgroundImage = Ima3
                Pic_0.BackgroundImage = Ima2
                Pic_1.BackgroundImage = Ima3
                Pic_2.BackgroundImage = Ima
                Pic_3.BackgroundImage = Ima
                Pic_4.BackgroundImage = Ima
            ElseIf _Value = 4 Then
                Pic_0.BackgroundImage = Ima3
                Pic_0.BackgroundImage = Ima2
                Pic_1.BackgroundImage = Ima3
                Pic_1.BackgroundImage = Ima2
                Pic_2.BackgroundImage = Ima
                Pic_3.BackgroundImage = Ima
                Pic_4.BackgroundImage = Ima
            ElseIf _Value = 5 Then
                Pic_0.BackgroundImage = Ima3
                Pic_0.BackgroundImage = Ima2
                Pic_1.BackgroundImage = Ima3
                Pic_1.BackgroundImage = Ima2
                Pic_2.BackgroundImage = Ima3
                Pic_3.BackgroundImage = Ima
                Pic_4.BackgroundImage = Ima
            ElseIf _Value = 6 Then
                Pic_0.BackgroundImage = Ima3
                Pic_0.BackgroundImage = Ima2
                Pic_1.BackgroundImage = Ima3
                Pic_1.BackgroundImage = Ima2
                Pic_2.BackgroundImage = Ima3
                Pic_2.BackgroundImage = Ima2
                Pic_3.BackgroundImage = Ima
                Pic_4.BackgroundImage = Ima
            ElseIf _Value = 7 Then
                Pic_0.BackgroundImage = Ima3
                Pic_0.BackgroundImage = Ima2
                Pic_1.BackgroundImage = Ima3
                Pic_1.BackgroundImage = Ima2
                Pic_2.BackgroundImage = Ima3
                Pic_2.BackgroundImage = Ima2
                Pic_3.BackgroundImage = Ima3
                Pic_4.BackgroundImage = Ima
            ElseIf _Value = 8 Then
                Pic_0.BackgroundImage = Ima3
                Pic_0.BackgroundImage = Ima2
                Pic_1.BackgroundImage = Ima3
                Pic_1.BackgroundImage = Ima2
                Pic_2.BackgroundImage = Ima3
                Pic_2.BackgroundImage = Ima2
                Pic_3.BackgroundImage = Ima3
                Pic_3.BackgroundImage = Ima2
                Pic_4.BackgroundImage = Ima
            ElseIf _Value = 9 Then
                Pic_0.BackgroundImage = Ima3
                Pic_0.BackgroundImage = Ima2
                Pic_1.BackgroundImage = Ima3
                Pic_1.BackgroundImage = Ima2
                Pic_2.BackgroundImage = Ima3
                Pic_2.BackgroundImage = Ima2
                Pic_3.BackgroundImage = Ima3
                Pic_3.BackgroundImage = Ima2
                Pic_4.BackgroundImage = Ima3
            ElseIf _Value = 10 Then
                Pic_0.BackgroundImage = Ima3
                Pic_0.BackgroundImage = Ima2
                Pic_1.BackgroundImage = Ima3
                Pic_1.BackgroundImage = Ima2
                Pic_2.BackgroundImage = Ima3
                Pic_2.BackgroundImage = Ima2
                Pic_3.BackgroundImage = Ima3
                Pic_3.BackgroundImage = Ima2
                Pic_4.BackgroundImage = Ima3
                Pic_4.BackgroundImage = Ima2
            End If
        Else
            ' Single mode uses only Ima and Ima2, with one full star per unit.
            If _Value = 0 Then
                Pic_0.BackgroundImage = Ima
                Pic_1.BackgroundImage = Ima
                Pic_2.BackgroundImage = Ima
                Pic_3.BackgroundImage = Ima
                Pic_4.BackgroundImage = Ima
            ElseIf _Value = 1 Then
                Pic_0.BackgroundImage = Ima2
                Pic_1.BackgroundImage = Ima
                Pic_2.BackgroundImage = Ima
                Pic_3.BackgroundImage = Ima
                Pic_4.BackgroundImage = Ima
            ElseIf _Value = 2 Then
                Pic_0.BackgroundImage = Ima2
                Pic_1.BackgroundImage = Ima2
                Pic_2.BackgroundImage = Ima
                Pic_3.BackgroundImage = Ima
                Pic_4.BackgroundImage = Ima
            ElseIf _Value = 3 Then
                Pic_0.BackgroundImage = Ima2
                Pic_1.BackgroundImage = Ima2
                Pic_2.BackgroundImage = Ima2
                Pic_3.BackgroundImage = Ima
                Pic_4.BackgroundImage = Ima
            ElseIf _Value = 4 Then
                Pic_0.BackgroundImage = Ima2
                Pic_1.BackgroundImage = Ima2
                Pic_2.BackgroundImage = Ima2
                Pic_3.BackgroundImage = Ima2
                Pic_4.BackgroundImage = Ima
            ElseIf _Value = 5 Then
                Pic_0.BackgroundImage = Ima2
                Pic_1.BackgroundImage = Ima2
                Pic_2.BackgroundImage = Ima2
                Pic_3.BackgroundImage = Ima2
                Pic_4.BackgroundImage = Ima2
            End If
        End If

    End Sub

#End Region

#Region " OverRidePerform "

    ''' <summary>
    ''' Forces the host back to five squares of _Size whatever size a designer, layout or caller
    ''' requests, before the base handler raises Resize. For example, dragging it to 300 by 60 with
    ''' _Size 25 snaps it back to 125 by 25.
    ''' </summary>
    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        Me.Size = New Size(_Size * 5, _Size)
        MyBase.OnResize(e)
    End Sub

#End Region

End Class
