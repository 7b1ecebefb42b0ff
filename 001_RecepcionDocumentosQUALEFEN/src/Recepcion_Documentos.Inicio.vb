' Runs a Windows Forms screen for registering an incoming document. inicio resets every field, id,
' flag and menu item to a blank state, then fills the document-type, delivery-medium and
' assignable-user lists from SQL Server. It uses the shared cnxBD connection and the daDatos and
' dsDatos fields, which are rebuilt for each query. The user picks dates from pop-up calendars,
' searches users in Data_asignar, and double-clicks them into data_asignados before the save is
' handed to grabar. Linkver shows the attached PDF, taken either from the local path in Ruta or
' from an FTP copy placed in c:\tmp, and closing the form calls cerrar_form.
Imports System.Data.SqlClient
Partial Public Class Recepcion_Documentos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Brings the form back to an empty entry, whether it is run at setup or from the Nuevo menu.
    ''' Each of its three queries closes and reopens cnxBD before running. A failure loading
    ''' document types or delivery media shows a message and closes the form; a failure loading
    ''' users only shows a message.
    ''' </summary>
    Private Sub inicio()
        Ruta.Enabled = True
        ayuda_t_documento = ""
        data_asignados.Rows.Clear()
        ' Setting Text to Nothing leaves the box empty, the same as assigning "".
        Fecha_documento.Text = Nothing
        Fecha_documento.Enabled = True

        TipoDocumento.Text = "[Seleccionar]"
        TipoDocumento.Enabled = True
        Medio_Recepcion.Text = "[Seleccionar]"
        Medio_Recepcion.Enabled = True
        Referencia.Text = Nothing
        Referencia.Enabled = True
        Objeto.Text = Nothing
        Objeto.ReadOnly = False
        fecha_vencimiento.Text = Nothing
        Ruta.Text = Nothing
        Ruta.Enabled = True
        anexo_fisicos.Text = Nothing
        anexo_fisicos.ReadOnly = False
        MonthFechaDocumento.Visible = False
        MonthFechaVencimiento.Visible = False
        Busca_nombre.Text = Nothing
        Busca_nombre.Enabled = True
        CheckFechaVenci.Checked = False
        CheckFechaVenci.Enabled = True
        ' The due-date box starts disabled, matching CheckFechaVenci, which starts unchecked.
        fecha_vencimiento.Enabled = False
        data_asignados.Rows.Clear()
        data_asignados.Enabled = True
        Data_asignar.Enabled = True
        ' The three record ids are zeroed together with the mode flags below, so a new entry never
        ' starts with values left from the previous record.
        id_documento_recepcion = 0
        id_tramite_documento = 0
        id_remitente_g = 0
        LabelRadicado.Visible = False
        ComboBoxTipoIdentificacion.SelectedItem = "[Seleccione]"
        ComboBoxTipoIdentificacion.Enabled = True
        identificacion.Text = Nothing
        ' The sender fields below start empty and disabled; of the sender controls, only the
        ' identification-type combo stays editable.
        identificacion.Enabled = False
        dv.Text = Nothing
        dv.Visible = False
        Primer_Nombre.Text = Nothing
        Primer_Nombre.Enabled = False
        Segundo_nombre.Text = Nothing
        Segundo_nombre.Enabled = False
        Primer_apellido.Text = Nothing
        Primer_apellido.Enabled = False
        Segundo_apellido.Text = Nothing
        Segundo_apellido.Enabled = False
        nombre_completo.Text = Nothing
        nombre_completo.Enabled = False
        direccion.Text = Nothing
        direccion.Enabled = False
        telefono.Text = Nothing
        telefono.Enabled = False
        correo_electronico.Text = Nothing
        correo_electronico.Enabled = False
        GrabarRToolStripMenuItem.Visible = False
        CancelarToolStripMenuItem.Visible = False
        ModificarRToolStripMenuItem.Visible = False
        Linkver.Visible = False
        Numero_folios.Text = Nothing
        Numero_folios.ReadOnly = False
        ProgressBar1.Value = 0
        Panel_progreso.Visible = False
        Timer_progreso.Enabled = False
        avance = 0
        buscando = 0
        buscando_remitente = 0
        grabando_remitente = 0
        editando = 0
        foco_fecha_documento = 0
        ' SqlConnection only accepts a new ConnectionString while closed, so it is closed first;
        ' closing an already closed connection does nothing.
        cnxBD.Close()
        Dim vsql As String

        Try
            cnxBD.ConnectionString = sConexion
            cnxBD.Open()

            vsql = "SELECT *  FROM adm_tipo_documento where activo = 1 order by Tipo_documentos"
            daDatos = New SqlDataAdapter(vsql, cnxBD)
            dsDatos = New DataSet
            ' The SQL text itself is used as the DataTable name, so the result is read back
            ' through Tables(vsql).
            daDatos.Fill(dsDatos, vsql)
            TipoDocumento.Items.Clear()
            If dsDatos.Tables(vsql).Rows.Count > 0 Then
                For i As Integer = 0 To dsDatos.Tables(vsql).Rows.Count - 1
                    ' Column 1 is the second column of the SELECT * row, trimmed. The placeholder
                    ' is added after all rows, so it sits last in the list; with no rows it is the
                    ' only item. In both cases it is selected.
                    TipoDocumento.Items.Add(Trim(dsDatos.Tables(vsql).Rows(i)(1)))
                Next
                TipoDocumento.Items.Add("[Seleccionar]")
            Else
                TipoDocumento.Items.Add("[Seleccionar]")
            End If
            TipoDocumento.SelectedItem = "[Seleccionar]"
        Catch ex As Exception
            MsgBox("No se pudo realizar la consulta de los Tipos de Documentos")
            Me.Close()
        End Try
        cnxBD.Close()
        Try
            cnxBD.ConnectionString = sConexion
            cnxBD.Open()

            vsql = "SELECT *  FROM adm_medio_recep_salida where activo = 1 order by Descripcion"
            daDatos = New SqlDataAdapter(vsql, cnxBD)
            dsDatos = New DataSet
            daDatos.Fill(dsDatos, vsql)
            Medio_Recepcion.Items.Clear()
            If dsDatos.Tables(vsql).Rows.Count > 0 Then
                For i As Integer = 0 To dsDatos.Tables(vsql).Rows.Count - 1
                    Medio_Recepcion.Items.Add(Trim(dsDatos.Tables(vsql).Rows(i)(1)))
                Next
                Medio_Recepcion.Items.Add("[Seleccionar]")
            Else
                Medio_Recepcion.Items.Add("[Seleccionar]")
            End If
            Medio_Recepcion.SelectedItem = "[Seleccionar]"
        Catch ex As Exception
            MsgBox("No se pudo realizar la consulta de los Medios de entrega")
            Me.Close()
        End Try
        cnxBD.Close()
        'cargar usuarios
        Try
            cnxBD.ConnectionString = sConexion
            cnxBD.Open()

            ' Only users who are active, responsible for competencia, and in an active dependency
            ' that receives from the ventanilla are listed. Column 5 of the result is correo.
            vsql = "SELECT adm_usuarios.id_usuario, CONCAT(RTRIM(adm_usuarios.primer_nombre), ' ', RTRIM(adm_usuarios.segundo_nombre), ' ', RTRIM(adm_usuarios.primer_apellido), ' ', RTRIM(adm_usuarios.segundo_apellido)) AS USUARIO, adm_Dependencias.Activo, adm_Dependencias.Recibe_ventanilla, adm_usuarios.responsable_competencia, adm_usuarios.correo FROM adm_usuarios INNER JOIN adm_Dependencias ON adm_usuarios.ID_Dependencia = adm_Dependencias.id_Dependencia WHERE (adm_usuarios.activo = 1) AND (adm_Dependencias.Activo = 1) AND (adm_Dependencias.Recibe_ventanilla = 1) and (adm_usuarios.responsable_competencia = 1) ORDER BY USUARIO"
            daDatos = New SqlDataAdapter(vsql, cnxBD)
            dsDatos = New DataSet
            daDatos.Fill(dsDatos, vsql)
            Data_asignar.Rows.Clear()
            If dsDatos.Tables(vsql).Rows.Count > 0 Then
                Data_asignar.Rows.Clear()
                ' Rows.Add(n) creates n blank rows at once, which the loop then fills by index.
                ' Column 0 gets the id, column 1 the full name, and column 2 the mail or "NO HAY".
                Data_asignar.Rows.Add(dsDatos.Tables(vsql).Rows.Count)

                For i As Integer = 0 To dsDatos.Tables(vsql).Rows.Count - 1
                    Data_asignar(0, i).Value = dsDatos.Tables(vsql).Rows(i)(0)
                    ' SQL Server's CONCAT turns NULL parts into empty strings, and Trim only cuts
                    ' the ends. So "Ana", NULL, "Ruiz", "Paz" arrives as "Ana  Ruiz Paz", with a
                    ' double space inside.
                    Data_asignar(1, i).Value = Trim(dsDatos.Tables(vsql).Rows(i)(1))
                    If Not IsDBNull(dsDatos.Tables(vsql).Rows(i)(5)) Then
                        Data_asignar(2, i).Value = Trim(dsDatos.Tables(vsql).Rows(i)(5))
                    Else
                        Data_asignar(2, i).Value = "NO HAY"
                    End If

                Next
            Else
                ' With no matching users the form stays open and Data_asignar stays empty.
                MsgBox("¿No ha parametrizados Dependencias para recibir desde Ventanilla, Desea Continuar?", MsgBoxStyle.Information, "Parametrizacion de Usuarios")
            End If
        Catch ex As Exception
            MsgBox("No se pudo realizar la consulta de los usuarios")

        End Try

        Fecha_documento.Select()
        ' Only valor_permiso 2 enables Nuevo and Grabar; Editar is disabled at either value.
        If valor_permiso = 2 Then
            NuevoToolStripMenuItem.Enabled = True
            EditarToolStripMenuItem.Enabled = False
            GrabarToolStripMenuItem.Enabled = True
        Else
            NuevoToolStripMenuItem.Enabled = False
            EditarToolStripMenuItem.Enabled = False
            GrabarToolStripMenuItem.Enabled = False
        End If
        ' All three tabs are enabled and the first is shown. Both split containers show Panel1
        ' with Panel2 collapsed.
        TabControl.TabPages(0).Enabled = True
        TabControl.TabPages(1).Enabled = True
        TabControl.TabPages(2).Enabled = True
        TabControl.SelectedIndex = 0
        ImprimirSToolStripMenuItem.Enabled = False
        BuscarToolStripMenuItem.Enabled = True
        CerrarToolStripMenuItem.Enabled = True
        RemitenteToolStripMenuItem.Enabled = True
        SplitContainer1.Panel1Collapsed = False
        SplitContainer1.Panel2Collapsed = True
        SplitContainerRemitente.Panel1Collapsed = False
        SplitContainerRemitente.Panel2Collapsed = True
    End Sub

    Private Sub CerrarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CerrarToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub NuevoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NuevoToolStripMenuItem.Click
        inicio()
    End Sub

    Private Sub Linkver_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Linkver.LinkClicked
        MonthFechaDocumento.Visible = False
        MonthFechaVencimiento.Visible = False
        ' In VB a string compared with Nothing is compared with "", so both tests reduce to "Ruta
        ' is not empty". A local file is used where it is, with borrar_archivo set to 0; otherwise
        ' the file is fetched over FTP and borrar_archivo is set to 1.
        If Ruta.Text <> Nothing Or Ruta.Text <> "" Then
            archivo_PDF = Ruta.Text
            borrar_archivo = 0
        Else
            borrar_archivo = 1
            ' CreateDirectory runs only when c:\tmp is missing, so the download target folder
            ' exists before DownloadFile writes into it.
            If Not System.IO.Directory.Exists("c:\tmp") Then
                System.IO.Directory.CreateDirectory("c:\tmp")
            End If

            Dim Sourcefileftp As String
            Dim Destinylocalfile As String
            Sourcefileftp = "ftp://" & host_ftp & "/ENTRADA/" & nombre_archivo & ".pdf"
            Destinylocalfile = "c:\tmp\" & nombre_archivo & ".pdf"
            ' The arguments are no progress UI, a 500 ms connection timeout, and overwrite on. A
            ' previous download with the same nombre_archivo is replaced. A failed download is said
            ' and no viewer opens.
            Try
                My.Computer.Network.DownloadFile(Sourcefileftp, Destinylocalfile, user_ftp, pass_ftp, False, 500, True)
            Catch ex As Exception
                MsgBox("No se pudo abrir el documento: " & ex.Message, MsgBoxStyle.Critical, "Ver")
                Exit Sub
            End Try
            archivo_PDF = Destinylocalfile
        End If
        ' archivo_PDF is assigned on both paths before the viewer is created, and ver_archivo is
        ' set to 1 only after Show returns.
        Dim visor As New Visor_PDF
        visor.MdiParent = Formulario_principal
        visor.Show()
        ver_archivo = 1

    End Sub

    Private Sub Recepcion_Documentos_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        ' The form's Closed event, raised however the form is closed, hands over to cerrar_form.
        cerrar_form()
    End Sub

    Private Sub Fecha_documento_GotFocus(sender As Object, e As EventArgs) Handles Fecha_documento.GotFocus
        ' TodayDate is refreshed each time so the calendar marks the current day. Showing one
        ' calendar hides the other, so at most one is visible.
        MonthFechaDocumento.TodayDate = Now
        MonthFechaDocumento.Visible = True
        MonthFechaVencimiento.Visible = False

    End Sub

    Private Sub MonthFechaDocumento_DateSelected(sender As Object, e As DateRangeEventArgs) Handles MonthFechaDocumento.DateSelected
        ' ToShortDateString formats the date in the current culture's short pattern before it goes
        ' into the text box.
        Fecha_documento.Text = MonthFechaDocumento.SelectionStart.ToShortDateString()
        MonthFechaDocumento.Visible = False
        ' After a pick, focus moves on to the next input: TipoDocumento here, Ruta for the due
        ' date.
        TipoDocumento.Select()
    End Sub

    Private Sub MonthFechaVencimiento_DateSelected(sender As Object, e As DateRangeEventArgs) Handles MonthFechaVencimiento.DateSelected
        fecha_vencimiento.Text = MonthFechaVencimiento.SelectionStart.ToShortDateString()
        MonthFechaVencimiento.Visible = False

        Ruta.Select()

    End Sub

    Private Sub fecha_vencimiento_GotFocus(sender As Object, e As EventArgs) Handles fecha_vencimiento.GotFocus
        MonthFechaVencimiento.TodayDate = Now
        MonthFechaVencimiento.Visible = True
        MonthFechaDocumento.Visible = False
        fecha_vencimiento.Select()
    End Sub

    Private Sub fecha_vencimiento_LostFocus(sender As Object, e As EventArgs) Handles fecha_vencimiento.LostFocus
        ' Only the due-date calendar hides on losing focus. The document-date calendar hides on a
        ' pick, when the other calendar opens, or when Linkver is clicked.
        MonthFechaVencimiento.Visible = False

    End Sub

    Private Sub TabControl_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl.SelectedIndexChanged
        ' Tab 1 puts focus on the identification-type combo. Tab 2 clears the search box, which
        ' raises TextChanged and reloads the full user list whenever the box held text.
        If TabControl.SelectedIndex = 1 Then
            ComboBoxTipoIdentificacion.Select()
        End If
        If TabControl.SelectedIndex = 2 Then
            Busca_nombre.Text = Nothing
            Busca_nombre.Select()
        End If
    End Sub

    ''' <summary>
    ''' This runs a query on every keystroke. An empty box lists the same users as inicio, with
    ''' their mail; a search keeps inicio's dependency and competencia filters.
    ''' </summary>
    Private Sub Busca_nombre_TextChanged(sender As Object, e As EventArgs) Handles Busca_nombre.TextChanged
        Dim vsql As String
        Dim busca_distribucion As String


        ' Trimming makes a box holding only spaces count as empty, so it loads the full list
        ' instead of searching for blanks.
        busca_distribucion = Trim(Busca_nombre.Text)

        ' Rows loaded on either path of this handler carry the mail in column 2, as in inicio, so
        ' users picked from a search take it into the assigned list.
        If busca_distribucion = "" Or busca_distribucion = Nothing Then
            cnxBD.Close()
            Try
                cnxBD.ConnectionString = sConexion
                cnxBD.Open()


                vsql = "SELECT adm_usuarios.id_usuario, " _
                    & "CONCAT(RTRIM(primer_nombre),' ',RTRIM(segundo_nombre),' ',RTRIM(primer_apellido),' ',RTRIM(segundo_apellido)) AS USUARIO, adm_usuarios.correo " _
                    & "From adm_usuarios INNER JOIN adm_Dependencias ON adm_usuarios.ID_Dependencia = adm_Dependencias.id_Dependencia " _
                    & "Where adm_usuarios.Activo = 1 AND adm_Dependencias.Activo = 1 AND adm_Dependencias.Recibe_ventanilla = 1 AND adm_usuarios.responsable_competencia = 1 " _
                    & "Order By USUARIO"
                daDatos = New SqlDataAdapter(vsql, cnxBD)
                dsDatos = New DataSet
                daDatos.Fill(dsDatos, vsql)
                Data_asignar.Rows.Clear()
                If dsDatos.Tables(vsql).Rows.Count > 0 Then
                    Data_asignar.Rows.Clear()
                    Data_asignar.Rows.Add(dsDatos.Tables(vsql).Rows.Count)

                    For i As Integer = 0 To dsDatos.Tables(vsql).Rows.Count - 1
                        Data_asignar(0, i).Value = dsDatos.Tables(vsql).Rows(i)(0)
                        Data_asignar(1, i).Value = Trim(dsDatos.Tables(vsql).Rows(i)(1))
                        ' The If operator evaluates only the chosen branch, so Trim is never given
                        ' a DBNull.
                        Data_asignar(2, i).Value = If(IsDBNull(dsDatos.Tables(vsql).Rows(i)(2)), "NO HAY", Trim(dsDatos.Tables(vsql).Rows(i)(2)))
                    Next
                End If
            Catch ex As Exception
                MsgBox("No se pudo realizar la consulta de los usuarios")
                ' A failed query in this handler shows the message and closes the whole form.
                Me.Close()
            End Try
        Else
            cnxBD.Close()
            Try
                cnxBD.ConnectionString = sConexion
                cnxBD.Open()


                vsql = "SELECT adm_usuarios.id_usuario, " _
                    & "CONCAT(RTRIM(primer_nombre),' ',RTRIM(segundo_nombre),' ',RTRIM(primer_apellido),' ',RTRIM(segundo_apellido)) AS USUARIO, adm_usuarios.correo " _
                    & "FROM adm_usuarios INNER JOIN adm_Dependencias ON adm_usuarios.ID_Dependencia = adm_Dependencias.id_Dependencia " _
                    & "WHERE (primer_nombre Like @busca or segundo_nombre LIKE @busca or primer_apellido LIKE @busca or segundo_apellido LIKE @busca) " _
                    & "AND  adm_usuarios.activo = 1 AND adm_Dependencias.Activo = 1 AND adm_Dependencias.Recibe_ventanilla = 1 AND adm_usuarios.responsable_competencia = 1 order by USUARIO"
                Dim cmdBusca As New SqlCommand(vsql, cnxBD)
                ' The term is wrapped in % for a substring match, so "ana" becomes "%ana%" and
                ' matches "Mariana". It is passed as a parameter rather than joined into the SQL
                ' text, although a % or _ typed by the user still acts as a LIKE wildcard.
                cmdBusca.Parameters.AddWithValue("@busca", "%" & busca_distribucion & "%")
                daDatos = New SqlDataAdapter(cmdBusca)
                dsDatos = New DataSet
                ' The DataTable is still named after the SQL text, so Tables(vsql) finds it even
                ' though the adapter was built from cmdBusca.
                daDatos.Fill(dsDatos, vsql)
                Data_asignar.Rows.Clear()
                If dsDatos.Tables(vsql).Rows.Count > 0 Then
                    Data_asignar.Rows.Clear()
                    Data_asignar.Rows.Add(dsDatos.Tables(vsql).Rows.Count)

                    For i As Integer = 0 To dsDatos.Tables(vsql).Rows.Count - 1
                        Data_asignar(0, i).Value = dsDatos.Tables(vsql).Rows(i)(0)
                        Data_asignar(1, i).Value = Trim(dsDatos.Tables(vsql).Rows(i)(1))
                        Data_asignar(2, i).Value = If(IsDBNull(dsDatos.Tables(vsql).Rows(i)(2)), "NO HAY", Trim(dsDatos.Tables(vsql).Rows(i)(2)))
                    Next
                End If
            Catch ex As Exception
                MsgBox("No se pudo realizar la consulta de los usuarios")
                Me.Close()
            End Try
        End If
    End Sub

    Private Sub Data_asignar_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles Data_asignar.CellDoubleClick

        ' The clicked row is assigned; a double-click on the column headers assigns nobody. A user
        ' id already in the assigned list is ignored, so each person is assigned at most once.
        If e.RowIndex < 0 Then Exit Sub
        For i As Integer = 0 To data_asignados.Rows.Count - 1
            If Data_asignar(0, e.RowIndex).Value = data_asignados(0, i).Value Then
                Exit Sub
            End If
        Next
        Dim num_fila As Integer
        ' The count taken before Add is the index of the row about to be added; with two assigned
        ' users the new one lands at index 2.
        num_fila = data_asignados.Rows.Count
        data_asignados.Rows.Add(1)
        data_asignados(0, num_fila).Value = Data_asignar(0, e.RowIndex).Value 'id
        data_asignados(1, num_fila).Value = Data_asignar(1, e.RowIndex).Value 'nombre
        ' Column 2 of a newly assigned row starts False, and column 4 receives the mail (or "NO
        ' HAY"). Column 3 is not set here.
        data_asignados(2, num_fila).Value = False
        data_asignados(4, num_fila).Value = Data_asignar(2, e.RowIndex).Value 'correo

    End Sub

    Private Sub GrabarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GrabarToolStripMenuItem.Click
        ' Saving is done entirely by grabar.
        grabar()
    End Sub

End Class
