''' <summary>
''' Shows the library's welcome text and license terms, fills a text box from a stored registry
''' value, and styles headings in the two rich text boxes by searching for each string in
''' DFG.CLAVES. Accepting the terms (checkbox ticked, then the main button) stores an encrypted date
''' 15 days ahead and a "False" flag under HKCU\Software\FontManager\CURRENT, then closes the form;
''' declining runs a command through cmd.EXECUTECMD. Another button writes the text of AVTW.Label6
''' to GH.html in the temp folder and opens it. Both texts are assigned in the load handler before
''' styling, because the styling loops search whatever text the boxes hold at that moment.
''' </summary>
Public Class INICIO

    Private Sub INICIO_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The shadow form receives this form in its constructor and is shown before any content is
        ' set up.
        Dim shadow As New UI_ShadowForm(Me)      'Me se refiere al formulario a sombrear
        shadow.Show()

        ' The terms box is raised above overlapping controls so it covers the welcome box until it
        ' is hidden.
        RichTextBox1.BringToFront()

        ' If the key is missing, GetValue returns Nothing, and so does the default passed here
        ' when the value name is missing, so the text box ends up empty rather than throwing.
        TextBox2.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\FontManager\CURRENT", "Registry", Nothing)

        RichTextBox2.Text = "Gracias por descarga esta librería " & vbCrLf & vbCrLf &
                  "Espero y te agraden estos controles " & vbCrLf & vbCrLf &
                  "Están hechos para funcionar desde el Net Framework 3.5 en adelante." & vbCrLf & vbCrLf &
                  "Compatibles con: C# y vb.Net" & vbCrLf & vbCrLf &
                  "Verifique que su aplicación tenga este .Net Framework o uno superior para su funcionamiento correcto ya que recuerde que si no puede a ver errores como que no se muestren los controles en el cuadro de herramientas o errores al ejecutar su aplicación." & vbCrLf & vbCrLf &
                  "Recuerde puede entrar al grupo de Telegram http://chat.example/grupo-controles para expones sus dudas o comentarios."

        RichTextBox1.Text = "Términos y condiciones " & vbCrLf & vbCrLf &
                            "UI Design Controls" & vbCrLf & vbCrLf &
                            "Creador: Carlos Ruiz" & vbCrLf & vbCrLf &
                            "Por el presente texto le otorgó la licencia de uso gratuito a todo usuario " & vbCrLf & vbCrLf & vbCrLf & vbCrLf &
                            "Agradecimientos " & vbCrLf & vbCrLf &
                            "Gracias por interesarse en mi librería, espero sea de su agrado y que no tenga inconvenientes en su uso, está librería está en constante mejora por lo tanto usted obtendrá la última versión disponible dependiendo del canal " & vbCrLf & vbCrLf &
                            "Recuerde que puede entrar al grupo de Telegram http://chat.example/grupo-controles para expones sus dudas o comentarios." & vbCrLf & vbCrLf & vbCrLf & vbCrLf &
                            "Términos de la licencia gratuita" & vbCrLf & vbCrLf &
                            "1)	El usuario puede usar los controles para crear cualquier aplicación " & vbCrLf & vbCrLf &
                            "2)	El usuario no puede usar estos controles para uso indebido o que dañe a personas ajenas " & vbCrLf & vbCrLf &
                            "3)	El usuario al aceptar estos términos se hace responsable del uso de esta librería " & vbCrLf & vbCrLf &
                            "4)	El usuario no puede modificar o manipular ninguna parte del código de esta librería " & vbCrLf & vbCrLf &
                            "5)	El usuario puede distribuir esta librería en un sitio web, foro, blog etc. De forma gratuita siempre y cuando se le otorgue un permiso previo y no allá sido manipula o alterada " & vbCrLf & vbCrLf &
                            "6)	Al usuario le queda total mente prohibida la venta o distribución de esta librería sin permiso previo del creador (Carlos Ruiz), no puede vender ni distribuir esta librería o alguna de sus licencias aun efectuando la compra ya que esta librería, así como todos sus componentes son propiedad de Carlos Ruiz el creador " & vbCrLf & vbCrLf &
                            "7)	El usuario tiene derecho a distribuir esta librería solo con un proyecto vinculado a ella siempre y cuando sea necesaria para su correcto funcionamiento mas no puede vender la librería" & vbCrLf & vbCrLf & vbCrLf & vbCrLf &
                            "Términos de la licencia de paga " & vbCrLf & vbCrLf &
                            "1)	El usuario puede usar los controles para crear cualquier aplicación " & vbCrLf & vbCrLf &
                            "2)	El usuario no puede usar estos controles para uso indebido o que dañe a personas ajenas " & vbCrLf & vbCrLf &
                            "3)	El usuario al aceptar estos términos se hace responsable del uso de esta librería " & vbCrLf & vbCrLf &
                            "4)	El usuario no puede modificar o manipular ninguna parte del código de esta librería " & vbCrLf & vbCrLf &
                            "5)	El usuario tiene derecho a ser asesorado si ay algún error en esta librería " & vbCrLf & vbCrLf &
                            "6)	El usuario si no está conforme con esta librería tendrá un lapso estipulado más adelante para hacer un reclamo y pedir su rembolso" & vbCrLf & vbCrLf &
                            "7)	Si el usuario hace un reclamo y lo gana tendrá una pequeña sanción del 20% del total de su pago siempre y cuando demuestre que hiso tal pago" & vbCrLf & vbCrLf &
                            "8)	Al usuario le queda total mente prohibida la venta o distribución de esta librería sin permiso previo del creador (Carlos Ruiz), no puede vender ni distribuir esta librería o alguna de sus licencias aun efectuando la compra ya que esta librería, así como todos sus componentes son propiedad de Carlos Ruiz el creador " & vbCrLf & vbCrLf &
                            "9)	El usuario tiene derecho a distribuir esta librería solo con un proyecto vinculado a ella siempre y cuando sea necesaria para su correcto funcionamiento mas no puede vender la librería sola o sin un proyecto funcional " & vbCrLf & vbCrLf &
                            "10)	El usuario final tiene derecho a un buen funcionamiento de esta librería por lo tanto puede iniciar una discusión en el grupo de Telegram con fines de arreglar cualquier fallo o problema con la librería " & vbCrLf & vbCrLf & vbCrLf & vbCrLf &
                            "Condiciones de uso" & vbCrLf &
                            " " & vbCrLf &
                            "•	El usuario en el modo gratuito solo disfrutara de versiones anteriores a la última actualización " & vbCrLf & vbCrLf &
                            "•	El usuario en modo gratuito solo podrá usar la librería con un banner que le mostrar que puede hacer un donativo " & vbCrLf & vbCrLf &
                            "•	El usuario en modo gratuito tendrá derecho a usar la librería y entrar al grupo de Telegram si así lo quiere para resolver dudas o problemas con la comunidad " & vbCrLf & vbCrLf &
                            "•	El usuario en modo gratuito tiene un derecho a no ser molestado en su trabajo por lo tanto puede evitar que el banner lo moleste pulsando el botón de no molestar " & vbCrLf & vbCrLf &
                            "•	El usuario con licencia tiene derecho a reclamar su devolución en un máximo de 15 días a partir de su fecha de compra " & vbCrLf & vbCrLf &
                            "•	El usuario con licencia obtendrá las ultimas actualizaciones disponibles gratuitamente " & vbCrLf & vbCrLf &
                            "•	Si el usuario es encontrado vendiendo, distribuyendo o falsificando cualquiera de las licencias será llevado a juicio y pagará todos los daños y perjuicios ocasionados por su mala intención bajo la ley de su país " & vbCrLf & vbCrLf &
                            "•	El creador (Carlos Ruiz) no se hace responsable de ningún tipo de daño o perdida de información de su ordenador, así como tampoco se hace responsable de daños o perdidas de información por mala programación en maquinas ajenas a la máquina del programador." & vbCrLf & vbCrLf &
                            "•	El usuario final tiene la responsabilidad de programar correctamente para evitar daños a terceros " & vbCrLf & vbCrLf &
                            "•	El creador (Carlos Ruiz) solo se hace responsable del mal funcionamiento de esta librería hasta llegar al usuario final siempre y cuando solo sea errores de programación en la interfaz de los controles aquí contenidos" & vbCrLf & vbCrLf &
                            "•	El usuario tiene la responsabilidad de informar cualquier error de esta librería antes de entregar su producto final a algún tercero" & vbCrLf & vbCrLf &
                            "•	El creador tiene la responsabilidad de mejorar solo lo aquí contenido en esta librería " & vbCrLf & vbCrLf & vbCrLf & vbCrLf &
                            "Extras " & vbCrLf & vbCrLf &
                            "Esta librería de otorga tal cual con posibles errores que se irán corrigiendo, así como se ira mejorando la imagen como las propiedades de cada control " & vbCrLf & vbCrLf &
                            "Siempre mantenga actualizada esta librería para corregir los errores y obtenga las mejoras" & vbCrLf & vbCrLf &
                            "Recuerde que esta librería no consume tantos recursos de un PC así que puede ser usada en PC’s de bajos recursos o con un PC limitado." & vbCrLf & vbTab & vbCrLf & vbCrLf & vbCrLf &
                            "Para continuar acepte estos términos y condiciones " & vbCrLf

        'Para los titulos

        Try
            ' Redraw of this box is suspended while many selections are made, and released by the
            ' LockWindowUpdate(0) call after the loop.
            DFG.LockWindowUpdate(RichTextBox2.Handle.ToInt32)
            ' Selecting the whole text and resetting its colour clears any earlier styling, so
            ' only the matches below stand out.
            RichTextBox2.SelectionStart = 0
            RichTextBox2.SelectionLength = RichTextBox2.TextLength
            RichTextBox2.SelectionColor = RichTextBox2.ForeColor
            ' Each key is visited, but only the two strings tested inside the loop are formatted
            ' here; any other key is still searched, and its matches are stepped over without
            ' change.
            For Each Item In DFG.CLAVES                      'CLAVES
                Dim valor As Integer = 0
                ' LastIndexOf returns -1 when the key is absent, so valor (0) is already greater
                ' and the loop body never runs; otherwise the loop continues until valor passes
                ' the last occurrence.
                Do While valor <= RichTextBox2.Text.LastIndexOf(Item)
                    If Item = "Gracias por descarga esta librería" Then
                        ' Find searches from valor to the end and selects the first whole-word
                        ' match, so the formatting on the next two lines applies to that
                        ' selection.
                        RichTextBox2.Find(CType(Item, String), valor, RichTextBox2.TextLength, RichTextBoxFinds.WholeWord)
                        RichTextBox2.SelectionColor = Color.FromArgb(0, 0, 0)
                        RichTextBox2.SelectionFont = New Font("Microsoft Sans Serif", 11, FontStyle.Bold)
                    End If

                    If Item = "C# y vb.Net" Then
                        RichTextBox2.Find(CType(Item, String), valor, RichTextBox2.TextLength, RichTextBoxFinds.WholeWord)
                        RichTextBox2.SelectionColor = Color.FromArgb(0, 0, 0)
                        RichTextBox2.SelectionFont = New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
                    End If

                    ' valor moves one character past the occurrence found from the current
                    ' position; Trim turns the number into text, and assigning it back to an
                    ' Integer converts it again. Example: a key at 10 and 50 gives valor 0, then
                    ' 11, then 51, and 51 > 50 ends the loop after two matches.
                    valor = Trim(RichTextBox2.Text.IndexOf(Item, valor) + 1)
                Loop
            Next
            ' The caret is put at the end with nothing selected, and the colour is reset so new
            ' typing does not take the last heading's style.
            RichTextBox2.SelectionStart = RichTextBox2.TextLength
            RichTextBox2.SelectionColor = RichTextBox2.ForeColor
            DFG.LockWindowUpdate(0)
        Catch ex As Exception
            ' Any error during styling is only shown; the box keeps its text either way.
            MsgBox(ex.Message)
        End Try


        'Para el texto normal
        Try
            ' The same styling pass as above, now on the terms box, with more headings and several
            ' sizes.
            DFG.LockWindowUpdate(RichTextBox1.Handle.ToInt32)
            RichTextBox1.SelectionStart = 0
            RichTextBox1.SelectionLength = RichTextBox1.TextLength
            RichTextBox1.SelectionColor = RichTextBox1.ForeColor
            For Each Item In DFG.CLAVES                      'CLAVES
                Dim valor As Integer = 0
                Do While valor <= RichTextBox1.Text.LastIndexOf(Item)
                    ' The five section headings share one style: black, bold, 11 point.
                    If Item = "Condiciones de uso" Or Item = "Agradecimientos" Or Item = "Términos de la licencia de paga" Or Item = "Extras" Or Item = "Términos de la licencia gratuita" Then
                        RichTextBox1.Find(CType(Item, String), valor, RichTextBox1.TextLength, RichTextBoxFinds.WholeWord)
                        RichTextBox1.SelectionColor = Color.FromArgb(0, 0, 0)
                        RichTextBox1.SelectionFont = New Font("Microsoft Sans Serif", 11, FontStyle.Bold)
                    End If

                    If Item = "UI Design Controls" Then
                        RichTextBox1.Find(CType(Item, String), valor, RichTextBox1.TextLength, RichTextBoxFinds.WholeWord)
                        ' The library title is the only match drawn in a colour other than black
                        ' or grey, and the largest at 20 point.
                        RichTextBox1.SelectionColor = Color.FromArgb(53, 0, 74)
                        RichTextBox1.SelectionFont = New Font("Microsoft Sans Serif", 20, FontStyle.Bold)
                    End If

                    If Item = "Términos y condiciones" Then
                        RichTextBox1.Find(CType(Item, String), valor, RichTextBox1.TextLength, RichTextBoxFinds.WholeWord)
                        RichTextBox1.SelectionColor = Color.FromArgb(0, 0, 0)
                        RichTextBox1.SelectionFont = New Font("Microsoft Sans Serif", 14, FontStyle.Bold)
                    End If

                    ' This name occurs several times in the terms, so the loop visits each
                    ' occurrence and styles every one of them in small bold grey.
                    If Item = "Carlos Ruiz" Then
                        RichTextBox1.Find(CType(Item, String), valor, RichTextBox1.TextLength, RichTextBoxFinds.WholeWord)
                        RichTextBox1.SelectionColor = Color.FromArgb(60, 60, 60)
                        RichTextBox1.SelectionFont = New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
                    End If

                    ' Advancing past each occurrence works as above, so a repeated key is styled
                    ' once per occurrence.
                    valor = Trim(RichTextBox1.Text.IndexOf(Item, valor) + 1)
                Loop
            Next
            ' The caret is reset here for the same reason as in the first box.
            RichTextBox1.SelectionStart = RichTextBox1.TextLength
            RichTextBox1.SelectionColor = RichTextBox1.ForeColor
            DFG.LockWindowUpdate(0)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Clicking the label toggles the terms box, which reveals or covers the welcome box behind it.
    ''' </summary>
    Private Sub Label4_Click(sender As Object, e As EventArgs) Handles Label4.Click
        If RichTextBox1.Visible = True Then
            RichTextBox1.Visible = False
        Else
            RichTextBox1.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Ticking the checkbox hides the terms; unticking does not show them again, so the label is
    ''' the only way back to them.
    ''' </summary>
    Private Sub UI_CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles UI_CheckBox1.CheckedChanged
        If UI_CheckBox1.Checked = True Then
            RichTextBox1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The trial is activated only when the checkbox is ticked; otherwise a message asks the user
    ''' to accept the terms first.
    ''' </summary>
    Private Sub UI_ButtonMaterial1_Click(sender As Object, e As EventArgs) Handles UI_ButtonMaterial1.Click
        Try
            If UI_CheckBox1.Checked = True Then
                Dim encribir As New UI_Encrypt
                ' DateAdd with interval "y" adds 15 days to now. The result is formatted as a long
                ' date string, passed with DFG.pro to UI_Encrypt.Encrypt, and stored as a string
                ' value named "Font".
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\FontManager\CURRENT", "Font", encribir.Encrypt((Format(DateAdd("y", +15, Now), "Long Date").ToString), DFG.pro), Microsoft.Win32.RegistryValueKind.String)
                ' A second string value, "Manager", is set to "False" in the same key, next to the
                ' stored date.
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\FontManager\CURRENT", "Manager", "False", Microsoft.Win32.RegistryValueKind.String)
                MsgBox("Bienvenido." & vbCrLf & vbCrLf & "Se activo su licencia de prueba por 15 días.")
                ' The form is disposed and then closed once the welcome message is dismissed, so
                ' it ends only after the user sees the confirmation.
                Me.Dispose()
                Me.Close()
            Else
                MsgBox("Acepte los términos y condiciones para comenzar su prueba de 15 días")
            End If
        Catch ex As Exception
            ' If either registry write or the encryption fails, the form still goes away, with no
            ' message and with no trial values guaranteed to be stored.
            Me.Dispose()
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The decline button writes nothing to the registry, so a later run finds no trial values from
    ''' this form.
    ''' </summary>
    Private Sub UI_ButtonFlat1_Click(sender As Object, e As EventArgs) Handles UI_ButtonFlat1.Click
        MsgBox("De acuerdo cerraremos visual studio ")
        ' The command runs right after the message is dismissed, and this handler does not close
        ' the form itself.
        cmd.EXECUTECMD(HelperSize.Dg) ' Cierre visual studio de forma obligada
    End Sub

    Private Sub RichTextBox1_TextChanged(sender As Object, e As EventArgs) Handles RichTextBox1.TextChanged, RichTextBox2.TextChanged

    End Sub

    ''' <summary>
    ''' Purchase flow: the page content comes from AVTW.Label6, is written to a temp file, and is
    ''' opened from there.
    ''' </summary>
    Private Sub UI_CustomButton2_Click(sender As Object, e As EventArgs) Handles UI_CustomButton2.Click
        Try
            ' Any earlier GH.html is deleted before File.Create makes a new, empty one at the same
            ' path.
            If My.Computer.FileSystem.FileExists(My.Computer.FileSystem.SpecialDirectories.Temp & "\GH.html") = True Then
                My.Computer.FileSystem.DeleteFile(My.Computer.FileSystem.SpecialDirectories.Temp & "\GH.html")
            End If

            Dim filename As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\GH.html"
            Dim fs As System.IO.FileStream = System.IO.File.Create(filename)

            ' The label text is encoded as UTF-8; GetBytes returns only the encoded characters,
            ' with no byte-order mark.
            Dim info = New System.Text.UTF8Encoding(True).GetBytes(AVTW.Label6.Text.ToString)

            fs.Write(info, 0, info.Length)
            ' The stream is closed before the file is launched, so all bytes are written and the
            ' file is no longer held open.
            fs.Close()
            ' Starting the .html path hands it to the program registered for that file type; the 0
            ' is passed as the argument string.
            Process.Start(My.Computer.FileSystem.SpecialDirectories.Temp & "\GH.html", 0)
            Me.Close()
        Catch ex As Exception
            ' Every failure on this path, from file access to launching the page, ends with the
            ' same message and closes the form.
            MsgBox("Por el momento no puedes comprar una licencia pero pronto lo podrás hacer.")
            Me.Close()
        End Try

    End Sub
End Class
