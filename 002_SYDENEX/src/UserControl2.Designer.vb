<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UserControl2
    Inherits System.Windows.Forms.UserControl

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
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
        Me.Button1 = New System.Windows.Forms.Button()
        Me.UI_ButtonMaterial1 = New SYDENEX.UI_ButtonMaterial()
        Me.UI_ButtonMaterial2 = New SYDENEX.UI_ButtonMaterial()
        Me.UI_ButtonMaterial3 = New SYDENEX.UI_ButtonMaterial()
        Me.UI_ButtonMaterial4 = New SYDENEX.UI_ButtonMaterial()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(50, 45)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(138, 31)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "inicio"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'UI_ButtonMaterial1
        '
        Me.UI_ButtonMaterial1.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.UI_ButtonMaterial1.DisabledColor = System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(181, Byte), Integer))
        Me.UI_ButtonMaterial1.ElipseColor = System.Drawing.Color.Black
        Me.UI_ButtonMaterial1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.UI_ButtonMaterial1.ForeColor = System.Drawing.Color.White
        Me.UI_ButtonMaterial1.Location = New System.Drawing.Point(50, 91)
        Me.UI_ButtonMaterial1.Name = "UI_ButtonMaterial1"
        Me.UI_ButtonMaterial1.Radio = 1
        Me.UI_ButtonMaterial1.Size = New System.Drawing.Size(138, 41)
        Me.UI_ButtonMaterial1.TabIndex = 2
        Me.UI_ButtonMaterial1.Text = "UI_ButtonMaterial1"
        Me.UI_ButtonMaterial1.UseVisualStyleBackColor = False
        '
        'UI_ButtonMaterial2
        '
        Me.UI_ButtonMaterial2.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.UI_ButtonMaterial2.DisabledColor = System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(181, Byte), Integer))
        Me.UI_ButtonMaterial2.ElipseColor = System.Drawing.Color.Black
        Me.UI_ButtonMaterial2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.UI_ButtonMaterial2.ForeColor = System.Drawing.Color.White
        Me.UI_ButtonMaterial2.Location = New System.Drawing.Point(50, 138)
        Me.UI_ButtonMaterial2.Name = "UI_ButtonMaterial2"
        Me.UI_ButtonMaterial2.Radio = 1
        Me.UI_ButtonMaterial2.Size = New System.Drawing.Size(138, 41)
        Me.UI_ButtonMaterial2.TabIndex = 2
        Me.UI_ButtonMaterial2.Text = "UI_ButtonMaterial1"
        Me.UI_ButtonMaterial2.UseVisualStyleBackColor = False
        '
        'UI_ButtonMaterial3
        '
        Me.UI_ButtonMaterial3.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.UI_ButtonMaterial3.DisabledColor = System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(181, Byte), Integer))
        Me.UI_ButtonMaterial3.ElipseColor = System.Drawing.Color.Black
        Me.UI_ButtonMaterial3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.UI_ButtonMaterial3.ForeColor = System.Drawing.Color.White
        Me.UI_ButtonMaterial3.Location = New System.Drawing.Point(50, 185)
        Me.UI_ButtonMaterial3.Name = "UI_ButtonMaterial3"
        Me.UI_ButtonMaterial3.Radio = 1
        Me.UI_ButtonMaterial3.Size = New System.Drawing.Size(138, 41)
        Me.UI_ButtonMaterial3.TabIndex = 2
        Me.UI_ButtonMaterial3.Text = "UI_ButtonMaterial1"
        Me.UI_ButtonMaterial3.UseVisualStyleBackColor = False
        '
        'UI_ButtonMaterial4
        '
        Me.UI_ButtonMaterial4.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.UI_ButtonMaterial4.DisabledColor = System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(181, Byte), Integer))
        Me.UI_ButtonMaterial4.ElipseColor = System.Drawing.Color.Black
        Me.UI_ButtonMaterial4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.UI_ButtonMaterial4.ForeColor = System.Drawing.Color.White
        Me.UI_ButtonMaterial4.Location = New System.Drawing.Point(50, 232)
        Me.UI_ButtonMaterial4.Name = "UI_ButtonMaterial4"
        Me.UI_ButtonMaterial4.Radio = 1
        Me.UI_ButtonMaterial4.Size = New System.Drawing.Size(138, 41)
        Me.UI_ButtonMaterial4.TabIndex = 2
        Me.UI_ButtonMaterial4.Text = "UI_ButtonMaterial1"
        Me.UI_ButtonMaterial4.UseVisualStyleBackColor = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(206, 3)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox1.Size = New System.Drawing.Size(441, 516)
        Me.TextBox1.TabIndex = 3
        '
        'UserControl2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.UI_ButtonMaterial4)
        Me.Controls.Add(Me.UI_ButtonMaterial3)
        Me.Controls.Add(Me.UI_ButtonMaterial2)
        Me.Controls.Add(Me.UI_ButtonMaterial1)
        Me.Controls.Add(Me.Button1)
        Me.Name = "UserControl2"
        Me.Size = New System.Drawing.Size(675, 530)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents UI_ButtonMaterial1 As UI_ButtonMaterial
    Friend WithEvents UI_ButtonMaterial2 As UI_ButtonMaterial
    Friend WithEvents UI_ButtonMaterial3 As UI_ButtonMaterial
    Friend WithEvents UI_ButtonMaterial4 As UI_ButtonMaterial
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox

End Class
