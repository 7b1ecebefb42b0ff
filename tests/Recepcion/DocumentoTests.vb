Namespace Recepcion

    Public Class DocumentoTests

        <Fact>
        Public Sub The_other_fields_of_the_document_tab_hide_the_calendars()
            Using bd As New BaseDePrueba(), d As New Dialogos()
                Llenar(bd)
                Dim f = Abrir()
                Try
                    For Each campo As Control In {f.TipoDocumento, f.Medio_Recepcion, f.Referencia, f.Objeto, f.Numero_folios, f.anexo_fisicos, f.CheckFechaVenci}
                        f.Fecha_documento.Focus()
                        Assert.True(f.MonthFechaDocumento.Visible)
                        campo.Focus()
                        Assert.False(f.MonthFechaDocumento.Visible Or f.MonthFechaVencimiento.Visible, campo.Name)
                    Next
                Finally
                    Cerrar()
                End Try
            End Using
        End Sub

        <Fact>
        Public Sub Choosing_a_type_shows_its_help_on_the_list()
            Using bd As New BaseDePrueba(), d As New Dialogos()
                Llenar(bd)
                bd.Ejecutar("UPDATE adm_tipo_documento SET ayuda = 'Comunicación oficial' WHERE Tipo_documentos = 'OFICIO'")
                Dim f = Abrir()
                Try
                    f.TipoDocumento.SelectedItem = "OFICIO"
                    Assert.Equal("Comunicación oficial", Campo(f, "ayuda_t_documento").GetValue(f))
                    Assert.Equal("Comunicación oficial", f.Ayuda_tipo_documento.GetToolTip(f.TipoDocumento))
                    f.TipoDocumento.SelectedItem = "CARTA"
                    Assert.Equal("", f.Ayuda_tipo_documento.GetToolTip(f.TipoDocumento))
                    Assert.Empty(d.Mensajes)
                Finally
                    Cerrar()
                End Try
            End Using
        End Sub

        <Fact>
        Public Sub The_due_date_is_picked_only_while_its_box_is_ticked()
            Using bd As New BaseDePrueba(), d As New Dialogos()
                Llenar(bd)
                Dim f = Abrir()
                Try
                    Assert.False(f.fecha_vencimiento.Enabled)
                    f.CheckFechaVenci.Checked = True
                    f.fecha_vencimiento.Focus()
                    Assert.True(f.MonthFechaVencimiento.Visible)
                    f.MonthFechaVencimiento.SetDate(New Date(2024, 4, 1))
                    Lanzar(f.MonthFechaVencimiento, "OnDateSelected", New DateRangeEventArgs(New Date(2024, 4, 1), New Date(2024, 4, 1)))
                    Assert.Equal(New Date(2024, 4, 1).ToShortDateString(), f.fecha_vencimiento.Text)
                    f.CheckFechaVenci.Checked = False
                    Assert.Equal("", f.fecha_vencimiento.Text)
                    Assert.False(f.fecha_vencimiento.Enabled)
                Finally
                    Cerrar()
                End Try
            End Using
        End Sub

        <Fact>
        Public Sub A_chosen_PDF_shows_Ver_and_an_empty_path_hides_it()
            Using bd As New BaseDePrueba(), d As New Dialogos()
                Llenar(bd)
                Dim f = Abrir()
                Try
                    f.Ruta.Text = "oficio.pdf"
                    Assert.True(f.Linkver.Visible)
                    f.Ruta.Text = ""
                    Assert.False(f.Linkver.Visible)
                Finally
                    Cerrar()
                End Try
            End Using
        End Sub

    End Class

End Namespace
