<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class INICIO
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(INICIO))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox2 = New System.Windows.Forms.RichTextBox()
        Me.UI_ButtonFlat1 = New SYDENEX.UI_ButtonFlat()
        Me.UI_CheckBox1 = New SYDENEX.UI_CheckBox()
        Me.UI_ButtonMaterial1 = New SYDENEX.UI_ButtonMaterial()
        Me.UI_PictureBox1 = New SYDENEX.UI_PictureBox()
        Me.UI_ButtonWindows1 = New SYDENEX.UI_ButtonWindows()
        Me.UI_DragForm1 = New SYDENEX.UI_DragForm()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.UI_CustomButton2 = New SYDENEX.UI_CustomButton()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        CType(Me.UI_PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "UI Design Controls"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(181, 502)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(171, 16)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = " términos y condiciones"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RichTextBox1
        '
        Me.RichTextBox1.AcceptsTab = True
        Me.RichTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox1.Location = New System.Drawing.Point(14, 41)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.Size = New System.Drawing.Size(597, 398)
        Me.RichTextBox1.TabIndex = 6
        Me.RichTextBox1.Text = ""
        Me.RichTextBox1.Visible = False
        '
        'RichTextBox2
        '
        Me.RichTextBox2.AcceptsTab = True
        Me.RichTextBox2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox2.Location = New System.Drawing.Point(14, 247)
        Me.RichTextBox2.Name = "RichTextBox2"
        Me.RichTextBox2.ReadOnly = True
        Me.RichTextBox2.Size = New System.Drawing.Size(597, 209)
        Me.RichTextBox2.TabIndex = 6
        Me.RichTextBox2.Text = ""
        '
        'UI_ButtonFlat1
        '
        Me.UI_ButtonFlat1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.UI_ButtonFlat1.BackColor = System.Drawing.Color.Transparent
        Me.UI_ButtonFlat1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.UI_ButtonFlat1.FontColor = "#508ef5"
        Me.UI_ButtonFlat1.Location = New System.Drawing.Point(14, 539)
        Me.UI_ButtonFlat1.Name = "UI_ButtonFlat1"
        Me.UI_ButtonFlat1.Radio = 1
        Me.UI_ButtonFlat1.Size = New System.Drawing.Size(225, 41)
        Me.UI_ButtonFlat1.TabIndex = 7
        Me.UI_ButtonFlat1.Text = "No aceptó"
        Me.UI_ButtonFlat1.UseVisualStyleBackColor = False
        '
        'UI_CheckBox1
        '
        Me.UI_CheckBox1.ArrowColor = System.Drawing.Color.White
        Me.UI_CheckBox1.AutoSize = True
        Me.UI_CheckBox1.CheckColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.UI_CheckBox1.Location = New System.Drawing.Point(14, 501)
        Me.UI_CheckBox1.Name = "UI_CheckBox1"
        Me.UI_CheckBox1.Size = New System.Drawing.Size(179, 20)
        Me.UI_CheckBox1.TabIndex = 5
        Me.UI_CheckBox1.Text = "Estoy de acuerdo con los"
        Me.UI_CheckBox1.UseVisualStyleBackColor = True
        '
        'UI_ButtonMaterial1
        '
        Me.UI_ButtonMaterial1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.UI_ButtonMaterial1.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.UI_ButtonMaterial1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.UI_ButtonMaterial1.DisabledColor = System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(181, Byte), Integer))
        Me.UI_ButtonMaterial1.ElipseColor = System.Drawing.Color.Black
        Me.UI_ButtonMaterial1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.UI_ButtonMaterial1.ForeColor = System.Drawing.Color.White
        Me.UI_ButtonMaterial1.Location = New System.Drawing.Point(386, 539)
        Me.UI_ButtonMaterial1.Name = "UI_ButtonMaterial1"
        Me.UI_ButtonMaterial1.Radio = 5
        Me.UI_ButtonMaterial1.Size = New System.Drawing.Size(225, 41)
        Me.UI_ButtonMaterial1.TabIndex = 4
        Me.UI_ButtonMaterial1.Text = "Continuar con mi programación "
        Me.UI_ButtonMaterial1.UseVisualStyleBackColor = False
        '
        'UI_PictureBox1
        '
        Me.UI_PictureBox1.BackgroundImage = My.Resources.Resources.banner
        Me.UI_PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.UI_PictureBox1.Location = New System.Drawing.Point(14, 41)
        Me.UI_PictureBox1.Name = "UI_PictureBox1"
        Me.UI_PictureBox1.Size = New System.Drawing.Size(597, 200)
        Me.UI_PictureBox1.TabIndex = 3
        Me.UI_PictureBox1.TabStop = False
        '
        'UI_ButtonWindows1
        '
        Me.UI_ButtonWindows1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UI_ButtonWindows1.BackColor = System.Drawing.Color.White
        Me.UI_ButtonWindows1.BackgroundImage = CType(resources.GetObject("UI_ButtonWindows1.BackgroundImage"), System.Drawing.Image)
        Me.UI_ButtonWindows1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.UI_ButtonWindows1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.UI_ButtonWindows1.Location = New System.Drawing.Point(583, 0)
        Me.UI_ButtonWindows1.Name = "UI_ButtonWindows1"
        Me.UI_ButtonWindows1.ParentControl = Me
        Me.UI_ButtonWindows1.Size = New System.Drawing.Size(40, 24)
        Me.UI_ButtonWindows1.StyleButton = SYDENEX.UI_ButtonWindows.EstiloDeButton.Windows
        Me.UI_ButtonWindows1.TabIndex = 0
        Me.UI_ButtonWindows1.TypeButton = SYDENEX.UI_ButtonWindows.ModeButton.Close
        Me.UI_ButtonWindows1.Visible = False
        '
        'UI_DragForm1
        '
        Me.UI_DragForm1._TargetControl = Me
        Me.UI_DragForm1.Enabled = True
        Me.UI_DragForm1.ParentControl = Me
        Me.UI_DragForm1.TargetControl = Me
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(270, 70)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(200, 140)
        Me.TextBox1.TabIndex = 8
        '
        'UI_CustomButton2
        '
        Me.UI_CustomButton2.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.UI_CustomButton2.BackgroundColor = System.Drawing.Color.ForestGreen
        Me.UI_CustomButton2.ButtonImage = Nothing
        Me.UI_CustomButton2.ButtonStyle = SYDENEX.UI_CustomButton.Style.MaterialRounded
        Me.UI_CustomButton2.ButtonText = "COMPRAR UNA LICENCIA"
        Me.UI_CustomButton2.ClickBackColor = System.Drawing.Color.FromArgb(CType(CType(195, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.UI_CustomButton2.ClickTextColor = System.Drawing.Color.White
        Me.UI_CustomButton2.CornerRadius = 5
        Me.UI_CustomButton2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.UI_CustomButton2.Horizontal_Alignment = System.Drawing.StringAlignment.Center
        Me.UI_CustomButton2.HoverBackgroundColor = System.Drawing.Color.Green
        Me.UI_CustomButton2.HoverTextColor = System.Drawing.Color.White
        Me.UI_CustomButton2.ImagePosition = SYDENEX.UI_CustomButton.imgPosition.Left
        Me.UI_CustomButton2.Location = New System.Drawing.Point(386, 492)
        Me.UI_CustomButton2.Name = "UI_CustomButton2"
        Me.UI_CustomButton2.Size = New System.Drawing.Size(225, 41)
        Me.UI_CustomButton2.TabIndex = 9
        Me.UI_CustomButton2.Text = "UI_CustomButton1"
        Me.UI_CustomButton2.TextColor = System.Drawing.Color.White
        Me.UI_CustomButton2.Vertical_Alignment = System.Drawing.StringAlignment.Center
        '
        'TextBox2
        '
        Me.TextBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(78, 464)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.Size = New System.Drawing.Size(533, 21)
        Me.TextBox2.TabIndex = 13
        Me.TextBox2.Text = "0000000000000000|EXAMPLEPCID000000000"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(11, 467)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(61, 15)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "ID de PC: "
        '
        'INICIO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(623, 590)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.UI_CustomButton2)
        Me.Controls.Add(Me.UI_ButtonFlat1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.UI_CheckBox1)
        Me.Controls.Add(Me.UI_ButtonMaterial1)
        Me.Controls.Add(Me.UI_PictureBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.UI_ButtonWindows1)
        Me.Controls.Add(Me.RichTextBox2)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.TextBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "INICIO"
        Me.Padding = New System.Windows.Forms.Padding(2, 0, 2, 2)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "INICIO"
        Me.TopMost = True
        CType(Me.UI_PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents UI_ButtonWindows1 As SYDENEX.UI_ButtonWindows
    Friend WithEvents UI_DragForm1 As SYDENEX.UI_DragForm
    Friend WithEvents UI_PictureBox1 As SYDENEX.UI_PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents UI_CheckBox1 As SYDENEX.UI_CheckBox
    Friend WithEvents UI_ButtonMaterial1 As SYDENEX.UI_ButtonMaterial
    Friend WithEvents UI_ButtonFlat1 As SYDENEX.UI_ButtonFlat
    Friend WithEvents RichTextBox2 As System.Windows.Forms.RichTextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents UI_CustomButton2 As SYDENEX.UI_CustomButton
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
