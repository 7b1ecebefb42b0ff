' Stand-in for SQL Server's System.Data.SqlClient.SqlCommand, compiled into the program: the
' members the program calls, handed on to a MySqlConnector command (its parameters keep their
' @names).
Namespace Global.System.Data.SqlClient

    Friend Class SqlCommand
        Friend ReadOnly Comando As Global.MySqlConnector.MySqlCommand

        Public Sub New(cmdText As String, connection As SqlConnection)
            Comando = New Global.MySqlConnector.MySqlCommand(cmdText, connection.Conexion)
        End Sub

        Public Sub New(cmdText As String, connection As SqlConnection, transaction As SqlTransaction)
            Comando = New Global.MySqlConnector.MySqlCommand(cmdText, connection.Conexion, transaction.Transaccion)
        End Sub

        Public Function ExecuteNonQuery() As Integer
            Return Comando.ExecuteNonQuery()
        End Function

        Public Function ExecuteScalar() As Object
            Return Comando.ExecuteScalar()
        End Function

        Public ReadOnly Property Parameters As Global.MySqlConnector.MySqlParameterCollection
            Get
                Return Comando.Parameters
            End Get
        End Property
    End Class

End Namespace
