Partial Public Class Recepcion_Documentos

    ''' <summary>
    ''' Sender tab (Remite). The type and number find a saved sender (id_remitente_g) or let a new one
    ''' be typed; a NIT shows its check digit in dv and takes its name as one nombre_completo, the
    ''' other types the four name parts. grabando_remitente = 1 while the loaded sender is being
    ''' changed (Modificar); buscando_remitente = 1 while the search panel is open.
    ''' </summary>
    Private Sub ComboBoxTipoIdentificacion_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxTipoIdentificacion.SelectedIndexChanged
        identificacion.Enabled = ComboBoxTipoIdentificacion.Text <> "[Seleccione]"
        dv.Visible = ComboBoxTipoIdentificacion.Text = "NIT"
        If grabando_remitente = 1 Then
            ' The type is one of the changes: it only picks which name fields are typed.
            calcular_dv()
            habilitar_remitente(True)
        Else
            buscar_remitente()
        End If
    End Sub

    Private Sub identificacion_TextChanged(sender As Object, e As EventArgs) Handles identificacion.TextChanged
        If grabando_remitente = 1 Then
            calcular_dv()
        Else
            buscar_remitente()
        End If
    End Sub

    Private Sub Primer_Nombre_TextChanged(sender As Object, e As EventArgs) Handles Primer_Nombre.TextChanged, Segundo_nombre.TextChanged, Primer_apellido.TextChanged, Segundo_apellido.TextChanged
        Dim partes As New List(Of String)
        For Each parte As TextBox In {Primer_Nombre, Segundo_nombre, Primer_apellido, Segundo_apellido}
            If Trim(parte.Text) <> "" Then
                partes.Add(Trim(parte.Text))
            End If
        Next
        nombre_completo.Text = String.Join(" ", partes)
    End Sub

    ''' <summary>
    ''' The check digit of a NIT (DIAN, modulo 11): the digits from the right times 3, 7, 13, 17, 19,
    ''' 23, 29, 37, 41, 43, 47, 53, 59, 67, 71; a remainder of 0 or 1 is the digit, any other r gives
    ''' 11 - r. Empty for the other types and for a number that is not all digits.
    ''' </summary>
    Private Sub calcular_dv()
        Dim pesos() As Integer = {3, 7, 13, 17, 19, 23, 29, 37, 41, 43, 47, 53, 59, 67, 71}
        Dim numero As String = Trim(identificacion.Text)
        dv.Text = Nothing
        If ComboBoxTipoIdentificacion.Text <> "NIT" Or numero = "" Or numero.Length > pesos.Length _
            Or Not numero.All(Function(c) c >= "0"c And c <= "9"c) Then
            Exit Sub
        End If
        Dim suma As Integer = 0
        For i As Integer = 0 To numero.Length - 1
            suma = suma + Val(Mid(numero, numero.Length - i, 1)) * pesos(i)
        Next
        suma = suma Mod 11
        If suma > 1 Then
            suma = 11 - suma
        End If
        dv.Text = suma
    End Sub

    Private Sub habilitar_remitente(habilitar As Boolean)
        Dim nit As Boolean = ComboBoxTipoIdentificacion.Text = "NIT"
        Primer_Nombre.Enabled = habilitar And Not nit
        Segundo_nombre.Enabled = habilitar And Not nit
        Primer_apellido.Enabled = habilitar And Not nit
        Segundo_apellido.Enabled = habilitar And Not nit
        nombre_completo.Enabled = habilitar And nit
        direccion.Enabled = habilitar
        telefono.Enabled = habilitar
        correo_electronico.Enabled = habilitar
    End Sub

    Private Sub limpiar_remitente()
        Primer_Nombre.Text = Nothing
        Segundo_nombre.Text = Nothing
        Primer_apellido.Text = Nothing
        Segundo_apellido.Text = Nothing
        nombre_completo.Text = Nothing
        direccion.Text = Nothing
        telefono.Text = Nothing
        correo_electronico.Text = Nothing
    End Sub

    ''' <summary>
    ''' Loads the saved sender of the chosen type and number, with Modificar offered; an unknown one
    ''' opens the fields for a new sender with Grabar and Cancelar. No type or no number: no sender.
    ''' </summary>
    Private Sub buscar_remitente()
        Dim vsql As String
        calcular_dv()
        If ComboBoxTipoIdentificacion.Text = "[Seleccione]" Or Trim(identificacion.Text) = "" Then
            id_remitente_g = 0
            limpiar_remitente()
            habilitar_remitente(False)
            GrabarRToolStripMenuItem.Visible = False
            CancelarToolStripMenuItem.Visible = False
            ModificarRToolStripMenuItem.Visible = False
            Exit Sub
        End If
        cnxBD.Close()
        Try
            cnxBD.ConnectionString = sConexion
            cnxBD.Open()

            vsql = "SELECT * FROM remitentes WHERE tipo_identificacion = @tipo AND identificacion = @identificacion"
            Dim cmdRemitente As New SqlClient.SqlCommand(vsql, cnxBD)
            cmdRemitente.Parameters.AddWithValue("@tipo", ComboBoxTipoIdentificacion.Text)
            cmdRemitente.Parameters.AddWithValue("@identificacion", Trim(identificacion.Text))
            daDatos = New SqlClient.SqlDataAdapter(cmdRemitente)
            dsDatos = New DataSet
            daDatos.Fill(dsDatos, vsql)
            If dsDatos.Tables(vsql).Rows.Count > 0 Then
                Dim fila As DataRow = dsDatos.Tables(vsql).Rows(0)
                id_remitente_g = fila("id_remitente")
                Primer_Nombre.Text = Trim(fila("primer_nombre").ToString())
                Segundo_nombre.Text = Trim(fila("segundo_nombre").ToString())
                Primer_apellido.Text = Trim(fila("primer_apellido").ToString())
                Segundo_apellido.Text = Trim(fila("segundo_apellido").ToString())
                ' After the parts, whose TextChanged rebuilds it: a NIT's name is stored whole.
                nombre_completo.Text = Trim(fila("nombre_completo").ToString())
                direccion.Text = Trim(fila("direccion").ToString())
                telefono.Text = Trim(fila("telefono").ToString())
                correo_electronico.Text = Trim(fila("correo_electronico").ToString())
                habilitar_remitente(False)
                GrabarRToolStripMenuItem.Visible = False
                CancelarToolStripMenuItem.Visible = False
                ModificarRToolStripMenuItem.Visible = True
            Else
                ' What was typed for a new sender stays while its number is corrected.
                If id_remitente_g <> 0 Then
                    limpiar_remitente()
                End If
                id_remitente_g = 0
                habilitar_remitente(True)
                GrabarRToolStripMenuItem.Visible = True
                CancelarToolStripMenuItem.Visible = True
                ModificarRToolStripMenuItem.Visible = False
            End If
        Catch ex As Exception
            MsgBox("No se pudo realizar la consulta del remitente")
        End Try
        cnxBD.Close()
    End Sub

    ''' <summary>Shows the saved sender with that id as stored.</summary>
    Private Sub cargar_remitente(id_remitente As Integer)
        Dim vsql As String
        Dim tipo As String = Nothing
        Dim numero As String = Nothing
        cnxBD.Close()
        Try
            cnxBD.ConnectionString = sConexion
            cnxBD.Open()

            vsql = "SELECT tipo_identificacion, identificacion FROM remitentes WHERE id_remitente = @id_remitente"
            Dim cmdRemitente As New SqlClient.SqlCommand(vsql, cnxBD)
            cmdRemitente.Parameters.AddWithValue("@id_remitente", id_remitente)
            daDatos = New SqlClient.SqlDataAdapter(cmdRemitente)
            dsDatos = New DataSet
            daDatos.Fill(dsDatos, vsql)
            If dsDatos.Tables(vsql).Rows.Count > 0 Then
                tipo = Trim(dsDatos.Tables(vsql).Rows(0)(0))
                numero = Trim(dsDatos.Tables(vsql).Rows(0)(1))
            End If
        Catch ex As Exception
            MsgBox("No se pudo realizar la consulta del remitente")
        End Try
        cnxBD.Close()
        grabando_remitente = 0
        ComboBoxTipoIdentificacion.SelectedItem = tipo
        identificacion.Text = numero
        ' Neither may have changed, so the lookup is run once more.
        buscar_remitente()
    End Sub

    Private Sub cerrar_busqueda_remitente()
        buscando_remitente = 0
        SplitContainerRemitente.Panel1Collapsed = False
        SplitContainerRemitente.Panel2Collapsed = True
    End Sub

    Private Sub BuscarRToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BuscarRToolStripMenuItem.Click
        ComboBoxBTipoIdentificacion.Text = "[Todos]"
        BIdentificacion.Text = Nothing
        BNombre_remitente.Text = Nothing
        buscando_remitente = 1
        SplitContainerRemitente.Panel2Collapsed = False
        SplitContainerRemitente.Panel1Collapsed = True
        ' Cancelar closes the search and leaves the tab as it was.
        CancelarToolStripMenuItem.Visible = True
        buscar_remitentes()
        BNombre_remitente.Select()
    End Sub

    Private Sub BNombre_remitente_TextChanged(sender As Object, e As EventArgs) Handles BNombre_remitente.TextChanged, BIdentificacion.TextChanged, ComboBoxBTipoIdentificacion.SelectedIndexChanged
        If buscando_remitente = 1 Then
            buscar_remitentes()
        End If
    End Sub

    ''' <summary>
    ''' Fills DataGridViewBuscaRemitente with the senders of the chosen type ("[Todos]": any) whose
    ''' number and full name contain what the filters hold.
    ''' </summary>
    Private Sub buscar_remitentes()
        Dim vsql As String
        Dim tipo As String = Trim(ComboBoxBTipoIdentificacion.Text)
        If tipo = "" Or tipo = "[Todos]" Then
            tipo = "%"
        End If
        cnxBD.Close()
        Try
            cnxBD.ConnectionString = sConexion
            cnxBD.Open()

            vsql = "SELECT id_remitente, tipo_identificacion, identificacion, nombre_completo FROM remitentes " _
                & "WHERE tipo_identificacion LIKE @tipo AND identificacion LIKE @identificacion AND nombre_completo LIKE @nombre " _
                & "ORDER BY nombre_completo"
            Dim cmdBusca As New SqlClient.SqlCommand(vsql, cnxBD)
            cmdBusca.Parameters.AddWithValue("@tipo", tipo)
            cmdBusca.Parameters.AddWithValue("@identificacion", "%" & Trim(BIdentificacion.Text) & "%")
            cmdBusca.Parameters.AddWithValue("@nombre", "%" & Trim(BNombre_remitente.Text) & "%")
            daDatos = New SqlClient.SqlDataAdapter(cmdBusca)
            dsDatos = New DataSet
            daDatos.Fill(dsDatos, vsql)
            DataGridViewBuscaRemitente.Rows.Clear()
            If dsDatos.Tables(vsql).Rows.Count > 0 Then
                DataGridViewBuscaRemitente.Rows.Add(dsDatos.Tables(vsql).Rows.Count)
                For i As Integer = 0 To dsDatos.Tables(vsql).Rows.Count - 1
                    DataGridViewBuscaRemitente(0, i).Value = dsDatos.Tables(vsql).Rows(i)(0)
                    DataGridViewBuscaRemitente(1, i).Value = Trim(dsDatos.Tables(vsql).Rows(i)(1))
                    DataGridViewBuscaRemitente(2, i).Value = Trim(dsDatos.Tables(vsql).Rows(i)(2))
                    DataGridViewBuscaRemitente(3, i).Value = Trim(dsDatos.Tables(vsql).Rows(i)(3))
                Next
            End If
        Catch ex As Exception
            MsgBox("No se pudo realizar la consulta de los remitentes")
        End Try
        cnxBD.Close()
    End Sub

    Private Sub DataGridViewBuscaRemitente_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewBuscaRemitente.CellDoubleClick
        ' A double-click on the column headers is no sender.
        If e.RowIndex < 0 Then
            Exit Sub
        End If
        cerrar_busqueda_remitente()
        cargar_remitente(DataGridViewBuscaRemitente(0, e.RowIndex).Value)
    End Sub

    Private Sub ModificarRToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ModificarRToolStripMenuItem.Click
        grabando_remitente = 1
        habilitar_remitente(True)
        ModificarRToolStripMenuItem.Visible = False
        GrabarRToolStripMenuItem.Visible = True
        CancelarToolStripMenuItem.Visible = True
    End Sub

    Private Sub CancelarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CancelarToolStripMenuItem.Click
        If buscando_remitente = 1 Then
            cerrar_busqueda_remitente()
            CancelarToolStripMenuItem.Visible = GrabarRToolStripMenuItem.Available
        ElseIf id_remitente_g <> 0 Then
            ' The changed sender comes back as it is stored.
            cargar_remitente(id_remitente_g)
        Else
            ComboBoxTipoIdentificacion.SelectedItem = "[Seleccione]"
            identificacion.Text = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Stores the new sender, or the changes to the loaded one (grabando_remitente = 1), once the
    ''' fields marked (*) are there (a NIT's whole name stands for the name parts) and no other
    ''' sender has the same type and number; id_remitente_g then holds it.
    ''' </summary>
    Private Sub GrabarRToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GrabarRToolStripMenuItem.Click
        Dim vsql As String
        Dim nit As Boolean = ComboBoxTipoIdentificacion.Text = "NIT"
        If ComboBoxTipoIdentificacion.Text = "[Seleccione]" Or Trim(identificacion.Text) = "" _
            Or (nit And Trim(nombre_completo.Text) = "") _
            Or (Not nit And (Trim(Primer_Nombre.Text) = "" Or Trim(Primer_apellido.Text) = "")) Then
            MsgBox("Faltan datos del remitente marcados con (*)", MsgBoxStyle.Exclamation, "Remitente")
            Exit Sub
        End If
        cnxBD.Close()
        Try
            cnxBD.ConnectionString = sConexion
            cnxBD.Open()

            vsql = "SELECT COUNT(*) FROM remitentes WHERE tipo_identificacion = @tipo AND identificacion = @identificacion AND id_remitente <> @id_remitente"
            Dim cmdExiste As New SqlClient.SqlCommand(vsql, cnxBD)
            cmdExiste.Parameters.AddWithValue("@tipo", ComboBoxTipoIdentificacion.Text)
            cmdExiste.Parameters.AddWithValue("@identificacion", Trim(identificacion.Text))
            cmdExiste.Parameters.AddWithValue("@id_remitente", id_remitente_g)
            If cmdExiste.ExecuteScalar() > 0 Then
                MsgBox("Ya existe un remitente con " & ComboBoxTipoIdentificacion.Text & " " & Trim(identificacion.Text), MsgBoxStyle.Exclamation, "Remitente")
            Else
                If grabando_remitente = 1 Then
                    vsql = "UPDATE remitentes SET tipo_identificacion = @tipo, identificacion = @identificacion, dv = @dv, " _
                        & "primer_nombre = @primer_nombre, segundo_nombre = @segundo_nombre, primer_apellido = @primer_apellido, segundo_apellido = @segundo_apellido, " _
                        & "nombre_completo = @nombre_completo, direccion = @direccion, telefono = @telefono, correo_electronico = @correo_electronico " _
                        & "WHERE id_remitente = @id_remitente"
                Else
                    vsql = "INSERT INTO remitentes (tipo_identificacion, identificacion, dv, primer_nombre, segundo_nombre, primer_apellido, segundo_apellido, nombre_completo, direccion, telefono, correo_electronico) " _
                        & "VALUES (@tipo, @identificacion, @dv, @primer_nombre, @segundo_nombre, @primer_apellido, @segundo_apellido, @nombre_completo, @direccion, @telefono, @correo_electronico)"
                End If
                Dim cmdRemitente As New SqlClient.SqlCommand(vsql, cnxBD)
                cmdRemitente.Parameters.AddWithValue("@tipo", ComboBoxTipoIdentificacion.Text)
                cmdRemitente.Parameters.AddWithValue("@identificacion", Trim(identificacion.Text))
                cmdRemitente.Parameters.AddWithValue("@dv", If(nit, dv.Text, DBNull.Value))
                cmdRemitente.Parameters.AddWithValue("@primer_nombre", Trim(Primer_Nombre.Text))
                cmdRemitente.Parameters.AddWithValue("@segundo_nombre", Trim(Segundo_nombre.Text))
                cmdRemitente.Parameters.AddWithValue("@primer_apellido", Trim(Primer_apellido.Text))
                cmdRemitente.Parameters.AddWithValue("@segundo_apellido", Trim(Segundo_apellido.Text))
                cmdRemitente.Parameters.AddWithValue("@nombre_completo", Trim(nombre_completo.Text))
                cmdRemitente.Parameters.AddWithValue("@direccion", Trim(direccion.Text))
                cmdRemitente.Parameters.AddWithValue("@telefono", Trim(telefono.Text))
                cmdRemitente.Parameters.AddWithValue("@correo_electronico", Trim(correo_electronico.Text))
                cmdRemitente.Parameters.AddWithValue("@id_remitente", id_remitente_g)
                cmdRemitente.ExecuteNonQuery()
                If grabando_remitente = 0 Then
                    Dim cmdId As New SqlClient.SqlCommand("SELECT id_remitente FROM remitentes WHERE tipo_identificacion = @tipo AND identificacion = @identificacion", cnxBD)
                    cmdId.Parameters.AddWithValue("@tipo", ComboBoxTipoIdentificacion.Text)
                    cmdId.Parameters.AddWithValue("@identificacion", Trim(identificacion.Text))
                    id_remitente_g = cmdId.ExecuteScalar()
                End If
                grabando_remitente = 0
                habilitar_remitente(False)
                GrabarRToolStripMenuItem.Visible = False
                CancelarToolStripMenuItem.Visible = False
                ModificarRToolStripMenuItem.Visible = True
            End If
        Catch ex As Exception
            MsgBox("No se pudo grabar el remitente: " & ex.Message, MsgBoxStyle.Critical, "Remitente")
        End Try
        cnxBD.Close()
    End Sub

End Class
