Namespace Recepcion

    Public Class InicioTests

        <Fact>
        Public Sub Program_opens_the_form_with_types_channels_and_receiving_staff()
            Using bd As New BaseDePrueba(), d As New Dialogos()
                Llenar(bd)
                Dim f = Abrir()
                Try
                    Assert.Equal({"CARTA", "OFICIO", "[Seleccionar]"}, f.TipoDocumento.Items.Cast(Of String)().ToArray())
                    Assert.Equal({"CORREO", "VENTANILLA", "[Seleccionar]"}, f.Medio_Recepcion.Items.Cast(Of String)().ToArray())
                    Assert.Equal("[Seleccionar]", f.TipoDocumento.Text)
                    Dim personas = f.Data_asignar.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells(1).Value & "|" & r.Cells(2).Value).ToArray()
                    Assert.Equal({"ANA MARIA PEREZ GOMEZ|ana@correo.co", "LUIS  ROJAS|NO HAY"}, personas)
                    Assert.True(f.GrabarToolStripMenuItem.Enabled)
                    Assert.Empty(d.Mensajes)
                Finally
                    Cerrar()
                End Try
            End Using
        End Sub

        <Fact>
        Public Sub No_receiving_staff_is_said_and_the_form_still_opens()
            Using bd As New BaseDePrueba(), d As New Dialogos()
                Dim f = Abrir()
                Try
                    Assert.Equal({"¿No ha parametrizados Dependencias para recibir desde Ventanilla, Desea Continuar?"}, d.Mensajes.ToArray())
                    Assert.Equal(0, f.Data_asignar.Rows.Count)
                    Assert.True(f.Visible)
                Finally
                    Cerrar()
                End Try
            End Using
        End Sub

        <Fact>
        Public Sub Without_permission_2_New_and_Save_are_disabled()
            Using bd As New BaseDePrueba(valorPermiso:=1), d As New Dialogos()
                Llenar(bd)
                Dim f = Abrir()
                Try
                    Assert.False(f.NuevoToolStripMenuItem.Enabled)
                    Assert.False(f.GrabarToolStripMenuItem.Enabled)
                    Assert.True(f.BuscarToolStripMenuItem.Enabled)
                Finally
                    Cerrar()
                End Try
            End Using
        End Sub

    End Class

End Namespace
