Partial Public Class Recepcion_Documentos

    ''' <summary>
    ''' Buscar (Ctrl+B): shows the search panel (SplitContainer1 panel 2) in place of the tabs, with the
    ''' current year as the first filter. The form behind it stays as it was until a record is
    ''' double-clicked; LinkCancelar goes back to it.
    ''' </summary>
    Private Sub BuscarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BuscarToolStripMenuItem.Click
        ' Panel 2 is shown first: the two panels cannot be collapsed at once.
        SplitContainer1.Panel2Collapsed = False
        SplitContainer1.Panel1Collapsed = True
        b_año.Text = Now.Year
        buscando = 1
        buscar_radicados()
        b_radicado.Select()
    End Sub

    Private Sub LinkCancelar_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkCancelar.LinkClicked
        buscando = 0
        SplitContainer1.Panel1Collapsed = False
        SplitContainer1.Panel2Collapsed = True
    End Sub

    ''' <summary>
    ''' Each filter runs the search again as the user types, while the search panel is open.
    ''' </summary>
    Private Sub b_año_TextChanged(sender As Object, e As EventArgs) Handles b_año.TextChanged, b_radicado.TextChanged, b_referencia.TextChanged, b_remitente.TextChanged, b_objeto.TextChanged
        If buscando = 1 Then
            buscar_radicados()
        End If
    End Sub

    ''' <summary>
    ''' Fills DataBuscarRadicado (id, year, number, reference, sender, object) with the records that
    ''' match every filter: year and number exactly when given, the texts anywhere in the field.
    ''' </summary>
    Private Sub buscar_radicados()
        Dim vsql As String
        ' Val reads the digits typed in the masked boxes, whatever prompt characters follow them;
        ' 0 (empty) is no filter.
        Dim año_b As Integer = Val(b_año.Text)
        Dim radicado_b As Integer = Val(b_radicado.Text)

        cnxBD.Close()
        Try
            cnxBD.ConnectionString = sConexion
            cnxBD.Open()

            vsql = "SELECT documento_recepcion.id_documento_recepcion, documento_recepcion.anio, documento_recepcion.numero, documento_recepcion.referencia, remitentes.nombre_completo, documento_recepcion.objeto " _
                & "FROM documento_recepcion INNER JOIN remitentes ON documento_recepcion.id_remitente = remitentes.id_remitente " _
                & "WHERE documento_recepcion.referencia LIKE @referencia AND remitentes.nombre_completo LIKE @remitente AND documento_recepcion.objeto LIKE @objeto"
            If año_b > 0 Then
                vsql = vsql & " AND documento_recepcion.anio = @anio"
            End If
            If radicado_b > 0 Then
                vsql = vsql & " AND documento_recepcion.numero = @numero"
            End If
            vsql = vsql & " ORDER BY documento_recepcion.anio DESC, documento_recepcion.numero DESC"
            Dim cmdBusca As New SqlClient.SqlCommand(vsql, cnxBD)
            cmdBusca.Parameters.AddWithValue("@referencia", "%" & Trim(b_referencia.Text) & "%")
            cmdBusca.Parameters.AddWithValue("@remitente", "%" & Trim(b_remitente.Text) & "%")
            cmdBusca.Parameters.AddWithValue("@objeto", "%" & Trim(b_objeto.Text) & "%")
            If año_b > 0 Then
                cmdBusca.Parameters.AddWithValue("@anio", año_b)
            End If
            If radicado_b > 0 Then
                cmdBusca.Parameters.AddWithValue("@numero", radicado_b)
            End If
            daDatos = New SqlClient.SqlDataAdapter(cmdBusca)
            dsDatos = New DataSet
            daDatos.Fill(dsDatos, vsql)
            DataBuscarRadicado.Rows.Clear()
            If dsDatos.Tables(vsql).Rows.Count > 0 Then
                DataBuscarRadicado.Rows.Add(dsDatos.Tables(vsql).Rows.Count)
                For i As Integer = 0 To dsDatos.Tables(vsql).Rows.Count - 1
                    For j As Integer = 0 To 5
                        DataBuscarRadicado(j, i).Value = dsDatos.Tables(vsql).Rows(i)(j)
                    Next
                Next
            End If
        Catch ex As Exception
            MsgBox("No se pudo realizar la consulta de los radicados")
        End Try
        cnxBD.Close()
    End Sub

    Private Sub DataBuscarRadicado_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataBuscarRadicado.CellDoubleClick
        ' A double-click on the column headers has no record.
        If e.RowIndex < 0 Then
            Exit Sub
        End If
        cargar_radicado(DataBuscarRadicado(0, e.RowIndex).Value)
    End Sub

    ''' <summary>
    ''' Loads a saved record into a reset form, read-only: its fields, its sender on the sender tab, its
    ''' assigned staff, its number in LabelRadicado and the "Ver" link, which fetches its PDF
    ''' (nombre_archivo) from the FTP server. Print is enabled, and Edit for valor_permiso = 2.
    ''' </summary>
    Private Sub cargar_radicado(id_documento As Integer)
        Dim vsql As String
        Dim documento As DataTable
        Dim asignados As DataTable
        Dim fila As DataRow
        Dim texto = Function(valor As Object) If(IsDBNull(valor), Nothing, Trim(valor))

        inicio()
        ' Both are read before the fields are filled: the sender tab's loader queries through cnxBD too.
        cnxBD.Close()
        Try
            cnxBD.ConnectionString = sConexion
            cnxBD.Open()

            vsql = "SELECT documento_recepcion.*, adm_tipo_documento.Tipo_documentos, adm_medio_recep_salida.Descripcion " _
                & "FROM documento_recepcion INNER JOIN adm_tipo_documento ON documento_recepcion.id_tipo_documento = adm_tipo_documento.id_tipo_documento " _
                & "INNER JOIN adm_medio_recep_salida ON documento_recepcion.id_medio_recep_salida = adm_medio_recep_salida.id_medio_recep_salida " _
                & "WHERE documento_recepcion.id_documento_recepcion = @id_documento"
            Dim cmdDocumento As New SqlClient.SqlCommand(vsql, cnxBD)
            cmdDocumento.Parameters.AddWithValue("@id_documento", id_documento)
            daDatos = New SqlClient.SqlDataAdapter(cmdDocumento)
            dsDatos = New DataSet
            daDatos.Fill(dsDatos, vsql)
            documento = dsDatos.Tables(vsql)

            vsql = "SELECT documento_recepcion_asignado.id_usuario, " _
                & "CONCAT(RTRIM(adm_usuarios.primer_nombre), ' ', RTRIM(adm_usuarios.segundo_nombre), ' ', RTRIM(adm_usuarios.primer_apellido), ' ', RTRIM(adm_usuarios.segundo_apellido)) AS USUARIO, " _
                & "documento_recepcion_asignado.principal, documento_recepcion_asignado.id_res_asignado, adm_usuarios.correo " _
                & "FROM documento_recepcion_asignado INNER JOIN adm_usuarios ON documento_recepcion_asignado.id_usuario = adm_usuarios.id_usuario " _
                & "WHERE documento_recepcion_asignado.id_documento_recepcion = @id_documento ORDER BY documento_recepcion_asignado.principal DESC, USUARIO"
            Dim cmdAsignados As New SqlClient.SqlCommand(vsql, cnxBD)
            cmdAsignados.Parameters.AddWithValue("@id_documento", id_documento)
            daDatos = New SqlClient.SqlDataAdapter(cmdAsignados)
            dsDatos = New DataSet
            daDatos.Fill(dsDatos, vsql)
            asignados = dsDatos.Tables(vsql)
            fila = documento.Rows(0)
        Catch ex As Exception
            cnxBD.Close()
            MsgBox("No se pudo realizar la consulta del radicado")
            Exit Sub
        End Try
        cnxBD.Close()

        Fecha_documento.Text = CDate(fila("fecha_documento")).ToShortDateString()
        TipoDocumento.Text = Trim(fila("Tipo_documentos"))
        Medio_Recepcion.Text = Trim(fila("Descripcion"))
        Referencia.Text = texto(fila("referencia"))
        Objeto.Text = texto(fila("objeto"))
        If Not IsDBNull(fila("fecha_vencimiento")) Then
            CheckFechaVenci.Checked = True
            fecha_vencimiento.Text = CDate(fila("fecha_vencimiento")).ToShortDateString()
        End If
        Numero_folios.Text = texto(fila("numero_folios"))
        anexo_fisicos.Text = texto(fila("anexos_fisicos"))

        ' The sender tab shows the saved sender (id_remitente_g).
        cargar_remitente(fila("id_remitente"))

        If asignados.Rows.Count > 0 Then
            data_asignados.Rows.Add(asignados.Rows.Count)
            For i As Integer = 0 To asignados.Rows.Count - 1
                data_asignados(0, i).Value = asignados.Rows(i)(0) 'id
                data_asignados(1, i).Value = Trim(asignados.Rows(i)(1)) 'nombre
                data_asignados(2, i).Value = CBool(asignados.Rows(i)(2)) 'principal
                data_asignados(3, i).Value = asignados.Rows(i)(3) 'id_res_asignado
                ' A null mail shows as "NO HAY", as in the list the staff are assigned from.
                data_asignados(4, i).Value = If(IsDBNull(asignados.Rows(i)(4)), "NO HAY", Trim(asignados.Rows(i)(4))) 'correo
            Next
        End If

        id_documento_recepcion = id_documento
        nombre_archivo = Trim(fila("nombre_archivo"))
        LabelRadicado.Text = "Radicado No. " & fila("anio") & "-" & fila("numero")
        LabelRadicado.Visible = True
        ' With no local path, "Ver" fetches ENTRADA/nombre_archivo.pdf from the FTP server.
        Linkver.Visible = True
        MonthFechaDocumento.Visible = False

        campos_editables(False)
        GrabarToolStripMenuItem.Enabled = False
        EditarToolStripMenuItem.Enabled = valor_permiso = 2
        ImprimirSToolStripMenuItem.Enabled = True
    End Sub

    ''' <summary>
    ''' Locks (False) or unlocks (True) the record's fields, those that New (inicio) unlocks: the
    ''' document tab's one by one, so that "Ver" stays usable, the sender and staff tabs whole.
    ''' </summary>
    Private Sub campos_editables(valor As Boolean)
        Fecha_documento.Enabled = valor
        TipoDocumento.Enabled = valor
        Medio_Recepcion.Enabled = valor
        Referencia.Enabled = valor
        Objeto.ReadOnly = Not valor
        anexo_fisicos.ReadOnly = Not valor
        Numero_folios.ReadOnly = Not valor
        CheckFechaVenci.Enabled = valor
        fecha_vencimiento.Enabled = valor And CheckFechaVenci.Checked
        Ruta.Enabled = valor
        TabControl.TabPages(1).Enabled = valor
        TabControl.TabPages(2).Enabled = valor
    End Sub

    ''' <summary>
    ''' Editar (Ctrl+E): the loaded or just saved record's fields can be changed; Grabar then stores
    ''' them under the same number (editando = 1).
    ''' </summary>
    Private Sub EditarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditarToolStripMenuItem.Click
        editando = 1
        campos_editables(True)
        EditarToolStripMenuItem.Enabled = False
        GrabarToolStripMenuItem.Enabled = True
    End Sub

End Class
