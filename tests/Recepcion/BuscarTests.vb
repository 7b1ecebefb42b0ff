Namespace Recepcion

    Public Class BuscarTests

        ''' <summary>Three saved records: this year's 1 (JUAN PAEZ, staff ANA principal and LUIS, its PDF
        ''' named after the database) and 2 (MARIA LOPEZ), and last year's 1 (JUAN PAEZ). Gives this
        ''' year's 1.</summary>
        Private Shared Function Radicar(bd As BaseDePrueba) As Long
            Llenar(bd)
            Dim juan = bd.Ejecutar("INSERT INTO remitentes (tipo_identificacion, identificacion, primer_nombre, primer_apellido, nombre_completo, direccion) VALUES ('NIT', '900', 'JUAN', 'PAEZ', 'JUAN PAEZ', 'CALLE 1')")
            Dim maria = bd.Ejecutar("INSERT INTO remitentes (tipo_identificacion, identificacion, primer_nombre, primer_apellido, nombre_completo) VALUES ('CC', '55', 'MARIA', 'LOPEZ', 'MARIA LOPEZ')")
            Dim sql = "INSERT INTO documento_recepcion (anio, numero, fecha_radicacion, fecha_documento, id_tipo_documento, id_medio_recep_salida, referencia, objeto, numero_folios, anexos_fisicos, id_remitente, nombre_archivo) " _
                & "VALUES (@p0, @p1, @p2, '2024-03-09', 1, 2, @p3, 'SOLICITUD', 4, 'UN CD', @p4, @p5)"
            Dim uno = bd.Ejecutar(sql, Now.Year, 1, New Date(Now.Year, 1, 5, 9, 30, 0), "REF-1", juan, bd.Nombre)
            bd.Ejecutar(sql, Now.Year, 2, New Date(Now.Year, 1, 6, 10, 0, 0), "REF-2", maria, Now.Year & "_2")
            bd.Ejecutar(sql, Now.Year - 1, 1, New Date(Now.Year - 1, 2, 1, 8, 0, 0), "REF-0", juan, Now.Year - 1 & "_1")
            bd.Ejecutar("INSERT INTO documento_recepcion_asignado (id_documento_recepcion, id_usuario, principal) VALUES (@p0, 2, 0), (@p0, 1, 1)", uno)
            Return uno
        End Function

        Private Shared Function Referencias(f As Recepcion_Documentos_QUALEFEN.Recepcion_Documentos) As Object()
            Return f.DataBuscarRadicado.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells(3).Value).ToArray()
        End Function

        ''' <summary>Opens the search and double-clicks this year's record 1 (the second row).</summary>
        Private Shared Function Cargar(bd As BaseDePrueba) As Recepcion_Documentos_QUALEFEN.Recepcion_Documentos
            Dim f = Abrir()
            f.BuscarToolStripMenuItem.PerformClick()
            Lanzar(f.DataBuscarRadicado, "OnCellDoubleClick", New DataGridViewCellEventArgs(1, 1))
            Return f
        End Function

        <Fact>
        Public Sub Search_by_number_and_by_sender_finds_those_records_only_and_Cancelar_goes_back()
            Using bd As New BaseDePrueba(), d As New Dialogos()
                Dim uno = Radicar(bd)
                Dim f = Abrir()
                Try
                    f.Referencia.Text = "A MEDIAS"
                    f.BuscarToolStripMenuItem.PerformClick()
                    Assert.True(f.SplitContainer1.Panel1Collapsed)
                    Assert.False(f.SplitContainer1.Panel2Collapsed)
                    Assert.Equal(CStr(Now.Year), f.b_año.Text)
                    Assert.Equal({"REF-2", "REF-1"}, Referencias(f))
                    f.b_radicado.Text = "1"
                    Assert.Equal({CObj(CInt(uno)), Now.Year, 1, "REF-1", "JUAN PAEZ", "SOLICITUD"}, f.DataBuscarRadicado.Rows(0).Cells.Cast(Of DataGridViewCell)().Select(Function(c) c.Value).ToArray())
                    Assert.Equal(1, f.DataBuscarRadicado.Rows.Count)
                    f.b_radicado.Text = ""
                    f.b_año.Text = ""
                    f.b_remitente.Text = "PAEZ"
                    Assert.Equal({"REF-1", "REF-0"}, Referencias(f))
                    Lanzar(f.LinkCancelar, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(f.LinkCancelar.Links(0)))
                    Assert.False(f.SplitContainer1.Panel1Collapsed)
                    Assert.True(f.SplitContainer1.Panel2Collapsed)
                    Assert.Equal("A MEDIAS", f.Referencia.Text)
                    Assert.Empty(d.Mensajes)
                Finally
                    Cerrar()
                End Try
            End Using
        End Sub

        <Fact>
        Public Sub A_double_click_loads_the_record_read_only_with_its_sender_its_staff_and_its_PDF()
            Using bd As New BaseDePrueba(), d As New Dialogos()
                Dim uno = Radicar(bd)
                Dim local = BaseDePrueba.CrearPdf(IO.Path.GetTempFileName(), 2)
                bd.ClienteFtp().UploadFile(bd.UrlEntrada(bd.Nombre & ".pdf"), local)
                Dim f = Cargar(bd)
                Try
                    Assert.True(f.SplitContainer1.Panel2Collapsed)
                    Assert.Equal("Radicado No. " & Now.Year & "-1", f.LabelRadicado.Text)
                    Assert.True(f.LabelRadicado.Visible)
                    Assert.Equal({New Date(2024, 3, 9).ToShortDateString(), "OFICIO", "CORREO", "REF-1", "SOLICITUD", "4", "UN CD"},
                                 {f.Fecha_documento.Text, f.TipoDocumento.Text, f.Medio_Recepcion.Text, f.Referencia.Text, f.Objeto.Text, f.Numero_folios.Text, f.anexo_fisicos.Text})
                    Assert.Equal({"NIT", "900", "JUAN PAEZ", "CALLE 1"}, {f.ComboBoxTipoIdentificacion.Text, f.identificacion.Text, f.nombre_completo.Text, f.direccion.Text})
                    Assert.Equal(bd.Consultar("SELECT id_remitente FROM remitentes WHERE identificacion = '900'").Rows(0)(0), Campo(f, "id_remitente_g").GetValue(f))
                    Assert.Equal(CInt(uno), Recepcion_Documentos_QUALEFEN.Funcionesdb.id_documento_recepcion)
                    Dim personas = f.data_asignados.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells(1).Value & "|" & r.Cells(2).Value).ToArray()
                    Assert.Equal({"ANA MARIA PEREZ GOMEZ|True", "LUIS  ROJAS|False"}, personas)
                    Assert.False(f.Referencia.Enabled Or f.TabControl.TabPages(1).Enabled Or f.TabControl.TabPages(2).Enabled Or f.GrabarToolStripMenuItem.Enabled)
                    Assert.True(f.Objeto.ReadOnly And f.Numero_folios.ReadOnly)
                    Assert.True(f.EditarToolStripMenuItem.Enabled And f.ImprimirSToolStripMenuItem.Enabled)
                    Lanzar(f.Linkver, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(f.Linkver.Links(0)))
                    Dim visor = Application.OpenForms.OfType(Of Recepcion_Documentos_QUALEFEN.Visor_PDF)().Single()
                    Assert.Equal(bd.Nombre & ".pdf" & vbCrLf & "2 página(s)", visor.Visor.Text)
                    Assert.Empty(d.Mensajes)
                Finally
                    Cerrar()
                    IO.File.Delete(local)
                    bd.BorrarDeEntrada(bd.Nombre & ".pdf")
                End Try
            End Using
        End Sub

        <Fact>
        Public Sub Without_permission_2_a_loaded_record_can_be_printed_but_not_edited()
            Using bd As New BaseDePrueba(valorPermiso:=1), d As New Dialogos()
                Radicar(bd)
                Dim f = Cargar(bd)
                Try
                    Assert.Equal("REF-1", f.Referencia.Text)
                    Assert.False(f.EditarToolStripMenuItem.Enabled)
                    Assert.True(f.ImprimirSToolStripMenuItem.Enabled)
                Finally
                    Cerrar()
                End Try
            End Using
        End Sub

        <Fact>
        Public Sub Edit_then_Save_changes_the_loaded_record_under_its_own_number()
            Using bd As New BaseDePrueba(), d As New Dialogos()
                Dim uno = Radicar(bd)
                Dim f = Cargar(bd)
                Try
                    f.EditarToolStripMenuItem.PerformClick()
                    Assert.True(f.Referencia.Enabled And f.TabControl.TabPages(1).Enabled And f.TabControl.TabPages(2).Enabled And f.GrabarToolStripMenuItem.Enabled)
                    Assert.False(f.Objeto.ReadOnly Or f.Numero_folios.ReadOnly Or f.EditarToolStripMenuItem.Enabled)
                    f.Referencia.Text = "REF-1B"
                    f.GrabarToolStripMenuItem.PerformClick()
                    Dim documentos = bd.Consultar("SELECT id_documento_recepcion, anio, numero, referencia FROM documento_recepcion ORDER BY id_documento_recepcion").Rows.Cast(Of Data.DataRow)().Select(Function(r) r(0) & "|" & r(1) & "-" & r(2) & "|" & r(3)).ToArray()
                    Assert.Equal({uno & "|" & Now.Year & "-1|REF-1B", uno + 1 & "|" & Now.Year & "-2|REF-2", uno + 2 & "|" & Now.Year - 1 & "-1|REF-0"}, documentos)
                    Assert.Equal(2, bd.Consultar("SELECT * FROM documento_recepcion_asignado WHERE id_documento_recepcion = @p0", uno).Rows.Count)
                    Assert.Equal("Radicado No. " & Now.Year & "-1", f.LabelRadicado.Text)
                    Assert.Empty(d.Mensajes)
                Finally
                    Cerrar()
                End Try
            End Using
        End Sub

        <Fact>
        Public Sub Print_makes_the_sticker_with_number_sender_and_staff_and_shows_it_as_a_temporary_copy()
            Using bd As New BaseDePrueba(), d As New Dialogos()
                Radicar(bd)
                Dim f = Cargar(bd)
                Try
                    f.ImprimirSToolStripMenuItem.PerformClick()
                    Dim visor = Application.OpenForms.OfType(Of Recepcion_Documentos_QUALEFEN.Visor_PDF)().Single()
                    Assert.Equal("sticker_" & Now.Year & "_1.pdf" & vbCrLf & "1 página(s)", visor.Visor.Text)
                    Dim sticker = Recepcion_Documentos_QUALEFEN.Funcionesdb.archivo_PDF
                    Dim lector As New iTextSharp.text.pdf.PdfReader(sticker)
                    Dim texto = Text.Encoding.GetEncoding(1252).GetString(lector.GetPageContent(1))
                    lector.Close()
                    For Each parte In {"Radicado No. " & Now.Year & "-1", New Date(Now.Year, 1, 5).ToShortDateString(), "JUAN PAEZ", "Folios: 4", "UN CD", "ANA MARIA PEREZ GOMEZ, LUIS  ROJAS"}
                        Assert.Contains(parte, texto)
                    Next
                    Assert.Equal(1, Recepcion_Documentos_QUALEFEN.Funcionesdb.borrar_archivo)
                    visor.Close()
                    Assert.False(IO.File.Exists(sticker))
                    Assert.Empty(d.Mensajes)
                Finally
                    Cerrar()
                End Try
            End Using
        End Sub

    End Class

End Namespace
