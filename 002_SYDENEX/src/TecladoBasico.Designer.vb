Partial Public Class TecladoBasico

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button60 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.Button61 = New System.Windows.Forms.Button()
        Me.Button62 = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.Button23 = New System.Windows.Forms.Button()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.Button25 = New System.Windows.Forms.Button()
        Me.Button26 = New System.Windows.Forms.Button()
        Me.Button27 = New System.Windows.Forms.Button()
        Me.Button28 = New System.Windows.Forms.Button()
        Me.Button29 = New System.Windows.Forms.Button()
        Me.Button30 = New System.Windows.Forms.Button()
        Me.Button31 = New System.Windows.Forms.Button()
        Me.Button63 = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Button32 = New System.Windows.Forms.Button()
        Me.Button33 = New System.Windows.Forms.Button()
        Me.Button34 = New System.Windows.Forms.Button()
        Me.Button35 = New System.Windows.Forms.Button()
        Me.Button36 = New System.Windows.Forms.Button()
        Me.Button37 = New System.Windows.Forms.Button()
        Me.Button38 = New System.Windows.Forms.Button()
        Me.Button39 = New System.Windows.Forms.Button()
        Me.Button40 = New System.Windows.Forms.Button()
        Me.Button41 = New System.Windows.Forms.Button()
        Me.Button42 = New System.Windows.Forms.Button()
        Me.Button43 = New System.Windows.Forms.Button()
        Me.Button44 = New System.Windows.Forms.Button()
        Me.Button47 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button45 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button46 = New System.Windows.Forms.Button()
        Me.Button48 = New System.Windows.Forms.Button()
        Me.Button65 = New System.Windows.Forms.Button()
        Me.Button67 = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.PantallaSecundaria = New System.Windows.Forms.Label()
        Me.TXTResultado = New System.Windows.Forms.Label()
        Me.Button56 = New System.Windows.Forms.Button()
        Me.Button57 = New System.Windows.Forms.Button()
        Me.Button58 = New System.Windows.Forms.Button()
        Me.Dividir = New System.Windows.Forms.Button()
        Me.Button53 = New System.Windows.Forms.Button()
        Me.Button54 = New System.Windows.Forms.Button()
        Me.Button55 = New System.Windows.Forms.Button()
        Me.Multiplicar = New System.Windows.Forms.Button()
        Me.Button50 = New System.Windows.Forms.Button()
        Me.Button51 = New System.Windows.Forms.Button()
        Me.Button52 = New System.Windows.Forms.Button()
        Me.Restar = New System.Windows.Forms.Button()
        Me.Button49 = New System.Windows.Forms.Button()
        Me.Button59 = New System.Windows.Forms.Button()
        Me.Igual = New System.Windows.Forms.Button()
        Me.Sumar = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Retroseso = New System.Windows.Forms.Button()
        Me.Borrar = New System.Windows.Forms.Button()
        Me.enter = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.UI_FormInOut1 = New SYDENEX.UI_FormInOut(Me.components)
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.Button1)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button2)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button3)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button4)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button5)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button6)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button7)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button8)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button9)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button10)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button11)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button60)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button12)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button13)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button14)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button15)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button16)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button17)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button18)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button19)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button20)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button21)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button61)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button62)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel2)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button22)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button23)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button24)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button25)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button26)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button27)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button28)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button29)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button30)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button31)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button63)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel3)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button32)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button33)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button34)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button35)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button36)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button37)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button38)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button39)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button40)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button41)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button42)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button43)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button44)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button47)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label1)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button45)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label2)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button46)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button48)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button65)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button67)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 34)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Padding = New System.Windows.Forms.Padding(6)
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(636, 252)
        Me.FlowLayoutPanel1.TabIndex = 0
        Me.FlowLayoutPanel1.SetFlowBreak(Me.Button60, True)
        Me.FlowLayoutPanel1.SetFlowBreak(Me.Button62, True)
        Me.FlowLayoutPanel1.SetFlowBreak(Me.Button63, True)
        Me.FlowLayoutPanel1.SetFlowBreak(Me.Button42, True)
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(9, 9)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(46, 42)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "1"
        '
        'Button2
        '
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Location = New System.Drawing.Point(61, 9)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(46, 42)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "2"
        '
        'Button3
        '
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Location = New System.Drawing.Point(113, 9)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(46, 42)
        Me.Button3.TabIndex = 2
        Me.Button3.Text = "3"
        '
        'Button4
        '
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Location = New System.Drawing.Point(165, 9)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(46, 42)
        Me.Button4.TabIndex = 3
        Me.Button4.Text = "4"
        '
        'Button5
        '
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5.Location = New System.Drawing.Point(217, 9)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(46, 42)
        Me.Button5.TabIndex = 4
        Me.Button5.Text = "5"
        '
        'Button6
        '
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button6.Location = New System.Drawing.Point(269, 9)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(46, 42)
        Me.Button6.TabIndex = 5
        Me.Button6.Text = "6"
        '
        'Button7
        '
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button7.Location = New System.Drawing.Point(321, 9)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(46, 42)
        Me.Button7.TabIndex = 6
        Me.Button7.Text = "7"
        '
        'Button8
        '
        Me.Button8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button8.Location = New System.Drawing.Point(373, 9)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(46, 42)
        Me.Button8.TabIndex = 7
        Me.Button8.Text = "8"
        '
        'Button9
        '
        Me.Button9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button9.Location = New System.Drawing.Point(425, 9)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(46, 42)
        Me.Button9.TabIndex = 8
        Me.Button9.Text = "9"
        '
        'Button10
        '
        Me.Button10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button10.Location = New System.Drawing.Point(477, 9)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(46, 42)
        Me.Button10.TabIndex = 9
        Me.Button10.Text = "0"
        '
        'Button11
        '
        Me.Button11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button11.Location = New System.Drawing.Point(529, 9)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(46, 42)
        Me.Button11.TabIndex = 10
        Me.Button11.Text = "?"
        '
        'Button60
        '
        Me.Button60.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button60.Location = New System.Drawing.Point(581, 9)
        Me.Button60.Name = "Button60"
        Me.Button60.Size = New System.Drawing.Size(46, 42)
        Me.Button60.TabIndex = 11
        Me.Button60.Text = "¿"
        '
        'Button12
        '
        Me.Button12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button12.Location = New System.Drawing.Point(9, 57)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(46, 42)
        Me.Button12.TabIndex = 12
        Me.Button12.Text = "q"
        '
        'Button13
        '
        Me.Button13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button13.Location = New System.Drawing.Point(61, 57)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(46, 42)
        Me.Button13.TabIndex = 13
        Me.Button13.Text = "w"
        '
        'Button14
        '
        Me.Button14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button14.Location = New System.Drawing.Point(113, 57)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(46, 42)
        Me.Button14.TabIndex = 14
        Me.Button14.Text = "e"
        '
        'Button15
        '
        Me.Button15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button15.Location = New System.Drawing.Point(165, 57)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(46, 42)
        Me.Button15.TabIndex = 15
        Me.Button15.Text = "r"
        '
        'Button16
        '
        Me.Button16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button16.Location = New System.Drawing.Point(217, 57)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(46, 42)
        Me.Button16.TabIndex = 16
        Me.Button16.Text = "t"
        '
        'Button17
        '
        Me.Button17.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button17.Location = New System.Drawing.Point(269, 57)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(46, 42)
        Me.Button17.TabIndex = 17
        Me.Button17.Text = "y"
        '
        'Button18
        '
        Me.Button18.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button18.Location = New System.Drawing.Point(321, 57)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(46, 42)
        Me.Button18.TabIndex = 18
        Me.Button18.Text = "u"
        '
        'Button19
        '
        Me.Button19.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button19.Location = New System.Drawing.Point(373, 57)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(46, 42)
        Me.Button19.TabIndex = 19
        Me.Button19.Text = "i"
        '
        'Button20
        '
        Me.Button20.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button20.Location = New System.Drawing.Point(425, 57)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(46, 42)
        Me.Button20.TabIndex = 20
        Me.Button20.Text = "o"
        '
        'Button21
        '
        Me.Button21.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button21.Location = New System.Drawing.Point(477, 57)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(46, 42)
        Me.Button21.TabIndex = 21
        Me.Button21.Text = "p"
        '
        'Button61
        '
        Me.Button61.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button61.Location = New System.Drawing.Point(529, 57)
        Me.Button61.Name = "Button61"
        Me.Button61.Size = New System.Drawing.Size(46, 42)
        Me.Button61.TabIndex = 22
        Me.Button61.Text = "!"
        '
        'Button62
        '
        Me.Button62.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button62.Location = New System.Drawing.Point(581, 57)
        Me.Button62.Name = "Button62"
        Me.Button62.Size = New System.Drawing.Size(46, 42)
        Me.Button62.TabIndex = 23
        Me.Button62.Text = "¡"
        '
        'Panel2
        '
        Me.Panel2.Location = New System.Drawing.Point(9, 105)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(20, 42)
        Me.Panel2.TabIndex = 24
        '
        'Button22
        '
        Me.Button22.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button22.Location = New System.Drawing.Point(35, 105)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(46, 42)
        Me.Button22.TabIndex = 25
        Me.Button22.Text = "a"
        '
        'Button23
        '
        Me.Button23.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button23.Location = New System.Drawing.Point(87, 105)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(46, 42)
        Me.Button23.TabIndex = 26
        Me.Button23.Text = "s"
        '
        'Button24
        '
        Me.Button24.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button24.Location = New System.Drawing.Point(139, 105)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(46, 42)
        Me.Button24.TabIndex = 27
        Me.Button24.Text = "d"
        '
        'Button25
        '
        Me.Button25.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button25.Location = New System.Drawing.Point(191, 105)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(46, 42)
        Me.Button25.TabIndex = 28
        Me.Button25.Text = "f"
        '
        'Button26
        '
        Me.Button26.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button26.Location = New System.Drawing.Point(243, 105)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(46, 42)
        Me.Button26.TabIndex = 29
        Me.Button26.Text = "g"
        '
        'Button27
        '
        Me.Button27.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button27.Location = New System.Drawing.Point(295, 105)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(46, 42)
        Me.Button27.TabIndex = 30
        Me.Button27.Text = "h"
        '
        'Button28
        '
        Me.Button28.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button28.Location = New System.Drawing.Point(347, 105)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(46, 42)
        Me.Button28.TabIndex = 31
        Me.Button28.Text = "j"
        '
        'Button29
        '
        Me.Button29.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button29.Location = New System.Drawing.Point(399, 105)
        Me.Button29.Name = "Button29"
        Me.Button29.Size = New System.Drawing.Size(46, 42)
        Me.Button29.TabIndex = 32
        Me.Button29.Text = "k"
        '
        'Button30
        '
        Me.Button30.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button30.Location = New System.Drawing.Point(451, 105)
        Me.Button30.Name = "Button30"
        Me.Button30.Size = New System.Drawing.Size(46, 42)
        Me.Button30.TabIndex = 33
        Me.Button30.Text = "l"
        '
        'Button31
        '
        Me.Button31.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button31.Location = New System.Drawing.Point(503, 105)
        Me.Button31.Name = "Button31"
        Me.Button31.Size = New System.Drawing.Size(46, 42)
        Me.Button31.TabIndex = 34
        Me.Button31.Text = "ñ"
        '
        'Button63
        '
        Me.Button63.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button63.Location = New System.Drawing.Point(555, 105)
        Me.Button63.Name = "Button63"
        Me.Button63.Size = New System.Drawing.Size(46, 42)
        Me.Button63.TabIndex = 35
        Me.Button63.Text = "@"
        '
        'Panel3
        '
        Me.Panel3.Location = New System.Drawing.Point(9, 153)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(20, 42)
        Me.Panel3.TabIndex = 36
        '
        'Button32
        '
        Me.Button32.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button32.Location = New System.Drawing.Point(35, 153)
        Me.Button32.Name = "Button32"
        Me.Button32.Size = New System.Drawing.Size(72, 42)
        Me.Button32.TabIndex = 37
        Me.Button32.Text = "Mayús"
        '
        'Button33
        '
        Me.Button33.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button33.Location = New System.Drawing.Point(113, 153)
        Me.Button33.Name = "Button33"
        Me.Button33.Size = New System.Drawing.Size(46, 42)
        Me.Button33.TabIndex = 38
        Me.Button33.Text = "z"
        '
        'Button34
        '
        Me.Button34.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button34.Location = New System.Drawing.Point(165, 153)
        Me.Button34.Name = "Button34"
        Me.Button34.Size = New System.Drawing.Size(46, 42)
        Me.Button34.TabIndex = 39
        Me.Button34.Text = "x"
        '
        'Button35
        '
        Me.Button35.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button35.Location = New System.Drawing.Point(217, 153)
        Me.Button35.Name = "Button35"
        Me.Button35.Size = New System.Drawing.Size(46, 42)
        Me.Button35.TabIndex = 40
        Me.Button35.Text = "c"
        '
        'Button36
        '
        Me.Button36.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button36.Location = New System.Drawing.Point(269, 153)
        Me.Button36.Name = "Button36"
        Me.Button36.Size = New System.Drawing.Size(46, 42)
        Me.Button36.TabIndex = 41
        Me.Button36.Text = "v"
        '
        'Button37
        '
        Me.Button37.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button37.Location = New System.Drawing.Point(321, 153)
        Me.Button37.Name = "Button37"
        Me.Button37.Size = New System.Drawing.Size(46, 42)
        Me.Button37.TabIndex = 42
        Me.Button37.Text = "b"
        '
        'Button38
        '
        Me.Button38.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button38.Location = New System.Drawing.Point(373, 153)
        Me.Button38.Name = "Button38"
        Me.Button38.Size = New System.Drawing.Size(46, 42)
        Me.Button38.TabIndex = 43
        Me.Button38.Text = "n"
        '
        'Button39
        '
        Me.Button39.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button39.Location = New System.Drawing.Point(425, 153)
        Me.Button39.Name = "Button39"
        Me.Button39.Size = New System.Drawing.Size(46, 42)
        Me.Button39.TabIndex = 44
        Me.Button39.Text = "m"
        '
        'Button40
        '
        Me.Button40.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button40.Location = New System.Drawing.Point(477, 153)
        Me.Button40.Name = "Button40"
        Me.Button40.Size = New System.Drawing.Size(46, 42)
        Me.Button40.TabIndex = 45
        Me.Button40.Text = ","
        '
        'Button41
        '
        Me.Button41.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button41.Location = New System.Drawing.Point(529, 153)
        Me.Button41.Name = "Button41"
        Me.Button41.Size = New System.Drawing.Size(46, 42)
        Me.Button41.TabIndex = 46
        Me.Button41.Text = "."
        '
        'Button42
        '
        Me.Button42.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button42.Location = New System.Drawing.Point(581, 153)
        Me.Button42.Name = "Button42"
        Me.Button42.Size = New System.Drawing.Size(46, 42)
        Me.Button42.TabIndex = 47
        Me.Button42.Text = "-"
        '
        'Button43
        '
        Me.Button43.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button43.Location = New System.Drawing.Point(9, 201)
        Me.Button43.Name = "Button43"
        Me.Button43.Size = New System.Drawing.Size(46, 42)
        Me.Button43.TabIndex = 48
        Me.Button43.Text = "_"
        '
        'Button44
        '
        Me.Button44.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button44.Location = New System.Drawing.Point(61, 201)
        Me.Button44.Name = "Button44"
        Me.Button44.Size = New System.Drawing.Size(46, 42)
        Me.Button44.TabIndex = 49
        Me.Button44.Text = "/"
        '
        'Button47
        '
        Me.Button47.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button47.Location = New System.Drawing.Point(113, 201)
        Me.Button47.Name = "Button47"
        Me.Button47.Size = New System.Drawing.Size(46, 42)
        Me.Button47.TabIndex = 50
        Me.Button47.Text = ":"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(165, 201)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(20, 42)
        Me.Label1.TabIndex = 51
        '
        'Button45
        '
        Me.Button45.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button45.Location = New System.Drawing.Point(191, 201)
        Me.Button45.Name = "Button45"
        Me.Button45.Size = New System.Drawing.Size(202, 42)
        Me.Button45.TabIndex = 52
        Me.Button45.Text = " "
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(399, 201)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(20, 42)
        Me.Label2.TabIndex = 53
        '
        'Button46
        '
        Me.Button46.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button46.Location = New System.Drawing.Point(425, 201)
        Me.Button46.Name = "Button46"
        Me.Button46.Size = New System.Drawing.Size(46, 42)
        Me.Button46.TabIndex = 54
        Me.Button46.Text = ";"
        '
        'Button48
        '
        Me.Button48.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button48.Location = New System.Drawing.Point(477, 201)
        Me.Button48.Name = "Button48"
        Me.Button48.Size = New System.Drawing.Size(46, 42)
        Me.Button48.TabIndex = 55
        Me.Button48.Text = "("
        '
        'Button65
        '
        Me.Button65.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button65.Location = New System.Drawing.Point(529, 201)
        Me.Button65.Name = "Button65"
        Me.Button65.Size = New System.Drawing.Size(46, 42)
        Me.Button65.TabIndex = 56
        Me.Button65.Text = ")"
        '
        'Button67
        '
        Me.Button67.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button67.Location = New System.Drawing.Point(581, 201)
        Me.Button67.Name = "Button67"
        Me.Button67.Size = New System.Drawing.Size(46, 42)
        Me.Button67.TabIndex = 57
        Me.Button67.Text = "#"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Button56)
        Me.Panel4.Controls.Add(Me.Button57)
        Me.Panel4.Controls.Add(Me.Button58)
        Me.Panel4.Controls.Add(Me.Dividir)
        Me.Panel4.Controls.Add(Me.Button53)
        Me.Panel4.Controls.Add(Me.Button54)
        Me.Panel4.Controls.Add(Me.Button55)
        Me.Panel4.Controls.Add(Me.Multiplicar)
        Me.Panel4.Controls.Add(Me.Button50)
        Me.Panel4.Controls.Add(Me.Button51)
        Me.Panel4.Controls.Add(Me.Button52)
        Me.Panel4.Controls.Add(Me.Restar)
        Me.Panel4.Controls.Add(Me.Button49)
        Me.Panel4.Controls.Add(Me.Button59)
        Me.Panel4.Controls.Add(Me.Igual)
        Me.Panel4.Controls.Add(Me.Sumar)
        Me.Panel4.Controls.Add(Me.TXTResultado)
        Me.Panel4.Controls.Add(Me.PantallaSecundaria)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(0, 34)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(636, 252)
        Me.Panel4.TabIndex = 1
        '
        'PantallaSecundaria
        '
        Me.PantallaSecundaria.Location = New System.Drawing.Point(6, 6)
        Me.PantallaSecundaria.Name = "PantallaSecundaria"
        Me.PantallaSecundaria.Size = New System.Drawing.Size(624, 22)
        Me.PantallaSecundaria.TabIndex = 0
        Me.PantallaSecundaria.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TXTResultado
        '
        Me.TXTResultado.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXTResultado.Location = New System.Drawing.Point(6, 28)
        Me.TXTResultado.Name = "TXTResultado"
        Me.TXTResultado.Size = New System.Drawing.Size(624, 44)
        Me.TXTResultado.TabIndex = 1
        Me.TXTResultado.Text = "0"
        Me.TXTResultado.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button56
        '
        Me.Button56.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button56.Location = New System.Drawing.Point(6, 76)
        Me.Button56.Name = "Button56"
        Me.Button56.Size = New System.Drawing.Size(153, 42)
        Me.Button56.TabIndex = 2
        Me.Button56.Text = "7"
        '
        'Button57
        '
        Me.Button57.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button57.Location = New System.Drawing.Point(163, 76)
        Me.Button57.Name = "Button57"
        Me.Button57.Size = New System.Drawing.Size(153, 42)
        Me.Button57.TabIndex = 3
        Me.Button57.Text = "8"
        '
        'Button58
        '
        Me.Button58.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button58.Location = New System.Drawing.Point(320, 76)
        Me.Button58.Name = "Button58"
        Me.Button58.Size = New System.Drawing.Size(153, 42)
        Me.Button58.TabIndex = 4
        Me.Button58.Text = "9"
        '
        'Dividir
        '
        Me.Dividir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Dividir.Location = New System.Drawing.Point(477, 76)
        Me.Dividir.Name = "Dividir"
        Me.Dividir.Size = New System.Drawing.Size(153, 42)
        Me.Dividir.TabIndex = 5
        Me.Dividir.Text = "÷"
        '
        'Button53
        '
        Me.Button53.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button53.Location = New System.Drawing.Point(6, 122)
        Me.Button53.Name = "Button53"
        Me.Button53.Size = New System.Drawing.Size(153, 42)
        Me.Button53.TabIndex = 6
        Me.Button53.Text = "4"
        '
        'Button54
        '
        Me.Button54.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button54.Location = New System.Drawing.Point(163, 122)
        Me.Button54.Name = "Button54"
        Me.Button54.Size = New System.Drawing.Size(153, 42)
        Me.Button54.TabIndex = 7
        Me.Button54.Text = "5"
        '
        'Button55
        '
        Me.Button55.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button55.Location = New System.Drawing.Point(320, 122)
        Me.Button55.Name = "Button55"
        Me.Button55.Size = New System.Drawing.Size(153, 42)
        Me.Button55.TabIndex = 8
        Me.Button55.Text = "6"
        '
        'Multiplicar
        '
        Me.Multiplicar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Multiplicar.Location = New System.Drawing.Point(477, 122)
        Me.Multiplicar.Name = "Multiplicar"
        Me.Multiplicar.Size = New System.Drawing.Size(153, 42)
        Me.Multiplicar.TabIndex = 9
        Me.Multiplicar.Text = "×"
        '
        'Button50
        '
        Me.Button50.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button50.Location = New System.Drawing.Point(6, 168)
        Me.Button50.Name = "Button50"
        Me.Button50.Size = New System.Drawing.Size(153, 42)
        Me.Button50.TabIndex = 10
        Me.Button50.Text = "1"
        '
        'Button51
        '
        Me.Button51.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button51.Location = New System.Drawing.Point(163, 168)
        Me.Button51.Name = "Button51"
        Me.Button51.Size = New System.Drawing.Size(153, 42)
        Me.Button51.TabIndex = 11
        Me.Button51.Text = "2"
        '
        'Button52
        '
        Me.Button52.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button52.Location = New System.Drawing.Point(320, 168)
        Me.Button52.Name = "Button52"
        Me.Button52.Size = New System.Drawing.Size(153, 42)
        Me.Button52.TabIndex = 12
        Me.Button52.Text = "3"
        '
        'Restar
        '
        Me.Restar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Restar.Location = New System.Drawing.Point(477, 168)
        Me.Restar.Name = "Restar"
        Me.Restar.Size = New System.Drawing.Size(153, 42)
        Me.Restar.TabIndex = 13
        Me.Restar.Text = "-"
        '
        'Button49
        '
        Me.Button49.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button49.Location = New System.Drawing.Point(6, 214)
        Me.Button49.Name = "Button49"
        Me.Button49.Size = New System.Drawing.Size(153, 42)
        Me.Button49.TabIndex = 14
        Me.Button49.Text = "0"
        '
        'Button59
        '
        Me.Button59.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button59.Location = New System.Drawing.Point(163, 214)
        Me.Button59.Name = "Button59"
        Me.Button59.Size = New System.Drawing.Size(153, 42)
        Me.Button59.TabIndex = 15
        Me.Button59.Text = ","
        '
        'Igual
        '
        Me.Igual.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Igual.Location = New System.Drawing.Point(320, 214)
        Me.Igual.Name = "Igual"
        Me.Igual.Size = New System.Drawing.Size(153, 42)
        Me.Igual.TabIndex = 16
        Me.Igual.Text = "="
        '
        'Sumar
        '
        Me.Sumar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Sumar.Location = New System.Drawing.Point(477, 214)
        Me.Sumar.Name = "Sumar"
        Me.Sumar.Size = New System.Drawing.Size(153, 42)
        Me.Sumar.TabIndex = 17
        Me.Sumar.Text = "+"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Retroseso)
        Me.Panel1.Controls.Add(Me.Borrar)
        Me.Panel1.Controls.Add(Me.enter)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Location = New System.Drawing.Point(636, 34)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(100, 252)
        Me.Panel1.TabIndex = 2
        '
        'Retroseso
        '
        Me.Retroseso.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Retroseso.Location = New System.Drawing.Point(3, 9)
        Me.Retroseso.Name = "Retroseso"
        Me.Retroseso.Size = New System.Drawing.Size(88, 48)
        Me.Retroseso.TabIndex = 0
        Me.Retroseso.Text = "←"
        '
        'Borrar
        '
        Me.Borrar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Borrar.Location = New System.Drawing.Point(3, 63)
        Me.Borrar.Name = "Borrar"
        Me.Borrar.Size = New System.Drawing.Size(88, 48)
        Me.Borrar.TabIndex = 1
        Me.Borrar.Text = "Borrar"
        '
        'enter
        '
        Me.enter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.enter.Location = New System.Drawing.Point(3, 117)
        Me.enter.Name = "enter"
        Me.enter.Size = New System.Drawing.Size(88, 140)
        Me.enter.TabIndex = 2
        Me.enter.Text = "Enter"
        '
        'TextBox1
        '
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox1.Location = New System.Drawing.Point(0, 0)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(736, 34)
        Me.TextBox1.TabIndex = 3
        Me.TextBox1.TabStop = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'UI_FormInOut1
        '
        Me.UI_FormInOut1.Form = Me
        '
        'TecladoBasico
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(736, 286)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.TextBox1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TecladoBasico"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Teclado"
        Me.TopMost = True
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
