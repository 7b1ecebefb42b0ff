Namespace Recepcion

    Public Class FormularioTests

        <Fact>
        Public Sub New_resets_the_record()
            Using bd As New BaseDePrueba(), d As New Dialogos()
                Llenar(bd)
                Dim f = Abrir()
                Try
                    f.Referencia.Text = "REF-1"
                    f.Objeto.Text = "OBJETO"
                    f.TipoDocumento.SelectedItem = "OFICIO"
                    f.data_asignados.Rows.Add(1)
                    f.LabelRadicado.Visible = True
                    f.NuevoToolStripMenuItem.PerformClick()
                    Assert.Equal("", f.Referencia.Text & f.Objeto.Text)
                    Assert.Equal("[Seleccionar]", f.TipoDocumento.Text)
                    Assert.Equal(0, f.data_asignados.Rows.Count)
                    Assert.False(f.LabelRadicado.Visible)
                Finally
                    Cerrar()
                End Try
            End Using
        End Sub

        <Fact>
        Public Sub The_calendars_fill_the_date_fields()
            Using bd As New BaseDePrueba(), d As New Dialogos()
                Llenar(bd)
                Dim f = Abrir()
                Try
                    f.Fecha_documento.Focus()
                    Assert.True(f.MonthFechaDocumento.Visible)
                    f.MonthFechaDocumento.SetDate(New Date(2024, 3, 9))
                    Lanzar(f.MonthFechaDocumento, "OnDateSelected", New DateRangeEventArgs(New Date(2024, 3, 9), New Date(2024, 3, 9)))
                    Assert.Equal(New Date(2024, 3, 9).ToShortDateString(), f.Fecha_documento.Text)
                    Assert.False(f.MonthFechaDocumento.Visible)
                    f.MonthFechaVencimiento.SetDate(New Date(2024, 4, 1))
                    Lanzar(f.MonthFechaVencimiento, "OnDateSelected", New DateRangeEventArgs(New Date(2024, 4, 1), New Date(2024, 4, 1)))
                    Assert.Equal(New Date(2024, 4, 1).ToShortDateString(), f.fecha_vencimiento.Text)
                Finally
                    Cerrar()
                End Try
            End Using
        End Sub

        <Fact>
        Public Sub Staff_search_matches_any_name_part_of_receiving_staff_and_a_double_click_assigns_the_clicked_row_once()
            Using bd As New BaseDePrueba(), d As New Dialogos()
                Llenar(bd)
                Dim f = Abrir()
                Try
                    Dim personas = Function() f.Data_asignar.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells(1).Value & "|" & r.Cells(2).Value).ToArray()
                    f.Busca_nombre.Text = "ROJ"
                    Assert.Equal({"LUIS  ROJAS|NO HAY"}, personas())
                    f.Busca_nombre.Text = "DIAZ"
                    Assert.Empty(personas())
                    f.Busca_nombre.Text = "MARIA"
                    Assert.Equal({"ANA MARIA PEREZ GOMEZ|ana@correo.co"}, personas())
                    Lanzar(f.Data_asignar, "OnCellDoubleClick", New DataGridViewCellEventArgs(1, 0))
                    Lanzar(f.Data_asignar, "OnCellDoubleClick", New DataGridViewCellEventArgs(1, 0))
                    Assert.Equal(1, f.data_asignados.Rows.Count)
                    Assert.Equal("ANA MARIA PEREZ GOMEZ", f.data_asignados(1, 0).Value)
                    Assert.Equal(False, f.data_asignados(2, 0).Value)
                    Assert.Equal("ana@correo.co", f.data_asignados(4, 0).Value)
                    f.Busca_nombre.Text = ""
                    Assert.Equal({"ANA MARIA PEREZ GOMEZ|ana@correo.co", "LUIS  ROJAS|NO HAY"}, personas())
                    f.Data_asignar.CurrentCell = f.Data_asignar(1, 0)
                    Lanzar(f.Data_asignar, "OnCellDoubleClick", New DataGridViewCellEventArgs(1, 1))
                    Assert.Equal("LUIS  ROJAS", f.data_asignados(1, 1).Value)
                    Assert.Empty(d.Mensajes)
                Finally
                    Cerrar()
                End Try
            End Using
        End Sub

        Private Shared Function Visores() As Recepcion_Documentos_QUALEFEN.Visor_PDF()
            Return Application.OpenForms.OfType(Of Recepcion_Documentos_QUALEFEN.Visor_PDF)().ToArray()
        End Function

        <Fact>
        Public Sub Ver_shows_the_chosen_local_PDF_in_the_viewer()
            Using bd As New BaseDePrueba(), d As New Dialogos()
                Llenar(bd)
                Dim pdf = BaseDePrueba.CrearPdf(IO.Path.Combine(IO.Path.GetTempPath(), bd.Nombre & ".pdf"), 2)
                Dim f = Abrir()
                Try
                    f.Ruta.Text = pdf
                    Lanzar(f.Linkver, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(f.Linkver.Links(0)))
                    Dim visor = Visores().Single()
                    Assert.Same(Recepcion_Documentos_QUALEFEN.My.MyProject.Forms.Formulario_principal, visor.MdiParent)
                    Assert.Equal(bd.Nombre & ".pdf" & vbCrLf & "2 página(s)", visor.Visor.Text)
                    Assert.Equal(1, Recepcion_Documentos_QUALEFEN.Funcionesdb.ver_archivo)
                    visor.Close()
                    Assert.Equal(0, Recepcion_Documentos_QUALEFEN.Funcionesdb.ver_archivo)
                    Assert.True(IO.File.Exists(pdf))
                Finally
                    Cerrar()
                    IO.File.Delete(pdf)
                End Try
            End Using
        End Sub

        <Fact>
        Public Sub Ver_of_a_record_whose_PDF_the_FTP_server_lacks_says_so_and_opens_no_viewer()
            Using bd As New BaseDePrueba(), d As New Dialogos()
                Llenar(bd)
                Dim f = Abrir()
                Try
                    Campo(f, "nombre_archivo").SetValue(f, bd.Nombre)
                    Lanzar(f.Linkver, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(f.Linkver.Links(0)))
                    Assert.Empty(Visores())
                    Assert.StartsWith("No se pudo abrir el documento", d.Mensajes.Single())
                Finally
                    Cerrar()
                End Try
            End Using
        End Sub

        <Fact>
        Public Sub Ver_of_a_saved_record_fetches_its_PDF_from_the_FTP_server_and_closing_the_form_removes_the_copy()
            Using bd As New BaseDePrueba(), d As New Dialogos()
                Llenar(bd)
                Dim local = BaseDePrueba.CrearPdf(IO.Path.GetTempFileName(), 3)
                bd.ClienteFtp().UploadFile(bd.UrlEntrada(bd.Nombre & ".pdf"), local)
                Dim f = Abrir()
                Try
                    Campo(f, "nombre_archivo").SetValue(f, bd.Nombre)
                    Lanzar(f.Linkver, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(f.Linkver.Links(0)))
                    Dim visor = Visores().Single()
                    Assert.Equal(bd.Nombre & ".pdf" & vbCrLf & "3 página(s)", visor.Visor.Text)
                    Dim copia = Recepcion_Documentos_QUALEFEN.Funcionesdb.archivo_PDF
                    Assert.True(IO.File.Exists(copia))
                    f.Close()
                    Assert.Empty(Visores())
                    Assert.False(IO.File.Exists(copia))
                    Assert.Empty(d.Mensajes)
                Finally
                    Cerrar()
                    IO.File.Delete(local)
                    bd.BorrarDeEntrada(bd.Nombre & ".pdf")
                End Try
            End Using
        End Sub

    End Class

End Namespace
