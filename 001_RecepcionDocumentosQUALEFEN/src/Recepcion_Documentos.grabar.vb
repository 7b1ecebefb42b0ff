Partial Public Class Recepcion_Documentos

    ''' <summary>
    ''' Saves the record (Grabar, Ctrl+G). The fields marked (*), the sender (id_remitente_g) and at
    ''' least one assigned person must be set; the first one missing is named. Then, in one transaction
    ''' and with the progress panel showing, a new document takes the next number of the year, its
    ''' assigned staff are stored and its PDF is uploaded to ENTRADA/nombre_archivo.pdf on the FTP
    ''' server. After Editar (editando = 1) the loaded record is changed under its number, its staff
    ''' replaced, and its PDF uploaded again only when a new one was chosen. A failure says so and
    ''' stores nothing.
    ''' </summary>
    Private Sub grabar()
        ' A "Principal" tick still being edited reaches the cell's Value only when the edit ends.
        data_asignados.EndEdit()
        Dim falta As String = Nothing
        Dim campo As Control = Nothing
        If Fecha_documento.Text = "" Then
            falta = "Falta la Fecha del Documento (*)"
            campo = Fecha_documento
        ElseIf TipoDocumento.Text = "[Seleccionar]" Then
            falta = "Falta el Tipo de Documento (*)"
            campo = TipoDocumento
        ElseIf Medio_Recepcion.Text = "[Seleccionar]" Then
            falta = "Falta el Medio de Recepcion (*)"
            campo = Medio_Recepcion
        ElseIf Trim(Referencia.Text) = "" Then
            falta = "Falta la Referencia (*)"
            campo = Referencia
        ElseIf Trim(Objeto.Text) = "" Then
            falta = "Falta el Objeto (*)"
            campo = Objeto
        ElseIf Ruta.Text = "" And editando <> 1 Then
            falta = "Falta el Documento PDF (*)"
            campo = Ruta
        End If
        If falta <> Nothing Then
            MsgBox(falta, MsgBoxStyle.Exclamation, "Grabar")
            TabControl.SelectedIndex = 0
            campo.Select()
            Exit Sub
        End If
        If id_remitente_g = 0 Then
            MsgBox("Falta el remitente del documento", MsgBoxStyle.Exclamation, "Grabar")
            TabControl.SelectedIndex = 1
            Exit Sub
        End If
        If data_asignados.Rows.Count = 0 Then
            MsgBox("Falta asignar el documento a un funcionario", MsgBoxStyle.Exclamation, "Grabar")
            TabControl.SelectedIndex = 2
            Exit Sub
        End If

        Panel_progreso.Visible = True
        avance = 0
        ProgressBar1.Value = avance
        Panel_progreso.Refresh()
        Dim anio As Integer = Now.Year
        Dim numero As Integer
        Dim vsql As String
        Dim transaccion As SqlClient.SqlTransaction = Nothing
        cnxBD.Close()
        Try
            cnxBD.ConnectionString = sConexion
            cnxBD.Open()
            transaccion = cnxBD.BeginTransaction()

            If editando = 1 Then
                ' The record keeps its number and file name; the combos' ids are looked up by their texts.
                vsql = "UPDATE documento_recepcion SET fecha_documento = @fecha_documento, " _
                    & "id_tipo_documento = (SELECT id_tipo_documento FROM adm_tipo_documento WHERE Tipo_documentos = @tipo), " _
                    & "id_medio_recep_salida = (SELECT id_medio_recep_salida FROM adm_medio_recep_salida WHERE Descripcion = @medio), " _
                    & "referencia = @referencia, objeto = @objeto, fecha_vencimiento = @fecha_vencimiento, numero_folios = @numero_folios, " _
                    & "anexos_fisicos = @anexos_fisicos, id_remitente = @id_remitente WHERE id_documento_recepcion = @id_documento"
            Else
                Dim cmdNumero As New SqlClient.SqlCommand("SELECT COALESCE(MAX(numero), 0) + 1 FROM documento_recepcion WHERE anio = @anio", cnxBD, transaccion)
                cmdNumero.Parameters.AddWithValue("@anio", anio)
                numero = cmdNumero.ExecuteScalar()
                nombre_archivo = anio & "_" & numero
                vsql = "INSERT INTO documento_recepcion (anio, numero, fecha_radicacion, fecha_documento, id_tipo_documento, id_medio_recep_salida, referencia, objeto, fecha_vencimiento, numero_folios, anexos_fisicos, id_remitente, nombre_archivo) " _
                    & "SELECT @anio, @numero, @fecha_radicacion, @fecha_documento, adm_tipo_documento.id_tipo_documento, adm_medio_recep_salida.id_medio_recep_salida, @referencia, @objeto, @fecha_vencimiento, @numero_folios, @anexos_fisicos, @id_remitente, @nombre_archivo " _
                    & "FROM adm_tipo_documento, adm_medio_recep_salida WHERE adm_tipo_documento.Tipo_documentos = @tipo AND adm_medio_recep_salida.Descripcion = @medio"
            End If
            avance = 25
            ProgressBar1.Value = avance
            Panel_progreso.Refresh()

            Dim cmdDocumento As New SqlClient.SqlCommand(vsql, cnxBD, transaccion)
            cmdDocumento.Parameters.AddWithValue("@anio", anio)
            cmdDocumento.Parameters.AddWithValue("@numero", numero)
            cmdDocumento.Parameters.AddWithValue("@fecha_radicacion", Now)
            cmdDocumento.Parameters.AddWithValue("@fecha_documento", CDate(Fecha_documento.Text))
            cmdDocumento.Parameters.AddWithValue("@referencia", Trim(Referencia.Text))
            cmdDocumento.Parameters.AddWithValue("@objeto", Trim(Objeto.Text))
            ' Without the tick no due date is stored.
            cmdDocumento.Parameters.AddWithValue("@fecha_vencimiento", If(CheckFechaVenci.Checked = False Or fecha_vencimiento.Text = "", DBNull.Value, CDate(fecha_vencimiento.Text)))
            cmdDocumento.Parameters.AddWithValue("@numero_folios", If(Trim(Numero_folios.Text) = "", DBNull.Value, CInt(Numero_folios.Text)))
            cmdDocumento.Parameters.AddWithValue("@anexos_fisicos", Trim(anexo_fisicos.Text))
            cmdDocumento.Parameters.AddWithValue("@id_remitente", id_remitente_g)
            cmdDocumento.Parameters.AddWithValue("@nombre_archivo", nombre_archivo)
            cmdDocumento.Parameters.AddWithValue("@tipo", TipoDocumento.Text)
            cmdDocumento.Parameters.AddWithValue("@medio", Medio_Recepcion.Text)
            cmdDocumento.Parameters.AddWithValue("@id_documento", id_documento_recepcion)
            cmdDocumento.ExecuteNonQuery()

            If editando = 1 Then
                Dim cmdBorrar As New SqlClient.SqlCommand("DELETE FROM documento_recepcion_asignado WHERE id_documento_recepcion = @id_documento", cnxBD, transaccion)
                cmdBorrar.Parameters.AddWithValue("@id_documento", id_documento_recepcion)
                cmdBorrar.ExecuteNonQuery()
            Else
                Dim cmdId As New SqlClient.SqlCommand("SELECT id_documento_recepcion FROM documento_recepcion WHERE anio = @anio AND numero = @numero", cnxBD, transaccion)
                cmdId.Parameters.AddWithValue("@anio", anio)
                cmdId.Parameters.AddWithValue("@numero", numero)
                id_documento_recepcion = cmdId.ExecuteScalar()
            End If
            avance = 50
            ProgressBar1.Value = avance
            Panel_progreso.Refresh()

            For i As Integer = 0 To data_asignados.Rows.Count - 1
                Dim cmdAsignado As New SqlClient.SqlCommand("INSERT INTO documento_recepcion_asignado (id_documento_recepcion, id_usuario, principal) VALUES (@id_documento, @id_usuario, @principal)", cnxBD, transaccion)
                cmdAsignado.Parameters.AddWithValue("@id_documento", id_documento_recepcion)
                cmdAsignado.Parameters.AddWithValue("@id_usuario", data_asignados(0, i).Value)
                cmdAsignado.Parameters.AddWithValue("@principal", CBool(data_asignados(2, i).Value))
                cmdAsignado.ExecuteNonQuery()
            Next
            avance = 75
            ProgressBar1.Value = avance
            Panel_progreso.Refresh()

            ' A record being edited keeps its PDF unless a new one was chosen.
            If Ruta.Text <> "" Then
                My.Computer.Network.UploadFile(Ruta.Text, "ftp://" & host_ftp & "/ENTRADA/" & nombre_archivo & ".pdf", user_ftp, pass_ftp, False, 500)
            End If
            transaccion.Commit()
            avance = 100
            ProgressBar1.Value = avance
            Panel_progreso.Refresh()

            If editando <> 1 Then
                LabelRadicado.Text = "Radicado No. " & anio & "-" & numero
                LabelRadicado.Visible = True
            End If
            editando = 0
            campos_editables(False)
            GrabarToolStripMenuItem.Enabled = False
            EditarToolStripMenuItem.Enabled = valor_permiso = 2
            ImprimirSToolStripMenuItem.Enabled = True
        Catch ex As Exception
            If transaccion IsNot Nothing Then
                transaccion.Rollback()
            End If
            If editando <> 1 Then
                id_documento_recepcion = 0
            End If
            MsgBox("No se pudo grabar el documento: " & ex.Message, MsgBoxStyle.Critical, "Grabar")
        End Try
        cnxBD.Close()
        Panel_progreso.Visible = False
    End Sub

End Class
