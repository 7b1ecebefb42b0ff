' Stand-in for SQL Server's System.Data.SqlClient.SqlDataAdapter, compiled into the program: the
' members the program calls, handed on to a MySqlConnector data adapter.
Namespace Global.System.Data.SqlClient

    Friend Class SqlDataAdapter
        Private ReadOnly adaptador As Global.MySqlConnector.MySqlDataAdapter

        Public Sub New(selectCommandText As String, selectConnection As SqlConnection)
            adaptador = New Global.MySqlConnector.MySqlDataAdapter(selectCommandText, selectConnection.Conexion)
        End Sub

        Public Sub New(selectCommand As SqlCommand)
            adaptador = New Global.MySqlConnector.MySqlDataAdapter(selectCommand.Comando)
        End Sub

        Public Function Fill(dataSet As DataSet, srcTable As String) As Integer
            Return adaptador.Fill(dataSet, srcTable)
        End Function
    End Class

End Namespace
