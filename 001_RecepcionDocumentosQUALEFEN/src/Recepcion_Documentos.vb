' Declares the Windows Forms controls and private state of a form for recording received
' documents. The controls include text boxes for a sender's identification, names and address, and
' grids with filters for searching senders and documents. There are also grid columns for assigned
' users, a file picker, and a progress panel with a bar and a timer.
Imports System.Data.SqlClient
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Security.Cryptography

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Recepcion_Documentos
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with Handles clauses on these controls receive their events, and
    ''' assigning a new control to one of these fields moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents direccion As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents ComboBoxTipoIdentificacion As ComboBox
    Friend WithEvents Label15 As Label
    Friend WithEvents nombre_completo As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Segundo_apellido As TextBox
    Friend WithEvents Label18 As Label
    Friend WithEvents Primer_apellido As TextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents Segundo_nombre As TextBox
    Friend WithEvents Label20 As Label
    Friend WithEvents Primer_Nombre As TextBox
    Friend WithEvents CancelarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DataGridViewBuscaRemitente As DataGridView
    Friend WithEvents ComboBoxBTipoIdentificacion As ComboBox
    Friend WithEvents ID_REMITENTE As DataGridViewTextBoxColumn
    Friend WithEvents TIPO_IDENTIFICACION As DataGridViewTextBoxColumn
    Friend WithEvents IDENTIFICACIO As DataGridViewTextBoxColumn
    Friend WithEvents Nombre_C As DataGridViewTextBoxColumn
    Friend WithEvents BNombre_remitente As TextBox
    Friend WithEvents Label21 As Label
    Friend WithEvents Ayuda_tipo_documento As ToolTip
    Friend WithEvents b_año As MaskedTextBox
    Friend WithEvents id_radicado As DataGridViewTextBoxColumn
    Friend WithEvents año As DataGridViewTextBoxColumn
    Friend WithEvents id_documento As DataGridViewTextBoxColumn
    Friend WithEvents Refe As DataGridViewTextBoxColumn
    Friend WithEvents remi As DataGridViewTextBoxColumn
    Friend WithEvents Objeto_b As DataGridViewTextBoxColumn
    Friend WithEvents LinkCancelar As LinkLabel
    Friend WithEvents Numero_folios As TextBox
    Friend WithEvents identificacion As TextBox
    Friend WithEvents BIdentificacion As TextBox
    Friend WithEvents Panel_progreso As Panel
    Friend WithEvents Label22 As Label
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents Timer_progreso As Timer
    Friend WithEvents Ruta As SYDENEX.UI_FileInput
    Friend WithEvents Fecha_documento As TextBox
    Friend WithEvents Referencia As TextBox
    ''' <summary>
    ''' A link column shows its cell values as clickable links, and clicks arrive through the grid's
    ''' CellContentClick event rather than through the column itself.
    ''' </summary>
    Friend WithEvents Codigo_asignado As DataGridViewLinkColumn
    Friend WithEvents Nombre_asignado As DataGridViewTextBoxColumn
    ''' <summary>
    ''' Cells in this check box column hold a value that the user can toggle directly in the grid.
    ''' </summary>
    Friend WithEvents Principal_asignado As DataGridViewCheckBoxColumn
    Friend WithEvents id_res_asignado As DataGridViewTextBoxColumn
    Friend WithEvents correo As DataGridViewTextBoxColumn
    Friend WithEvents Codigo_act As DataGridViewLinkColumn
    Friend WithEvents Funcionario As DataGridViewTextBoxColumn
    Friend WithEvents correo_a As DataGridViewTextBoxColumn

    ''' <summary>
    ''' None of these fields is initialized here, so the Integer fields start at 0 and the String
    ''' fields start at Nothing until code assigns them.
    ''' </summary>
    Private Nombre_modulo As String
    Private avance As Integer
    Private buscando As Integer
    Private buscando_remitente As Integer
    Private grabando_remitente As Integer
    Private editando As Integer
    Private nombre_archivo As String
    Private id_tramite_documento As Integer
    Private id_remitente_g As Integer
    ''' <summary>
    ''' The array is declared without bounds, so it is Nothing until it is created or sized with
    ''' ReDim, and reading its Length before then throws a NullReferenceException.
    ''' </summary>
    Private vector_usuarios_asignados() As Integer
    Private ayuda_t_documento As String
    Private foco_fecha_documento As Integer
End Class
