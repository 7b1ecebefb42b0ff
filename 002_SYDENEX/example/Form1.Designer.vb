<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.UI_TitleBanner1 = New SYDENEX.UI_TitleBanner()
        Me.UI_Panel1 = New SYDENEX.UI_Panel()
        Me.UI_ButtonWindows1 = New SYDENEX.UI_ButtonWindows()
        Me.UI_ButtonWindows2 = New SYDENEX.UI_ButtonWindows()
        Me.UI_ButtonWindows3 = New SYDENEX.UI_ButtonWindows()
        Me.UI_Banner1 = New SYDENEX.UI_Banner()
        Me.UI_ButtonFlat1 = New SYDENEX.UI_ButtonFlat()
        Me.UI_ButtonMaterial1 = New SYDENEX.UI_ButtonMaterial()
        Me.UI_CheckWindows1 = New SYDENEX.UI_CheckWindows()
        Me.UI_RadioTextBox1 = New SYDENEX.UI_RadioTextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.UI_TecladoBasico1 = New SYDENEX.UI_TecladoBasico()
        Me.UI_FileInput1 = New SYDENEX.UI_FileInput()
        Me.UI_CustomDateTimePicker1 = New SYDENEX.UI_CustomDateTimePicker()
        Me.UI_TrackBarWindows1 = New SYDENEX.UI_TrackBarWindows()
        Me.UI_Range1 = New SYDENEX.UI_Range()
        Me.UI_DoLabel1 = New SYDENEX.UI_DoLabel()
        Me.UI_LabelTransparent1 = New SYDENEX.UI_LabelTransparent()
        Me.UI_Calendar1 = New SYDENEX.UI_Calendar()
        Me.UI_GradiantCard1 = New SYDENEX.UI_GradiantCard()
        Me.UI_PanelCard1 = New SYDENEX.UI_PanelCard()
        Me.UI_ShadowPanel1 = New SYDENEX.UI_ShadowPanel()
        Me.UI_GradientPanel1 = New SYDENEX.UI_GradientPanel()
        Me.UI_CirclePictureBox1 = New SYDENEX.UI_CirclePictureBox()
        Me.UI_Panel2 = New SYDENEX.UI_Panel()
        Me.UI_ResizeControl1 = New SYDENEX.UI_ResizeControl()
        Me.UI_DragForm1 = New SYDENEX.UI_DragForm()
        Me.UI_Encrypt1 = New SYDENEX.UI_Encrypt()
        Me.UI_Notification1 = New SYDENEX.UI_Notification()
        Me.UI_Rebote1 = New SYDENEX.UI_Rebote()
        Me.UI_Panel1.SuspendLayout()
        Me.UI_GradientPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'UI_TitleBanner1
        '
        Me.UI_TitleBanner1.Location = New System.Drawing.Point(0, 0)
        Me.UI_TitleBanner1.Name = "UI_TitleBanner1"
        Me.UI_TitleBanner1.ParentControl = Me
        Me.UI_TitleBanner1.Size = New System.Drawing.Size(1040, 70)
        Me.UI_TitleBanner1.TabIndex = 0
        Me.UI_TitleBanner1.Text = "SYDENEX"
        '
        'UI_Panel1
        '
        Me.UI_Panel1.Controls.Add(Me.UI_ButtonWindows3)
        Me.UI_Panel1.Controls.Add(Me.UI_ButtonWindows2)
        Me.UI_Panel1.Controls.Add(Me.UI_ButtonWindows1)
        Me.UI_Panel1.BottomColour = System.Drawing.Color.White
        Me.UI_Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.UI_Panel1.Location = New System.Drawing.Point(0, 70)
        Me.UI_Panel1.Name = "UI_Panel1"
        Me.UI_Panel1.Size = New System.Drawing.Size(1040, 24)
        Me.UI_Panel1.TabIndex = 1
        Me.UI_Panel1.TopColour = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(245, Byte), Integer))
        '
        'UI_ButtonWindows1
        '
        Me.UI_ButtonWindows1.Name = "UI_ButtonWindows1"
        Me.UI_ButtonWindows1.ParentControl = Me
        Me.UI_ButtonWindows1.StyleButton = SYDENEX.UI_ButtonWindows.EstiloDeButton.Windows
        Me.UI_ButtonWindows1.TabIndex = 0
        Me.UI_ButtonWindows1.TypeButton = SYDENEX.UI_ButtonWindows.ModeButton.Close
        '
        'UI_ButtonWindows2
        '
        Me.UI_ButtonWindows2.Name = "UI_ButtonWindows2"
        Me.UI_ButtonWindows2.ParentControl = Me
        Me.UI_ButtonWindows2.StyleButton = SYDENEX.UI_ButtonWindows.EstiloDeButton.Windows
        Me.UI_ButtonWindows2.TabIndex = 1
        Me.UI_ButtonWindows2.TypeButton = SYDENEX.UI_ButtonWindows.ModeButton.Maximize
        '
        'UI_ButtonWindows3
        '
        Me.UI_ButtonWindows3.Name = "UI_ButtonWindows3"
        Me.UI_ButtonWindows3.ParentControl = Me
        Me.UI_ButtonWindows3.StyleButton = SYDENEX.UI_ButtonWindows.EstiloDeButton.Windows
        Me.UI_ButtonWindows3.TabIndex = 2
        Me.UI_ButtonWindows3.TypeButton = SYDENEX.UI_ButtonWindows.ModeButton.Minimize
        '
        'UI_Banner1
        '
        Me.UI_Banner1.BannerColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(1, Byte), Integer))
        Me.UI_Banner1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(1, Byte), Integer))
        Me.UI_Banner1.Location = New System.Drawing.Point(20, 110)
        Me.UI_Banner1.Name = "UI_Banner1"
        Me.UI_Banner1.Size = New System.Drawing.Size(250, 30)
        Me.UI_Banner1.TabIndex = 2
        Me.UI_Banner1.Text = "UI_Banner"
        '
        'UI_ButtonFlat1
        '
        Me.UI_ButtonFlat1.Location = New System.Drawing.Point(20, 150)
        Me.UI_ButtonFlat1.Name = "UI_ButtonFlat1"
        Me.UI_ButtonFlat1.Size = New System.Drawing.Size(120, 41)
        Me.UI_ButtonFlat1.TabIndex = 3
        Me.UI_ButtonFlat1.Text = "Flat"
        '
        'UI_ButtonMaterial1
        '
        Me.UI_ButtonMaterial1.Location = New System.Drawing.Point(150, 150)
        Me.UI_ButtonMaterial1.Name = "UI_ButtonMaterial1"
        Me.UI_ButtonMaterial1.Size = New System.Drawing.Size(120, 41)
        Me.UI_ButtonMaterial1.TabIndex = 4
        Me.UI_ButtonMaterial1.Text = "Notificar"
        '
        'UI_CheckWindows1
        '
        Me.UI_CheckWindows1.Location = New System.Drawing.Point(20, 200)
        Me.UI_CheckWindows1.Name = "UI_CheckWindows1"
        Me.UI_CheckWindows1.ParentControl = Me
        Me.UI_CheckWindows1.Size = New System.Drawing.Size(155, 21)
        Me.UI_CheckWindows1.TabIndex = 5
        '
        'UI_RadioTextBox1
        '
        Me.UI_RadioTextBox1.Borde = True
        Me.UI_RadioTextBox1.Location = New System.Drawing.Point(20, 230)
        Me.UI_RadioTextBox1.Name = "UI_RadioTextBox1"
        Me.UI_RadioTextBox1.Size = New System.Drawing.Size(250, 34)
        Me.UI_RadioTextBox1.TabIndex = 6
        Me.UI_RadioTextBox1.Text = "UI_RadioTextBox"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(20, 280)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(200, 20)
        Me.TextBox1.TabIndex = 7
        Me.TextBox1.Text = "Hola desde SYDENEX"
        '
        'UI_TecladoBasico1
        '
        Me.UI_TecladoBasico1.AddControl = Me.TextBox1
        Me.UI_TecladoBasico1.Location = New System.Drawing.Point(230, 274)
        Me.UI_TecladoBasico1.Name = "UI_TecladoBasico1"
        Me.UI_TecladoBasico1.Size = New System.Drawing.Size(40, 30)
        Me.UI_TecladoBasico1.TabIndex = 8
        '
        'UI_FileInput1
        '
        Me.UI_FileInput1.Location = New System.Drawing.Point(20, 315)
        Me.UI_FileInput1.Name = "UI_FileInput1"
        Me.UI_FileInput1.Size = New System.Drawing.Size(250, 23)
        Me.UI_FileInput1.TabIndex = 9
        Me.UI_FileInput1.UIFilter = "All Files (*.pdf)|*.pdf"
        '
        'UI_CustomDateTimePicker1
        '
        Me.UI_CustomDateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.UI_CustomDateTimePicker1.Location = New System.Drawing.Point(20, 350)
        Me.UI_CustomDateTimePicker1.Name = "UI_CustomDateTimePicker1"
        Me.UI_CustomDateTimePicker1.Size = New System.Drawing.Size(250, 30)
        Me.UI_CustomDateTimePicker1.TabIndex = 10
        '
        'UI_TrackBarWindows1
        '
        Me.UI_TrackBarWindows1.Location = New System.Drawing.Point(20, 395)
        Me.UI_TrackBarWindows1.Name = "UI_TrackBarWindows1"
        Me.UI_TrackBarWindows1.TabIndex = 11
        '
        'UI_Range1
        '
        Me.UI_Range1.Location = New System.Drawing.Point(20, 440)
        Me.UI_Range1.Name = "UI_Range1"
        Me.UI_Range1.TabIndex = 12
        Me.UI_Range1.ValueDuble = True
        '
        'UI_DoLabel1
        '
        Me.UI_DoLabel1.Location = New System.Drawing.Point(20, 480)
        Me.UI_DoLabel1.Name = "UI_DoLabel1"
        Me.UI_DoLabel1.Size = New System.Drawing.Size(250, 30)
        Me.UI_DoLabel1.TabIndex = 13
        Me.UI_DoLabel1.Text_1 = "UI_"
        Me.UI_DoLabel1.Text_2 = "DoLabel"
        '
        'UI_LabelTransparent1
        '
        Me.UI_LabelTransparent1.ForeColor = System.Drawing.Color.White
        Me.UI_LabelTransparent1.Location = New System.Drawing.Point(700, 560)
        Me.UI_LabelTransparent1.Name = "UI_LabelTransparent1"
        Me.UI_LabelTransparent1.Size = New System.Drawing.Size(200, 23)
        Me.UI_LabelTransparent1.TabIndex = 14
        Me.UI_LabelTransparent1.Text = "UI_LabelTransparent"
        Me.UI_LabelTransparent1.UseTransfarantBackground = True
        '
        'UI_Calendar1
        '
        Me.UI_Calendar1.Location = New System.Drawing.Point(300, 110)
        Me.UI_Calendar1.Name = "UI_Calendar1"
        Me.UI_Calendar1.TabIndex = 15
        '
        'UI_GradiantCard1
        '
        Me.UI_GradiantCard1.Location = New System.Drawing.Point(680, 110)
        Me.UI_GradiantCard1.Name = "UI_GradiantCard1"
        Me.UI_GradiantCard1.SecondaryText1 = "UI_GradiantCard"
        Me.UI_GradiantCard1.SecondaryText2 = "Styles: ZoomIn / ZoomOut"
        Me.UI_GradiantCard1.TabIndex = 16
        Me.UI_GradiantCard1.TitleText = "SYDENEX"
        '
        'UI_PanelCard1
        '
        Me.UI_PanelCard1.Location = New System.Drawing.Point(680, 295)
        Me.UI_PanelCard1.Name = "UI_PanelCard1"
        Me.UI_PanelCard1.Size = New System.Drawing.Size(320, 55)
        Me.UI_PanelCard1.TabIndex = 17
        Me.UI_PanelCard1.Text = "UI_PanelCard"
        Me.UI_PanelCard1.TextInfo = "Título e información"
        '
        'UI_ShadowPanel1
        '
        Me.UI_ShadowPanel1.BaseColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(1, Byte), Integer))
        Me.UI_ShadowPanel1.Location = New System.Drawing.Point(680, 365)
        Me.UI_ShadowPanel1.Name = "UI_ShadowPanel1"
        Me.UI_ShadowPanel1.Radius = 10
        Me.UI_ShadowPanel1.ShadowDepth = 255
        Me.UI_ShadowPanel1.ShadowShift = 10
        Me.UI_ShadowPanel1.Size = New System.Drawing.Size(150, 120)
        Me.UI_ShadowPanel1.TabIndex = 18
        '
        'UI_GradientPanel1
        '
        Me.UI_GradientPanel1.Controls.Add(Me.UI_CirclePictureBox1)
        Me.UI_GradientPanel1.Location = New System.Drawing.Point(845, 365)
        Me.UI_GradientPanel1.Name = "UI_GradientPanel1"
        Me.UI_GradientPanel1.Size = New System.Drawing.Size(155, 120)
        Me.UI_GradientPanel1.TabIndex = 19
        '
        'UI_CirclePictureBox1
        '
        Me.UI_CirclePictureBox1.Location = New System.Drawing.Point(10, 10)
        Me.UI_CirclePictureBox1.Name = "UI_CirclePictureBox1"
        Me.UI_CirclePictureBox1.Size = New System.Drawing.Size(50, 50)
        Me.UI_CirclePictureBox1.TabIndex = 0
        '
        'UI_Panel2
        '
        Me.UI_Panel2.BottomTranparen = 0
        Me.UI_Panel2.LeftColour = System.Drawing.Color.DodgerBlue
        Me.UI_Panel2.Location = New System.Drawing.Point(680, 500)
        Me.UI_Panel2.Name = "UI_Panel2"
        Me.UI_Panel2.Size = New System.Drawing.Size(320, 100)
        Me.UI_Panel2.RightColour = System.Drawing.Color.MediumOrchid
        Me.UI_Panel2.TabIndex = 20
        Me.UI_Panel2.TopTranparen = 0
        '
        'UI_ResizeControl1
        '
        Me.UI_ResizeControl1.Location = New System.Drawing.Point(1020, 680)
        Me.UI_ResizeControl1.Name = "UI_ResizeControl1"
        Me.UI_ResizeControl1.Size = New System.Drawing.Size(20, 20)
        Me.UI_ResizeControl1.TabIndex = 21
        Me.UI_ResizeControl1.TargetControl = Me
        '
        'UI_DragForm1
        '
        Me.UI_DragForm1.ParentControl = Me
        Me.UI_DragForm1.TargetControl = Me.UI_Panel1
        '
        'UI_Notification1
        '
        Me.UI_Notification1.SoundEnabled = False
        Me.UI_Notification1.TitleText = "SYDENEX"
        '
        'UI_Rebote1
        '
        Me.UI_Rebote1.AddControl = Me.UI_GradientPanel1
        Me.UI_Rebote1.AddControlAmimation = Me.UI_CirclePictureBox1
        Me.UI_Rebote1.Enabled = True
        Me.UI_Rebote1.Interval = 20
        '
        'Form1
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1040, 700)
        Me.Controls.Add(Me.UI_ResizeControl1)
        Me.Controls.Add(Me.UI_LabelTransparent1)
        Me.Controls.Add(Me.UI_Panel2)
        Me.Controls.Add(Me.UI_GradientPanel1)
        Me.Controls.Add(Me.UI_ShadowPanel1)
        Me.Controls.Add(Me.UI_PanelCard1)
        Me.Controls.Add(Me.UI_GradiantCard1)
        Me.Controls.Add(Me.UI_Calendar1)
        Me.Controls.Add(Me.UI_DoLabel1)
        Me.Controls.Add(Me.UI_Range1)
        Me.Controls.Add(Me.UI_TrackBarWindows1)
        Me.Controls.Add(Me.UI_CustomDateTimePicker1)
        Me.Controls.Add(Me.UI_FileInput1)
        Me.Controls.Add(Me.UI_TecladoBasico1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.UI_RadioTextBox1)
        Me.Controls.Add(Me.UI_CheckWindows1)
        Me.Controls.Add(Me.UI_ButtonMaterial1)
        Me.Controls.Add(Me.UI_ButtonFlat1)
        Me.Controls.Add(Me.UI_Banner1)
        Me.Controls.Add(Me.UI_Panel1)
        Me.Controls.Add(Me.UI_TitleBanner1)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SYDENEX"
        Me.UI_Panel1.ResumeLayout(False)
        Me.UI_GradientPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents UI_TitleBanner1 As SYDENEX.UI_TitleBanner
    Friend WithEvents UI_Panel1 As SYDENEX.UI_Panel
    Friend WithEvents UI_ButtonWindows1 As SYDENEX.UI_ButtonWindows
    Friend WithEvents UI_ButtonWindows2 As SYDENEX.UI_ButtonWindows
    Friend WithEvents UI_ButtonWindows3 As SYDENEX.UI_ButtonWindows
    Friend WithEvents UI_Banner1 As SYDENEX.UI_Banner
    Friend WithEvents UI_ButtonFlat1 As SYDENEX.UI_ButtonFlat
    Friend WithEvents UI_ButtonMaterial1 As SYDENEX.UI_ButtonMaterial
    Friend WithEvents UI_CheckWindows1 As SYDENEX.UI_CheckWindows
    Friend WithEvents UI_RadioTextBox1 As SYDENEX.UI_RadioTextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents UI_TecladoBasico1 As SYDENEX.UI_TecladoBasico
    Friend WithEvents UI_FileInput1 As SYDENEX.UI_FileInput
    Friend WithEvents UI_CustomDateTimePicker1 As SYDENEX.UI_CustomDateTimePicker
    Friend WithEvents UI_TrackBarWindows1 As SYDENEX.UI_TrackBarWindows
    Friend WithEvents UI_Range1 As SYDENEX.UI_Range
    Friend WithEvents UI_DoLabel1 As SYDENEX.UI_DoLabel
    Friend WithEvents UI_LabelTransparent1 As SYDENEX.UI_LabelTransparent
    Friend WithEvents UI_Calendar1 As SYDENEX.UI_Calendar
    Friend WithEvents UI_GradiantCard1 As SYDENEX.UI_GradiantCard
    Friend WithEvents UI_PanelCard1 As SYDENEX.UI_PanelCard
    Friend WithEvents UI_ShadowPanel1 As SYDENEX.UI_ShadowPanel
    Friend WithEvents UI_GradientPanel1 As SYDENEX.UI_GradientPanel
    Friend WithEvents UI_CirclePictureBox1 As SYDENEX.UI_CirclePictureBox
    Friend WithEvents UI_Panel2 As SYDENEX.UI_Panel
    Friend WithEvents UI_ResizeControl1 As SYDENEX.UI_ResizeControl
    Friend WithEvents UI_DragForm1 As SYDENEX.UI_DragForm
    Friend WithEvents UI_Encrypt1 As SYDENEX.UI_Encrypt
    Friend WithEvents UI_Notification1 As SYDENEX.UI_Notification
    Friend WithEvents UI_Rebote1 As SYDENEX.UI_Rebote
End Class
