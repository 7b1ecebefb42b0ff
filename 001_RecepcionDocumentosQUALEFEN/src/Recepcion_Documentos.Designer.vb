Partial Class Recepcion_Documentos
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Recepcion_Documentos))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ArchivoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NuevoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BuscarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImprimirSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GrabarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CerrarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Buscar_Archivo = New System.Windows.Forms.OpenFileDialog()
        Me.salida = New System.Windows.Forms.TextBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.Datos_basicos = New System.Windows.Forms.TabPage()
        Me.Referencia = New System.Windows.Forms.TextBox()
        Me.Fecha_documento = New System.Windows.Forms.TextBox()
        Me.Ruta = New SYDENEX.UI_FileInput()
        Me.Numero_folios = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.CheckFechaVenci = New System.Windows.Forms.CheckBox()
        Me.anexo_fisicos = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Linkver = New System.Windows.Forms.LinkLabel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.fecha_vencimiento = New System.Windows.Forms.TextBox()
        Me.MonthFechaVencimiento = New System.Windows.Forms.MonthCalendar()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.MonthFechaDocumento = New System.Windows.Forms.MonthCalendar()
        Me.Objeto = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Medio_Recepcion = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TipoDocumento = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Remite = New System.Windows.Forms.TabPage()
        Me.SplitContainerRemitente = New System.Windows.Forms.SplitContainer()
        Me.identificacion = New System.Windows.Forms.TextBox()
        Me.dv = New System.Windows.Forms.TextBox()
        Me.correo_electronico = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.telefono = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.direccion = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ComboBoxTipoIdentificacion = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.nombre_completo = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Segundo_apellido = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Primer_apellido = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Segundo_nombre = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Primer_Nombre = New System.Windows.Forms.TextBox()
        Me.BIdentificacion = New System.Windows.Forms.TextBox()
        Me.BNombre_remitente = New System.Windows.Forms.TextBox()
        Me.ComboBoxBTipoIdentificacion = New System.Windows.Forms.ComboBox()
        Me.DataGridViewBuscaRemitente = New System.Windows.Forms.DataGridView()
        Me.ID_REMITENTE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TIPO_IDENTIFICACION = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IDENTIFICACIO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Nombre_C = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MenuStrip2 = New System.Windows.Forms.MenuStrip()
        Me.RemitenteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BuscarRToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModificarRToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GrabarRToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CancelarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.asignar = New System.Windows.Forms.TabPage()
        Me.data_asignados = New System.Windows.Forms.DataGridView()
        Me.Codigo_asignado = New System.Windows.Forms.DataGridViewLinkColumn()
        Me.Nombre_asignado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Principal_asignado = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.id_res_asignado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.correo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Busca_nombre = New System.Windows.Forms.TextBox()
        Me.Data_asignar = New System.Windows.Forms.DataGridView()
        Me.Codigo_act = New System.Windows.Forms.DataGridViewLinkColumn()
        Me.Funcionario = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.correo_a = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.LinkCancelar = New System.Windows.Forms.LinkLabel()
        Me.b_año = New System.Windows.Forms.MaskedTextBox()
        Me.b_radicado = New System.Windows.Forms.MaskedTextBox()
        Me.b_objeto = New System.Windows.Forms.TextBox()
        Me.b_remitente = New System.Windows.Forms.TextBox()
        Me.b_referencia = New System.Windows.Forms.TextBox()
        Me.DataBuscarRadicado = New System.Windows.Forms.DataGridView()
        Me.id_radicado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.año = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.id_documento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Refe = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.remi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Objeto_b = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel_progreso = New System.Windows.Forms.Panel()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.LabelRadicado = New System.Windows.Forms.Label()
        Me.logo_titulo = New System.Windows.Forms.PictureBox()
        Me.Ayuda_tipo_documento = New System.Windows.Forms.ToolTip(Me.components)
        Me.Timer_progreso = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TabControl.SuspendLayout()
        Me.Datos_basicos.SuspendLayout()
        Me.Remite.SuspendLayout()
        CType(Me.SplitContainerRemitente, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerRemitente.Panel1.SuspendLayout()
        Me.SplitContainerRemitente.Panel2.SuspendLayout()
        Me.SplitContainerRemitente.SuspendLayout()
        CType(Me.DataGridViewBuscaRemitente, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip2.SuspendLayout()
        Me.asignar.SuspendLayout()
        CType(Me.data_asignados, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Data_asignar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataBuscarRadicado, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_progreso.SuspendLayout()
        CType(Me.logo_titulo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(295, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(642, 96)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Recepcionar de Documentos"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MenuStrip1
        '
        Me.MenuStrip1.AllowMerge = False
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ArchivoToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(937, 24)
        Me.MenuStrip1.TabIndex = 4
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ArchivoToolStripMenuItem
        '
        Me.ArchivoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoToolStripMenuItem, Me.BuscarToolStripMenuItem, Me.ImprimirSToolStripMenuItem, Me.EditarToolStripMenuItem, Me.GrabarToolStripMenuItem, Me.CerrarToolStripMenuItem})
        Me.ArchivoToolStripMenuItem.Name = "ArchivoToolStripMenuItem"
        Me.ArchivoToolStripMenuItem.Size = New System.Drawing.Size(60, 20)
        Me.ArchivoToolStripMenuItem.Text = "Archivo"
        '
        'NuevoToolStripMenuItem
        '
        Me.NuevoToolStripMenuItem.Name = "NuevoToolStripMenuItem"
        Me.NuevoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.NuevoToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.NuevoToolStripMenuItem.Text = "Nuevo"
        '
        'BuscarToolStripMenuItem
        '
        Me.BuscarToolStripMenuItem.Name = "BuscarToolStripMenuItem"
        Me.BuscarToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.BuscarToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.BuscarToolStripMenuItem.Text = "Buscar"
        '
        'ImprimirSToolStripMenuItem
        '
        Me.ImprimirSToolStripMenuItem.Name = "ImprimirSToolStripMenuItem"
        Me.ImprimirSToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.ImprimirSToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.ImprimirSToolStripMenuItem.Text = "Imprimir"
        '
        'EditarToolStripMenuItem
        '
        Me.EditarToolStripMenuItem.Name = "EditarToolStripMenuItem"
        Me.EditarToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.EditarToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.EditarToolStripMenuItem.Text = "Editar"
        '
        'GrabarToolStripMenuItem
        '
        Me.GrabarToolStripMenuItem.Name = "GrabarToolStripMenuItem"
        Me.GrabarToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.G), System.Windows.Forms.Keys)
        Me.GrabarToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.GrabarToolStripMenuItem.Text = "Grabar"
        '
        'CerrarToolStripMenuItem
        '
        Me.CerrarToolStripMenuItem.Name = "CerrarToolStripMenuItem"
        Me.CerrarToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.CerrarToolStripMenuItem.Text = "Cerrar"
        '
        'salida
        '
        Me.salida.Location = New System.Drawing.Point(189, 27)
        Me.salida.Multiline = True
        Me.salida.Name = "salida"
        Me.salida.Size = New System.Drawing.Size(100, 20)
        Me.salida.TabIndex = 31
        Me.salida.Visible = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 188)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TabControl)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.LinkCancelar)
        Me.SplitContainer1.Panel2.Controls.Add(Me.b_año)
        Me.SplitContainer1.Panel2.Controls.Add(Me.b_radicado)
        Me.SplitContainer1.Panel2.Controls.Add(Me.b_objeto)
        Me.SplitContainer1.Panel2.Controls.Add(Me.b_remitente)
        Me.SplitContainer1.Panel2.Controls.Add(Me.b_referencia)
        Me.SplitContainer1.Panel2.Controls.Add(Me.DataBuscarRadicado)
        Me.SplitContainer1.Size = New System.Drawing.Size(925, 480)
        Me.SplitContainer1.SplitterDistance = 370
        Me.SplitContainer1.TabIndex = 32
        '
        'TabControl
        '
        Me.TabControl.Controls.Add(Me.Datos_basicos)
        Me.TabControl.Controls.Add(Me.Remite)
        Me.TabControl.Controls.Add(Me.asignar)
        Me.TabControl.Location = New System.Drawing.Point(8, 6)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(901, 345)
        Me.TabControl.TabIndex = 31
        '
        'Datos_basicos
        '
        Me.Datos_basicos.Controls.Add(Me.Referencia)
        Me.Datos_basicos.Controls.Add(Me.Fecha_documento)
        Me.Datos_basicos.Controls.Add(Me.Ruta)
        Me.Datos_basicos.Controls.Add(Me.Numero_folios)
        Me.Datos_basicos.Controls.Add(Me.Label21)
        Me.Datos_basicos.Controls.Add(Me.CheckFechaVenci)
        Me.Datos_basicos.Controls.Add(Me.anexo_fisicos)
        Me.Datos_basicos.Controls.Add(Me.Label11)
        Me.Datos_basicos.Controls.Add(Me.Linkver)
        Me.Datos_basicos.Controls.Add(Me.Label10)
        Me.Datos_basicos.Controls.Add(Me.fecha_vencimiento)
        Me.Datos_basicos.Controls.Add(Me.MonthFechaVencimiento)
        Me.Datos_basicos.Controls.Add(Me.Label9)
        Me.Datos_basicos.Controls.Add(Me.MonthFechaDocumento)
        Me.Datos_basicos.Controls.Add(Me.Objeto)
        Me.Datos_basicos.Controls.Add(Me.Label8)
        Me.Datos_basicos.Controls.Add(Me.Medio_Recepcion)
        Me.Datos_basicos.Controls.Add(Me.Label7)
        Me.Datos_basicos.Controls.Add(Me.Label6)
        Me.Datos_basicos.Controls.Add(Me.TipoDocumento)
        Me.Datos_basicos.Controls.Add(Me.Label3)
        Me.Datos_basicos.Controls.Add(Me.Label2)
        Me.Datos_basicos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Datos_basicos.Location = New System.Drawing.Point(4, 22)
        Me.Datos_basicos.Name = "Datos_basicos"
        Me.Datos_basicos.Padding = New System.Windows.Forms.Padding(3)
        Me.Datos_basicos.Size = New System.Drawing.Size(893, 319)
        Me.Datos_basicos.TabIndex = 0
        Me.Datos_basicos.Text = "Datos Basicos"
        Me.Datos_basicos.UseVisualStyleBackColor = True
        '
        'Referencia
        '
        Me.Referencia.Location = New System.Drawing.Point(512, 49)
        Me.Referencia.Name = "Referencia"
        Me.Referencia.Size = New System.Drawing.Size(329, 20)
        Me.Referencia.TabIndex = 32
        '
        'Fecha_documento
        '
        Me.Fecha_documento.Location = New System.Drawing.Point(161, 22)
        Me.Fecha_documento.Name = "Fecha_documento"
        Me.Fecha_documento.Size = New System.Drawing.Size(188, 20)
        Me.Fecha_documento.TabIndex = 28
        '
        'Ruta
        '
        Me.Ruta.BackColor = System.Drawing.Color.White
        Me.Ruta.FocusedColor = "#508ef5"
        Me.Ruta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Ruta.IsEnabled = True
        Me.Ruta.Location = New System.Drawing.Point(449, 244)
        Me.Ruta.MaxLength = 32767
        Me.Ruta.Name = "Ruta"
        Me.Ruta.Size = New System.Drawing.Size(402, 23)
        Me.Ruta.TabIndex = 51
        Me.Ruta.TextAlignment = System.Windows.Forms.HorizontalAlignment.Left
        Me.Ayuda_tipo_documento.SetToolTip(Me.Ruta, "Abrir Documento")
        Me.Ruta.UIFilter = "All Files (*.pdf)|*.pdf"
        Me.Ruta.UIFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Ruta.UIFontColor = "#999999"
        Me.Ruta.UIReadOnly = True
        Me.Ruta.UseSystemPasswordChar = False
        '
        'Numero_folios
        '
        Me.Numero_folios.Location = New System.Drawing.Point(773, 288)
        Me.Numero_folios.Name = "Numero_folios"
        Me.Numero_folios.Size = New System.Drawing.Size(100, 20)
        Me.Numero_folios.TabIndex = 42
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(772, 271)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(113, 13)
        Me.Label21.TabIndex = 50
        Me.Label21.Text = "Numero de Folios: "
        '
        'CheckFechaVenci
        '
        Me.CheckFechaVenci.AutoSize = True
        Me.CheckFechaVenci.Location = New System.Drawing.Point(145, 251)
        Me.CheckFechaVenci.Name = "CheckFechaVenci"
        Me.CheckFechaVenci.Size = New System.Drawing.Size(15, 14)
        Me.CheckFechaVenci.TabIndex = 38
        Me.CheckFechaVenci.UseVisualStyleBackColor = True
        '
        'anexo_fisicos
        '
        Me.anexo_fisicos.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.anexo_fisicos.Location = New System.Drawing.Point(161, 270)
        Me.anexo_fisicos.Multiline = True
        Me.anexo_fisicos.Name = "anexo_fisicos"
        Me.anexo_fisicos.Size = New System.Drawing.Size(605, 43)
        Me.anexo_fisicos.TabIndex = 41
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(6, 270)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(96, 13)
        Me.Label11.TabIndex = 49
        Me.Label11.Text = "Anexos Fiscos: "
        '
        'Linkver
        '
        Me.Linkver.AutoSize = True
        Me.Linkver.Location = New System.Drawing.Point(857, 250)
        Me.Linkver.Name = "Linkver"
        Me.Linkver.Size = New System.Drawing.Size(23, 13)
        Me.Linkver.TabIndex = 48
        Me.Linkver.TabStop = True
        Me.Linkver.Text = "Ver"
        Me.Linkver.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(351, 247)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(92, 13)
        Me.Label10.TabIndex = 46
        Me.Label10.Text = "Documento: (*)"
        '
        'fecha_vencimiento
        '
        Me.fecha_vencimiento.Location = New System.Drawing.Point(161, 247)
        Me.fecha_vencimiento.Name = "fecha_vencimiento"
        Me.fecha_vencimiento.ReadOnly = True
        Me.fecha_vencimiento.Size = New System.Drawing.Size(184, 20)
        Me.fecha_vencimiento.TabIndex = 39
        '
        'MonthFechaVencimiento
        '
        Me.MonthFechaVencimiento.Location = New System.Drawing.Point(160, 87)
        Me.MonthFechaVencimiento.Name = "MonthFechaVencimiento"
        Me.MonthFechaVencimiento.TabIndex = 45
        Me.MonthFechaVencimiento.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(6, 249)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(144, 13)
        Me.Label9.TabIndex = 43
        Me.Label9.Text = "Fecha del Vencimiento: "
        '
        'MonthFechaDocumento
        '
        Me.MonthFechaDocumento.Location = New System.Drawing.Point(160, 40)
        Me.MonthFechaDocumento.MaxSelectionCount = 1
        Me.MonthFechaDocumento.Name = "MonthFechaDocumento"
        Me.MonthFechaDocumento.TabIndex = 36
        Me.MonthFechaDocumento.TodayDate = New Date(2021, 6, 15, 0, 0, 0, 0)
        Me.MonthFechaDocumento.Visible = False
        '
        'Objeto
        '
        Me.Objeto.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Objeto.Location = New System.Drawing.Point(161, 75)
        Me.Objeto.Multiline = True
        Me.Objeto.Name = "Objeto"
        Me.Objeto.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Objeto.Size = New System.Drawing.Size(716, 163)
        Me.Objeto.TabIndex = 37
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(6, 78)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 13)
        Me.Label8.TabIndex = 41
        Me.Label8.Text = "Obejeto: (*)"
        '
        'Medio_Recepcion
        '
        Me.Medio_Recepcion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Medio_Recepcion.FormattingEnabled = True
        Me.Medio_Recepcion.Location = New System.Drawing.Point(161, 48)
        Me.Medio_Recepcion.Name = "Medio_Recepcion"
        Me.Medio_Recepcion.Size = New System.Drawing.Size(184, 21)
        Me.Medio_Recepcion.TabIndex = 31
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(6, 51)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(145, 13)
        Me.Label7.TabIndex = 39
        Me.Label7.Text = "Medio de Recepcion: (*)"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(354, 52)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(90, 13)
        Me.Label6.TabIndex = 37
        Me.Label6.Text = "Referencia: (*)"
        '
        'TipoDocumento
        '
        Me.TipoDocumento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TipoDocumento.FormattingEnabled = True
        Me.TipoDocumento.Location = New System.Drawing.Point(512, 22)
        Me.TipoDocumento.Name = "TipoDocumento"
        Me.TipoDocumento.Size = New System.Drawing.Size(329, 21)
        Me.TipoDocumento.TabIndex = 30
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(354, 25)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(139, 13)
        Me.Label3.TabIndex = 30
        Me.Label3.Text = "Tipo de Documento: (*)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(152, 13)
        Me.Label2.TabIndex = 28
        Me.Label2.Text = "Fecha del Documento: (*)"
        '
        'Remite
        '
        Me.Remite.Controls.Add(Me.SplitContainerRemitente)
        Me.Remite.Controls.Add(Me.MenuStrip2)
        Me.Remite.Location = New System.Drawing.Point(4, 22)
        Me.Remite.Name = "Remite"
        Me.Remite.Padding = New System.Windows.Forms.Padding(3)
        Me.Remite.Size = New System.Drawing.Size(893, 319)
        Me.Remite.TabIndex = 2
        Me.Remite.Text = "Remitente"
        Me.Remite.UseVisualStyleBackColor = True
        '
        'SplitContainerRemitente
        '
        Me.SplitContainerRemitente.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerRemitente.Location = New System.Drawing.Point(3, 27)
        Me.SplitContainerRemitente.Name = "SplitContainerRemitente"
        Me.SplitContainerRemitente.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerRemitente.Panel1
        '
        Me.SplitContainerRemitente.Panel1.Controls.Add(Me.identificacion)
        Me.SplitContainerRemitente.Panel1.Controls.Add(Me.dv)
        Me.SplitContainerRemitente.Panel1.Controls.Add(Me.correo_electronico)
        Me.SplitContainerRemitente.Panel1.Controls.Add(Me.Label13)
        Me.SplitContainerRemitente.Panel1.Controls.Add(Me.telefono)
        Me.SplitContainerRemitente.Panel1.Controls.Add(Me.Label12)
        Me.SplitContainerRemitente.Panel1.Controls.Add(Me.direccion)
        Me.SplitContainerRemitente.Panel1.Controls.Add(Me.Label4)
        Me.SplitContainerRemitente.Panel1.Controls.Add(Me.Label5)
        Me.SplitContainerRemitente.Panel1.Controls.Add(Me.Label14)
        Me.SplitContainerRemitente.Panel1.Controls.Add(Me.ComboBoxTipoIdentificacion)
        Me.SplitContainerRemitente.Panel1.Controls.Add(Me.Label15)
        Me.SplitContainerRemitente.Panel1.Controls.Add(Me.nombre_completo)
        Me.SplitContainerRemitente.Panel1.Controls.Add(Me.Label16)
        Me.SplitContainerRemitente.Panel1.Controls.Add(Me.Label17)
        Me.SplitContainerRemitente.Panel1.Controls.Add(Me.Segundo_apellido)
        Me.SplitContainerRemitente.Panel1.Controls.Add(Me.Label18)
        Me.SplitContainerRemitente.Panel1.Controls.Add(Me.Primer_apellido)
        Me.SplitContainerRemitente.Panel1.Controls.Add(Me.Label19)
        Me.SplitContainerRemitente.Panel1.Controls.Add(Me.Segundo_nombre)
        Me.SplitContainerRemitente.Panel1.Controls.Add(Me.Label20)
        Me.SplitContainerRemitente.Panel1.Controls.Add(Me.Primer_Nombre)
        '
        'SplitContainerRemitente.Panel2
        '
        Me.SplitContainerRemitente.Panel2.Controls.Add(Me.BIdentificacion)
        Me.SplitContainerRemitente.Panel2.Controls.Add(Me.BNombre_remitente)
        Me.SplitContainerRemitente.Panel2.Controls.Add(Me.ComboBoxBTipoIdentificacion)
        Me.SplitContainerRemitente.Panel2.Controls.Add(Me.DataGridViewBuscaRemitente)
        Me.SplitContainerRemitente.Size = New System.Drawing.Size(887, 289)
        Me.SplitContainerRemitente.SplitterDistance = 260
        Me.SplitContainerRemitente.TabIndex = 1
        '
        'identificacion
        '
        Me.identificacion.Location = New System.Drawing.Point(281, 60)
        Me.identificacion.Name = "identificacion"
        Me.identificacion.Size = New System.Drawing.Size(165, 20)
        Me.identificacion.TabIndex = 83
        '
        'dv
        '
        Me.dv.Location = New System.Drawing.Point(470, 59)
        Me.dv.Name = "dv"
        Me.dv.ReadOnly = True
        Me.dv.Size = New System.Drawing.Size(32, 20)
        Me.dv.TabIndex = 84
        '
        'correo_electronico
        '
        Me.correo_electronico.CharacterCasing = System.Windows.Forms.CharacterCasing.Lower
        Me.correo_electronico.Location = New System.Drawing.Point(281, 213)
        Me.correo_electronico.Name = "correo_electronico"
        Me.correo_electronico.Size = New System.Drawing.Size(483, 20)
        Me.correo_electronico.TabIndex = 92
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(123, 216)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(112, 13)
        Me.Label13.TabIndex = 103
        Me.Label13.Text = "Correo Electronico"
        '
        'telefono
        '
        Me.telefono.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.telefono.Location = New System.Drawing.Point(281, 187)
        Me.telefono.Name = "telefono"
        Me.telefono.Size = New System.Drawing.Size(483, 20)
        Me.telefono.TabIndex = 91
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(123, 190)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(57, 13)
        Me.Label12.TabIndex = 102
        Me.Label12.Text = "Telefono"
        '
        'direccion
        '
        Me.direccion.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.direccion.Location = New System.Drawing.Point(281, 161)
        Me.direccion.Name = "direccion"
        Me.direccion.Size = New System.Drawing.Size(483, 20)
        Me.direccion.TabIndex = 90
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(123, 164)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(61, 13)
        Me.Label4.TabIndex = 101
        Me.Label4.Text = "Direccion"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(453, 62)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(11, 13)
        Me.Label5.TabIndex = 100
        Me.Label5.Text = "-"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(123, 62)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(101, 13)
        Me.Label14.TabIndex = 99
        Me.Label14.Text = "Identificacion (*)"
        '
        'ComboBoxTipoIdentificacion
        '
        Me.ComboBoxTipoIdentificacion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxTipoIdentificacion.FormattingEnabled = True
        Me.ComboBoxTipoIdentificacion.Items.AddRange(New Object() {"[Seleccione]", "CC", "CE", "NIT", "OTROS", "TI"})
        Me.ComboBoxTipoIdentificacion.Location = New System.Drawing.Point(281, 32)
        Me.ComboBoxTipoIdentificacion.Name = "ComboBoxTipoIdentificacion"
        Me.ComboBoxTipoIdentificacion.Size = New System.Drawing.Size(165, 21)
        Me.ComboBoxTipoIdentificacion.Sorted = True
        Me.ComboBoxTipoIdentificacion.TabIndex = 82
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(123, 36)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(148, 13)
        Me.Label15.TabIndex = 98
        Me.Label15.Text = "Tipo de Identificacion (*)"
        '
        'nombre_completo
        '
        Me.nombre_completo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.nombre_completo.Location = New System.Drawing.Point(281, 135)
        Me.nombre_completo.Name = "nombre_completo"
        Me.nombre_completo.Size = New System.Drawing.Size(483, 20)
        Me.nombre_completo.TabIndex = 89
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(123, 138)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(106, 13)
        Me.Label16.TabIndex = 97
        Me.Label16.Text = "Nombre Completo"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(123, 88)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(106, 13)
        Me.Label17.TabIndex = 93
        Me.Label17.Text = "Primer Nombre (*)"
        '
        'Segundo_apellido
        '
        Me.Segundo_apellido.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Segundo_apellido.Location = New System.Drawing.Point(570, 111)
        Me.Segundo_apellido.Name = "Segundo_apellido"
        Me.Segundo_apellido.Size = New System.Drawing.Size(194, 20)
        Me.Segundo_apellido.TabIndex = 88
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(453, 112)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(106, 13)
        Me.Label18.TabIndex = 96
        Me.Label18.Text = "Segundo Apellido"
        '
        'Primer_apellido
        '
        Me.Primer_apellido.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Primer_apellido.Location = New System.Drawing.Point(281, 111)
        Me.Primer_apellido.Name = "Primer_apellido"
        Me.Primer_apellido.Size = New System.Drawing.Size(165, 20)
        Me.Primer_apellido.TabIndex = 87
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(123, 114)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(108, 13)
        Me.Label19.TabIndex = 95
        Me.Label19.Text = "Primer Apellido (*)"
        '
        'Segundo_nombre
        '
        Me.Segundo_nombre.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Segundo_nombre.Location = New System.Drawing.Point(570, 85)
        Me.Segundo_nombre.Name = "Segundo_nombre"
        Me.Segundo_nombre.Size = New System.Drawing.Size(194, 20)
        Me.Segundo_nombre.TabIndex = 86
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(453, 85)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(104, 13)
        Me.Label20.TabIndex = 94
        Me.Label20.Text = "Segundo Nombre"
        '
        'Primer_Nombre
        '
        Me.Primer_Nombre.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Primer_Nombre.Enabled = False
        Me.Primer_Nombre.Location = New System.Drawing.Point(281, 85)
        Me.Primer_Nombre.Name = "Primer_Nombre"
        Me.Primer_Nombre.Size = New System.Drawing.Size(165, 20)
        Me.Primer_Nombre.TabIndex = 85
        '
        'BIdentificacion
        '
        Me.BIdentificacion.Location = New System.Drawing.Point(186, 7)
        Me.BIdentificacion.Name = "BIdentificacion"
        Me.BIdentificacion.Size = New System.Drawing.Size(146, 20)
        Me.BIdentificacion.TabIndex = 84
        '
        'BNombre_remitente
        '
        Me.BNombre_remitente.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.BNombre_remitente.Location = New System.Drawing.Point(338, 8)
        Me.BNombre_remitente.Name = "BNombre_remitente"
        Me.BNombre_remitente.Size = New System.Drawing.Size(476, 20)
        Me.BNombre_remitente.TabIndex = 85
        '
        'ComboBoxBTipoIdentificacion
        '
        Me.ComboBoxBTipoIdentificacion.FormattingEnabled = True
        Me.ComboBoxBTipoIdentificacion.Items.AddRange(New Object() {"[Todos]", "CC", "CE", "NIT", "TI"})
        Me.ComboBoxBTipoIdentificacion.Location = New System.Drawing.Point(118, 8)
        Me.ComboBoxBTipoIdentificacion.Name = "ComboBoxBTipoIdentificacion"
        Me.ComboBoxBTipoIdentificacion.Size = New System.Drawing.Size(61, 21)
        Me.ComboBoxBTipoIdentificacion.Sorted = True
        Me.ComboBoxBTipoIdentificacion.TabIndex = 83
        '
        'DataGridViewBuscaRemitente
        '
        Me.DataGridViewBuscaRemitente.AllowUserToAddRows = False
        Me.DataGridViewBuscaRemitente.AllowUserToDeleteRows = False
        Me.DataGridViewBuscaRemitente.AllowUserToOrderColumns = True
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewBuscaRemitente.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewBuscaRemitente.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewBuscaRemitente.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ID_REMITENTE, Me.TIPO_IDENTIFICACION, Me.IDENTIFICACIO, Me.Nombre_C})
        Me.DataGridViewBuscaRemitente.Location = New System.Drawing.Point(72, 32)
        Me.DataGridViewBuscaRemitente.Name = "DataGridViewBuscaRemitente"
        Me.DataGridViewBuscaRemitente.ReadOnly = True
        Me.DataGridViewBuscaRemitente.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DataGridViewBuscaRemitente.Size = New System.Drawing.Size(742, 254)
        Me.DataGridViewBuscaRemitente.TabIndex = 0
        '
        'ID_REMITENTE
        '
        Me.ID_REMITENTE.HeaderText = "ID_REMITE"
        Me.ID_REMITENTE.Name = "ID_REMITENTE"
        Me.ID_REMITENTE.ReadOnly = True
        Me.ID_REMITENTE.Visible = False
        '
        'TIPO_IDENTIFICACION
        '
        Me.TIPO_IDENTIFICACION.HeaderText = ""
        Me.TIPO_IDENTIFICACION.Name = "TIPO_IDENTIFICACION"
        Me.TIPO_IDENTIFICACION.ReadOnly = True
        Me.TIPO_IDENTIFICACION.Width = 70
        '
        'IDENTIFICACIO
        '
        Me.IDENTIFICACIO.HeaderText = "Identificacion"
        Me.IDENTIFICACIO.Name = "IDENTIFICACIO"
        Me.IDENTIFICACIO.ReadOnly = True
        Me.IDENTIFICACIO.Width = 150
        '
        'Nombre_C
        '
        Me.Nombre_C.HeaderText = "Nombre_completo"
        Me.Nombre_C.Name = "Nombre_C"
        Me.Nombre_C.ReadOnly = True
        Me.Nombre_C.Width = 500
        '
        'MenuStrip2
        '
        Me.MenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RemitenteToolStripMenuItem})
        Me.MenuStrip2.Location = New System.Drawing.Point(3, 3)
        Me.MenuStrip2.Name = "MenuStrip2"
        Me.MenuStrip2.Size = New System.Drawing.Size(887, 24)
        Me.MenuStrip2.TabIndex = 0
        Me.MenuStrip2.Text = "MenuStrip2"
        '
        'RemitenteToolStripMenuItem
        '
        Me.RemitenteToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BuscarRToolStripMenuItem, Me.ModificarRToolStripMenuItem, Me.GrabarRToolStripMenuItem, Me.CancelarToolStripMenuItem})
        Me.RemitenteToolStripMenuItem.MergeAction = System.Windows.Forms.MergeAction.MatchOnly
        Me.RemitenteToolStripMenuItem.Name = "RemitenteToolStripMenuItem"
        Me.RemitenteToolStripMenuItem.Size = New System.Drawing.Size(73, 20)
        Me.RemitenteToolStripMenuItem.Text = "Remitente"
        '
        'BuscarRToolStripMenuItem
        '
        Me.BuscarRToolStripMenuItem.MergeAction = System.Windows.Forms.MergeAction.MatchOnly
        Me.BuscarRToolStripMenuItem.Name = "BuscarRToolStripMenuItem"
        Me.BuscarRToolStripMenuItem.Size = New System.Drawing.Size(125, 22)
        Me.BuscarRToolStripMenuItem.Text = "Buscar"
        '
        'ModificarRToolStripMenuItem
        '
        Me.ModificarRToolStripMenuItem.MergeAction = System.Windows.Forms.MergeAction.MatchOnly
        Me.ModificarRToolStripMenuItem.Name = "ModificarRToolStripMenuItem"
        Me.ModificarRToolStripMenuItem.Size = New System.Drawing.Size(125, 22)
        Me.ModificarRToolStripMenuItem.Text = "Modificar"
        '
        'GrabarRToolStripMenuItem
        '
        Me.GrabarRToolStripMenuItem.Name = "GrabarRToolStripMenuItem"
        Me.GrabarRToolStripMenuItem.Size = New System.Drawing.Size(125, 22)
        Me.GrabarRToolStripMenuItem.Text = "Grabar"
        '
        'CancelarToolStripMenuItem
        '
        Me.CancelarToolStripMenuItem.Name = "CancelarToolStripMenuItem"
        Me.CancelarToolStripMenuItem.Size = New System.Drawing.Size(125, 22)
        Me.CancelarToolStripMenuItem.Text = "Cancelar"
        '
        'asignar
        '
        Me.asignar.Controls.Add(Me.data_asignados)
        Me.asignar.Controls.Add(Me.Busca_nombre)
        Me.asignar.Controls.Add(Me.Data_asignar)
        Me.asignar.Controls.Add(Me.PictureBox1)
        Me.asignar.Location = New System.Drawing.Point(4, 22)
        Me.asignar.Name = "asignar"
        Me.asignar.Padding = New System.Windows.Forms.Padding(3)
        Me.asignar.Size = New System.Drawing.Size(893, 319)
        Me.asignar.TabIndex = 1
        Me.asignar.Text = "Asignar a:(*)"
        Me.asignar.UseVisualStyleBackColor = True
        '
        'data_asignados
        '
        Me.data_asignados.AllowUserToAddRows = False
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.data_asignados.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.data_asignados.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.data_asignados.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Codigo_asignado, Me.Nombre_asignado, Me.Principal_asignado, Me.id_res_asignado, Me.correo})
        Me.data_asignados.Location = New System.Drawing.Point(430, 33)
        Me.data_asignados.MultiSelect = False
        Me.data_asignados.Name = "data_asignados"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.data_asignados.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.data_asignados.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.data_asignados.Size = New System.Drawing.Size(450, 280)
        Me.data_asignados.TabIndex = 33
        '
        'Codigo_asignado
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.Codigo_asignado.DefaultCellStyle = DataGridViewCellStyle4
        Me.Codigo_asignado.HeaderText = "Codigo"
        Me.Codigo_asignado.Name = "Codigo_asignado"
        Me.Codigo_asignado.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Codigo_asignado.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Codigo_asignado.Visible = False
        Me.Codigo_asignado.Width = 50
        '
        'Nombre_asignado
        '
        Me.Nombre_asignado.HeaderText = "Nombre"
        Me.Nombre_asignado.Name = "Nombre_asignado"
        Me.Nombre_asignado.ReadOnly = True
        Me.Nombre_asignado.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Nombre_asignado.Width = 340
        '
        'Principal_asignado
        '
        Me.Principal_asignado.HeaderText = "Principal"
        Me.Principal_asignado.Name = "Principal_asignado"
        Me.Principal_asignado.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Principal_asignado.Width = 70
        '
        'id_res_asignado
        '
        Me.id_res_asignado.HeaderText = "id_res_asignado"
        Me.id_res_asignado.Name = "id_res_asignado"
        Me.id_res_asignado.Visible = False
        '
        'correo
        '
        Me.correo.HeaderText = "correo"
        Me.correo.Name = "correo"
        Me.correo.Visible = False
        '
        'Busca_nombre
        '
        Me.Busca_nombre.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Busca_nombre.Location = New System.Drawing.Point(48, 6)
        Me.Busca_nombre.Name = "Busca_nombre"
        Me.Busca_nombre.Size = New System.Drawing.Size(348, 20)
        Me.Busca_nombre.TabIndex = 32
        '
        'Data_asignar
        '
        Me.Data_asignar.AllowUserToAddRows = False
        Me.Data_asignar.AllowUserToDeleteRows = False
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Data_asignar.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.Data_asignar.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Data_asignar.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Codigo_act, Me.Funcionario, Me.correo_a})
        Me.Data_asignar.Location = New System.Drawing.Point(6, 33)
        Me.Data_asignar.MultiSelect = False
        Me.Data_asignar.Name = "Data_asignar"
        Me.Data_asignar.ReadOnly = True
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Data_asignar.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.Data_asignar.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Data_asignar.Size = New System.Drawing.Size(390, 280)
        Me.Data_asignar.TabIndex = 30
        '
        'Codigo_act
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.Codigo_act.DefaultCellStyle = DataGridViewCellStyle7
        Me.Codigo_act.HeaderText = "Codigo"
        Me.Codigo_act.Name = "Codigo_act"
        Me.Codigo_act.ReadOnly = True
        Me.Codigo_act.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Codigo_act.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Codigo_act.Visible = False
        Me.Codigo_act.Width = 50
        '
        'Funcionario
        '
        Me.Funcionario.HeaderText = "Nombre"
        Me.Funcionario.Name = "Funcionario"
        Me.Funcionario.ReadOnly = True
        Me.Funcionario.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Funcionario.Width = 350
        '
        'correo_a
        '
        Me.correo_a.HeaderText = "correo_a"
        Me.correo_a.Name = "correo_a"
        Me.correo_a.ReadOnly = True
        Me.correo_a.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.Flecha
        Me.PictureBox1.Location = New System.Drawing.Point(390, 163)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(42, 27)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 34
        Me.PictureBox1.TabStop = False
        '
        'LinkCancelar
        '
        Me.LinkCancelar.AutoSize = True
        Me.LinkCancelar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkCancelar.Location = New System.Drawing.Point(434, 347)
        Me.LinkCancelar.Name = "LinkCancelar"
        Me.LinkCancelar.Size = New System.Drawing.Size(57, 13)
        Me.LinkCancelar.TabIndex = 12
        Me.LinkCancelar.TabStop = True
        Me.LinkCancelar.Text = "Cancelar"
        '
        'b_año
        '
        Me.b_año.Location = New System.Drawing.Point(53, 15)
        Me.b_año.Mask = "9999"
        Me.b_año.Name = "b_año"
        Me.b_año.Size = New System.Drawing.Size(35, 20)
        Me.b_año.TabIndex = 7
        Me.b_año.ValidatingType = GetType(Integer)
        '
        'b_radicado
        '
        Me.b_radicado.Location = New System.Drawing.Point(97, 15)
        Me.b_radicado.Mask = "99999"
        Me.b_radicado.Name = "b_radicado"
        Me.b_radicado.Size = New System.Drawing.Size(59, 20)
        Me.b_radicado.TabIndex = 8
        Me.b_radicado.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.b_radicado.ValidatingType = GetType(Integer)
        '
        'b_objeto
        '
        Me.b_objeto.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.b_objeto.Location = New System.Drawing.Point(544, 15)
        Me.b_objeto.Name = "b_objeto"
        Me.b_objeto.Size = New System.Drawing.Size(370, 20)
        Me.b_objeto.TabIndex = 11
        '
        'b_remitente
        '
        Me.b_remitente.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.b_remitente.Location = New System.Drawing.Point(292, 15)
        Me.b_remitente.Name = "b_remitente"
        Me.b_remitente.Size = New System.Drawing.Size(245, 20)
        Me.b_remitente.TabIndex = 10
        '
        'b_referencia
        '
        Me.b_referencia.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.b_referencia.Location = New System.Drawing.Point(163, 15)
        Me.b_referencia.Name = "b_referencia"
        Me.b_referencia.Size = New System.Drawing.Size(120, 20)
        Me.b_referencia.TabIndex = 9
        '
        'DataBuscarRadicado
        '
        Me.DataBuscarRadicado.AllowUserToAddRows = False
        Me.DataBuscarRadicado.AllowUserToDeleteRows = False
        Me.DataBuscarRadicado.AllowUserToOrderColumns = True
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataBuscarRadicado.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.DataBuscarRadicado.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataBuscarRadicado.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.id_radicado, Me.año, Me.id_documento, Me.Refe, Me.remi, Me.Objeto_b})
        Me.DataBuscarRadicado.Location = New System.Drawing.Point(8, 41)
        Me.DataBuscarRadicado.Name = "DataBuscarRadicado"
        Me.DataBuscarRadicado.ReadOnly = True
        Me.DataBuscarRadicado.Size = New System.Drawing.Size(913, 302)
        Me.DataBuscarRadicado.TabIndex = 6
        '
        'id_radicado
        '
        Me.id_radicado.HeaderText = "id_rad"
        Me.id_radicado.Name = "id_radicado"
        Me.id_radicado.ReadOnly = True
        Me.id_radicado.Visible = False
        '
        'año
        '
        Me.año.HeaderText = "año"
        Me.año.Name = "año"
        Me.año.ReadOnly = True
        Me.año.Width = 40
        '
        'id_documento
        '
        Me.id_documento.HeaderText = "Radicado"
        Me.id_documento.Name = "id_documento"
        Me.id_documento.ReadOnly = True
        Me.id_documento.Width = 70
        '
        'Refe
        '
        Me.Refe.HeaderText = "Referencia"
        Me.Refe.Name = "Refe"
        Me.Refe.ReadOnly = True
        Me.Refe.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Refe.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Refe.Width = 130
        '
        'remi
        '
        Me.remi.HeaderText = "Remitente"
        Me.remi.Name = "remi"
        Me.remi.ReadOnly = True
        Me.remi.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.remi.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.remi.Width = 250
        '
        'Objeto_b
        '
        Me.Objeto_b.HeaderText = "Obejeto"
        Me.Objeto_b.Name = "Objeto_b"
        Me.Objeto_b.ReadOnly = True
        Me.Objeto_b.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Objeto_b.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Objeto_b.Width = 380
        '
        'Panel_progreso
        '
        Me.Panel_progreso.BackColor = System.Drawing.Color.Transparent
        Me.Panel_progreso.Controls.Add(Me.Label22)
        Me.Panel_progreso.Controls.Add(Me.ProgressBar1)
        Me.Panel_progreso.Location = New System.Drawing.Point(328, 284)
        Me.Panel_progreso.Name = "Panel_progreso"
        Me.Panel_progreso.Size = New System.Drawing.Size(236, 75)
        Me.Panel_progreso.TabIndex = 34
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(37, 15)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(153, 13)
        Me.Label22.TabIndex = 1
        Me.Label22.Text = "Un Momento Por Favor...."
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(4, 37)
        Me.ProgressBar1.MarqueeAnimationSpeed = 10
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(229, 23)
        Me.ProgressBar1.Step = 100
        Me.ProgressBar1.TabIndex = 0
        '
        'LabelRadicado
        '
        Me.LabelRadicado.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelRadicado.ForeColor = System.Drawing.Color.White
        Me.LabelRadicado.Location = New System.Drawing.Point(567, 118)
        Me.LabelRadicado.Name = "LabelRadicado"
        Me.LabelRadicado.Size = New System.Drawing.Size(370, 33)
        Me.LabelRadicado.TabIndex = 33
        Me.LabelRadicado.Text = "LabelRadicado"
        Me.LabelRadicado.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'logo_titulo
        '
        Me.logo_titulo.Image = My.Resources.Resources.Titulo_formularios
        Me.logo_titulo.Location = New System.Drawing.Point(0, 27)
        Me.logo_titulo.Name = "logo_titulo"
        Me.logo_titulo.Size = New System.Drawing.Size(937, 155)
        Me.logo_titulo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.logo_titulo.TabIndex = 12
        Me.logo_titulo.TabStop = False
        '
        'Timer_progreso
        '
        Me.Timer_progreso.Enabled = True
        '
        'Recepcion_Documentos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(937, 555)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.LabelRadicado)
        Me.Controls.Add(Me.Panel_progreso)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.salida)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.logo_titulo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "Recepcion_Documentos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Recepcion de Documentos"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.TabControl.ResumeLayout(False)
        Me.Datos_basicos.ResumeLayout(False)
        Me.Datos_basicos.PerformLayout()
        Me.Remite.ResumeLayout(False)
        Me.Remite.PerformLayout()
        Me.SplitContainerRemitente.Panel1.ResumeLayout(False)
        Me.SplitContainerRemitente.Panel1.PerformLayout()
        Me.SplitContainerRemitente.Panel2.ResumeLayout(False)
        Me.SplitContainerRemitente.Panel2.PerformLayout()
        CType(Me.SplitContainerRemitente, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerRemitente.ResumeLayout(False)
        CType(Me.DataGridViewBuscaRemitente, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip2.ResumeLayout(False)
        Me.MenuStrip2.PerformLayout()
        Me.asignar.ResumeLayout(False)
        Me.asignar.PerformLayout()
        CType(Me.data_asignados, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Data_asignar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataBuscarRadicado, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_progreso.ResumeLayout(False)
        Me.Panel_progreso.PerformLayout()
        CType(Me.logo_titulo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
