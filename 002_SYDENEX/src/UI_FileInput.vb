''' <summary>
''' File path field: a borderless TextBox with a browse button drawn at its right end. A click on
''' the button opens an OpenFileDialog filtered by UIFilter and puts the chosen path in Text, which
''' raises TextChanged. With UIReadOnly the path can only be picked, not typed.
''' </summary>
<System.ComponentModel.DefaultEvent("TextChanged")>
Public Class UI_FileInput
    Inherits Control

    Private WithEvents TB As TextBox
    Private _Filter As String = "All Files (*.*)|*.*"
    Private _FocusedColor As String = "#508ef5"            'COLOR DEL BORDE CON EL FOCO Y DEL BOTON
    Private _FontColor As String = "#999999"               'COLOR DEL TEXTO
    Private _BorderColor As String = "#c8c8c8"             'COLOR DEL BORDE SIN EL FOCO
    Private AnchoBoton As Integer = 30                     'ANCHO DEL BOTON EXAMINAR

#Region " Propiedades "

    <System.ComponentModel.Category("Controls UI Properties")>
    Public Property UIFilter As String
        Get
            Return _Filter
        End Get
        Set(ByVal value As String)
            _Filter = value
        End Set
    End Property

    <System.ComponentModel.Category("Controls UI Properties")>
    Public Property UIReadOnly As Boolean
        Get
            Return TB.ReadOnly
        End Get
        Set(ByVal value As Boolean)
            TB.ReadOnly = value
            TB.BackColor = BackColor
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("Controls UI Properties")>
    Public Property UIFont As Font
        Get
            Return TB.Font
        End Get
        Set(ByVal value As Font)
            TB.Font = value
            PerformLayout()
        End Set
    End Property

    ''' <summary>
    ''' HTML colour string of the text, as ColorTranslator.FromHtml reads it.
    ''' </summary>
    <System.ComponentModel.Category("Controls UI Properties")>
    Public Property UIFontColor As String
        Get
            Return _FontColor
        End Get
        Set(ByVal value As String)
            _FontColor = value
            TB.ForeColor = ColorTranslator.FromHtml(value)
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' HTML colour string of the border while the field has the focus, and of the browse button.
    ''' </summary>
    <System.ComponentModel.Category("Controls UI Properties")>
    Public Property FocusedColor As String
        Get
            Return _FocusedColor
        End Get
        Set(ByVal value As String)
            _FocusedColor = value
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("Controls UI Properties")>
    Public Property IsEnabled As Boolean
        Get
            Return Enabled
        End Get
        Set(ByVal value As Boolean)
            Enabled = value
        End Set
    End Property

    <System.ComponentModel.Category("Controls UI Properties")>
    Public Property MaxLength As Integer
        Get
            Return TB.MaxLength
        End Get
        Set(ByVal value As Integer)
            TB.MaxLength = value
        End Set
    End Property

    <System.ComponentModel.Category("Controls UI Properties")>
    Public Property TextAlignment As HorizontalAlignment
        Get
            Return TB.TextAlign
        End Get
        Set(ByVal value As HorizontalAlignment)
            TB.TextAlign = value
        End Set
    End Property

    <System.ComponentModel.Category("Controls UI Properties")>
    Public Property UseSystemPasswordChar As Boolean
        Get
            Return TB.UseSystemPasswordChar
        End Get
        Set(ByVal value As Boolean)
            TB.UseSystemPasswordChar = value
        End Set
    End Property

    ''' <summary>
    ''' The path. It is kept in the base control and copied into the inner box; Nothing clears it.
    ''' </summary>
    <System.ComponentModel.Browsable(True)>
    Public Overrides Property Text As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            MyBase.Text = value
            If TB.Text <> MyBase.Text Then TB.Text = MyBase.Text
        End Set
    End Property

#End Region

    Public Sub New()
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint, True)
        DoubleBuffered = True
        TB = New TextBox
        TB.BorderStyle = BorderStyle.None
        TB.ForeColor = ColorTranslator.FromHtml(_FontColor)
        TB.BackColor = BackColor
        Controls.Add(TB)
        Size = New Size(230, 23)
    End Sub

    ''' <summary>
    ''' The part of the control that acts as the browse button.
    ''' </summary>
    Private ReadOnly Property RectBoton As Rectangle
        Get
            Return New Rectangle(Width - AnchoBoton, 0, AnchoBoton, Height)
        End Get
    End Property

    ''' <summary>
    ''' Opens the file dialog with UIFilter and, when the user accepts, puts the chosen path in Text.
    ''' </summary>
    Private Sub Examinar()
        If Not Enabled Then Return
        Using Dialogo As New OpenFileDialog
            Dialogo.Filter = _Filter
            If MostrarDialogo(Dialogo) = DialogResult.OK Then
                Text = Dialogo.FileName
            End If
        End Using
        TB.Focus()
    End Sub

    ''' <summary>
    ''' Shows the dialog over this control's form; the step where the user picks the file.
    ''' </summary>
    Protected Overridable Function MostrarDialogo(ByVal Dialogo As OpenFileDialog) As DialogResult
        Return Dialogo.ShowDialog(FindForm())
    End Function

    Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
        MyBase.OnMouseClick(e)
        If e.Button = MouseButtons.Left AndAlso RectBoton.Contains(e.Location) Then Examinar()
    End Sub

    Private Sub TB_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TB.TextChanged
        Text = TB.Text
    End Sub

    Private Sub TB_Foco(ByVal sender As Object, ByVal e As EventArgs) Handles TB.GotFocus, TB.LostFocus
        Invalidate()
    End Sub

    Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
        MyBase.OnGotFocus(e)
        TB.Focus()
    End Sub

    Protected Overrides Sub OnBackColorChanged(ByVal e As EventArgs)
        MyBase.OnBackColorChanged(e)
        TB.BackColor = BackColor
    End Sub

    ' On layout rather than on resize: a form's scaling resizes TB after this control.
    Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
        TB.Location = New Point(6, Math.Max(1, (Height - TB.Height) \ 2))
        TB.Width = Math.Max(1, Width - AnchoBoton - 10)
        MyBase.OnLayout(e)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim G As Graphics = e.Graphics
        G.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        G.Clear(BackColor)
        Dim Acento As Color = ColorTranslator.FromHtml(_FocusedColor)
        If Not Enabled Then Acento = ColorTranslator.FromHtml("#969aa0")
        Dim Borde As Color = If(TB.Focused, Acento, ColorTranslator.FromHtml(_BorderColor))
        Using P As New Pen(Borde)
            G.DrawRectangle(P, 0, 0, Width - 1, Height - 1)
        End Using
        ' The browse button: a filled block at the right end with three dots.
        Using B As New SolidBrush(Acento)
            G.FillRectangle(B, RectBoton)
        End Using
        Using SF As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
            G.DrawString("...", Font, Brushes.White, RectBoton, SF)
        End Using
        MyBase.OnPaint(e)
    End Sub
End Class
