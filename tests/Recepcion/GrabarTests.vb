Namespace Recepcion

    Public Class GrabarTests

        ''' <summary>A complete new record: dates, type, channel, texts, the PDF, a sender and ANA assigned.</summary>
        Private Shared Function Preparar(bd As BaseDePrueba, pdf As String) As Recepcion_Documentos_QUALEFEN.Recepcion_Documentos
            Llenar(bd)
            Dim remitente = bd.Ejecutar("INSERT INTO remitentes (tipo_identificacion, identificacion, primer_nombre, primer_apellido, nombre_completo) VALUES ('CC', '123', 'JUAN', 'PAEZ', 'JUAN PAEZ')")
            Dim f = Abrir()
            f.Fecha_documento.Text = New Date(2024, 3, 9).ToShortDateString()
            f.TipoDocumento.SelectedItem = "OFICIO"
            f.Medio_Recepcion.SelectedItem = "CORREO"
            f.Referencia.Text = "REF-7"
            f.Objeto.Text = "SOLICITUD"
            f.Numero_folios.Text = "4"
            f.Ruta.Text = pdf
            Campo(f, "id_remitente_g").SetValue(f, CInt(remitente))
            f.Data_asignar.CurrentCell = f.Data_asignar(1, 0)
            Lanzar(f.Data_asignar, "OnCellDoubleClick", New DataGridViewCellEventArgs(1, 0))
            f.data_asignados(2, 0).Value = True
            Return f
        End Function

        <Fact>
        Public Sub Grabar_stores_the_document_with_the_next_number_of_the_year_its_staff_and_its_PDF()
            Using bd As New BaseDePrueba(), d As New Dialogos()
                Dim pdf = BaseDePrueba.CrearPdf(IO.Path.GetTempFileName(), 1)
                Dim f = Preparar(bd, pdf)
                Try
                    bd.Ejecutar("INSERT INTO documento_recepcion (anio, numero, fecha_radicacion, fecha_documento, id_tipo_documento, id_medio_recep_salida, referencia, objeto, id_remitente, nombre_archivo) SELECT @p0, 41, NOW(), NOW(), 1, 1, 'X', 'X', 1, 'X'", Now.Year)
                    f.GrabarToolStripMenuItem.PerformClick()
                    Assert.Empty(d.Mensajes)
                    Assert.Equal("Radicado No. " & Now.Year & "-42", f.LabelRadicado.Text)
                    Dim fila = bd.Consultar("SELECT d.fecha_documento, d.referencia, d.objeto, d.numero_folios, d.nombre_archivo, t.Tipo_documentos, m.Descripcion, r.nombre_completo FROM documento_recepcion d JOIN adm_tipo_documento t USING (id_tipo_documento) JOIN adm_medio_recep_salida m USING (id_medio_recep_salida) JOIN remitentes r USING (id_remitente) WHERE d.numero = 42").Rows.Cast(Of Data.DataRow)().Single()
                    Assert.Equal({New Date(2024, 3, 9), "REF-7", "SOLICITUD", 4, Now.Year & "_42", "OFICIO", "CORREO", "JUAN PAEZ"}, fila.ItemArray)
                    Dim asignado = bd.Consultar("SELECT u.primer_nombre, a.principal FROM documento_recepcion_asignado a JOIN adm_usuarios u USING (id_usuario)").Rows.Cast(Of Data.DataRow)().Single()
                    Assert.Equal({"ANA", True}, asignado.ItemArray)
                    Assert.Equal(IO.File.ReadAllBytes(pdf), bd.ClienteFtp().DownloadData(bd.UrlEntrada(Now.Year & "_42.pdf")))
                    bd.BorrarDeEntrada(Now.Year & "_42.pdf")
                Finally
                    Cerrar()
                    IO.File.Delete(pdf)
                End Try
            End Using
        End Sub

        <Fact>
        Public Sub Grabar_without_a_sender_says_so_and_stores_nothing()
            Using bd As New BaseDePrueba(), d As New Dialogos()
                Dim f = Preparar(bd, "no-importa.pdf")
                Try
                    Campo(f, "id_remitente_g").SetValue(f, 0)
                    f.GrabarToolStripMenuItem.PerformClick()
                    Assert.Equal({"Falta el remitente del documento"}, d.Mensajes.ToArray())
                    Assert.Equal(1, f.TabControl.SelectedIndex)
                    Assert.Equal(0, bd.Consultar("SELECT * FROM documento_recepcion").Rows.Count)
                Finally
                    Cerrar()
                End Try
            End Using
        End Sub

        <Fact>
        Public Sub A_failed_upload_says_so_and_leaves_no_document_nor_assignment()
            Using bd As New BaseDePrueba(), d As New Dialogos()
                Dim f = Preparar(bd, IO.Path.Combine(IO.Path.GetTempPath(), bd.Nombre & "-no-existe.pdf"))
                Try
                    f.GrabarToolStripMenuItem.PerformClick()
                    Assert.StartsWith("No se pudo grabar el documento", d.Mensajes.Single())
                    Assert.Equal(0, bd.Consultar("SELECT * FROM documento_recepcion").Rows.Count + bd.Consultar("SELECT * FROM documento_recepcion_asignado").Rows.Count)
                    Assert.True(f.GrabarToolStripMenuItem.Enabled)
                    Assert.False(f.LabelRadicado.Visible)
                Finally
                    Cerrar()
                End Try
            End Using
        End Sub

    End Class

End Namespace
