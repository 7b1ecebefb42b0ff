Partial Public Class Recepcion_Documentos

    ''' <summary>
    ''' Saves the new record (Grabar, Ctrl+G). The fields marked (*), the sender (id_remitente_g) and
    ''' at least one assigned person must be set. Then, in one transaction, the document takes the next
    ''' number of the year, its assigned staff are stored and its PDF is uploaded to
    ''' ENTRADA/nombre_archivo.pdf on the FTP server; a failure says so and stores nothing.
    ''' </summary>
    Private Sub grabar()
        If Fecha_documento.Text = "" Or TipoDocumento.Text = "[Seleccionar]" Or Medio_Recepcion.Text = "[Seleccionar]" _
            Or Trim(Referencia.Text) = "" Or Trim(Objeto.Text) = "" Or Ruta.Text = "" Then
            MsgBox("Faltan datos del documento marcados con (*)", MsgBoxStyle.Exclamation, "Grabar")
            TabControl.SelectedIndex = 0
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

        Panel_progeso.Visible = True
        ProgressBar1.Value = 0
        Panel_progeso.Refresh()
        Dim anio As Integer = Now.Year
        Dim numero As Integer
        Dim transaccion As SqlClient.SqlTransaction = Nothing
        cnxBD.Close()
        Try
            cnxBD.ConnectionString = sConexion
            cnxBD.Open()
            transaccion = cnxBD.BeginTransaction()

            Dim cmdNumero As New SqlClient.SqlCommand("SELECT COALESCE(MAX(numero), 0) + 1 FROM documento_recepcion WHERE anio = @anio", cnxBD, transaccion)
            cmdNumero.Parameters.AddWithValue("@anio", anio)
            numero = cmdNumero.ExecuteScalar()
            nombre_archivo = anio & "_" & numero
            ProgressBar1.Value = 25

            ' The combos hold the texts only; the ids are looked up by them.
            Dim cmdDocumento As New SqlClient.SqlCommand("INSERT INTO documento_recepcion (anio, numero, fecha_radicacion, fecha_documento, id_tipo_documento, id_medio_recep_salida, referencia, objeto, fecha_vencimiento, numero_folios, anexos_fisicos, id_remitente, nombre_archivo) " _
                & "SELECT @anio, @numero, @fecha_radicacion, @fecha_documento, adm_tipo_documento.id_tipo_documento, adm_medio_recep_salida.id_medio_recep_salida, @referencia, @objeto, @fecha_vencimiento, @numero_folios, @anexos_fisicos, @id_remitente, @nombre_archivo " _
                & "FROM adm_tipo_documento, adm_medio_recep_salida WHERE adm_tipo_documento.Tipo_documentos = @tipo AND adm_medio_recep_salida.Descripcion = @medio", cnxBD, transaccion)
            cmdDocumento.Parameters.AddWithValue("@anio", anio)
            cmdDocumento.Parameters.AddWithValue("@numero", numero)
            cmdDocumento.Parameters.AddWithValue("@fecha_radicacion", Now)
            cmdDocumento.Parameters.AddWithValue("@fecha_documento", CDate(Fecha_documento.Text))
            cmdDocumento.Parameters.AddWithValue("@referencia", Trim(Referencia.Text))
            cmdDocumento.Parameters.AddWithValue("@objeto", Trim(Objeto.Text))
            cmdDocumento.Parameters.AddWithValue("@fecha_vencimiento", If(fecha_vencimiento.Text = "", DBNull.Value, CDate(fecha_vencimiento.Text)))
            cmdDocumento.Parameters.AddWithValue("@numero_folios", If(Trim(Numero_folios.Text) = "", DBNull.Value, CInt(Numero_folios.Text)))
            cmdDocumento.Parameters.AddWithValue("@anexos_fisicos", Trim(anexo_fisicos.Text))
            cmdDocumento.Parameters.AddWithValue("@id_remitente", id_remitente_g)
            cmdDocumento.Parameters.AddWithValue("@nombre_archivo", nombre_archivo)
            cmdDocumento.Parameters.AddWithValue("@tipo", TipoDocumento.Text)
            cmdDocumento.Parameters.AddWithValue("@medio", Medio_Recepcion.Text)
            cmdDocumento.ExecuteNonQuery()

            Dim cmdId As New SqlClient.SqlCommand("SELECT id_documento_recepcion FROM documento_recepcion WHERE anio = @anio AND numero = @numero", cnxBD, transaccion)
            cmdId.Parameters.AddWithValue("@anio", anio)
            cmdId.Parameters.AddWithValue("@numero", numero)
            id_documento_recepcio = cmdId.ExecuteScalar()
            ProgressBar1.Value = 50

            For i As Integer = 0 To data_asignados.Rows.Count - 1
                Dim cmdAsignado As New SqlClient.SqlCommand("INSERT INTO documento_recepcion_asignado (id_documento_recepcion, id_usuario, principal) VALUES (@id_documento, @id_usuario, @principal)", cnxBD, transaccion)
                cmdAsignado.Parameters.AddWithValue("@id_documento", id_documento_recepcio)
                cmdAsignado.Parameters.AddWithValue("@id_usuario", data_asignados(0, i).Value)
                cmdAsignado.Parameters.AddWithValue("@principal", CBool(data_asignados(2, i).Value))
                cmdAsignado.ExecuteNonQuery()
            Next
            ProgressBar1.Value = 75

            My.Computer.Network.UploadFile(Ruta.Text, "ftp://" & host_ftp & "/ENTRADA/" & nombre_archivo & ".pdf", user_ftp, pass_ftp, False, 500)
            transaccion.Commit()
            ProgressBar1.Value = 100

            LabelRadicado.Text = "Radicado No. " & anio & "-" & numero
            LabelRadicado.Visible = True
            GrabarToolStripMenuItem.Enabled = False
            EditarToolStripMenuItem.Enabled = True
            ImprimirSToolStripMenuItem.Enabled = True
        Catch ex As Exception
            If transaccion IsNot Nothing Then
                transaccion.Rollback()
            End If
            id_documento_recepcio = 0
            MsgBox("No se pudo grabar el documento: " & ex.Message, MsgBoxStyle.Critical, "Grabar")
        End Try
        cnxBD.Close()
        Panel_progeso.Visible = False
    End Sub

End Class
