Namespace Recepcion

    ''' <summary>
    ''' A test database of one's own for the program's tests: made fresh on the shared MariaDB from the
    ''' schema that ships with the program (RecepcionDocumentos.sql), under a name no other run uses
    ''' (recepcion_prueba_...), empty. The settings Conectardb reads (the running config) are pointed at
    ''' it, with the tests' FTP server and the given valor_permiso. Tests load their own rows with
    ''' Ejecutar and read with Consultar; Dispose drops the database.
    ''' </summary>
    Public NotInheritable Class BaseDePrueba
        Implements IDisposable

        Private Shared contador As Integer
        Public ReadOnly Nombre As String
        Public ReadOnly Conexion As String
        Public ReadOnly HostFtp As String
        Public ReadOnly Credenciales As Net.NetworkCredential

        Public Sub New(Optional valorPermiso As Integer = 2)
            Dim carpeta = AppDomain.CurrentDomain.BaseDirectory
            Dim programa = Configuration.ConfigurationManager.OpenExeConfiguration(IO.Path.Combine(carpeta, "RecepcionDocumentosQUALEFEN.exe"))
            Dim cadena As New MySqlConnector.MySqlConnectionStringBuilder(programa.ConnectionStrings.ConnectionStrings("Recepcion").ConnectionString)
            contador += 1
            Nombre = "recepcion_prueba_" & Process.GetCurrentProcess().Id & "_" & contador & "_" & Guid.NewGuid().ToString("N").Substring(0, 8)
            cadena.Database = ""
            Using cn As New MySqlConnector.MySqlConnection(cadena.ConnectionString)
                cn.Open()
                Using crear As New MySqlConnector.MySqlCommand("CREATE DATABASE `" & Nombre & "` CHARACTER SET utf8mb4", cn)
                    crear.ExecuteNonQuery()
                End Using
                cn.ChangeDatabase(Nombre)
                Using esquema As New MySqlConnector.MySqlCommand(IO.File.ReadAllText(IO.Path.Combine(carpeta, "RecepcionDocumentos.sql")), cn)
                    esquema.ExecuteNonQuery()
                End Using
            End Using
            cadena.Database = Nombre
            Conexion = cadena.ConnectionString

            Dim ajustes = programa.AppSettings.Settings
            Credenciales = New Net.NetworkCredential(ajustes("user_ftp").Value, ajustes("pass_ftp").Value)
            Dim mapa As New Configuration.ExeConfigurationFileMap With {.ExeConfigFilename = AppDomain.CurrentDomain.SetupInformation.ConfigurationFile}
            Dim actual = Configuration.ConfigurationManager.OpenMappedExeConfiguration(mapa, Configuration.ConfigurationUserLevel.None)
            ' The tests' own FTP server (tests/App.config), not the one that keeps the program's PDFs.
            HostFtp = actual.AppSettings.Settings("host_ftp_pruebas").Value
            actual.ConnectionStrings.ConnectionStrings.Remove("Recepcion")
            actual.ConnectionStrings.ConnectionStrings.Add(New Configuration.ConnectionStringSettings("Recepcion", Conexion))
            For Each clave In {"host_ftp", "user_ftp", "pass_ftp", "valor_permiso"}
                actual.AppSettings.Settings.Remove(clave)
                actual.AppSettings.Settings.Add(clave, If(clave = "valor_permiso", CStr(valorPermiso), If(clave = "host_ftp", HostFtp, ajustes(clave).Value)))
            Next
            actual.Save(Configuration.ConfigurationSaveMode.Modified)
            ' Mono's RefreshSection does nothing: dropping its cached configuration makes the next read
            ' load the file again.
            Dim sistema = GetType(Configuration.ConfigurationManager).GetField("configSystem", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
            sistema.GetType().GetField("cfg", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(sistema, Nothing)
        End Sub

        ''' <summary>Runs one statement with @p0, @p1, … taken from valores; gives the id it inserted.</summary>
        Public Function Ejecutar(sql As String, ParamArray valores() As Object) As Long
            Using cn As New MySqlConnector.MySqlConnection(Conexion), cmd As New MySqlConnector.MySqlCommand(sql, cn)
                cn.Open()
                For i = 0 To valores.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, valores(i))
                Next
                cmd.ExecuteNonQuery()
                Return cmd.LastInsertedId
            End Using
        End Function

        Public Function Consultar(sql As String, ParamArray valores() As Object) As Data.DataTable
            Using cn As New MySqlConnector.MySqlConnection(Conexion), cmd As New MySqlConnector.MySqlCommand(sql, cn)
                For i = 0 To valores.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, valores(i))
                Next
                Dim tabla As New Data.DataTable
                Using adaptador As New MySqlConnector.MySqlDataAdapter(cmd)
                    adaptador.Fill(tabla)
                End Using
                Return tabla
            End Using
        End Function

        ''' <summary>ftp://host/ENTRADA/archivo on the tests' FTP server (use Nombre in file names).</summary>
        Public Function UrlEntrada(archivo As String) As String
            Return "ftp://" & HostFtp & "/ENTRADA/" & archivo
        End Function

        Public Function ClienteFtp() As Net.WebClient
            Return New Net.WebClient With {.Credentials = Credenciales}
        End Function

        Public Sub BorrarDeEntrada(archivo As String)
            Dim pedido = CType(Net.WebRequest.Create(UrlEntrada(archivo)), Net.FtpWebRequest)
            pedido.Credentials = Credenciales
            pedido.Method = Net.WebRequestMethods.Ftp.DeleteFile
            pedido.GetResponse().Close()
        End Sub

        ''' <summary>Writes a PDF of the given number of pages at ruta.</summary>
        Public Shared Function CrearPdf(ruta As String, paginas As Integer) As String
            Using salida = IO.File.Create(ruta)
                Dim documento As New iTextSharp.text.Document()
                iTextSharp.text.pdf.PdfWriter.GetInstance(documento, salida)
                documento.Open()
                For i = 1 To paginas
                    documento.NewPage()
                    documento.Add(New iTextSharp.text.Paragraph("Página " & i))
                Next
                documento.Close()
            End Using
            Return ruta
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Ejecutar("DROP DATABASE `" & Nombre & "`")
        End Sub

    End Class

End Namespace
