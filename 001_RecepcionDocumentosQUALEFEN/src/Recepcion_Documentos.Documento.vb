Partial Public Class Recepcion_Documentos

    ''' <summary>
    ''' The fields of the document tab that take no date hide both calendars, as Linkver does.
    ''' </summary>
    Private Sub Campos_documento_GotFocus(sender As Object, e As EventArgs) Handles TipoDocumento.GotFocus, Medio_Recepcion.GotFocus, Referencia.GotFocus, Objeto.GotFocus, Numero_folios.GotFocus, anexo_fisicos.GotFocus, CheckFechaVenci.GotFocus
        MonthFechaDocumento.Visible = False
        MonthFechaVencimiento.Visible = False
    End Sub

    ''' <summary>
    ''' Shows the help text (adm_tipo_documento.ayuda) of the chosen type in the tooltip of the list.
    ''' The list changes while inicio (or code loading a record) may still read through cnxBD, so the
    ''' help is read through a connection of its own.
    ''' </summary>
    Private Sub TipoDocumento_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TipoDocumento.SelectedIndexChanged
        ayuda_t_documento = ""
        Dim cnxAyuda As New SqlClient.SqlConnection
        Try
            cnxAyuda.ConnectionString = sConexion
            cnxAyuda.Open()

            Dim cmdAyuda As New SqlClient.SqlCommand("SELECT ayuda FROM adm_tipo_documento WHERE Tipo_documentos = @tipo", cnxAyuda)
            cmdAyuda.Parameters.AddWithValue("@tipo", TipoDocumento.Text)
            Dim ayuda As Object = cmdAyuda.ExecuteScalar()
            If ayuda IsNot Nothing And Not IsDBNull(ayuda) Then
                ayuda_t_documento = Trim(ayuda)
            End If
        Catch ex As Exception
            MsgBox("No se pudo realizar la consulta de la ayuda del Tipo de Documento")
        End Try
        cnxAyuda.Close()
        Ayuda_tipo_documento.SetToolTip(TipoDocumento, ayuda_t_documento)
    End Sub

    ''' <summary>
    ''' Ticked, the due date can be picked (its field opens MonthFechaVencimiento); unticked, it is
    ''' cleared and grabar stores none.
    ''' </summary>
    Private Sub CheckFechaVenci_CheckedChanged(sender As Object, e As EventArgs) Handles CheckFechaVenci.CheckedChanged
        If CheckFechaVenci.Checked = True Then
            fecha_vencimiento.Enabled = True
        Else
            fecha_vencimiento.Text = Nothing
            fecha_vencimiento.Enabled = False
            MonthFechaVencimiento.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' A chosen PDF can be seen with Ver; with no path the link goes.
    ''' </summary>
    Private Sub Ruta_TextChanged(sender As Object, e As EventArgs) Handles Ruta.TextChanged
        If Ruta.Text <> "" Then
            Linkver.Visible = True
        Else
            Linkver.Visible = False
        End If
    End Sub

End Class
