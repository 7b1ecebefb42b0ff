' Windows Forms designer partial class for a form that holds a flow layout panel, several panels,
' a large set of buttons, labels, a text box, a timer and a SYDENEX.UI_FormInOut component, plus
' private and public state fields kept beside them. Dispose releases the designer's component
' container before handing off to the base Form disposal.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class TecladoBasico
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base Form disposal still runs even if disposing the component
        ' container throws.
        Try
            ' Components are released only on an explicit Dispose call (disposing True), not
            ' during finalization. The Nothing check covers a form whose designer never created a
            ' container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Base disposal runs last so the form's own handle and child controls are torn down
            ' after the components it owns.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets event handlers bind to this control through Handles clauses, and reassigning
    ''' the field moves those bindings to the new instance.
    ''' </summary>
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents Button19 As System.Windows.Forms.Button
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents Button21 As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Button22 As System.Windows.Forms.Button
    Friend WithEvents Button23 As System.Windows.Forms.Button
    Friend WithEvents Button24 As System.Windows.Forms.Button
    Friend WithEvents Button25 As System.Windows.Forms.Button
    Friend WithEvents Button26 As System.Windows.Forms.Button
    Friend WithEvents Button27 As System.Windows.Forms.Button
    Friend WithEvents Button28 As System.Windows.Forms.Button
    Friend WithEvents Button29 As System.Windows.Forms.Button
    Friend WithEvents Button30 As System.Windows.Forms.Button
    Friend WithEvents Button31 As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Button32 As System.Windows.Forms.Button
    Friend WithEvents enter As System.Windows.Forms.Button
    Friend WithEvents Button33 As System.Windows.Forms.Button
    Friend WithEvents Button34 As System.Windows.Forms.Button
    Friend WithEvents Button35 As System.Windows.Forms.Button
    Friend WithEvents Button36 As System.Windows.Forms.Button
    Friend WithEvents Button37 As System.Windows.Forms.Button
    Friend WithEvents Button38 As System.Windows.Forms.Button
    Friend WithEvents Button39 As System.Windows.Forms.Button
    Friend WithEvents Button40 As System.Windows.Forms.Button
    Friend WithEvents Button41 As System.Windows.Forms.Button
    Friend WithEvents Button42 As System.Windows.Forms.Button
    Friend WithEvents Button43 As System.Windows.Forms.Button
    Friend WithEvents Button44 As System.Windows.Forms.Button
    Friend WithEvents Button47 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button45 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button65 As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Button46 As System.Windows.Forms.Button
    Friend WithEvents Button48 As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Button50 As System.Windows.Forms.Button
    Friend WithEvents Button49 As System.Windows.Forms.Button
    Friend WithEvents PantallaSecundaria As System.Windows.Forms.Label
    Friend WithEvents Button52 As System.Windows.Forms.Button
    Friend WithEvents Button53 As System.Windows.Forms.Button
    Friend WithEvents Borrar As System.Windows.Forms.Button
    Friend WithEvents Button54 As System.Windows.Forms.Button
    Friend WithEvents Button67 As System.Windows.Forms.Button
    Friend WithEvents Button55 As System.Windows.Forms.Button
    Friend WithEvents Retroseso As System.Windows.Forms.Button
    Friend WithEvents Button56 As System.Windows.Forms.Button
    Friend WithEvents Multiplicar As System.Windows.Forms.Button
    Friend WithEvents Button57 As System.Windows.Forms.Button
    Friend WithEvents Dividir As System.Windows.Forms.Button
    Friend WithEvents Button58 As System.Windows.Forms.Button
    Friend WithEvents Restar As System.Windows.Forms.Button
    Friend WithEvents Button59 As System.Windows.Forms.Button
    Friend WithEvents TXTResultado As System.Windows.Forms.Label
    Friend WithEvents Button60 As System.Windows.Forms.Button
    Friend WithEvents Igual As System.Windows.Forms.Button
    Friend WithEvents Button61 As System.Windows.Forms.Button
    Friend WithEvents Sumar As System.Windows.Forms.Button
    Friend WithEvents Button62 As System.Windows.Forms.Button
    Friend WithEvents Button51 As System.Windows.Forms.Button
    Friend WithEvents Button63 As System.Windows.Forms.Button
    ''' <summary>
    ''' The designer-placed timer is separate from the Timer and _Timer fields declared further
    ''' down, so each one needs its own start, stop and disposal.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents UI_FormInOut1 As SYDENEX.UI_FormInOut
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' A field declared with Dim and no As clause is typed Object, which compiles only with Option
    ''' Strict Off. Such a field takes any value and is used through late binding.
    ''' </summary>
    Dim j
    Dim Fn
    ''' <summary>
    ''' Public and untyped, so other forms can read or assign any kind of value here without a
    ''' compile-time type check.
    ''' </summary>
    Public Colour
    Dim Mayusculas
    Dim iss As String
    ''' <summary>
    ''' Because this field is named Timer, an unqualified Timer inside the class refers to the
    ''' field, not the type. That is why the type must be written fully qualified.
    ''' </summary>
    Dim Timer As System.Windows.Forms.Timer
    Dim _Timer As System.Windows.Forms.Timer
    ''' <summary>
    ''' A field named Control hides the Control type name inside this class, so any reference to
    ''' that type here has to be qualified.
    ''' </summary>
    Public Control
    ''' <summary>
    ''' These public fields start at False and 0 until another piece of code sets them.
    ''' </summary>
    Public _Focus As Boolean
    Public _IntervalShow As Integer
    Public _timerColour As Boolean
    Dim KO
    Dim HY
    '////////////
    '/////////////Iniciamos las variables
    '////////////
    Dim num1, num2 As Double
    Dim Resultado As Double
    ''' <summary>
    ''' Being a String with no initializer, this field starts as Nothing until an assignment gives
    ''' it a value.
    ''' </summary>
    Dim Operacion As String
    Dim s
    ''' <summary>
    ''' Untyped like the fields above, so it can hold a number or text; any arithmetic on it is
    ''' resolved only at run time.
    ''' </summary>
    Dim ResultadoMostrado

End Class
