<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Noti
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Noti))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.UI_ButtonWindows1 = New UI_ButtonWindows()
        Me.UI_CustomPictureBox1 = New UI_CustomPictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(90, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(15, 0, 0, 0)
        Me.Label1.Size = New System.Drawing.Size(360, 40)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Soy el titulo"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Timer1
        '
        Me.Timer1.Interval = 10
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(90, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.Label2.Size = New System.Drawing.Size(360, 50)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Esta es una notificacion"
        '
        'UI_ButtonWindows1
        '
        Me.UI_ButtonWindows1.BackgroundImage = CType(resources.GetObject("UI_ButtonWindows1.BackgroundImage"), System.Drawing.Image)
        Me.UI_ButtonWindows1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.UI_ButtonWindows1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.UI_ButtonWindows1.Location = New System.Drawing.Point(427, 3)
        Me.UI_ButtonWindows1.Name = "UI_ButtonWindows1"
        Me.UI_ButtonWindows1.ParentControl = Me
        Me.UI_ButtonWindows1.Size = New System.Drawing.Size(20, 20)
        Me.UI_ButtonWindows1.StyleButton = UI_ButtonWindows.EstiloDeButton.Mac
        Me.UI_ButtonWindows1.TabIndex = 1
        Me.UI_ButtonWindows1.TypeButton = UI_ButtonWindows.ModeButton.Null
        '
        'UI_CustomPictureBox1
        '
        Me.UI_CustomPictureBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.UI_CustomPictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UI_CustomPictureBox1.Elipse = True
        Me.UI_CustomPictureBox1.Filter = False
        Me.UI_CustomPictureBox1.FilterAlpha = 200
        Me.UI_CustomPictureBox1.GradiantLeft = System.Drawing.Color.DodgerBlue
        Me.UI_CustomPictureBox1.GradiantRight = System.Drawing.Color.DodgerBlue
        Me.UI_CustomPictureBox1.Image = CType(resources.GetObject("UI_CustomPictureBox1.Image"), System.Drawing.Image)
        Me.UI_CustomPictureBox1.Location = New System.Drawing.Point(10, 10)
        Me.UI_CustomPictureBox1.Name = "UI_CustomPictureBox1"
        Me.UI_CustomPictureBox1.Size = New System.Drawing.Size(70, 70)
        Me.UI_CustomPictureBox1.TabIndex = 0
        Me.UI_CustomPictureBox1.Text = "UI_CustomPictureBox1"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.UI_CustomPictureBox1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(10)
        Me.Panel1.Size = New System.Drawing.Size(90, 90)
        Me.Panel1.TabIndex = 4
        '
        'Noti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(450, 90)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.UI_ButtonWindows1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "Noti"
        Me.Opacity = 0.98R
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Noti"
        Me.TopMost = True
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UI_CustomPictureBox1 As UI_CustomPictureBox
    Friend WithEvents UI_ButtonWindows1 As UI_ButtonWindows
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
