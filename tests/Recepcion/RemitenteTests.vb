Namespace Recepcion

    Public Class RemitenteTests

        Private Shared Function Filas(grid As DataGridView, columna As Integer) As Object()
            Return grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells(columna).Value).ToArray()
        End Function

        <Fact>
        Public Sub Sender_tab_finds_saves_searches_and_changes_senders()
            Using bd As New BaseDePrueba(), d As New Dialogos()
                Llenar(bd)
                Dim juan = bd.Ejecutar("INSERT INTO remitentes (tipo_identificacion, identificacion, primer_nombre, primer_apellido, nombre_completo, telefono) VALUES ('CC', '123', 'JUAN', 'PAEZ', 'JUAN PAEZ', '555')")
                Dim f = Abrir()
                Try
                    f.TabControl.SelectedIndex = 1
                    Assert.False(f.identificacion.Enabled)
                    f.ComboBoxTipoIdentificacion.SelectedItem = "CC"
                    Assert.True(f.identificacion.Enabled)
                    f.identificacion.Text = "123"
                    Assert.Equal("JUAN PAEZ|555", f.nombre_completo.Text & "|" & f.telefono.Text)
                    Assert.Equal(CInt(juan), Campo(f, "id_remitente_g").GetValue(f))
                    Assert.False(f.Primer_Nombre.Enabled)
                    Assert.True(f.ModificarRToolStripMenuItem.Available)

                    f.identificacion.Text = "456"
                    Assert.Equal("", f.nombre_completo.Text & f.telefono.Text)
                    Assert.True(f.Primer_Nombre.Enabled And f.direccion.Enabled And f.correo_electronico.Enabled)
                    Assert.False(f.nombre_completo.Enabled)
                    Assert.True(f.GrabarRToolStripMenuItem.Available And f.CancelarToolStripMenuItem.Available)
                    ' A search opened and cancelled while typing leaves Cancelar there for the typed sender.
                    f.BuscarRToolStripMenuItem.PerformClick()
                    f.CancelarToolStripMenuItem.PerformClick()
                    Assert.True(f.SplitContainerRemitente.Panel2Collapsed And f.CancelarToolStripMenuItem.Available)
                    f.Primer_Nombre.Text = "ANA"
                    f.Primer_apellido.Text = "RUIZ"
                    f.direccion.Text = "CALLE 1"
                    f.GrabarRToolStripMenuItem.PerformClick()
                    Dim ana = bd.Consultar("SELECT id_remitente, nombre_completo, direccion, dv FROM remitentes WHERE identificacion = '456'").Rows(0)
                    Assert.Equal("ANA RUIZ|CALLE 1|", ana(1) & "|" & ana(2) & "|" & ana(3).ToString())
                    Assert.Equal(ana(0), Campo(f, "id_remitente_g").GetValue(f))
                    Assert.False(f.Primer_Nombre.Enabled)
                    Assert.True(f.ModificarRToolStripMenuItem.Available)
                    Assert.False(f.GrabarRToolStripMenuItem.Available)

                    f.BuscarRToolStripMenuItem.PerformClick()
                    Assert.False(f.SplitContainerRemitente.Panel2Collapsed)
                    Assert.Equal({"ANA RUIZ", "JUAN PAEZ"}, Filas(f.DataGridViewBuscaRemitente, 3))
                    f.BNombre_remitente.Text = "PAE"
                    Assert.Equal({"123"}, Filas(f.DataGridViewBuscaRemitente, 2))
                    Lanzar(f.DataGridViewBuscaRemitente, "OnCellDoubleClick", New DataGridViewCellEventArgs(3, 0))
                    Assert.True(f.SplitContainerRemitente.Panel2Collapsed)
                    Assert.Equal("123|JUAN PAEZ", f.identificacion.Text & "|" & f.nombre_completo.Text)
                    Assert.Equal(CInt(juan), Campo(f, "id_remitente_g").GetValue(f))

                    f.ModificarRToolStripMenuItem.PerformClick()
                    Assert.True(f.telefono.Enabled And f.Segundo_nombre.Enabled)
                    f.telefono.Text = "777"
                    f.GrabarRToolStripMenuItem.PerformClick()
                    Assert.Equal("777", bd.Consultar("SELECT telefono FROM remitentes WHERE id_remitente = @p0", juan).Rows(0)(0))
                    Assert.False(f.telefono.Enabled)

                    f.ModificarRToolStripMenuItem.PerformClick()
                    f.telefono.Text = "999"
                    f.CancelarToolStripMenuItem.PerformClick()
                    Assert.Equal("777", f.telefono.Text)
                    Assert.False(f.telefono.Enabled)
                    Assert.Equal("777", bd.Consultar("SELECT telefono FROM remitentes WHERE id_remitente = @p0", juan).Rows(0)(0))
                    Assert.Empty(d.Mensajes)
                Finally
                    Cerrar()
                End Try
            End Using
        End Sub

        <Fact>
        Public Sub A_NIT_shows_its_check_digit_and_takes_one_whole_name()
            Using bd As New BaseDePrueba(), d As New Dialogos()
                Llenar(bd)
                Dim f = Abrir()
                Try
                    f.TabControl.SelectedIndex = 1
                    f.ComboBoxTipoIdentificacion.SelectedItem = "NIT"
                    Assert.True(f.dv.Visible)
                    Dim digitos = {"800197268", "899999034", "800000008", "860034313"}.Select(Function(n)
                                                                                                   f.identificacion.Text = n
                                                                                                   Return f.dv.Text
                                                                                               End Function).ToArray()
                    Assert.Equal({"4", "1", "0", "7"}, digitos)
                    Assert.True(f.nombre_completo.Enabled)
                    Assert.False(f.Primer_Nombre.Enabled Or f.Primer_apellido.Enabled)
                    f.nombre_completo.Text = "BANCO S.A."
                    f.GrabarRToolStripMenuItem.PerformClick()
                    Dim fila = bd.Consultar("SELECT dv, nombre_completo FROM remitentes WHERE tipo_identificacion = 'NIT'").Rows.Cast(Of Data.DataRow)().Single()
                    Assert.Equal("7|BANCO S.A.", fila(0) & "|" & fila(1))

                    f.ComboBoxTipoIdentificacion.SelectedItem = "CC"
                    Assert.False(f.dv.Visible)
                    Assert.Equal("", f.dv.Text)
                    f.ComboBoxTipoIdentificacion.SelectedItem = "[Seleccione]"
                    Assert.False(f.identificacion.Enabled Or f.Primer_Nombre.Enabled Or f.nombre_completo.Enabled Or f.direccion.Enabled)
                    Assert.Empty(d.Mensajes)
                Finally
                    Cerrar()
                End Try
            End Using
        End Sub

        <Fact>
        Public Sub The_full_name_joins_the_parts_with_single_spaces_leaving_out_empty_ones()
            Using bd As New BaseDePrueba(), d As New Dialogos()
                Dim f = Abrir()
                Try
                    f.Primer_Nombre.Text = "ANA "
                    f.Primer_apellido.Text = "RUIZ"
                    f.Segundo_apellido.Text = " "
                    Assert.Equal("ANA RUIZ", f.nombre_completo.Text)
                    f.Segundo_nombre.Text = "MARIA"
                    f.Segundo_apellido.Text = "DIAZ"
                    Assert.Equal("ANA MARIA RUIZ DIAZ", f.nombre_completo.Text)
                Finally
                    Cerrar()
                End Try
            End Using
        End Sub

        <Fact>
        Public Sub Grabar_without_a_field_marked_with_an_asterisk_says_so_and_stores_nothing()
            Using bd As New BaseDePrueba(), d As New Dialogos()
                Llenar(bd)
                Dim f = Abrir()
                Try
                    f.ComboBoxTipoIdentificacion.SelectedItem = "NIT"
                    f.identificacion.Text = "77"
                    f.direccion.Text = "CALLE 1"
                    f.GrabarRToolStripMenuItem.PerformClick()
                    f.ComboBoxTipoIdentificacion.SelectedItem = "CE"
                    f.Primer_Nombre.Text = "ANA"
                    f.GrabarRToolStripMenuItem.PerformClick()
                    Assert.Equal({"Faltan datos del remitente marcados con (*)", "Faltan datos del remitente marcados con (*)"}, d.Mensajes.ToArray())
                    Assert.Equal(0, bd.Consultar("SELECT * FROM remitentes").Rows.Count)
                    Assert.Equal(0, Campo(f, "id_remitente_g").GetValue(f))
                    Assert.True(f.GrabarRToolStripMenuItem.Available)
                Finally
                    Cerrar()
                End Try
            End Using
        End Sub

        <Fact>
        Public Sub A_type_and_number_another_sender_has_is_refused()
            Using bd As New BaseDePrueba(), d As New Dialogos()
                Llenar(bd)
                Dim juan = bd.Ejecutar("INSERT INTO remitentes (tipo_identificacion, identificacion, primer_nombre, primer_apellido, nombre_completo) VALUES ('CC', '123', 'JUAN', 'PAEZ', 'JUAN PAEZ')")
                bd.Ejecutar("INSERT INTO remitentes (tipo_identificacion, identificacion, primer_nombre, primer_apellido, nombre_completo) VALUES ('CC', '456', 'ANA', 'RUIZ', 'ANA RUIZ')")
                Dim f = Abrir()
                Try
                    f.ComboBoxTipoIdentificacion.SelectedItem = "CC"
                    f.identificacion.Text = "123"
                    f.ModificarRToolStripMenuItem.PerformClick()
                    f.identificacion.Text = "456"
                    f.GrabarRToolStripMenuItem.PerformClick()
                    Assert.Equal("123", bd.Consultar("SELECT identificacion FROM remitentes WHERE id_remitente = @p0", juan).Rows(0)(0))
                    Assert.Equal("JUAN PAEZ", f.nombre_completo.Text)
                    Assert.True(f.GrabarRToolStripMenuItem.Available)

                    ' A new sender whose number someone else stores meanwhile.
                    f.CancelarToolStripMenuItem.PerformClick()
                    f.identificacion.Text = "789"
                    f.Primer_Nombre.Text = "LUZ"
                    f.Primer_apellido.Text = "MORA"
                    bd.Ejecutar("INSERT INTO remitentes (tipo_identificacion, identificacion, nombre_completo) VALUES ('CC', '789', 'OTRA')")
                    f.GrabarRToolStripMenuItem.PerformClick()
                    Assert.Equal({"Ya existe un remitente con CC 456", "Ya existe un remitente con CC 789"}, d.Mensajes.ToArray())
                    Assert.Equal("OTRA", bd.Consultar("SELECT nombre_completo FROM remitentes WHERE identificacion = '789'").Rows.Cast(Of Data.DataRow)().Single()(0))
                    Assert.Equal(0, Campo(f, "id_remitente_g").GetValue(f))
                Finally
                    Cerrar()
                End Try
            End Using
        End Sub

    End Class

End Namespace
