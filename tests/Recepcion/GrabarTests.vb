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

        <Fact>
        Public Sub A_new_year_starts_at_1_and_the_saved_record_shows_progress_then_is_locked_for_Print_and_Edit()
            Using bd As New BaseDePrueba(), d As New Dialogos()
                Dim pdf = BaseDePrueba.CrearPdf(IO.Path.GetTempFileName(), 1)
                Dim f = Preparar(bd, pdf)
                Try
                    bd.Ejecutar("INSERT INTO documento_recepcion (anio, numero, fecha_radicacion, fecha_documento, id_tipo_documento, id_medio_recep_salida, referencia, objeto, id_remitente, nombre_archivo) SELECT @p0, 41, NOW(), NOW(), 1, 1, 'X', 'X', 1, 'X'", Now.Year - 1)
                    f.CheckFechaVenci.Checked = True
                    f.fecha_vencimiento.Text = New Date(2024, 4, 1).ToShortDateString()
                    Dim progreso As New List(Of Integer)
                    AddHandler f.Panel_progreso.Paint, Sub() progreso.Add(f.ProgressBar1.Value)
                    f.GrabarToolStripMenuItem.PerformClick()
                    Assert.Empty(d.Mensajes)
                    Assert.Equal({0, 25, 50, 75, 100}, progreso.Distinct().ToArray())
                    Assert.False(f.Panel_progreso.Visible)
                    Assert.Equal("Radicado No. " & Now.Year & "-1", f.LabelRadicado.Text)
                    Assert.Equal({New Date(2024, 4, 1), Now.Year & "_1"}, bd.Consultar("SELECT fecha_vencimiento, nombre_archivo FROM documento_recepcion WHERE anio = @p0", Now.Year).Rows(0).ItemArray)
                    Assert.False(f.Referencia.Enabled Or f.TipoDocumento.Enabled Or f.Ruta.Enabled Or f.CheckFechaVenci.Enabled Or f.TabControl.TabPages(2).Enabled Or f.GrabarToolStripMenuItem.Enabled)
                    Assert.True(f.Objeto.ReadOnly And f.ImprimirSToolStripMenuItem.Enabled And f.EditarToolStripMenuItem.Enabled And f.Linkver.Visible)
                    bd.BorrarDeEntrada(Now.Year & "_1.pdf")
                Finally
                    Cerrar()
                    IO.File.Delete(pdf)
                End Try
            End Using
        End Sub

        <Fact>
        Public Sub Each_missing_required_field_is_named_and_nothing_is_stored()
            Using bd As New BaseDePrueba(), d As New Dialogos()
                Dim f = Preparar(bd, "no-importa.pdf")
                Try
                    f.TipoDocumento.SelectedItem = "[Seleccionar]"
                    f.GrabarToolStripMenuItem.PerformClick()
                    f.TipoDocumento.SelectedItem = "OFICIO"
                    f.Referencia.Text = "  "
                    f.GrabarToolStripMenuItem.PerformClick()
                    f.Referencia.Text = "REF-7"
                    f.Ruta.Text = ""
                    f.GrabarToolStripMenuItem.PerformClick()
                    Assert.Equal(0, f.TabControl.SelectedIndex)
                    f.Ruta.Text = "no-importa.pdf"
                    f.data_asignados.Rows.Clear()
                    f.GrabarToolStripMenuItem.PerformClick()
                    Assert.Equal({"Falta el Tipo de Documento (*)", "Falta la Referencia (*)", "Falta el Documento PDF (*)", "Falta asignar el documento a un funcionario"}, d.Mensajes.ToArray())
                    Assert.Equal(2, f.TabControl.SelectedIndex)
                    Assert.Equal(0, bd.Consultar("SELECT * FROM documento_recepcion").Rows.Count)
                Finally
                    Cerrar()
                End Try
            End Using
        End Sub

        <Fact>
        Public Sub Editing_keeps_the_number_replaces_the_staff_and_uploads_only_a_new_PDF()
            Using bd As New BaseDePrueba(), d As New Dialogos()
                Dim pdf = BaseDePrueba.CrearPdf(IO.Path.GetTempFileName(), 1)
                Dim nuevo = BaseDePrueba.CrearPdf(IO.Path.GetTempFileName(), 2)
                Dim f = Preparar(bd, pdf)
                Dim archivo = Now.Year & "_1.pdf"
                Try
                    f.GrabarToolStripMenuItem.PerformClick()
                    Dim editar = Sub(ruta As String, referencia As String)
                                     f.EditarToolStripMenuItem.PerformClick()
                                     f.Ruta.Text = ruta
                                     f.Referencia.Text = referencia
                                     f.GrabarToolStripMenuItem.PerformClick()
                                 End Sub
                    f.EditarToolStripMenuItem.PerformClick()
                    f.TabControl.SelectedIndex = 2
                    f.data_asignados.Rows.Clear()
                    f.Data_asignar.CurrentCell = f.Data_asignar(1, 1)
                    Lanzar(f.Data_asignar, "OnCellDoubleClick", New DataGridViewCellEventArgs(1, 1))
                    ' The user ticks "Principal" and saves while the cell is still being edited.
                    f.data_asignados.CurrentCell = f.data_asignados(2, 0)
                    f.data_asignados.BeginEdit(False)
                    CType(f.data_asignados(2, 0), DataGridViewCheckBoxCell).EditingCellFormattedValue = True
                    f.data_asignados.NotifyCurrentCellDirty(True)
                    editar("", "REF-8")
                    Assert.Empty(d.Mensajes)
                    Assert.Equal({"1|REF-8|LUIS|1"}, bd.Consultar("SELECT CONCAT(d.numero, '|', d.referencia, '|', u.primer_nombre, '|', a.principal) FROM documento_recepcion d JOIN documento_recepcion_asignado a USING (id_documento_recepcion) JOIN adm_usuarios u USING (id_usuario)").Rows.Cast(Of Data.DataRow)().Select(Function(r) r(0)).ToArray())
                    Assert.Equal(IO.File.ReadAllBytes(pdf), bd.ClienteFtp().DownloadData(bd.UrlEntrada(archivo)))
                    Assert.Equal(0, Campo(f, "editando").GetValue(f))
                    Assert.False(f.GrabarToolStripMenuItem.Enabled)

                    editar(IO.Path.Combine(IO.Path.GetTempPath(), bd.Nombre & "-no-existe.pdf"), "REF-9")
                    Assert.StartsWith("No se pudo grabar el documento", d.Mensajes.Single())
                    Assert.Equal("REF-8", bd.Consultar("SELECT referencia FROM documento_recepcion").Rows(0)(0))
                    Assert.NotEqual(0, Recepcion_Documentos_QUALEFEN.Funcionesdb.id_documento_recepcion)

                    editar(nuevo, "REF-9")
                    Assert.Equal("REF-9", bd.Consultar("SELECT referencia FROM documento_recepcion").Rows(0)(0))
                    Assert.Equal(IO.File.ReadAllBytes(nuevo), bd.ClienteFtp().DownloadData(bd.UrlEntrada(archivo)))
                    Assert.Single(d.Mensajes)
                    bd.BorrarDeEntrada(archivo)
                Finally
                    Cerrar()
                    IO.File.Delete(pdf)
                    IO.File.Delete(nuevo)
                End Try
            End Using
        End Sub

    End Class

End Namespace
