''' <summary>
''' The program's globals: the shared connection and its data, the settings read by Conectardb from
''' the program's App.config, and what the form leaves open for the PDF viewer.
''' </summary>
Module Funcionesdb

    Public cnxBD As New System.Data.SqlClient.SqlConnection
    Public sConexion As String
    Public daDatos As System.Data.SqlClient.SqlDataAdapter
    Public dsDatos As DataSet

    ' 2 = may create, edit and save.
    Public valor_permiso As Integer
    Public id_documento_recepcion As Integer

    Public host_ftp As String
    Public user_ftp As String
    Public pass_ftp As String

    ' The file Visor_PDF shows; borrar_archivo = 1 when it is a temporary copy, ver_archivo = 1
    ' while a viewer is open.
    Public archivo_PDF As String
    Public borrar_archivo As Integer
    Public ver_archivo As Integer

    Public Sub Conectardb()
        sConexion = System.Configuration.ConfigurationManager.ConnectionStrings("Recepcion").ConnectionString
        host_ftp = System.Configuration.ConfigurationManager.AppSettings("host_ftp")
        user_ftp = System.Configuration.ConfigurationManager.AppSettings("user_ftp")
        pass_ftp = System.Configuration.ConfigurationManager.AppSettings("pass_ftp")
        valor_permiso = System.Configuration.ConfigurationManager.AppSettings("valor_permiso")
    End Sub

    Public Sub cerrar_form()
        ' A viewer that closes deletes the copy it showed when that was a temporary one.
        For Each visor As Visor_PDF In Application.OpenForms.OfType(Of Visor_PDF)().ToList()
            visor.Close()
        Next
    End Sub

End Module
