' Stand-in for SQL Server's System.Data.SqlClient.SqlConnection, compiled into the program: the
' members the program calls, handed on to a MySqlConnector connection to MariaDB.
Namespace Global.System.Data.SqlClient

    Friend Class SqlConnection
        Friend ReadOnly Conexion As New Global.MySqlConnector.MySqlConnection()

        Public Property ConnectionString As String
            Get
                Return Conexion.ConnectionString
            End Get
            Set(value As String)
                Conexion.ConnectionString = value
            End Set
        End Property

        Public Sub Open()
            Conexion.Open()
        End Sub

        Public Sub Close()
            Conexion.Close()
        End Sub

        Public Function BeginTransaction() As SqlTransaction
            Return New SqlTransaction(Conexion.BeginTransaction())
        End Function
    End Class

End Namespace
