Partial Public Class Recepcion_Documentos

    ''' <summary>
    ''' Imprimir (Ctrl+P): makes the receipt sticker of the loaded or just saved record
    ''' (id_documento_recepcion) as a PDF in c:\tmp, where "Ver" puts its copies, and shows it in
    ''' Visor_PDF as a temporary copy (borrar_archivo = 1), from where it is printed.
    ''' </summary>
    Private Sub ImprimirSToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImprimirSToolStripMenuItem.Click
        Dim vsql As String
        Dim Destinylocalfile As String

        cnxBD.Close()
        Try
            cnxBD.ConnectionString = sConexion
            cnxBD.Open()

            vsql = "SELECT documento_recepcion.anio, documento_recepcion.numero, documento_recepcion.fecha_radicacion, documento_recepcion.numero_folios, documento_recepcion.anexos_fisicos, remitentes.nombre_completo " _
                & "FROM documento_recepcion INNER JOIN remitentes ON documento_recepcion.id_remitente = remitentes.id_remitente " _
                & "WHERE documento_recepcion.id_documento_recepcion = @id_documento"
            Dim cmdDocumento As New SqlClient.SqlCommand(vsql, cnxBD)
            cmdDocumento.Parameters.AddWithValue("@id_documento", id_documento_recepcion)
            daDatos = New SqlClient.SqlDataAdapter(cmdDocumento)
            dsDatos = New DataSet
            daDatos.Fill(dsDatos, vsql)
            Dim fila As DataRow = dsDatos.Tables(vsql).Rows(0)

            vsql = "SELECT CONCAT(RTRIM(adm_usuarios.primer_nombre), ' ', RTRIM(adm_usuarios.segundo_nombre), ' ', RTRIM(adm_usuarios.primer_apellido), ' ', RTRIM(adm_usuarios.segundo_apellido)) AS USUARIO " _
                & "FROM documento_recepcion_asignado INNER JOIN adm_usuarios ON documento_recepcion_asignado.id_usuario = adm_usuarios.id_usuario " _
                & "WHERE documento_recepcion_asignado.id_documento_recepcion = @id_documento ORDER BY documento_recepcion_asignado.principal DESC, USUARIO"
            Dim cmdAsignados As New SqlClient.SqlCommand(vsql, cnxBD)
            cmdAsignados.Parameters.AddWithValue("@id_documento", id_documento_recepcion)
            daDatos = New SqlClient.SqlDataAdapter(cmdAsignados)
            dsDatos = New DataSet
            daDatos.Fill(dsDatos, vsql)
            Dim asignados As String = ""
            For i As Integer = 0 To dsDatos.Tables(vsql).Rows.Count - 1
                asignados = asignados & If(i > 0, ", ", "") & Trim(dsDatos.Tables(vsql).Rows(i)(0))
            Next

            If Not System.IO.Directory.Exists("c:\tmp") Then
                System.IO.Directory.CreateDirectory("c:\tmp")
            End If
            Destinylocalfile = "c:\tmp\sticker_" & fila("anio") & "_" & fila("numero") & ".pdf"

            ' A 4 x 2 inch sticker (points of 1/72 inch).
            Dim sticker As New iTextSharp.text.Document(New iTextSharp.text.Rectangle(288, 144), 10, 10, 8, 8)
            Dim titulo = iTextSharp.text.FontFactory.GetFont(iTextSharp.text.FontFactory.HELVETICA_BOLD, 11)
            Dim letra = iTextSharp.text.FontFactory.GetFont(iTextSharp.text.FontFactory.HELVETICA, 8)
            Dim fecha As Date = fila("fecha_radicacion")
            Using salida = System.IO.File.Create(Destinylocalfile)
                iTextSharp.text.pdf.PdfWriter.GetInstance(sticker, salida)
                sticker.Open()
                sticker.Add(New iTextSharp.text.Paragraph("Radicado No. " & fila("anio") & "-" & fila("numero"), titulo))
                sticker.Add(New iTextSharp.text.Paragraph("Fecha: " & fecha.ToShortDateString() & "  Hora: " & fecha.ToShortTimeString(), letra))
                sticker.Add(New iTextSharp.text.Paragraph("Remitente: " & Trim(fila("nombre_completo")), letra))
                sticker.Add(New iTextSharp.text.Paragraph("Folios: " & If(IsDBNull(fila("numero_folios")), "", fila("numero_folios")) & "  Anexos: " & If(IsDBNull(fila("anexos_fisicos")), "", Trim(fila("anexos_fisicos"))), letra))
                sticker.Add(New iTextSharp.text.Paragraph("Asignado a: " & asignados, letra))
                sticker.Close()
            End Using

            archivo_PDF = Destinylocalfile
            borrar_archivo = 1
            Dim visor As New Visor_PDF
            visor.MdiParent = Formulario_principal
            visor.Show()
            ver_archivo = 1
        Catch ex As Exception
            MsgBox("No se pudo imprimir el sticker del radicado")
        End Try
        cnxBD.Close()
    End Sub

End Class
