Imports System.ComponentModel
Imports System.Drawing.Text

''' <summary>
''' Label that can paint the siblings behind it, tint them with TransparentBackColor at Opacity
''' alpha, and then draw its text on top.
''' </summary>
Public Class UI_LabelTransparent
    Inherits Label

    Private _useTransparentBackground As Boolean
    <Category("Controls UI Properties")> _
    <DefaultValue(False)>
    <Description("Define si tendra el efecto de transparencia o no.")>
    Public Property UseTransfarantBackground As Boolean
        Get
            Return _useTransparentBackground
        End Get
        Set(ByVal value As Boolean)
            _useTransparentBackground = value
            Helpers.InitialiceComponentt()
            Invalidate()
        End Set
    End Property
    Public _transparentBackColor As Color

    Private _opacity As Integer

    Public Sub New()

        TransparentBackColor = Color.Black 'se establece el color que quieres para edtar esa transparencia
        ' Opacity is an alpha out of 255, so 50 gives a black tint of about 20 percent.
        Opacity = 50
        BackColor = Color.Transparent
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        If _useTransparentBackground Then
            ' If capturing a sibling throws, the rest of this paint is skipped and no text is
            ' drawn.
            Try
                MyBase.BackColor = Color.Transparent
                If Parent IsNot Nothing Then
                    Using bmp As New Bitmap(Parent.Width, Parent.Height)
                        Parent.Controls.Cast(Of Control).Where(Function(c) Parent.Controls.GetChildIndex(c) > Parent.Controls.GetChildIndex(Me)).Where(Function(c) c.Bounds.IntersectsWith([Bounds])).OrderByDescending(Function(c) Parent.Controls.GetChildIndex(c)).ToList().ForEach(Sub(c) c.DrawToBitmap(bmp, c.Bounds))
                        e.Graphics.DrawImage(bmp, -Left, -Top)
                        Using brush = New SolidBrush(Color.FromArgb(Me.Opacity, TransparentBackColor))
                            e.Graphics.FillRectangle(brush, ClientRectangle)
                        End Using

                        ' Text is drawn after the tint so the tint does not dim it.
                        e.Graphics.TextRenderingHint = TextRenderingHint.ClearTypeGridFit
                        TextRenderer.DrawText(e.Graphics, Me.Text, Me.Font, Me.ClientRectangle, Me.ForeColor, Color.Transparent)
                    End Using
                End If
            Catch ex As Exception
            End Try
        Else
            ' With the effect off, the label is a solid block of TransparentBackColor.
            MyBase.BackColor = _transparentBackColor
            e.Graphics.TextRenderingHint = TextRenderingHint.ClearTypeGridFit
            TextRenderer.DrawText(e.Graphics, Me.Text, Me.Font, Me.ClientRectangle, Me.ForeColor, _transparentBackColor)
        End If
    End Sub


    <Browsable(True)> _
    <Category("Controls UI Properties")> _
    <DefaultValue(50)> _
    <Description("Opacidad del color de fondo, solo balido si la transparencia esta habilitada.")> _
    Public Property Opacity() As Integer
        Get
            Return _opacity
        End Get

        Set(ByVal value As Integer)
            ' Values outside 0 to 255 are ignored and the previous opacity is kept, because
            ' Color.FromArgb accepts alpha only in that range. The control still repaints.
            If (value >= 0 AndAlso Not value > 255) Then
                _opacity = value
            End If

            Me.Invalidate()
        End Set
    End Property

    <Browsable(True)> _
    <Category("Controls UI Properties")> _
    <Description("Color del fondo.")> _
    Public Property TransparentBackColor() As Color

        Get
            Return _transparentBackColor
        End Get
        Set(ByVal value As Color)
            _transparentBackColor = value
            Me.Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' Hidden from the designer because OnPaint overwrites the base BackColor on every paint.
    ''' </summary>
    <Browsable(False)> _
    Public Overrides Property BackColor() As Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal value As Color)
            MyBase.BackColor = value

            Me.Invalidate()
        End Set
    End Property

End Class
