Namespace Recepcion

    ''' <summary>
    ''' Starts the program as its users do for the tests: the main window (My.Forms' default instance,
    ''' the one Visor_PDF is put into) opens Recepcion_Documentos as its child, whose Load connects and
    ''' runs inicio. Also raises the events that only a user's mouse raises.
    ''' </summary>
    Public Module Programa

        Public Function Abrir() As Recepcion_Documentos_QUALEFEN.Recepcion_Documentos
            Dim principal = Recepcion_Documentos_QUALEFEN.My.MyProject.Forms.Formulario_principal
            principal.Show()
            Return principal.MdiChildren.OfType(Of Recepcion_Documentos_QUALEFEN.Recepcion_Documentos)().Single()
        End Function

        Public Sub Cerrar()
            Recepcion_Documentos_QUALEFEN.My.MyProject.Forms.Formulario_principal.Close()
        End Sub

        ''' <summary>Calls control's protected On... method, e.g. Lanzar(grid, "OnCellDoubleClick", args).</summary>
        Public Sub Lanzar(control As Object, metodo As String, argumentos As EventArgs)
            control.GetType().GetMethod(metodo, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {argumentos.GetType()}, Nothing).Invoke(control, {argumentos})
        End Sub

        ''' <summary>Reads or writes a private field of the form (its record state).</summary>
        Public Function Campo(formulario As Form, nombre As String) As Reflection.FieldInfo
            Return formulario.GetType().GetField(nombre, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        End Function

        ''' <summary>Two active document types and one inactive, two channels, two receiving staff and
        ''' one person of a dependency that does not receive.</summary>
        Public Sub Llenar(bd As BaseDePrueba)
            bd.Ejecutar("INSERT INTO adm_tipo_documento (Tipo_documentos, activo) VALUES ('OFICIO', 1), ('CIRCULAR', 0), ('CARTA', 1)")
            bd.Ejecutar("INSERT INTO adm_medio_recep_salida (Descripcion, activo) VALUES ('VENTANILLA', 1), ('CORREO', 1)")
            Dim recibe = bd.Ejecutar("INSERT INTO adm_Dependencias (Dependencia, Activo, Recibe_ventanilla) VALUES ('GERENCIA', 1, 1)")
            Dim otra = bd.Ejecutar("INSERT INTO adm_Dependencias (Dependencia, Activo, Recibe_ventanilla) VALUES ('BODEGA', 1, 0)")
            bd.Ejecutar("INSERT INTO adm_usuarios (primer_nombre, segundo_nombre, primer_apellido, segundo_apellido, correo, ID_Dependencia, responsable_competencia) VALUES ('ANA', 'MARIA', 'PEREZ', 'GOMEZ', 'ana@correo.co', @p0, 1), ('LUIS', '', 'ROJAS', '', NULL, @p0, 1), ('PEDRO', '', 'DIAZ', '', NULL, @p1, 1)", recibe, otra)
        End Sub

    End Module

End Namespace
